Imports OleDb

''' <summary>
''' Dati climatici della località del progetto.
''' </summary>
Public Class ClsClima
    Protected mSigla As String = ""
    Protected mSiglaRif As String = ""
    Protected mIDcomune As Integer
    Protected mAlt As Integer
    Protected mIndNorma As Byte = 1
    Protected mIndGG As Byte

    Public Prov As String = ""
    Public Comune As String = ""
    Public Regione As String = ""
    Public LatGr As Integer
    Public LatMin As Integer
    Public LongGr As Integer
    Public LongMin As Integer
    Public Tprog As Double
    Public Tme As Double
    Public TmeRisc As Double
    Public GG As Integer
    Public Zc As String = ""
    Public RhoA As Double
    Public Drisc As Integer
    Public Ims As Double
    Public VventM As Double

    Protected mTe(12) As Double
    Protected mPress(12) As Double
    Protected mUrel(12) As Double
    Protected mRisc(12) As Double
    Protected mIrr(12, 8) As Double
    Protected mBrisc(365) As Byte
    Protected mTempOraEst(24) As Double
    Protected mIrrOra(24, 8) As Double
    Protected mFhor(12, 8, 4) As Double
    Protected mFov(12, 8, 3) As Double
    Protected mFfin(12, 8, 3) As Double
    Protected mFhorD(4) As Double
    Protected mFovD(3) As Double
    Protected mFfinD(3) As Double

    Public ReadOnly Property ConnCli As OleDbConnection
        Get
            Return Nothing
        End Get
    End Property

    Public Property Sigla As String
        Get
            Return mSigla
        End Get
        Set(value As String)
            mSigla = value
        End Set
    End Property

    Public Property SiglaRif As String
        Get
            Return mSiglaRif
        End Get
        Set(value As String)
            mSiglaRif = value
        End Set
    End Property

    Public Property IDcomune As Integer
        Get
            Return mIDcomune
        End Get
        Set(value As Integer)
            mIDcomune = value
        End Set
    End Property

    Public Property Alt As Integer
        Get
            Return mAlt
        End Get
        Set(value As Integer)
            mAlt = value
        End Set
    End Property

    Public Property IndNorma As Byte
        Get
            Return mIndNorma
        End Get
        Set(value As Byte)
            mIndNorma = value
        End Set
    End Property

    Public Property IndGG As Byte
        Get
            Return mIndGG
        End Get
        Set(value As Byte)
            mIndGG = value
        End Set
    End Property

    Public ReadOnly Property Te(ByVal mese As Integer) As Double
        Get
            Return mTe(mese)
        End Get
    End Property

    Public ReadOnly Property Press(ByVal mese As Integer) As Double
        Get
            Return mPress(mese)
        End Get
    End Property

    Public ReadOnly Property Urel(ByVal mese As Integer) As Double
        Get
            Return mUrel(mese)
        End Get
    End Property

    Public ReadOnly Property Risc(ByVal mese As Integer) As Double
        Get
            Return mRisc(mese)
        End Get
    End Property

    Public ReadOnly Property Irr(ByVal mese As Integer, ByVal orient As Integer) As Double
        Get
            Return mIrr(mese, orient)
        End Get
    End Property

    Public Function Brisc(ByVal giorno As Integer) As Byte
        Return mBrisc(giorno)
    End Function

    Public ReadOnly Property TempOraEst(ByVal ora As Integer) As Double
        Get
            Return mTempOraEst(ora)
        End Get
    End Property

    Public ReadOnly Property IrrOra(ByVal ora As Integer, ByVal orient As Integer) As Double
        Get
            Return mIrrOra(ora, orient)
        End Get
    End Property

    Public ReadOnly Property Fhor(ByVal mese As Integer, ByVal orient As Integer, ByVal indAng As Integer) As Double
        Get
            Return mFhor(mese, orient, indAng)
        End Get
    End Property

    Public ReadOnly Property Fov(ByVal mese As Integer, ByVal orient As Integer, ByVal indAng As Integer) As Double
        Get
            Return mFov(mese, orient, indAng)
        End Get
    End Property

    Public ReadOnly Property Ffin(ByVal mese As Integer, ByVal orient As Integer, ByVal indAng As Integer) As Double
        Get
            Return mFfin(mese, orient, indAng)
        End Get
    End Property

    Public ReadOnly Property FhorD(ByVal indAng As Integer) As Double
        Get
            Return mFhorD(indAng)
        End Get
    End Property

    Public ReadOnly Property FovD(ByVal indAng As Integer) As Double
        Get
            Return mFovD(indAng)
        End Get
    End Property

    Public ReadOnly Property FfinD(ByVal indAng As Integer) As Double
        Get
            Return mFfinD(indAng)
        End Get
    End Property

End Class
