' STAND-IN for the Jet/Access engine behind System.Data.OleDb ("Provider=Microsoft.Jet.OLEDB.4.0"),
' which Mono does not have (every member of its System.Data.OleDb throws). Only the members the
' program calls are here. Each database is an SQLite file at the connection string's Data Source
' (backslashes made '/', the Jet password ignored), read and written through System.Data.SQLite.
' Like Jet, '?' and '@name' markers are bound by position, column names are looked up without
' regard to case, and SQLite's own error messages are passed on.

Namespace OleDb

    Public Class OleDbConnection
        Inherits DbConnection

        Private mConnStr As String = ""
        Friend Inner As SQLiteConnection
        Friend ReadOnly Readers As New List(Of OleDbDataReader)

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            mConnStr = connectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return mConnStr
            End Get
            Set(value As String)
                mConnStr = value
            End Set
        End Property

        ''' <summary>The Data Source of the connection string, as a path of this machine.</summary>
        Public Overrides ReadOnly Property DataSource As String
            Get
                For Each parte As String In mConnStr.Split(";"c)
                    Dim i As Integer = parte.IndexOf("="c)
                    If i > 0 AndAlso parte.Substring(0, i).Trim.Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then
                        ' The library returns the Data Source as written; here quotes are trimmed
                        ' and backslashes turned to '/'.
                        Return parte.Substring(i + 1).Trim.Trim("'"c, """"c).Replace("\", "/")
                    End If
                Next
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return DataSource
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                Return "SQLite"
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                If Inner Is Nothing Then Return ConnectionState.Closed
                Return Inner.State
            End Get
        End Property

        Public Overrides Sub Open()
            Dim percorso As String = DataSource
            If Not IO.File.Exists(percorso) Then
                ' A missing file raises FileNotFoundException here, where Jet raises an
                ' OleDbException.
                Throw New IO.FileNotFoundException("Impossibile trovare il file '" & percorso & "'.", percorso)
            End If
            Dim sb As New SQLiteConnectionStringBuilder With {.DataSource = percorso, .Pooling = False, .FailIfMissing = True, .JournalMode = SQLiteJournalModeEnum.Delete}
            Inner = New SQLiteConnection(sb.ConnectionString)
            Inner.Open()
        End Sub

        Public Overrides Sub Close()
            For Each dr As OleDbDataReader In Readers.ToArray
                dr.Close()
            Next
            If Inner IsNot Nothing Then
                Inner.Close()
                Inner.Dispose()
                Inner = Nothing
            End If
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        Public Overrides Sub ChangeDatabase(databaseName As String)
            Throw New NotSupportedException
        End Sub

        ''' <summary>
        ''' Transactions are not supported here, unlike the library's
        ''' OleDbConnection.BeginTransaction.
        ''' </summary>
        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            Throw New NotSupportedException
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand("", Me)
        End Function
    End Class

    Public Class OleDbCommand
        Inherits DbCommand

        Private mConn As OleDbConnection
        Private ReadOnly mPar As New OleDbParameterCollection
        ' Parameters added through the DbCommand base type (CreateParameter, Parameters.Add).
        Private ReadOnly mParDb As New SQLiteCommand

        Public Sub New()
        End Sub

        Public Sub New(cmdText As String, connection As OleDbConnection)
            CommandText = cmdText
            mConn = connection
        End Sub

        Public Overrides Property CommandText As String = ""
        ''' <summary>
        ''' Defaults to 0 and is never passed to the SQLite command, where the library's default is
        ''' 30 seconds.
        ''' </summary>
        Public Overrides Property CommandTimeout As Integer
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean
        Public Overrides Property UpdatedRowSource As UpdateRowSource

        Public Shadows Property Connection As OleDbConnection
            Get
                Return mConn
            End Get
            Set(value As OleDbConnection)
                mConn = value
            End Set
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return mConn
            End Get
            Set(value As DbConnection)
                mConn = CType(value, OleDbConnection)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return mPar
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return mParDb.Parameters
            End Get
        End Property

        Protected Overrides Property DbTransaction As DbTransaction

        ''' <summary>
        ''' The SQL with each '?' or '@name' marker outside quotes renamed @p0, @p1 ... in order,
        ''' and the parameters bound to those names by position.
        ''' </summary>
        Private Function Comando() As SQLiteCommand
            If mConn Is Nothing OrElse mConn.Inner Is Nothing Then
                Throw New InvalidOperationException("La connessione non è aperta.")
            End If
            Dim sql As New StringBuilder
            Dim n As Integer = 0
            Dim quota As Char = Nothing
            Dim i As Integer = 0
            Dim testo As String = CommandText
            While i < testo.Length
                Dim c As Char = testo(i)
                If quota <> Nothing Then
                    If c = quota Then quota = Nothing
                    sql.Append(c)
                ElseIf c = "'"c Or c = """"c Then
                    quota = c
                    sql.Append(c)
                ElseIf c = "?"c Or (c = "@"c AndAlso i + 1 < testo.Length AndAlso (Char.IsLetterOrDigit(testo(i + 1)) Or testo(i + 1) = "_"c)) Then
                    If c = "@"c Then
                        While i + 1 < testo.Length AndAlso (Char.IsLetterOrDigit(testo(i + 1)) Or testo(i + 1) = "_"c)
                            i += 1
                        End While
                    End If
                    sql.Append("@p" & n)
                    n += 1
                Else
                    sql.Append(c)
                End If
                i += 1
            End While
            Dim cmd As New SQLiteCommand(sql.ToString, mConn.Inner)
            Dim valori As List(Of Object) = mPar.Valori
            ' Values added through Parameters win: those added through the DbCommand base are used
            ' only when Parameters is empty, never together with them, unlike the library, where
            ' both reach one collection.
            If valori.Count = 0 Then valori = mParDb.Parameters.Cast(Of SQLiteParameter).Select(Function(p) p.Value).ToList
            For j As Integer = 0 To valori.Count - 1
                cmd.Parameters.AddWithValue("@p" & j, valori(j))
            Next
            Return cmd
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Using cmd As SQLiteCommand = Comando()
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using cmd As SQLiteCommand = Comando()
                Return cmd.ExecuteScalar()
            End Using
        End Function

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Dim dr As New OleDbDataReader(Comando(), mConn)
            mConn.Readers.Add(dr)
            Return dr
        End Function

        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            Return ExecuteReader()
        End Function

        ''' <summary>
        ''' Cancel and Prepare do nothing here; the library's Prepare prepares the statement on the
        ''' provider and throws when the connection is not open.
        ''' </summary>
        Public Overrides Sub Cancel()
        End Sub

        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New SQLiteParameter
        End Function
    End Class

    ''' <summary>Parameters in the order they are added; like Jet, their names don't matter.</summary>
    Public Class OleDbParameterCollection
        Friend ReadOnly Valori As New List(Of Object)

        ''' <summary>
        ''' The returned SQLiteParameter is not the one the command binds: only the value passed
        ''' here is used, so setting Value, type or direction on it later changes nothing, unlike
        ''' the library's OleDbParameter.
        ''' </summary>
        Public Function AddWithValue(parameterName As String, value As Object) As SQLiteParameter
            Valori.Add(value)
            Return New SQLiteParameter(parameterName, value)
        End Function

        Public Sub Clear()
            Valori.Clear()
        End Sub
    End Class

    Public Class OleDbDataReader
        Inherits DbDataReader

        Private ReadOnly mCmd As SQLiteCommand
        Private ReadOnly mConn As OleDbConnection
        Private ReadOnly dr As SQLiteDataReader
        Private bRiga As Boolean = False

        Friend Sub New(cmd As SQLiteCommand, conn As OleDbConnection)
            mCmd = cmd
            mConn = conn
            dr = cmd.ExecuteReader()
        End Sub

        Public Overrides Function Read() As Boolean
            bRiga = dr.Read()
            Return bRiga
        End Function

        ''' <summary>Like Jet: the column is looked up without regard to case, and a missing column or a read with no current row throws.</summary>
        Public Overrides Function GetOrdinal(name As String) As Integer
            For i As Integer = 0 To dr.FieldCount - 1
                If String.Equals(dr.GetName(i), name, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Throw New IndexOutOfRangeException(name)
        End Function

        Public Overrides Function GetValue(ordinal As Integer) As Object
            If Not bRiga Then Throw New InvalidOperationException("Nessuna riga corrente.")
            Return dr.GetValue(ordinal)
        End Function

        Default Public Overrides ReadOnly Property Item(name As String) As Object
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property

        Public Overrides Sub Close()
            If Not dr.IsClosed Then dr.Close()
            mCmd.Dispose()
            mConn.Readers.Remove(Me)
        End Sub

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return dr.HasRows
            End Get
        End Property

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return dr.IsClosed
            End Get
        End Property

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return dr.FieldCount
            End Get
        End Property

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return 0
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return dr.RecordsAffected
            End Get
        End Property

        Public Overrides Function GetName(ordinal As Integer) As String
            Return dr.GetName(ordinal)
        End Function

        Public Overrides Function GetFieldType(ordinal As Integer) As Type
            Return dr.GetFieldType(ordinal)
        End Function

        Public Overrides Function GetDataTypeName(ordinal As Integer) As String
            Return dr.GetDataTypeName(ordinal)
        End Function

        Public Overrides Function GetSchemaTable() As DataTable
            Return dr.GetSchemaTable()
        End Function

        Public Overrides Function GetValues(values() As Object) As Integer
            Dim n As Integer = Math.Min(values.Length, FieldCount)
            For i As Integer = 0 To n - 1
                values(i) = GetValue(i)
            Next
            Return n
        End Function

        Public Overrides Function IsDBNull(ordinal As Integer) As Boolean
            Return TypeOf GetValue(ordinal) Is DBNull
        End Function

        Public Overrides Function NextResult() As Boolean
            Return False
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function

        Public Overrides Function GetBoolean(ordinal As Integer) As Boolean
            Return Convert.ToBoolean(GetValue(ordinal))
        End Function

        Public Overrides Function GetByte(ordinal As Integer) As Byte
            Return Convert.ToByte(GetValue(ordinal))
        End Function

        Public Overrides Function GetBytes(ordinal As Integer, dataOffset As Long, buffer() As Byte, bufferOffset As Integer, length As Integer) As Long
            Return dr.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetChar(ordinal As Integer) As Char
            Return Convert.ToChar(GetValue(ordinal))
        End Function

        Public Overrides Function GetChars(ordinal As Integer, dataOffset As Long, buffer() As Char, bufferOffset As Integer, length As Integer) As Long
            Return dr.GetChars(ordinal, dataOffset, buffer, bufferOffset, length)
        End Function

        Public Overrides Function GetDateTime(ordinal As Integer) As Date
            Return Convert.ToDateTime(GetValue(ordinal))
        End Function

        Public Overrides Function GetDecimal(ordinal As Integer) As Decimal
            Return Convert.ToDecimal(GetValue(ordinal))
        End Function

        Public Overrides Function GetDouble(ordinal As Integer) As Double
            Return Convert.ToDouble(GetValue(ordinal))
        End Function

        Public Overrides Function GetFloat(ordinal As Integer) As Single
            Return Convert.ToSingle(GetValue(ordinal))
        End Function

        Public Overrides Function GetGuid(ordinal As Integer) As Guid
            Return dr.GetGuid(ordinal)
        End Function

        Public Overrides Function GetInt16(ordinal As Integer) As Short
            Return Convert.ToInt16(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt32(ordinal As Integer) As Integer
            Return Convert.ToInt32(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt64(ordinal As Integer) As Long
            Return Convert.ToInt64(GetValue(ordinal))
        End Function

        Public Overrides Function GetString(ordinal As Integer) As String
            Return Convert.ToString(GetValue(ordinal))
        End Function
    End Class

    Public Class OleDbDataAdapter
        Inherits DbDataAdapter

        Public Sub New(selectCommandText As String, selectConnection As OleDbConnection)
            SelectCommand = New OleDbCommand(selectCommandText, selectConnection)
        End Sub
    End Class

End Namespace
