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
    ''' <summary>
    ''' Altitudine e gradiente verticale di temperatura [°C/m] del capoluogo di riferimento.
    ''' </summary>
    Protected mAltRif As Integer
    Protected mGradT As Double
    Private mGG412 As Integer
    Private Shared mConnCli As OleDbConnection
    ''' <summary>
    ''' Frazione dell'escursione giornaliera sotto la massima alle ore 0 (= 24) .. 23 (UNI 10339).
    ''' </summary>
    Private Shared ReadOnly mFt() As Double = {0.82, 0.87, 0.92, 0.96, 0.99, 1, 0.98, 0.93, 0.84, 0.71, 0.56, 0.39, 0.23, 0.11, 0.03, 0, 0.03, 0.1, 0.21, 0.34, 0.47, 0.58, 0.68, 0.76}
    ''' <summary>
    ''' Giorno dell'anno rappresentativo di ogni mese 1..12 per l'irradiazione.
    ''' </summary>
    Private Shared ReadOnly mGiornoMedio() As Integer = {0, 17, 47, 75, 105, 135, 162, 198, 228, 258, 288, 318, 344}
    ''' <summary>
    ''' Primo e ultimo giorno dell'anno del periodo di riscaldamento delle zone A..F (DPR 412/93
    ''' art. 9; per la F, che il DPR non limita, il periodo della UNI/TS 11300-1: 5/10 - 22/4).
    ''' </summary>
    Private Shared ReadOnly mInizioRisc() As Integer = {335, 335, 319, 305, 288, 278}
    Private Shared ReadOnly mFineRisc() As Integer = {74, 90, 90, 105, 105, 112}

    ''' <summary>
    ''' Connessione al database climatico, comune a tutte le istanze: aperta al primo uso e
    ''' lasciata aperta.
    ''' </summary>
    Public ReadOnly Property ConnCli As OleDbConnection
        Get
            If mConnCli Is Nothing Then
                Dim cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & percorsoAppl & "\DATI\datiClimatici.mdb;Jet OLEDB:Database Password=" & psswd & ";")
                cn.Open()
                mConnCli = cn
            End If
            Return mConnCli
        End Get
    End Property

    Public Property Sigla As String
        Get
            Return mSigla
        End Get
        Set(value As String)
            mSigla = value
            Carica()
        End Set
    End Property

    Public Property SiglaRif As String
        Get
            Return mSiglaRif
        End Get
        Set(value As String)
            mSiglaRif = value
            Carica()
        End Set
    End Property

    Public Property IDcomune As Integer
        Get
            Return mIDcomune
        End Get
        Set(value As Integer)
            mIDcomune = value
            ' Il comune porta altitudine, coordinate e gradi giorno (DPR 412/93) e, se non è ancora
            ' scelta, la provincia di riferimento dei dati.
            Dim cmd As New OleDbCommand("SELECT * FROM comuni WHERE ID=?", ConnCli)
            cmd.Parameters.AddWithValue("ID", value)
            Dim dr As OleDbDataReader = cmd.ExecuteReader
            If dr.Read Then
                Comune = dr("nome").ToString
                mAlt = dr("alt")
                LatGr = dr("latGr") : LatMin = dr("latMin")
                LongGr = dr("longGr") : LongMin = dr("longMin")
                mGG412 = dr("gg")
                If mSiglaRif = "" Then mSiglaRif = dr("siglaRif").ToString
            End If
            dr.Close()
            Carica()
        End Set
    End Property

    Public Property Alt As Integer
        Get
            Return mAlt
        End Get
        Set(value As Integer)
            mAlt = value
            Carica()
        End Set
    End Property

    Public Property IndNorma As Byte
        Get
            Return mIndNorma
        End Get
        Set(value As Byte)
            mIndNorma = value
            Carica()
        End Set
    End Property

    Public Property IndGG As Byte
        Get
            Return mIndGG
        End Get
        Set(value As Byte)
            mIndGG = value
            Carica()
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
            ' Le superfici rivolte in basso (orient < 0) non ricevono sole.
            If orient < 0 Then Return 0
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

    ''' <summary>
    ''' Carica i dati della località dalle chiavi correnti: provincia Sigla, provincia di
    ''' riferimento SiglaRif (vuota: Sigla), altitudine Alt, fonte IndNorma e IndGG.
    ''' </summary>
    Protected Overridable Sub Carica()
        If mSigla = "" Then Exit Sub
        Dim cmd As New OleDbCommand("SELECT nome, regione FROM prov WHERE sigla=?", ConnCli)
        cmd.Parameters.AddWithValue("sigla", mSigla)
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        If dr.Read Then
            Prov = dr("nome").ToString
            Regione = dr("regione").ToString
        End If
        dr.Close()

        Dim rif As String = If(mSiglaRif = "", mSigla, mSiglaRif)
        cmd = New OleDbCommand("SELECT * FROM prov WHERE sigla=?", ConnCli)
        cmd.Parameters.AddWithValue("sigla", rif)
        dr = cmd.ExecuteReader
        If Not dr.Read Then
            dr.Close()
            Exit Sub
        End If
        mAltRif = dr("alt")
        mGradT = dr("gradT")
        VventM = dr("vVento")
        If mIDcomune = 0 Then
            LatGr = dr("latGr") : LatMin = dr("latMin")
            LongGr = dr("longGr") : LongMin = dr("longMin")
        End If
        ' Correzione per l'altitudine (UNI 10349): le temperature scendono di gradT per metro sopra
        ' il capoluogo; l'umidità relativa resta quella del capoluogo.
        Dim dT As Double = (mAlt - mAltRif) * mGradT
        Tprog = dr("tProg") - dT
        Dim tMaxEst As Double = dr("tMaxEst"), escEst As Double = dr("escEst")
        dr.Close()

        Dim fi As Double = (LatGr + LatMin / 60) * Math.PI / 180
        cmd = New OleDbCommand("SELECT * FROM datiMensili WHERE sigla=? AND norma=? ORDER BY mese", ConnCli)
        cmd.Parameters.AddWithValue("sigla", rif)
        cmd.Parameters.AddWithValue("norma", If(mIndNorma = 1, 2016, 1994))
        dr = cmd.ExecuteReader
        Tme = 0
        Ims = 0
        While dr.Read
            Dim m As Integer = dr("mese")
            Dim te As Double = dr("te"), hh As Double = dr("hh"), hd As Double = dr("hdh")
            mUrel(m) = dr("pv") / PressSat(te, 0)
            mTe(m) = te - dT
            mPress(m) = mUrel(m) * PressSat(mTe(m), 0)
            Tme += mTe(m) * GiorniMese(m) / 365
            ' Irradiazione giornaliera in kWh/m² (3,6 MJ): sulle pareti verticali la diretta
            ' riportata con Rb, metà della diffusa e la riflessione del suolo 0,2 (UNI 8477-1).
            mIrr(m, 0) = hh / 3.6
            For o As Integer = 1 To 8
                mIrr(m, o) = (Rb(fi, mGiornoMedio(m), o) * (hh - hd) + hd / 2 + 0.2 * hh / 2) / 3.6
            Next
            ' Irradianza media del mese più soleggiato, in W/m².
            Ims = Math.Max(Ims, mIrr(m, 0) * 1000 / 24)
        End While
        dr.Close()

        ' Gradi giorno del DPR 412/93; con la UNI 10349:2016 anche per i gradi giorno, o senza
        ' comune, dalle temperature mensili nei giorni del periodo di riscaldamento della zona che
        ' ne risulta, allungando il periodo dalla zona A finché la zona non cambia più.
        If mIndNorma = 1 AndAlso mIndGG = 1 OrElse mGG412 = 0 Then
            Dim z As String = "A"
            Do
                Zc = z
                Stagione()
                Dim somma As Double = 0
                For m As Integer = 1 To 12
                    somma += mRisc(m) * Math.Max(0, 20 - mTe(m))
                Next
                GG = CInt(somma)
                z = Zona(GG)
            Loop Until z = Zc
        Else
            GG = mGG412
            Zc = Zona(GG)
            Stagione()
        End If

        ' Densità dell'aria alla pressione dell'atmosfera tipo alla quota Alt e alla temperatura
        ' media annua.
        RhoA = 101325 * (1 - 0.0000225577 * mAlt) ^ 5.25588 / (287.05 * (273.15 + Tme))

        ' Giorno di progetto estivo (21 luglio): temperature dall'escursione col profilo UNI 10339;
        ' irradianza a cielo sereno ASHRAE (A 1085 W/m², B 0,207, C 0,136), diffusa isotropa e
        ' riflessione del suolo 0,2.
        Dim decl As Double = Declinazione(202)
        For h As Integer = 0 To 24
            mTempOraEst(h) = tMaxEst - mFt(h Mod 24) * escEst - dT
            Dim om As Double = (h - 12) * Math.PI / 12
            Dim sinAlt As Double = CosInc(fi, decl, om, 0)
            For o As Integer = 0 To 8
                mIrrOra(h, o) = 0
                If sinAlt > 0 Then
                    Dim dn As Double = 1085 * Math.Exp(-0.207 / sinAlt)
                    If o = 0 Then
                        mIrrOra(h, o) = dn * (sinAlt + 0.136)
                    Else
                        mIrrOra(h, o) = dn * Math.Max(0, CosInc(fi, decl, om, o)) + 0.136 * dn / 2 + 0.2 * dn * (sinAlt + 0.136) / 2
                    End If
                End If
            Next
        Next

        ' Fattori di ombreggiamento, uguali per ogni località.
        CaricaOmbre("fhor", mFhor, 4)
        CaricaOmbre("fov", mFov, 3)
        CaricaOmbre("ffin", mFfin, 3)
        cmd = New OleDbCommand("SELECT * FROM fdiff ORDER BY k", ConnCli)
        dr = cmd.ExecuteReader
        While dr.Read
            Dim k As Integer = dr("k")
            mFhorD(k) = dr("fhor")
            If k <= 3 Then
                mFovD(k) = dr("fov")
                mFfinD(k) = dr("ffin")
            End If
        End While
        dr.Close()
    End Sub

    ''' <summary>
    ''' Legge una tabella di fattori (mese, orient, poi un valore per angolo 0..nAng).
    ''' </summary>
    Private Sub CaricaOmbre(tabella As String, f(,,) As Double, nAng As Integer)
        Dim cmd As New OleDbCommand("SELECT * FROM " & tabella, ConnCli)
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        While dr.Read
            For k As Integer = 0 To nAng
                f(dr("mese"), dr("orient"), k) = dr(2 + k)
            Next
        End While
        dr.Close()
    End Sub

    ''' <summary>
    ''' Periodo di riscaldamento della zona Zc: Brisc per giorno, Risc (giorni) per mese, Drisc e
    ''' TmeRisc.
    ''' </summary>
    Private Sub Stagione()
        Dim i As Integer = Asc(Zc) - 65
        Dim d As Integer = 0
        Drisc = 0
        TmeRisc = 0
        For m As Integer = 1 To 12
            mRisc(m) = 0
            For g As Integer = 1 To GiorniMese(m)
                d += 1
                mBrisc(d) = If(d >= mInizioRisc(i) Or d <= mFineRisc(i), 1, 0)
                mRisc(m) += mBrisc(d)
            Next
            Drisc += mRisc(m)
            TmeRisc += mRisc(m) * mTe(m)
        Next
        TmeRisc /= Drisc
    End Sub

    ''' <summary>
    ''' Zona climatica A..F dai gradi giorno (DPR 412/93 art. 2).
    ''' </summary>
    Private Shared Function Zona(gg As Integer) As String
        Select Case gg
            Case Is <= 600 : Return "A"
            Case Is <= 900 : Return "B"
            Case Is <= 1400 : Return "C"
            Case Is <= 2100 : Return "D"
            Case Is <= 3000 : Return "E"
            Case Else : Return "F"
        End Select
    End Function

    ''' <summary>
    ''' Declinazione solare [rad] nel giorno n dell'anno.
    ''' </summary>
    Protected Shared Function Declinazione(n As Integer) As Double
        Return 23.45 * Math.PI / 180 * Math.Sin(2 * Math.PI * (284 + n) / 365)
    End Function

    ''' <summary>
    ''' Coseno dell'angolo d'incidenza del sole sul piano orizzontale (orient 0) o su una parete
    ''' verticale (1..8 = S, SE, E, NE, N, NO, O, SO); fi latitudine, om angolo orario (rad,
    ''' positivo il pomeriggio).
    ''' </summary>
    Protected Shared Function CosInc(fi As Double, decl As Double, om As Double, orient As Integer) As Double
        If orient = 0 Then Return Math.Sin(fi) * Math.Sin(decl) + Math.Cos(fi) * Math.Cos(decl) * Math.Cos(om)
        Dim gam As Double = If(orient <= 5, 1 - orient, 9 - orient) * Math.PI / 4
        Return Math.Cos(gam) * (Math.Cos(decl) * Math.Sin(fi) * Math.Cos(om) - Math.Sin(decl) * Math.Cos(fi)) + Math.Cos(decl) * Math.Sin(gam) * Math.Sin(om)
    End Function

    ''' <summary>
    ''' Rapporto tra l'irradiazione diretta del giorno n su una parete verticale e quella sul
    ''' piano orizzontale, integrando dall'alba al tramonto.
    ''' </summary>
    Private Shared Function Rb(fi As Double, n As Integer, orient As Integer) As Double
        Dim decl As Double = Declinazione(n)
        Dim oms As Double = Math.Acos(-Math.Tan(fi) * Math.Tan(decl))
        Dim su As Double = 0, so As Double = 0
        For i As Integer = 0 To 359
            Dim om As Double = oms * ((i + 0.5) / 180 - 1)
            su += Math.Max(0, CosInc(fi, decl, om, orient))
            so += CosInc(fi, decl, om, 0)
        Next
        Return su / so
    End Function

End Class
