Public Class FrmClima
End Class
