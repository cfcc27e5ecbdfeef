' Holds one gas-filled gap of a window: a gas id, a thickness (Spess) and R, stored as one row of
' table finInterc keyed by window id (IDfin) and position (nr). The same operations are provided
' twice, once for an OleDb connection and once for an SQLite connection. Setting the gas id,
' either through IDgas or while loading, runs SelGas. SelGas fills Lambda, Rho, Mu and C from
' fixed per-gas values and rebuilds descr, so these values are never stored in the table. Salva
' and Apri must be called with the same IDfin and nr pair to find the same row.
Imports OleDb
Imports System.Windows.Forms
Public Class ClsIntercGas
    Public descr As String
    ''' <summary>
    ''' Only SelGas writes these fields. An id outside 1 to 4 leaves their previous values in place,
    ''' which are 0 on a new instance.
    ''' </summary>
    Dim mLambda, mRho, mMu,
        mC As Double, mIDgas As Integer
    Dim mSpess, mR As Double
    ''' <summary>
    ''' Indexed directly by gas id; New fills entries 1 to 4 only. Id 0 gives descr ending in an
    ''' empty name, and an id above 4 makes SelGas raise an index error.
    ''' </summary>
    Dim enGas(4) As String
    Public Sub Salva(ByRef cnn As OleDbConnection, ByVal IDfin As Integer,
                     ByVal ID As Integer) 'New 21/11/2007 da aggiungere come string
        ' Deleting before inserting keeps one row per IDfin and nr pair. Any delete error is taken
        ' to mean the table is missing.
        Dim cmd As New OleDbCommand("DELETE FROM finInterc WHERE IDfin = " & _
         IDfin & " AND nr=" & ID, cnn)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' The OleDb CreaTabella only shows creation errors in a message box, so the insert
            ' below still runs and fails if the table is still absent.
            CreaTabella(cnn)
        End Try


        cmd.CommandText = "INSERT INTO finInterc " & _
                           "(IDfin,nr,IDgas,spess,R) " & _
                           "VALUES (" & IDfin & "," & ID & "," &
                           mIDgas & "," & VirgPunto(mSpess.ToString) & "," &
                           VirgPunto(mR.ToString) & ")"
        cmd.ExecuteNonQuery()
    End Sub
    Public Sub Salva(ByRef cnn As SQLite.SQLiteConnection, ByVal IDfin As Integer, _
                     ByVal ID As Integer) 'New 21/11/2007 da aggiungere come string
        Dim cmd As New SQLite.SQLiteCommand( _
        "DELETE FROM finInterc WHERE IDfin = " & _
         IDfin & " AND nr=" & ID, cnn)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' The SQLite CreaTabella does not catch errors, so a failed creation propagates out of
            ' Salva before the insert.
            CreaTabella(cnn)
        End Try


        cmd.CommandText = "INSERT INTO finInterc " & _
                           "(IDfin,nr,IDgas,spess,R) " & _
                           "VALUES (" & IDfin & "," & ID & "," & _
                           mIDgas & "," & VirgPunto(mSpess.ToString) & "," & _
                           VirgPunto(mR.ToString) & ")"
        cmd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Apertura da dr Na rotti
    ''' </summary>
    ''' <param name="DR"></param>
    ''' <remarks>Mancano lambda e rho (ricavati da idGas)</remarks>
    Public Sub Apri(ByRef DR As OleDbDataReader)
        ' If any column read fails, the reads after it and SelGas are skipped. The exception is
        ' swallowed, so the fields keep their earlier values.
        Try
            mIDgas = DR.Item("IDgas")
            mSpess = DR.Item("spess")
            mR = DR.Item("R")
            SelGas()
        Catch ex As Exception
        End Try
    End Sub
    Public Sub Apri(ByRef cnn As OleDbConnection, ByVal ID As Integer, ByVal nr As Integer)
        Try
            Dim cmd As New OleDbCommand("SELECT * FROM finInterc " & _
             "WHERE IDfin = " & ID & " AND nr=" & nr, cnn),
                DR As OleDbDataReader
            DR = cmd.ExecuteReader
            ' Only the first matching row is read. With no row, every field is left unchanged.
            If DR.HasRows Then
                DR.Read()
                mIDgas = DR.Item("IDgas")
                mSpess = DR.Item("spess")
                mR = DR.Item("R")
                SelGas()
            End If
            DR.Close()
        Catch ex As Exception
        End Try
    End Sub
    Public Sub Apri(ByRef cnn As SQLite.SQLiteConnection, _
                    ByVal ID As Integer, ByVal nr As Integer)
        Try
            Dim cmd As New SQLite.SQLiteCommand( _
                    "SELECT * FROM finInterc " & _
             "WHERE IDfin = " & ID & " AND nr=" & nr, cnn), _
                    DR As SQLite.SQLiteDataReader
            DR = cmd.ExecuteReader
            If DR.HasRows Then
                DR.Read()
                mIDgas = DR.Item("IDgas")
                mSpess = DR.Item("spess")
                mR = DR.Item("R")
                SelGas()
            End If
            DR.Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' creazione della tabella delle intercapedini su una vecchio database
    ''' </summary>
    ''' <param name="cnn"></param>
    ''' <remarks>
    ''' il database dat passato deve avere aperto il
    ''' recordset per la scrittura della tabella: 
    ''' con strSqL= "SELECT * FROM finInterc";
    ''' </remarks>
    Private Sub CreaTabella(ByRef cnn As OleDbConnection)
        Dim Crea As String = "CREATE TABLE finInterc (
        IDfin INTEGER DEFAULT 0,
        nr INTEGER DEFAULT 0,
        IDgas BYTE DEFAULT 0,
        spess DOUBLE DEFAULT 0,
        R DOUBLE DEFAULT 0)",
              cmd As New OleDbCommand(Crea, cnn)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' creazione della tabella delle intercapedini su una vecchio database
    ''' </summary>
    ''' <param name="cnn"></param>
    ''' <remarks>
    ''' il database dat passato deve avere aperto il
    ''' recordset per la scrittura della tabella: 
    ''' con strSqL= "SELECT * FROM finInterc";
    ''' </remarks>
    Private Sub CreaTabella(ByRef cnn As SQLite.SQLiteConnection)
        Dim Crea As String = "CREATE TABLE finInterc (
        IDfin INTEGER DEFAULT 0,
        nr INTEGER DEFAULT 0,
        IDgas BYTE DEFAULT 0,
        spess DOUBLE DEFAULT 0,
        R DOUBLE DEFAULT 0)",
              cmd As New SQLite.SQLiteCommand(Crea, cnn)
        cmd.ExecuteNonQuery()
    End Sub
    Public Function Clone() As ClsIntercGas
        Dim tmp As New ClsIntercGas
        With tmp
            ' Setting the value through the property runs SelGas on the copy, so the gas values
            ' and descr are recomputed rather than copied.
            .IDgas = mIDgas
            .Spess = mSpess
            .R = mR
        End With
        Return tmp
    End Function
    Public ReadOnly Property Lambda() As Double
        Get
            Return mLambda
        End Get
    End Property
    Public ReadOnly Property Rho() As Double
        Get
            Return mRho
        End Get
    End Property
    Public ReadOnly Property Mu() As Double
        Get
            Return mMu
        End Get
    End Property
    Public ReadOnly Property C() As Double
        Get
            Return mC
        End Get
    End Property
    Public Property IDgas() As Integer
        Get
            Return mIDgas
        End Get
        Set(ByVal Value As Integer)
            mIDgas = Value
            SelGas()
        End Set
    End Property
    ''' <summary>
    ''' Maps gas id to thermal conductivity, density, viscosity and specific heat in J/(kg.K). It
    ''' has no Case Else, so other ids keep the old values.
    ''' </summary>
    Private Sub SelGas()
        Select Case mIDgas
            Case 1 'Aria
                mLambda = 0.02496
                mRho = 1.232
                mMu = 1.761 * 10 ^ -5
                mC = 1008          '' J/(kg.K)
            Case 2 'Argon
                mLambda = 0.01684
                mRho = 1.699
                mMu = 2.164 * 10 ^ -5
                mC = 519       '' J/(kg.K)
            Case 3 'SF6
                mLambda = 0.01275
                mRho = 6.36
                mMu = 1.459 * 10 ^ -5
                mC = 614        '' J/(kg.K)
            Case 4 'Kripton
                mLambda = 0.009
                mRho = 3.56
                ' 24 * 10 ^ -6 equals 2.4e-5, the same order of magnitude as the viscosities of
                ' the other gases.
                mMu = 24 * 10 ^ -6
                mC = 245        '' J/(kg.K)
        End Select
        ' Runs for every id, so for example id 2 gives "Intercapedine con argon".
        descr = "Intercapedine con " & enGas(mIDgas)
    End Sub
    Public Sub New()
        enGas(1) = "aria"
        enGas(2) = "argon"
        enGas(3) = "SF6"
        enGas(4) = "kripton"
    End Sub
    ''' <summary>
    ''' R and Spess are plain storage: setting them does not call SelGas or change any other field.
    ''' </summary>
    Public Property R() As Double
        Get
            Return mR
        End Get
        Set(ByVal Value As Double)
            mR = Value
        End Set
    End Property
    Public Property Spess() As Double
        Get
            Return mSpess
        End Get
        Set(ByVal Value As Double)
            mSpess = Value
        End Set
    End Property
End Class
