''' <summary>
''' Holds one interface's Sd, Res, thickness and flags, together with fixed-size per-index arrays
''' for Temp, Press, PressS, Ma and Gc, each exposed through an indexed property.
''' </summary>
Public Class ClsInterfaccia
    Public Sd, Res, spess As Double, bMuVar As Byte, indMat As Integer
    Public pCond As Byte = 0
    Public bCond As Boolean = False
    Public t1 As Byte
    ''' <summary>
    ''' The Temp, Press and PressS arrays take indices 0 to 12, and Ma and Gc take 0 to 120; any
    ''' other index throws.
    ''' </summary>
    Private mTemp(12), mPress(12), mPressS(12), mMa(120), mGc(120) As Double
    Private mMaMax As Double
    ''' <summary>
    ''' Default property, so an instance indexed directly reads or writes Temp.
    ''' </summary>
    Default Public Property Temp(ByVal Index As Integer) As Double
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

    Public Property PressS(ByVal Index As Integer) As Double
        Get
            Return mPressS(Index)
        End Get
        Set(ByVal Value As Double)
            mPressS(Index) = Value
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

    Public Property Gc(ByVal Index As Integer) As Double
        Get
            Return mGc(Index)
        End Get
        Set(ByVal Value As Double)
            mGc(Index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Scans every Ma slot, including unset ones, so the result is never below 0.
    ''' </summary>
    Public ReadOnly Property MaMax() As Double
        Get
            Dim i As Integer
            Dim valMax As Double = 0
            For i = 0 To mMa.Length - 1
                If valMax < mMa(i) Then valMax = mMa(i)
            Next
            Return valMax
        End Get
    End Property


End Class
