' Stores and restores one glass pane's values (descr, spess, lambda, tau, rho and the two
' emissivities) in a finVetri table, with matching overloads for OleDb and SQLite connections.
' Salva deletes and reinserts the row keyed by IDfin and nr. It creates the table when the delete
' fails. It then writes the emissivities in a separate update, which adds those columns to tables
' that lack them. Apri reads the same columns back through the Spess and Lambda properties, so R
' is recomputed on load.
Imports OleDb

Public Class ClsVetro
    Public descr As String
    ''' <summary>
    ''' 0.837 is also the default used when the emissivity columns are added to an existing table.
    ''' </summary>
    Public epsInt As Double = 0.837
    Public epsEst As Double = 0.837
    Public tau As Double
    Public rho As Double
    Public mSpess As Double
    ''' <summary>
    ''' Starting at 1 means that setting Spess before Lambda gives R equal to Spess.
    ''' </summary>
    Private mLambda As Double = 1
    ''' <summary>
    ''' Cached Spess / Lambda, updated only by the two property setters.
    ''' </summary>
    Private mR As Double

    Public Sub Salva(ByRef cnn As OleDbConnection, IDfin As Integer, IDve As Integer)
        ' Deleting first makes the insert below replace any existing row for this pane.
        Dim cmd As New OleDbCommand("DELETE FROM finVetri WHERE IDfin=" & IDfin & " AND nr=" & IDve, cnn)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' A failed delete is taken to mean the table does not exist yet.
            CreaTabella(cnn)
        End Try
        ' Numbers go into the SQL as literals after ToString and ZenvozoUtil.VirgPunto. Only descr
        ' is a parameter, and OleDb binds it by position through the "?".
        cmd.CommandText = "INSERT INTO finVetri (IDfin,nr,descr,spess,lambda,tau,rho) VALUES (" &
            IDfin & "," & IDve & ",?," & ZenvozoUtil.VirgPunto(mSpess.ToString) & "," & ZenvozoUtil.VirgPunto(mLambda.ToString) & "," &
            ZenvozoUtil.VirgPunto(tau.ToString) & "," & ZenvozoUtil.VirgPunto(rho.ToString) & ")"
        cmd.Parameters.AddWithValue("@descr", If(descr, ""))
        cmd.ExecuteNonQuery()
        ' Cleared so the update commands below do not carry the leftover parameter.
        cmd.Parameters.Clear()
        ' A table without emissivity columns gets them as in the SQLite overload.
        Try
            cmd.CommandText = "UPDATE finVetri SET epsEst=" & ZenvozoUtil.VirgPunto(epsEst.ToString) & ",epsInt=" & ZenvozoUtil.VirgPunto(epsInt.ToString) & " WHERE IDfin=" & IDfin & " AND nr=" & IDve
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            cmd.CommandText = "ALTER TABLE finVetri ADD epsEst DOUBLE DEFAULT 0.837"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE finVetri ADD epsInt DOUBLE DEFAULT 0.837"
            cmd.ExecuteNonQuery()
            ' Existing rows for other panes also get the default, not only this one.
            cmd.CommandText = "UPDATE finVetri SET epsEst = 0.837, epsInt = 0.837"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE finVetri SET epsEst=" & ZenvozoUtil.VirgPunto(epsEst.ToString) & ",epsInt=" & ZenvozoUtil.VirgPunto(epsInt.ToString) & " WHERE IDfin=" & IDfin & " AND nr=" & IDve
            cmd.ExecuteNonQuery()
        End Try
    End Sub

    Public Sub Salva(ByRef cnn As Data.SQLite.SQLiteConnection, IDfin As Integer, IDve As Integer)
        Dim cmd As New Data.SQLite.SQLiteCommand("DELETE FROM finVetri WHERE IDfin=" & IDfin & " AND nr=" & IDve, cnn)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            CreaTabella(cnn)
        End Try
        cmd.CommandText = "INSERT INTO finVetri (IDfin,nr,descr,spess,lambda,tau,rho) VALUES (" &
            IDfin & "," & IDve & ",@descr," & ZenvozoUtil.VirgPunto(mSpess.ToString) & "," & ZenvozoUtil.VirgPunto(mLambda.ToString) & "," &
            ZenvozoUtil.VirgPunto(tau.ToString) & "," & ZenvozoUtil.VirgPunto(rho.ToString) & ")"
        cmd.Parameters.AddWithValue("@descr", If(descr, ""))
        cmd.ExecuteNonQuery()
        cmd.Parameters.Clear()
        Try
            cmd.CommandText = "UPDATE finVetri SET epsEst=" & ZenvozoUtil.VirgPunto(epsEst.ToString) & ",epsInt=" & ZenvozoUtil.VirgPunto(epsInt.ToString) & " WHERE IDfin=" & IDfin & " AND nr=" & IDve
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            cmd.CommandText = "ALTER TABLE finVetri ADD epsEst DOUBLE DEFAULT 0.837"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE finVetri ADD epsInt DOUBLE DEFAULT 0.837"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE finVetri SET epsEst = 0.837, epsInt = 0.837"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE finVetri SET epsEst=" & ZenvozoUtil.VirgPunto(epsEst.ToString) & ",epsInt=" & ZenvozoUtil.VirgPunto(epsInt.ToString) & " WHERE IDfin=" & IDfin & " AND nr=" & IDve
            cmd.ExecuteNonQuery()
        End Try
    End Sub
    ''' <summary>
    ''' Expects a reader already positioned on a row; the caller reads and closes it.
    ''' </summary>
    Public Sub Apri(ByRef DR As OleDbDataReader)
        descr = DR("descr").ToString
        ' Spess is assigned before Lambda, and the Lambda setter then recomputes R with both new
        ' values. For example, spess 0.004 and lambda 1 give R = 0.004.
        Spess = DR("spess")
        Lambda = DR("lambda")
        ' If the emissivity columns are absent, the current values (0.837 on a new object) are
        ' kept. If only the second read fails, epsInt is already updated.
        Try
            epsInt = DR("epsInt")
            epsEst = DR("epsEst")
        Catch ex As Exception

        End Try
        tau = DR("tau")
        rho = DR("rho")
    End Sub
    ''' <summary>
    ''' When no row matches, every field is left unchanged. Any error is swallowed, so a missing
    ''' table also leaves the object as it was.
    ''' </summary>
    Public Sub Apri(ByRef cnn As OleDbConnection, ID As Integer, nr As Integer)
        Dim cmd As New OleDbCommand("", cnn)
        Try
            Dim DR As OleDbDataReader
            cmd.CommandText = "SELECT * FROM finVetri WHERE IDfin = " & ID & " AND nr=" & nr
            DR = cmd.ExecuteReader
            If DR.HasRows Then
                DR.Read()
                descr = DR("descr").ToString
                Spess = DR("spess")
                Lambda = DR("lambda")
                Try
                    epsInt = DR("epsInt")
                    epsEst = DR("epsEst")
                Catch ex As Exception

                End Try
                tau = DR("tau")
                rho = DR("rho")
            End If
            DR.Close()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' SQLite counterpart of the OleDb loader, with the same no-row and error behaviour.
    ''' </summary>
    Public Sub Apri(ByRef cnn As Data.SQLite.SQLiteConnection, ID As Integer, nr As Integer)
        Dim cmd As New Data.SQLite.SQLiteCommand("", cnn)
        Try
            Dim DR As Data.SQLite.SQLiteDataReader
            cmd.CommandText = "SELECT * FROM finVetri WHERE IDfin = " & ID & " AND nr=" & nr
            DR = cmd.ExecuteReader
            If DR.HasRows Then
                DR.Read()
                descr = DR("descr").ToString
                Spess = DR("spess")
                Lambda = DR("lambda")
                Try
                    epsInt = DR("epsInt")
                    epsEst = DR("epsEst")
                Catch ex As Exception

                End Try

                tau = DR("tau")
                rho = DR("rho")
            End If
            DR.Close()
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' A freshly created table already has both emissivity columns, so the ALTER path in Salva is
    ''' not reached for it.
    ''' </summary>
    Private Sub CreaTabella(ByRef cnn As OleDbConnection)
        Dim creaSQL = "CREATE TABLE finVetri (
        IDfin INTEGER DEFAULT 0,
        nr INTEGER DEFAULT 0,
        descr TEXT,
        spess DOUBLE DEFAULT 0,
        lambda DOUBLE DEFAULT 0,
        epsEst DOUBLE DEFAULT 0,
        epsInt DOUBLE DEFAULT 0,
        tau DOUBLE DEFAULT 0,
        rho DOUBLE DEFAULT 0)"
        Dim cmd As New OleDbCommand(creaSQL, cnn)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' The error is only shown, and Salva then goes on to the insert.
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the OleDb version, a failure here propagates out of Salva.
    ''' </summary>
    Private Sub CreaTabella(ByRef cnn As Data.SQLite.SQLiteConnection)
        Dim creaSQL = "CREATE TABLE finVetri (
        IDfin INTEGER DEFAULT 0,
        nr INTEGER DEFAULT 0,
        descr TEXT,
        spess DOUBLE DEFAULT 0,
        lambda DOUBLE DEFAULT 0,
        epsEst DOUBLE DEFAULT 0,
        epsInt DOUBLE DEFAULT 0,
        tau DOUBLE DEFAULT 0,
        rho DOUBLE DEFAULT 0)"
        Dim cmd As New Data.SQLite.SQLiteCommand(creaSQL, cnn)
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Copies through the Spess and Lambda properties, so the clone's R is recomputed rather than
    ''' copied.
    ''' </summary>
    Public Function Clone() As ClsVetro
        Clone = New ClsVetro
        With Clone
            .descr = descr
            .Spess = mSpess
            .Lambda = mLambda
            .epsInt = epsInt
            .epsEst = epsEst
            .tau = tau
            .rho = rho
        End With
    End Function

    Public Property Lambda As Double
        Get
            Return mLambda
        End Get
        Set(value As Double)
            mLambda = value
            ' A zero or negative Lambda gives R = 0 instead of a division by zero.
            If mLambda > 0 Then
                mR = mSpess / mLambda
            Else
                mR = 0
            End If

        End Set
    End Property

    Public Property Spess As Double
        Get
            Return mSpess
        End Get
        Set(value As Double)
            mSpess = value
            ' Uses the current mLambda, which is 1 until Lambda has been set.
            If mLambda > 0 Then
                mR = mSpess / mLambda
            Else
                mR = 0
            End If
        End Set
    End Property
    ''' <summary>
    ''' Read-only. It changes only when Spess or Lambda is assigned.
    ''' </summary>
    Public ReadOnly Property R As Double
        Get
            Return mR
        End Get
    End Property
End Class
