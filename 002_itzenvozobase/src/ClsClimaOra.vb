Imports OleDb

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

    ''' <summary>
    ''' Irradianza globale sul piano orizzontale [W/m²].
    ''' </summary>
    Public ReadOnly Property RadOra(ByVal ora As Integer) As Double
        Get
            Return mRadOra(ora)
        End Get
    End Property

    Public ReadOnly Property RadOraOrient(ByVal ora As Integer, ByVal orient As Integer) As Double
        Get
            ' Le superfici rivolte in basso (orient < 0) non ricevono sole.
            If orient < 0 Then Return 0
            Return mRadOraOrient(ora, orient)
        End Get
    End Property

    Public ReadOnly Property VventOra(ByVal ora As Integer) As Double
        Get
            Return mVventOra(ora)
        End Get
    End Property

    ''' <summary>
    ''' Oltre ai dati mensili carica l'anno orario della provincia di riferimento, corretto per
    ''' l'altitudine come i dati mensili.
    ''' </summary>
    Protected Overrides Sub Carica()
        MyBase.Carica()
        ReDim mTeOra(8760), mUrOra(8760), mPressOra(8760), mRadOra(8760), mRadOraOrient(8760, 8), mVventOra(8760)
        If mSigla = "" Then Exit Sub
        Dim cmd As New OleDbCommand("SELECT * FROM datiOrari WHERE sigla=? ORDER BY ora", ConnCli)
        cmd.Parameters.AddWithValue("sigla", If(mSiglaRif = "", mSigla, mSiglaRif))
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        Dim dT As Double = (mAlt - mAltRif) * mGradT
        Dim fi As Double = (LatGr + LatMin / 60) * Math.PI / 180
        While dr.Read
            Dim h As Integer = dr("ora")
            Dim te As Double = dr("te"), ih As Double = dr("ih"), idh As Double = dr("idh")
            mTeOra(h) = te - dT
            mUrOra(h) = dr("pv") / PressSat(te, 0)
            mPressOra(h) = mUrOra(h) * PressSat(mTeOra(h), 0)
            mVventOra(h) = dr("vv")
            mRadOra(h) = ih
            ' Sulle pareti: diretta riportata con l'angolo d'incidenza (sole alto almeno 5°, come la
            ' UNI EN ISO 52010-1), metà della diffusa e riflessione del suolo 0,2.
            Dim decl As Double = Declinazione((h - 1) \ 24 + 1)
            Dim om As Double = ((h - 1) Mod 24 - 11.5) * Math.PI / 12
            Dim cz As Double = Math.Max(Math.Cos(85 * Math.PI / 180), CosInc(fi, decl, om, 0))
            mRadOraOrient(h, 0) = ih
            For o As Integer = 1 To 8
                mRadOraOrient(h, o) = (ih - idh) * Math.Max(0, CosInc(fi, decl, om, o)) / cz + idh / 2 + 0.2 * ih / 2
            Next
        End While
        dr.Close()
        TeMax = mTeOra.Skip(1).Max
        TeMin = mTeOra.Skip(1).Min
        RadMax = mRadOra.Max
    End Sub

End Class
