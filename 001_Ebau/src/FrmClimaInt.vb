Public Class FrmClimaInt
    ''' <summary>
    ''' Called by ClsProgPan.Apri once a project is loaded.
    ''' </summary>
    Public Sub Carica()
    End Sub
End Class
