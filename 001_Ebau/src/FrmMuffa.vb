Public Class FrmMuffa
    Public parete As ClsParetePan
End Class
