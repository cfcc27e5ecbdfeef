' Keeps one contact record of six text fields in an anagr table. Salva empties the table and
' inserts the current field values, creating the table if the delete fails. Apri reads the first
' row back into the fields, using an OLE DB or SQLite command depending on the connection type.
' Apri ignores every error, so the fields keep their earlier values when the read fails.
Imports OleDb

Public Class ClsAnagr
    Public committente As String = ""
    Public indirizzo As String = ""
    Public telefono As String = ""
    Public email As String = ""
    Public esecutore As String = ""
    Public commento As String = ""


    Public Sub Salva(ByRef cnn As OleDbConnection)
        ' Clearing the table before inserting leaves a single row, as long as only Salva writes to
        ' it.
        Dim cmd As New OleDbCommand("DELETE FROM anagr", cnn)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' Any failed delete is treated as a missing table; if creating the table also fails,
            ' that exception leaves Salva.
            CreaTabella(cnn)
        End Try

        cmd.CommandText = "INSERT INTO anagr (committente, indirizzo, telefono, email, esecutore, commento) VALUES (@committente, @indirizzo, @telefono, @email, @esecutore, @commento)"
        ' OLE DB binds parameters by position, so they are added in the same order as the
        ' placeholders.
        With cmd.Parameters
            .AddWithValue("@committente", committente)
            .AddWithValue("@indirizzo", indirizzo)
            .AddWithValue("@telefono", telefono)
            .AddWithValue("@email", email)
            .AddWithValue("@esecutore", esecutore)
            .AddWithValue("@commento", commento)
        End With

        cmd.ExecuteNonQuery()
    End Sub

    Public Sub Apri(ByVal cnn As IDbConnection)
        Dim sql As String = "SELECT * FROM anagr"
        Dim cmd As IDbCommand
        If TypeOf cnn Is OleDbConnection Then
            cmd = New OleDbCommand
        Else
            cmd = New System.Data.SQLite.SQLiteCommand
        End If

        Try
            With cmd
                .CommandText = sql
                .Connection = cnn
                Using rs As IDataReader = .ExecuteReader
                    ' The result of Read is not checked; on an empty table the next line throws
                    ' and the catch leaves every field unchanged.
                    rs.Read()

                    committente = rs("committente").ToString
                    indirizzo = rs("indirizzo").ToString
                    telefono = rs("telefono").ToString
                    email = rs("email").ToString
                    esecutore = rs("esecutore").ToString
                    commento = rs("commento").ToString
                    rs.Close()
                End Using
            End With
        Catch
        End Try

    End Sub

    Private Sub CreaTabella(ByRef cnn As OleDbConnection)
        Dim sql As String = "CREATE TABLE anagr (
        committente TEXT,
        indirizzo TEXT,
        telefono TEXT,
        email TEXT,
        esecutore TEXT,
        commento TEXT)"
        Dim cmd As New OleDbCommand(sql, cnn)
        cmd.ExecuteNonQuery()
    End Sub

End Class
