Public Class frmSalvaProgToArch
    ''' <summary>
    ''' Answer read by modIO.SalvaParArch; a negative value skips the wall, -2 stops the saving.
    ''' </summary>
    Public R As Integer
End Class
