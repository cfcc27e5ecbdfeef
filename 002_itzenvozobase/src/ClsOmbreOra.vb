''' <summary>
''' Ombreggiamento orario di un orientamento di finestra (controparte oraria di ClsOmbre).
''' </summary>
Public Class ClsOmbreOra
    Private mClima As ClsClimaOra
    Public Beta As Double
    Public Gamma As Double
    Public Lw As Double
    Public Hw As Double

    Public Sub New(ByRef cli As ClsClimaOra)
        mClima = cli
    End Sub

    Public ReadOnly Property Clima As ClsClimaOra
        Get
            Return mClima
        End Get
    End Property

    Public Function Clone() As ClsOmbreOra
        Return CType(MemberwiseClone(), ClsOmbreOra)
    End Function

End Class
