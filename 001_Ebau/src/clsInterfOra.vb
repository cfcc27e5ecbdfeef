''' <summary>
''' Hourly twin of ClsInterfaccia for ClsGlaserOra: Temp, Press and Ma hold hours 0–8760, where
''' slot 0 of Ma carries the condensate left at the last hour of December.
''' </summary>
Public Class clsInterfOra
    Public Sd, Res, spess As Double
    Public pCond As Byte = 0
    Public bCond As Boolean = False
    Private mTemp(8760), mPress(8760), mMa(8760) As Double

    Public Property Temp(ByVal Index As Integer) As Double
        Get
            Return mTemp(Index)
        End Get
        Set(ByVal value As Double)
            mTemp(Index) = value
        End Set
    End Property

    Public Property Press(ByVal Index As Integer) As Double
        Get
            Return mPress(Index)
        End Get
        Set(ByVal Value As Double)
            mPress(Index) = Value
        End Set
    End Property

    Public Property Ma(ByVal Index As Integer) As Double
        Get
            Return mMa(Index)
        End Get
        Set(ByVal Value As Double)
            mMa(Index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Starts from 0, so the result is 0 when no hour holds condensate.
    ''' </summary>
    Public ReadOnly Property MaMax() As Double
        Get
            Dim valMax As Double = 0
            For i As Integer = 0 To mMa.Length - 1
                If valMax < mMa(i) Then valMax = mMa(i)
            Next
            Return valMax
        End Get
    End Property
End Class
