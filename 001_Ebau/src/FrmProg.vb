Public Class FrmProg
End Class
