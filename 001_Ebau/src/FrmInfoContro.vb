Public Class FrmInfoContro
End Class
