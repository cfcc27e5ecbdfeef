Public Class frmArchMat
End Class
