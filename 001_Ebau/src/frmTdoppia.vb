Public Class frmTdoppia
    ''' <summary>
    ''' Read by FrmCp: 1 drops the earlier of the two points with the same temperature, 0 the later
    ''' one.
    ''' </summary>
    Public scelta As Integer

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        ColForm(Me, My.Resources.RW, applCol)
    End Sub

    ''' <summary>Keeping one point drops the other; the form has no close box.</summary>
    Private Sub BtnPunto_Click(sender As Object, e As EventArgs) Handles btnPunto0.Click, btnPunto1.Click
        scelta = If(sender Is btnPunto1, 1, 0)
        Close()
    End Sub
End Class
