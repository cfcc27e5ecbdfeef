''' <summary>
''' Defines a class with only an empty parameterless constructor and no state.
''' </summary>
Public Class clsFinGeom
    Public Sub New()

    End Sub

End Class
