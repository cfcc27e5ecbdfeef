Public Class FrmTempest
    Public parete As ClsParetePan
End Class
