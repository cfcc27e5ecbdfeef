Public Class frmInfoAsciug
End Class
