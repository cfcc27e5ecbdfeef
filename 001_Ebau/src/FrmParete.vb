Public Class FrmParete
    Public parete As ClsParetePan
End Class
