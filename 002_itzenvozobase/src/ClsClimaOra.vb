''' <summary>
''' Anno climatico di riferimento orario (ore 1..8760) della località.
''' </summary>
Public Class ClsClimaOra
    Inherits ClsClima

    Public bRad As Byte = 1
    Public TeMax As Double
    Public TeMin As Double
    Public RadMax As Double

    Protected mTeOra(8760) As Double
    Protected mUrOra(8760) As Double
    Protected mPressOra(8760) As Double
    Protected mRadOra(8760) As Double
    Protected mRadOraOrient(8760, 8) As Double
    Protected mVventOra(8760) As Double

    Public ReadOnly Property TeOra(ByVal ora As Integer) As Double
        Get
            Return mTeOra(ora)
        End Get
    End Property

    Public ReadOnly Property UrOra(ByVal ora As Integer) As Double
        Get
            Return mUrOra(ora)
        End Get
    End Property

    Public ReadOnly Property PressOra(ByVal ora As Integer) As Double
        Get
            Return mPressOra(ora)
        End Get
    End Property

    Public ReadOnly Property RadOra(ByVal ora As Integer) As Double
        Get
            Return mRadOra(ora)
        End Get
    End Property

    Public ReadOnly Property RadOraOrient(ByVal ora As Integer, ByVal orient As Integer) As Double
        Get
            Return mRadOraOrient(ora, orient)
        End Get
    End Property

    Public ReadOnly Property VventOra(ByVal ora As Integer) As Double
        Get
            Return mVventOra(ora)
        End Get
    End Property

End Class
