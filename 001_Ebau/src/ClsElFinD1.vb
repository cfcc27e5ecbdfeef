''' <summary>
''' Results of a one-dimensional finite-element run through a wall, as modGraf's GrafScala,
''' GrafSuPar and GraficoDina read them: each quantity is stored by step t (0..Nt) and node i
''' (0..Nx), DeltaX(i) is the gap between nodes i - 1 and i, and the default property is the heat
''' flux. The extremes are computed from the stored values.
''' </summary>
Public Class ClsElFinD1
    Public Parete As ClsParetePan
    Public Nx, Nt, Nini, Nanni As Integer
    Public TipoClima As Byte
    Public DataIni As Date
    Public DeltaX() As Double
    Public T(,), Phi(,), Uc(,), P(,), UR(,), Ma(,), LambdaProg(,), W(,) As Double

    Default Public ReadOnly Property Item(ByVal tt As Integer, ByVal i As Integer) As Double
        Get
            Return Phi(tt, i)
        End Get
    End Property

    Public ReadOnly Property Tmax As Double
        Get
            Return T.Cast(Of Double).Max
        End Get
    End Property

    Public ReadOnly Property Tmin As Double
        Get
            Return T.Cast(Of Double).Min
        End Get
    End Property

    Public ReadOnly Property PhiMax As Double
        Get
            Return Phi.Cast(Of Double).Max
        End Get
    End Property

    Public ReadOnly Property PhiMin As Double
        Get
            Return Phi.Cast(Of Double).Min
        End Get
    End Property

    Public ReadOnly Property Umax As Double
        Get
            Return Uc.Cast(Of Double).Max
        End Get
    End Property

    Public ReadOnly Property Umin As Double
        Get
            Return Uc.Cast(Of Double).Min
        End Get
    End Property

    Public ReadOnly Property Pmax As Double
        Get
            Return P.Cast(Of Double).Max
        End Get
    End Property

    Public ReadOnly Property Pmin As Double
        Get
            Return P.Cast(Of Double).Min
        End Get
    End Property

    Public ReadOnly Property MaMax As Double
        Get
            Return Ma.Cast(Of Double).Max
        End Get
    End Property

    Public ReadOnly Property LambdaProgMax As Double
        Get
            Return LambdaProg.Cast(Of Double).Max
        End Get
    End Property

    Public ReadOnly Property Wmax As Double
        Get
            Return W.Cast(Of Double).Max
        End Get
    End Property
End Class
