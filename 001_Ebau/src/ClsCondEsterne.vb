' Holds the outdoor-condition settings for one parameter record. These are byte flags that choose
' the climate source and which quantities are computed, a wind speed, a sky temperature, and three
' measured series indexed from 1. The BclimaUte, BclimaAnno and NrStepUte setters keep the step
' count NrStep in line with the flags: NrStepUte for a user climate, 8760 for a yearly one,
' otherwise 24. Apri loads a record and its series from a SQLite or OleDb connection. Salva writes
' them back by deleting and reinserting the rows keyed on IDpar, and creates both tables when its
' first delete fails.
Imports OleDb
Imports System.Data.SQLite
Imports it.zenvozo.base.ZenvozoUtil

Public Class ClsCondEsterne
    Private mBclimaUte As Byte = 0 'utente definito
    Private mBclimaAnno As Byte = 0 'metereologico anno
    Private mBcalcAlpha As Byte = 0
    Private mBcalcEps As Byte = 0
    Private mBcalcRse As Byte = 0
    Private mBVventOra As Byte = 0
    Private mBTskyMis As Byte = 0 'true se la temp. di cielo non va calcolata ma definita
    Private mBPhiSky As Byte = 0
    ''' <summary>
    ''' Starts at 24 and is rewritten by the flag and NrStepUte setters and by Apri; it is never set
    ''' directly from outside.
    ''' </summary>
    Private mNrStep As Integer = 24
    ''' <summary>
    ''' Number of measured steps; the three arrays are sized to it with index 0 left unused.
    ''' </summary>
    Private mNrStepUte As Integer
    ''' <summary>
    ''' The measured series are filled and saved from index 1 to mNrStepUte, so slot 0 never carries
    ''' data.
    ''' </summary>
    Private mTaeMis() As Double
    Private mImis() As Double
    Private mTseMis() As Double
    Public DeltaTsky As Double = 11
    Private mTsky As Double
    ''' <summary>
    ''' Default of 4 matches the DEFAULT 4 of column Vv, so a freshly created row and a new instance
    ''' agree.
    ''' </summary>
    Private mVvent As Double = 4
    ''' <summary>
    ''' Assignment order matters. The BclimaUte and BclimaAnno setters leave a provisional NrStep,
    ''' and BcalcAlpha may force BPhiSky to 1, but BPhiSky is then copied back. NrStepUte is set
    ''' last so its setter sizes the arrays before the loop fills them and recomputes NrStep from
    ''' the flags already copied.
    ''' </summary>
    Public Function Clone() As ClsCondEsterne
        Dim cl As New ClsCondEsterne

        cl.BclimaUte = mBclimaUte
        cl.BclimaAnno = mBclimaAnno
        cl.BcalcAlpha = mBcalcAlpha
        cl.BcalcEps = mBcalcEps
        cl.BcalcRse = mBcalcRse
        cl.Vvent = mVvent
        cl.BTskyMis = mBTskyMis
        cl.Tsky = mTsky
        cl.BPhiSky = mBPhiSky
        cl.NrStepUte = mNrStepUte
        For sec = 1 To mNrStepUte
            ' cl(sec) goes through the default property TaeMis.
            cl(sec) = mTaeMis(sec)
            cl.TseMis(sec) = mTseMis(sec)
            cl.Imis(sec) = mImis(sec)
        Next
        Clone = cl
    End Function
    ''' <summary>
    ''' Builds condEsterne, one row per IDpar, and condEstMis, one row per step. Each CREATE runs in
    ''' its own Try, so a failure on the first, such as an existing table, still lets the second
    ''' run; errors only show a message box.
    ''' </summary>
    Private Sub CreaTabella(ByRef cnn As SQLiteConnection)
        Dim sqlstring As String
        sqlstring = "CREATE TABLE condEsterne (
	    IDpar INTEGER DEFAULT 0,
	    BclimaUte TINYINT DEFAULT 0,
        BclimaAnno TINYINT DEFAULT 0,
	    BcalcAlpha TINYINT DEFAULT 0,
	    BcalcEps TINYINT DEFAULT 0,
        BcalcRse TINYINT DEFAULT 0,
        Vv DOUBLE DEFAULT 4,
        BTskyMis TINYINT DEFAULt 0,
        Tsky DOUBLE DEFAULT 0,
        BPhiSky TINYINT DEFAULT 0);"

        Dim myCmd As New SQLiteCommand(sqlstring, cnn)
        Try
            myCmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        sqlstring = "CREATE TABLE condEstMis (
	    IDpar INTEGER DEFAULT 0,
	    nr INTEGER DEFAULT 0,
	    TaeMis DOUBLE DEFAULT 0,
	    Imis DOUBLE DEFAULT 0,
	    TseMis DOUBLE DEFAULT 0);"
        ' The same command object is reused with new text for the second table.
        myCmd.CommandText = sqlstring
        Try
            myCmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' OleDb counterpart of the SQLite version, with BYTE instead of TINYINT for the flag columns.
    ''' </summary>
    Private Sub CreaTabella(ByRef cnn As OleDbConnection)
        Dim sqlstring As String
        sqlstring = "CREATE TABLE condEsterne (
	    IDpar INTEGER DEFAULT 0,
	    BclimaUte BYTE DEFAULT 0,
        BclimaAnno BYTE DEFAULT 0,
	    BcalcAlpha BYTE DEFAULT 0,
	    BcalcEps BYTE DEFAULT 0,
        BcalcRse BYTE DEFAULT 0,
        Vv DOUBLE DEFAULT 4,
        BTskyMis BYTE DEFAULt 0,
        Tsky DOUBLE DEFAULT 0,
        BPhiSky BYTE DEFAULT 0);"

        Dim myCmd As New OleDbCommand(sqlstring, cnn)
        Try
            myCmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        sqlstring = "CREATE TABLE condEstMis (
	    IDpar INTEGER DEFAULT 0,
	    nr INTEGER DEFAULT 0,
	    TaeMis DOUBLE DEFAULT 0,
	    Imis DOUBLE DEFAULT 0,
	    TseMis DOUBLE DEFAULT 0);"
        myCmd.CommandText = sqlstring
        Try
            myCmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' If the query fails, for example because the table is absent, the method returns and every
    ''' current value stays as it was.
    ''' </summary>
    Public Sub Apri(ByRef cnn As OleDbConnection, ByVal IDpar As Integer)
        Dim cmd As New OleDbCommand("SELECT * FROM condEsterne WHERE IDpar=" & IDpar, cnn)
        Dim dr As OleDbDataReader
        Try
            dr = cmd.ExecuteReader()
        Catch ex As Exception
            Exit Sub
        End Try
        ' With no matching row, the flags, wind speed and sky temperature keep their current
        ' values; only the series are read afterwards.
        If dr.HasRows Then
            dr.Read()
            mBclimaUte = dr("BclimaUte")
            ' Optional columns are read inside Try blocks so tables without them still load. A
            ' missing Vv also skips BTskyMis and Tsky because they share one block.
            Try
                mBclimaAnno = dr("BclimaAnno")
            Catch ex As Exception
            End Try
            mBcalcAlpha = dr("BcalcAlpha")
            mBcalcEps = dr("BcalcEps")
            mBcalcRse = dr("BcalcRse")

            Try
                mVvent = dr("Vv")
                mBTskyMis = dr("BTskyMis")
                mTsky = dr("Tsky")
            Catch ex As Exception
            End Try
            Try
                mBPhiSky = dr("BPhiSky")
            Catch ex As Exception
            End Try

        End If
        dr.Close()
        Try
            cmd.CommandText = "SELECT COUNT(nr) FROM condEstMis WHERE IDpar=" & IDpar
            ' If the count fails, mNrStepUte keeps its previous value and the arrays are sized
            ' from that.
            mNrStepUte = cmd.ExecuteScalar()
        Catch ex As Exception
        End Try
        cmd.CommandText = "SELECT * FROM condEstMis WHERE IDpar=" & IDpar & " ORDER BY nr"
        Try
            dr = cmd.ExecuteReader()
        Catch ex As Exception
            Exit Sub
        End Try

        If mNrStepUte > 0 Then
            ' Arrays get bounds 0..count. For a count of 0 they are left as they are, and the loop
            ' below reads no rows.
            ReDim Preserve mTaeMis(mNrStepUte), mImis(mNrStepUte), mTseMis(mNrStepUte)
        End If
        Dim i As Integer
        i = 0
        ' Rows go to slots 1, 2, 3… in nr order, whatever the stored nr values are. Stored nr 2,
        ' 5, 9 land in slots 1, 2, 3.
        Do While dr.Read
            i += 1
            mTaeMis(i) = dr("TaeMis")
            mImis(i) = dr("Imis")
            mTseMis(i) = dr("TseMis")
        Loop
        dr.Close()
        ' For climates other than user and yearly, NrStep is not changed here.
        If mBclimaUte = 1 Then
            mNrStep = mNrStepUte
        ElseIf mBclimaAnno = 1 Then
            mNrStep = 8760
        End If
    End Sub
    ''' <summary>
    ''' Same steps as the OleDb overload: header row first, then the step count, then the series
    ''' ordered by nr.
    ''' </summary>
    Public Sub Apri(ByRef cnn As SQLiteConnection, ByVal IDpar As Integer)
        Dim cmd As New SQLiteCommand("SELECT * FROM condEsterne WHERE IDpar=" & IDpar, cnn)
        Dim dr As SQLiteDataReader
        Try
            dr = cmd.ExecuteReader()
        Catch ex As Exception
            Exit Sub
        End Try
        If dr.HasRows Then
            dr.Read()
            mBclimaUte = dr("BclimaUte")
            Try
                mBclimaAnno = dr("BclimaAnno")
            Catch ex As Exception
            End Try
            mBcalcAlpha = dr("BcalcAlpha")
            mBcalcEps = dr("BcalcEps")
            mBcalcRse = dr("BcalcRse")

            Try
                mVvent = dr("Vv")
                mBTskyMis = dr("BTskyMis")
                mTsky = dr("Tsky")
            Catch ex As Exception
            End Try
            Try
                mBPhiSky = dr("BPhiSky")
            Catch ex As Exception
            End Try

        End If
        dr.Close()
        Try
            cmd.CommandText = "SELECT COUNT(nr) FROM condEstMis WHERE IDpar=" & IDpar
            mNrStepUte = cmd.ExecuteScalar()
        Catch ex As Exception
        End Try
        cmd.CommandText = "SELECT * FROM condEstMis WHERE IDpar=" & IDpar & " ORDER BY nr"
        Try
            dr = cmd.ExecuteReader()
        Catch ex As Exception
            Exit Sub
        End Try

        If mNrStepUte > 0 Then
            ReDim Preserve mTaeMis(mNrStepUte), mImis(mNrStepUte), mTseMis(mNrStepUte)
        End If
        Dim i As Integer
        i = 0
        Do While dr.Read
            i += 1
            mTaeMis(i) = dr("TaeMis")
            mImis(i) = dr("Imis")
            mTseMis(i) = dr("TseMis")
        Loop
        dr.Close()
        ' As in the OleDb overload, NrStep is only changed when one of the two climate flags is 1.
        If mBclimaUte = 1 Then
            mNrStep = mNrStepUte
        ElseIf mBclimaAnno = 1 Then
            mNrStep = 8760
        End If
    End Sub
    ''' <summary>
    ''' Replaces the stored record for IDpar. Any exception on the first DELETE is treated as
    ''' missing tables, and both are created before inserting.
    ''' </summary>
    Public Sub Salva(ByRef cnn As SQLiteConnection, ByVal IDpar As Integer)
        Dim cmd As New SQLiteCommand("DELETE FROM condEsterne WHERE IDpar=" & IDpar, cnn)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            CreaTabella(cnn)
        End Try

        ' The INSERT sets only five columns. The UPDATEs that follow fill the remaining columns of
        ' the same row, so all must run after it.
        cmd.CommandText = "INSERT INTO condEsterne (IDpar, BclimaUte, BcalcAlpha,  BcalcEps, BcalcRse) VALUES (" & IDpar & ", " & mBclimaUte & ", " & mBcalcAlpha & ", " & mBcalcEps & ", " & mBcalcRse & ")"
        cmd.ExecuteNonQuery()
        cmd.CommandText = "UPDATE condEsterne SET BclimaAnno=" & mBclimaAnno & " WHERE IDpar=" & IDpar
        cmd.ExecuteNonQuery()
        ' Doubles pass through VirgPunto before being embedded in the SQL text, while byte flags
        ' are concatenated directly.
        cmd.CommandText = "UPDATE condEsterne SET Vv=" & VirgPunto(mVvent.ToString) & ", BTskyMis=" & mBTskyMis & ", Tsky=" & VirgPunto(mTsky.ToString) & " WHERE IDpar=" & IDpar
        cmd.ExecuteNonQuery()
        cmd.CommandText = "UPDATE condEsterne SET BPhiSky=" & mBPhiSky & " WHERE IDpar=" & IDpar
        cmd.ExecuteNonQuery()

        ' Old step rows are removed first, so a shorter series leaves no leftover rows. A failure
        ' here is ignored.
        cmd.CommandText = "DELETE FROM condEstMis WHERE IDpar=" & IDpar
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        ' Rows are written with nr = 1..mNrStepUte, which Apri's ORDER BY nr reads back into the
        ' same slots.
        For t = 1 To mNrStepUte
            cmd.CommandText = "INSERT INTO condEstMis (IDpar, nr, TaeMis, Imis, TseMis) VALUES (" & IDpar & "," & t & "," & VirgPunto(mTaeMis(t).ToString) & "," & VirgPunto(mImis(t).ToString) & "," & VirgPunto(mTseMis(t).ToString) & ")"
            cmd.ExecuteNonQuery()
        Next
    End Sub
    ''' <summary>
    ''' OleDb counterpart of the SQLite Salva, with identical SQL and order of statements.
    ''' </summary>
    Public Sub Salva(ByRef cnn As OleDbConnection, ByVal IDpar As Integer)
        Dim cmd As New OleDbCommand("DELETE FROM condEsterne WHERE IDpar=" & IDpar, cnn)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            CreaTabella(cnn)
        End Try

        cmd.CommandText = "INSERT INTO condEsterne (IDpar, BclimaUte, BcalcAlpha,  BcalcEps, BcalcRse) VALUES (" & IDpar & ", " & mBclimaUte & ", " & mBcalcAlpha & ", " & mBcalcEps & ", " & mBcalcRse & ")"
        cmd.ExecuteNonQuery()
        cmd.CommandText = "UPDATE condEsterne SET BclimaAnno=" & mBclimaAnno & " WHERE IDpar=" & IDpar
        cmd.ExecuteNonQuery()
        cmd.CommandText = "UPDATE condEsterne SET Vv=" & VirgPunto(mVvent.ToString) & ", BTskyMis=" & mBTskyMis & ", Tsky=" & VirgPunto(mTsky.ToString) & " WHERE IDpar=" & IDpar
        cmd.ExecuteNonQuery()
        cmd.CommandText = "UPDATE condEsterne SET BPhiSky=" & mBPhiSky & " WHERE IDpar=" & IDpar
        cmd.ExecuteNonQuery()

        cmd.CommandText = "DELETE FROM condEstMis WHERE IDpar=" & IDpar
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        For t = 1 To mNrStepUte
            cmd.CommandText = "INSERT INTO condEstMis (IDpar, nr, TaeMis, Imis, TseMis) VALUES (" & IDpar & "," & t & "," & VirgPunto(mTaeMis(t).ToString) & "," & VirgPunto(mImis(t).ToString) & "," & VirgPunto(mTseMis(t).ToString) & ")"
            cmd.ExecuteNonQuery()
        Next
    End Sub
    ''' <summary>
    ''' Derived value; see the BclimaUte, BclimaAnno and NrStepUte setters.
    ''' </summary>
    ReadOnly Property NrStep() As Integer
        Get
            Return mNrStep
        End Get
    End Property
    ''' <summary>
    ''' The setter resizes all three arrays with ReDim Preserve. Growing keeps existing values;
    ''' shrinking drops the tail. For example, with BclimaUte = 1, setting 48 gives arrays 0..48 and
    ''' NrStep 48. With neither flag set, NrStep falls back to 24.
    ''' </summary>
    Public Property NrStepUte() As Integer
        Get
            Return mNrStepUte
        End Get
        Set(ByVal value As Integer)
            mNrStepUte = value
            ReDim Preserve mTaeMis(mNrStepUte), mImis(mNrStepUte), mTseMis(mNrStepUte)
            If mBclimaUte = 1 Then
                mNrStep = mNrStepUte
            ElseIf mBclimaAnno = 1 Then
                mNrStep = 8760
            Else
                mNrStep = 24
            End If
        End Set
    End Property
    ''' <summary>
    ''' Default property, so obj(i) reads or writes TaeMis(i). Valid indexes run from 0 to
    ''' NrStepUte, and data is kept from 1.
    ''' </summary>
    Default Public Property TaeMis(ByVal Index As Integer) As Double
        Get
            TaeMis = mTaeMis(Index)
        End Get
        Set(ByVal Value As Double)
            mTaeMis(Index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Same indexing as TaeMis; the array is sized by NrStepUte.
    ''' </summary>
    Public Property Imis(ByVal Index As Integer) As Double
        Get
            Imis = mImis(Index)
        End Get
        Set(ByVal Value As Double)
            mImis(Index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Same indexing as TaeMis; the array is sized by NrStepUte.
    ''' </summary>
    Public Property TseMis(ByVal Index As Integer) As Double
        Get
            TseMis = mTseMis(Index)
        End Get
        Set(ByVal Value As Double)
            mTseMis(Index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Choosing the user climate also clears BcalcAlpha and takes NrStep from NrStepUte. Otherwise
    ''' the yearly flag decides between 8760 and 24.
    ''' </summary>
    Property BclimaUte() As Byte
        Get
            BclimaUte = mBclimaUte
        End Get
        Set(ByVal Value As Byte)
            mBclimaUte = Value
            If mBclimaUte = 1 Then
                mBcalcAlpha = 0
                mNrStep = mNrStepUte
            ElseIf mBclimaAnno = 1 Then
                mNrStep = 8760
            Else
                mNrStep = 24
            End If
        End Set
    End Property

    ''' <summary>
    ''' This setter does not look at BclimaUte. Setting it while BclimaUte is 1 replaces NrStep with
    ''' 8760 or 24 instead of NrStepUte.
    ''' </summary>
    Property BclimaAnno() As Byte
        Get
            BclimaAnno = mBclimaAnno
        End Get
        Set(ByVal Value As Byte)
            mBclimaAnno = Value
            If mBclimaAnno = 1 Then
                mNrStep = 8760
            Else
                mNrStep = 24
            End If
        End Set
    End Property
    ''' <summary>
    ''' Setting 1 forces BPhiSky to 1. Setting 0 leaves BPhiSky unchanged.
    ''' </summary>
    Property BcalcAlpha() As Byte
        Get
            BcalcAlpha = mBcalcAlpha
        End Get
        Set(ByVal Value As Byte)
            mBcalcAlpha = Value
            If mBcalcAlpha = 1 Then
                mBPhiSky = 1
            End If
        End Set
    End Property
    Property BcalcEps() As Byte
        Get
            BcalcEps = mBcalcEps
        End Get
        Set(ByVal Value As Byte)
            mBcalcEps = Value
        End Set
    End Property

    Property BTskyMis() As Byte
        Get
            BTskyMis = mBTskyMis
        End Get
        Set(ByVal Value As Byte)
            mBTskyMis = Value
        End Set
    End Property

    ''' <summary>
    ''' Can be set independently, but a later BcalcAlpha = 1 overrides it to 1.
    ''' </summary>
    Property BPhiSky() As Byte
        Get
            BPhiSky = mBPhiSky
        End Get
        Set(ByVal Value As Byte)
            mBPhiSky = Value
        End Set
    End Property

    Public Property Vvent() As Double
        Get
            Vvent = mVvent
        End Get
        Set(ByVal Value As Double)
            mVvent = Value
        End Set
    End Property

    ''' <summary>
    ''' Saved and loaded together with BTskyMis in the same condEsterne row.
    ''' </summary>
    Public Property Tsky() As Double
        Get
            Tsky = mTsky
        End Get
        Set(ByVal Value As Double)
            mTsky = Value
        End Set
    End Property
    Property BcalcRse() As Byte
        Get
            BcalcRse = mBcalcRse
        End Get
        Set(ByVal Value As Byte)
            mBcalcRse = Value
        End Set
    End Property

    Property BVventOra() As Byte
        Get
            BVventOra = mBVventOra
        End Get
        Set(ByVal Value As Byte)
            mBVventOra = Value
        End Set
    End Property
End Class
