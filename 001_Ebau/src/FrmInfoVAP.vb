''' <summary>
''' A dialog whose constructor colours it and fills one label with the rules of the monthly Glaser
''' check for interstitial condensation. A structure passes if no condensation forms, or if all of
''' it evaporates by the end of September and its peak stays below the allowable amount. That amount
''' is MaLim times 1000, shown in g/m² with no decimals, so MaLim is held in kg/m².
''' </summary>
Public Class FrmInfoVAP

    Public Sub New()
        InitializeComponent()
        ColForm(Me, My.Resources.RW, applCol)
        ' The conditions ClsGlaser.CalcCond checks, with the limit of modPan.
        lblTesto.Text = "La verifica della condensa interstiziale segue il metodo di Glaser su base mensile della UNI EN ISO 13788: " &
            "a partire dal mese di ottobre, con la struttura asciutta, si calcolano per ogni mese le pressioni del vapore " &
            "nelle interfacce e la condensa che vi si forma o che evapora." & vbCrLf & vbCrLf &
            "La struttura è accettabile se:" & vbCrLf &
            "  •  in nessuna interfaccia si forma condensa, oppure" & vbCrLf &
            "  •  la condensa accumulata evapora completamente entro i 12 mesi del calcolo (fine di settembre) e la " &
            "quantità massima raggiunta è minore della quantità ammissibile." & vbCrLf & vbCrLf &
            "Quantità ammissibile: " & (MaLim * 1000).ToString("0") & " g/m². Nella tabella mensile sono in rosso i mesi " &
            "in cui la condensa accumulata supera questo valore e la condensa che resta alla fine di settembre."
    End Sub

End Class
