Imports OleDb
Imports System.Data.SQLite
Imports System.Data.Common

''' <summary>
''' Conduttività termica di progetto del materiale per temperatura e umidità (UNI EN ISO 10456):
''' lambda = LambdaD·exp(Ft·(T - 10))·exp(Fw·(W(ur) - W(0,5))), riferita a 10 °C e all'equilibrio
''' con 23 °C / 50 % UR. W in kg/kg (TipoUM = 1) o m3/m3; isoterma W(ur) = W100·(b-1)·ur/(b-ur).
''' </summary>
Public Class ClsCarDinaMat
    Public LambdaD As Double    'W/m.K dichiarata
    Public Ft As Double         '1/K
    Public Fw As Double         'kg/kg o m3/m3
    Public W50 As Double, W80 As Double, W100 As Double
    Public Wrif As Double, UrRif As Double
    Public TipoUM As Byte       '1 = kg/kg, altrimenti m3/m3
    Public Tprog As Double = 10
    Public UrProg As Double = 0.5
    Protected mTipo As Integer
    Dim mB As Double
    Const Trif As Double = 10

    ''' <summary>
    ''' Gruppi dell'elenco di FrmCarDinaMat (Tipo 1..26): fT 1/K, TipoUM, contenuto d'acqua a 23 °C
    ''' 50 % e 80 % UR, coefficiente di conversione per umidità (UNI EN ISO 10456).
    ''' </summary>
    Shared ReadOnly Gruppi(,) As Double = {
        {0.0056, 2, 0, 0, 4}, {0.0046, 2, 0, 0, 4}, {0.004, 2, 0, 0, 4},
        {0.0036, 2, 0, 0, 4}, {0.0036, 2, 0, 0, 4}, {0.0036, 2, 0, 0, 4}, {0.0036, 2, 0, 0, 4},
        {0.003, 2, 0, 0, 2.5}, {0.003, 2, 0, 0, 2.5}, {0.003, 2, 0, 0, 2.5},
        {0.0055, 2, 0, 0, 6}, {0.0055, 2, 0, 0, 6},
        {0.0035, 2, 0, 0, 5}, {0.0035, 2, 0, 0, 5},
        {0.004, 1, 0, 0, 0}, {0.0025, 1, 0.02, 0.03, 0.8}, {0.002, 1, 0.03, 0.05, 1.8},
        {0.0025, 1, 0.008, 0.011, 6}, {0.005, 1, 0.11, 0.18, 0.5}, {0.0045, 1, 0.11, 0.18, 0.5},
        {0.003, 2, 0.02, 0.035, 4}, {0.001, 2, 0.04, 0.08, 4}, {0.002, 2, 0.012, 0.024, 10},
        {0.0035, 1, 0.01, 0.02, 3}, {0.003, 1, 0, 0.001, 4}, {0.003, 1, 0.01, 0.02, 2}}

    ''' <summary>
    ''' Impostando il gruppo si caricano Ft, Fw, TipoUM, W50 e W80; il punto di riferimento
    ''' dell'isoterma è (80 %, W80) e W100 è quello dell'isoterma che passa anche per (50 %, W50).
    ''' </summary>
    Public Property Tipo As Integer
        Get
            Return mTipo
        End Get
        Set(ByVal value As Integer)
            mTipo = value
            If mTipo < 1 Or mTipo > 26 Then Exit Property
            Ft = Gruppi(mTipo - 1, 0)
            TipoUM = Gruppi(mTipo - 1, 1)
            W50 = Gruppi(mTipo - 1, 2)
            W80 = Gruppi(mTipo - 1, 3)
            Fw = Gruppi(mTipo - 1, 4)
            UrRif = 0.8
            Wrif = W80
            W100 = 0
            If W50 > 0 Then
                Dim r As Double = W80 / W50
                Dim b As Double = 0.8 * (r - 1) / (r - 1.6)
                If b > 1 Or b < 0 Then W100 = W50 * (b - 0.5) / (0.5 * (b - 1))
            End If
        End Set
    End Property
    ''' <summary>Lambda di progetto a Tprog e UrProg.</summary>
    Public ReadOnly Property LambdaP As Double
        Get
            Return LambdaProg(Tprog, UrProg, 0, 0, 0)
        End Get
    End Property
    ''' <summary>Lambda alla temperatura T (°C) e umidità relativa ur (0..1); a, b, c non usati.</summary>
    Public Function LambdaProg(ByVal T As Double, ByVal ur As Double, ByVal a As Double, ByVal b As Double, ByVal c As Double) As Double
        Return LambdaD * Math.Exp(Ft * (T - Trif)) * Math.Exp(Fw * (W(ur) - W(0.5)))
    End Function
    ''' <summary>Contenuto d'acqua all'umidità relativa ur (0..1), nell'unità di W100.</summary>
    Public Function W(ByVal ur As Double) As Double
        B()
        If W100 = 0 Then Return 0
        If ur >= 1 Then Return W100
        If Double.IsInfinity(mB) Then Return W100 * ur
        Return W100 * (mB - 1) * ur / (mB - ur)
    End Function
    ''' <summary>Coefficiente b dell'isoterma per (0, 0), (UrRif, Wrif), (1, W100).</summary>
    Public Sub B()
        mB = UrRif * (Wrif - W100) / (Wrif - W100 * UrRif)
    End Sub
    Public Function Clone() As ClsCarDinaMat
        Return CType(MemberwiseClone(), ClsCarDinaMat)
    End Function

    Public Sub Apri(ByRef cnn As OleDbConnection, ByVal cat As String, ByVal ID As Integer, ByVal nr As Integer)
        ApriDB(cnn, cat, ID, nr)
    End Sub
    Public Sub Apri(ByRef cnn As SQLiteConnection, ByVal cat As String, ByVal ID As Integer, ByVal nr As Integer)
        ApriDB(cnn, cat, ID, nr)
    End Sub
    Public Sub Salva(ByRef cnn As OleDbConnection, ByVal cat As String, ByVal ID As Integer, ByVal nr As Integer)
        SalvaDB(cnn, cat, ID, nr)
    End Sub
    Public Sub Salva(ByRef cnn As SQLiteConnection, ByVal cat As String, ByVal ID As Integer, ByVal nr As Integer)
        SalvaDB(cnn, cat, ID, nr)
    End Sub

    ''' <summary>
    ''' Con cat la riga del materiale d'archivio (materiali, cat e ID = nr), senza cat lo strato nr
    ''' della parete ID (paretiMat).
    ''' </summary>
    Private Sub Chiave(ByVal cat As String, ByVal ID As Integer, ByVal nr As Integer, ByRef tab As String, ByRef dove As String, ByRef k() As Object)
        If cat <> "" Then
            tab = "materiali" : dove = " WHERE cat=? AND ID=?" : k = {cat, nr}
        Else
            tab = "paretiMat" : dove = " WHERE IDpar=? AND nr=?" : k = {ID, nr}
        End If
    End Sub
    Private Sub ApriDB(ByVal cnn As DbConnection, ByVal cat As String, ByVal ID As Integer, ByVal nr As Integer)
        Dim tab As String = "", dove As String = "", k() As Object = Nothing
        Chiave(cat, ID, nr, tab, dove, k)
        Dim cmd As DbCommand = cnn.CreateCommand
        ClsPareteBase.ImpostaSql(cmd, "SELECT * FROM " & tab & dove, k)
        Dim DR As DbDataReader
        Try
            DR = cmd.ExecuteReader
        Catch ex As Exception
            Exit Sub
        End Try
        ' Tipo per primo: carica i dati del gruppo, poi sostituiti da quelli salvati. Una riga senza
        ' dati di progetto (né gruppo né LambdaD) lascia Tprog e UrProg a 10 °C e 50 %.
        If DR.Read Then
            Try
                Tipo = DR("tipo")
                LambdaD = DR("lambdaD")
                If mTipo > 0 Or LambdaD > 0 Then Tprog = DR("Tprog")
                Ft = DR("fT")
                W100 = DR("W100")
                UrRif = DR("URrif")
                Wrif = DR("Wrif")
                Fw = DR("fw")
                If mTipo > 0 Or LambdaD > 0 Then UrProg = DR("URprog")
            Catch ex As Exception
            End Try
        End If
        DR.Close()
    End Sub
    ''' <summary>Le colonne mancanti vengono aggiunte e l'UPDATE ripetuto.</summary>
    Private Sub SalvaDB(ByVal cnn As DbConnection, ByVal cat As String, ByVal ID As Integer, ByVal nr As Integer)
        Dim tab As String = "", dove As String = "", k() As Object = Nothing
        Chiave(cat, ID, nr, tab, dove, k)
        Dim cmd As DbCommand = cnn.CreateCommand
        Dim sql As String = "UPDATE " & tab & " SET lambdaD=?, tipo=?, Tprog=?, fT=?, W100=?, URrif=?, Wrif=?, fw=?, URprog=?" & dove
        Dim v() As Object = New Object() {LambdaD, mTipo, Tprog, Ft, W100, UrRif, Wrif, Fw, UrProg}.Concat(k).ToArray
        Try
            ClsPareteBase.ImpostaSql(cmd, sql, v)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            For Each col As String In {"lambdaD", "tipo", "Tprog", "fT", "W100", "URrif", "Wrif", "fw", "URprog"}
                Try
                    ClsPareteBase.ImpostaSql(cmd, "ALTER TABLE " & tab & " ADD " & col & If(col = "tipo", " INTEGER", " DOUBLE") & " DEFAULT 0")
                    cmd.ExecuteNonQuery()
                Catch ex1 As Exception
                End Try
            Next
            ClsPareteBase.ImpostaSql(cmd, sql, v)
            cmd.ExecuteNonQuery()
        End Try
    End Sub
End Class
