Public Class FrmPress
    Public parete As ClsParetePan
End Class
