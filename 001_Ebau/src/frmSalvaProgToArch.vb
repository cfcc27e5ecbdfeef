Public Class frmSalvaProgToArch
    ''' <summary>
    ''' Answer read by modIO.SalvaParArch and passed back in by SalvaArch for the next structure:
    ''' 1 overwrite and ask again, -1 skip and ask again, 2 overwrite this and the next ones without
    ''' asking, -2 stop saving.
    ''' </summary>
    Public R As Integer

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        ColForm(Me, My.Resources.RW, applCol)
    End Sub

    ''' <summary>Each button closes the form with its DialogResult; the close box gives Cancel, a stop.</summary>
    Private Sub FrmSalvaProgToArch_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Select Case DialogResult
            Case DialogResult.Yes : R = 1
            Case DialogResult.No : R = -1
            Case DialogResult.OK : R = 2
            Case Else : R = -2
        End Select
    End Sub
End Class
