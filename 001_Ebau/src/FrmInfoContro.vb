''' <summary>
''' A dialog coloured by ColForm when built; its OK button closes it.
''' </summary>
Public Class FrmInfoContro

    Public Sub New()
        InitializeComponent()
        ColForm(Me, My.Resources.RW, applCol)
    End Sub

    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Close()
    End Sub
End Class
