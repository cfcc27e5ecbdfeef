''' <summary>
''' Shows a fixed explanation of the drying-time check in lblTesto, set once when the form is built.
''' The only computed part is the admissible amount: MaLim is multiplied by 1000 to give the g/m²
''' the text states and rounded to whole units, so 0.5 would read "500".
''' </summary>
Public Class frmInfoAsciug

    Public Sub New()
        InitializeComponent()
        ColForm(Me, My.Resources.RW, applCol)
        ' What ClsGlaser.CalcTempoAsciug computes and FrmAsciug shows.
        lblTesto.Text = "Il tempo di asciugatura è valutato secondo la UNI EN ISO 13788: si ipotizza che all'inizio di ottobre " &
            "lo strato scelto contenga 1 kg/m² di umidità, posta nel suo piano medio, e con il metodo di Glaser su base " &
            "mensile si calcola mese per mese l'evaporazione verso le due facce della struttura." & vbCrLf & vbCrLf &
            "Il tempo di asciugatura è il numero di mesi dopo i quali l'umidità dello strato è evaporata completamente. " &
            "Il calcolo prosegue per almeno un anno e al massimo per 10 anni: oltre questo limite il risultato è " &
            """Tempo di asciugatura maggiore di 10 anni"" e la verifica non è superata." & vbCrLf & vbCrLf &
            "Nel grafico la linea rossa indica la quantità ammissibile di " & (MaLim * 1000).ToString("0") & " g/m²; nella " &
            "tabella, dopo i primi 12 mesi, sono riportati i valori del mese di settembre di ogni anno successivo."
    End Sub

End Class
