''' <summary>
''' Database di prova: un file SQLite vuoto in una cartella temporanea, aperto tramite il sostituto di Jet.
''' </summary>
Public Module Db
    Public Function NuovoFile(Optional sql As String = "") As String
        Dim percorso As String = IO.Path.Combine(IO.Path.GetTempPath(), "ebau_" & Guid.NewGuid.ToString("N") & ".mdb")
        Data.SQLite.SQLiteConnection.CreateFile(percorso)
        If sql <> "" Then
            Using cn As New Data.SQLite.SQLiteConnection("Data Source=" & percorso)
                cn.Open()
                Dim cmd As New Data.SQLite.SQLiteCommand(sql, cn)
                cmd.ExecuteNonQuery()
            End Using
        End If
        Return percorso
    End Function

    Public Function Apri(percorso As String) As OleDbConnection
        Dim cn As New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & percorso.Replace("/", "\") & ";Jet OLEDB:Database Password='x';")
        cn.Open()
        Return cn
    End Function
End Module
