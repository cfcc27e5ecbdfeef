Public Class FrmInfoVAP
End Class
