Public Class frmTdoppia
    ''' <summary>
    ''' Read by FrmCp: 1 drops the earlier of the two points with the same temperature.
    ''' </summary>
    Public scelta As Integer
End Class
