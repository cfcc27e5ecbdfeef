Public Class FrmPareti
    ''' <summary>
    ''' Called by FrmApriPar for each wall opened from an archive.
    ''' </summary>
    Public Sub Aggiungi(par As ClsParetePan)
    End Sub
End Class
