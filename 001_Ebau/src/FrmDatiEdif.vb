Public Class FrmDatiEdif
End Class
