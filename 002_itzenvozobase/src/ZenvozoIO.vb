' Works out the application folder, the user folder and the folder of the user SQLite database,
' opens the shared OLE DB connection to DATI\zenvozo.mdb and the shared SQLite connection to
' zenvozoU.db, and supplies helpers that build connection strings, create tables, save window
' sub-records and read them back. ImpostaDB has to run first, because it fills percorsoAppl,
' percorsoUte and percorsoDb, which ApriConnUte, ChiudiConnServer and SpostaDb then join into file
' paths. If zenvozoU.db cannot be opened where it is, ApriConnUte moves it to the temp folder,
' leaves a zenvozoU.temp marker and sets bDatiServer. ChiudiConnServer later copies the file back
' and removes the marker. Save routines delete a window's rows and insert them again, creating a
' missing table or adding a missing column when a statement fails, and the SQLite load routines
' skip whatever table or column cannot be read.
Imports System.IO
Imports OleDb
Imports System.Data.SQLite

''' <summary>
''' Every member is Shared, so all callers work on the same paths, flags and connections, and
''' nothing here belongs to an instance.
''' </summary>
Public NotInheritable Class ZenvozoIO

    ''' <summary>
    ''' Folder of the executable, set by ImpostaDB. The bundled DATI\zenvozo.mdb and the template
    ''' DATI\zenvozoU.db are looked up under it.
    ''' </summary>
    Public Shared percorsoAppl As String
    ''' <summary>
    ''' My Documents\Software ZENVOZO, or a folder the user picks in ImpostaDB. It holds
    ''' percorsoDb.txt and is never redirected, unlike percorsoDb.
    ''' </summary>
    Public Shared percorsoUte As String
    ''' <summary>
    ''' Folder holding zenvozoU.db. It is read from percorsoUte\percorsoDb.txt, so it can point to
    ''' a network share.
    ''' </summary>
    Public Shared percorsoDb As String
    ''' <summary>
    ''' True only while connUte points at the copy in the temp folder. ChiudiConnServer copies that
    ''' file back only when this is True.
    ''' </summary>
    Public Shared bDatiServer As Boolean = False
    ''' <summary>
    ''' ApriConnUte replaces this with a new instance every time it reaches its open step.
    ''' </summary>
    Public Shared connUte As New SQLiteConnection
    ''' <summary>
    ''' Recreated by ImpostaDB and pointed at percorsoAppl\DATI\zenvozo.mdb with the shared
    ''' password.
    ''' </summary>
    Public Shared conn As New OleDbConnection
    Public Shared connCertif As New OleDbConnection
    ''' <summary>
    ''' Passed explicitly by ImpostaDB to StringaConn for the .mdb. StringaConn's own optional
    ''' parameter has the same name and shadows this field.
    ''' </summary>
    Public Shared psswd As String = "<DB_PASSWORD>"

    ''' <summary>
    ''' Builds a provider-specific connection string from the target file and an optional password.
    ''' Because the parameter shadows the shared psswd, leaving it out adds no password at all, as
    ''' ApriConnUte does for zenvozoU.db. For example, Sqlite with "C:\d\zenvozoU.db" and no
    ''' password gives "Data Source=C:\d\zenvozoU.db;Version=3;Pooling=true; ".
    ''' </summary>
    Public Shared Function StringaConn(tc As TipoConn, sFile As String, Optional psswd As String = "") As String
        Dim Sql As String = ""
        ' Only Sqlite takes this branch. OleDb, ACCESS and JET all equal 1 and fall through to the
        ' Jet string.
        If tc = TipoConn.Sqlite Then
            Sql = "Data Source=" & sFile & ";" & _
                "Version=3;"
            ' Pooling keeps the file handle alive after Close, which is why SpostaDb clears the
            ' pools before it moves anything.
            Sql &= "Pooling=true; "
            If String.IsNullOrEmpty(psswd) = False Then
                ' The password is wrapped in single quotes with no escaping, so a password that
                ' contains a quote would break the string.
                Sql &= "Password='" & psswd & "';"
            End If
        Else
            ' For example, OleDb with "C:\app\DATI\zenvozo.mdb" gives
            ' "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=C:\app\DATI\zenvozo.mdb;" followed by
            ' the Jet password clause when a password is given.
            Sql = "Provider=Microsoft.Jet.OLEDB.4.0;" & _
                "Data Source=" & sFile & ";"
            If String.IsNullOrEmpty(psswd) = False Then
                Sql &= "Jet OLEDB:Database Password='" & psswd & "';"
            End If
        End If

        Return Sql

    End Function

    ''' <summary>
    ''' ACCESS and JET have the same value as OleDb, so they are aliases. StringaConn only tells
    ''' Sqlite apart from everything else.
    ''' </summary>
    Enum TipoConn
        OleDb = 1
        Sqlite = 2
        ACCESS = 1
        JET = 1
    End Enum

    ''' <summary>
    ''' Sets the paths in a fixed order, because each step uses the one before it: application
    ''' folder, user folder, default percorsoDb, .mdb connection, user folder creation,
    ''' percorsoDb.txt, and finally the SQLite connection through ApriConnUte. Most failures only
    ''' show a numbered message and carry on.
    ''' </summary>
    Public Shared Sub ImpostaDB()
        Try
            ' If this fails, percorsoAppl stays Nothing and the .mdb path built below starts at
            ' "\DATI".
            percorsoAppl = My.Application.Info.DirectoryPath
        Catch ex As Exception
            MessageBox.Show("impostaDB 1 " & ex.Message & " " & percorsoAppl)
        End Try

        Try
            percorsoUte = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\Software ZENVOZO"
        Catch ex As System.Exception
            ' Only an error whose message contains "Documenti" asks the user to choose a folder.
            ' Any other error just shows a message and leaves percorsoUte unset.
            If ex.Message Like "*Documenti*" Then
                Dim fo As New System.Windows.Forms.FolderBrowserDialog
                fo.Description = "Selezionare la cartella contenente il database utente"
                fo.ShowDialog()
                percorsoUte = fo.SelectedPath
            Else
                MessageBox.Show("impostaDB 2 " & ex.Message)
            End If
        End Try

        ' This default is used only if reading percorsoDb.txt below fails. Otherwise the file's
        ' first line replaces it.
        percorsoDb = percorsoUte

        conn = New OleDb.OleDbConnection
        conn.ConnectionString = StringaConn(TipoConn.OleDb, percorsoAppl & "\DATI\zenvozo.mdb", psswd)
        Try
            ' A failed open is only reported. conn stays closed and later users of conn get a
            ' closed connection.
            conn.Open()
        Catch ex As Exception
            MessageBox.Show("impostaDB 3 " & ex.Message)
        End Try

        ' The folder must exist before percorsoDb.txt can be written inside it.
        If My.Computer.FileSystem.DirectoryExists(percorsoUte) = False Then
            Try
                My.Computer.FileSystem.CreateDirectory(percorsoUte)
            Catch ex As Exception
                MessageBox.Show("impostaDB 4 " & ex.Message)
            End Try
        End If

        ' On first use the file is seeded with percorsoUte, so the database lives in the user
        ' folder until SpostaDb writes another folder.
        If My.Computer.FileSystem.FileExists(percorsoUte & "\percorsoDb.txt") = False Then
            Try
                Dim tw As StreamWriter
                tw = My.Computer.FileSystem.OpenTextFileWriter(percorsoUte & "\percorsoDb.txt", False)
                tw.WriteLine(percorsoUte)
                tw.Close()
            Catch ex As Exception
                MessageBox.Show("impostaDB 5 " & ex.Message)
            End Try
        End If

        ' The reader is opened outside the Try, so a missing percorsoDb.txt (for example, when the
        ' write above failed) throws out of ImpostaDB and ApriConnUte is not reached.
        Dim tr As StreamReader = My.Computer.FileSystem.OpenTextFileReader(percorsoUte & "\percorsoDb.txt")
        Try
            ' Only the first line is used. An empty file yields Nothing, and the paths built from
            ' it then start with "\zenvozoU.db".
            percorsoDb = tr.ReadLine
            tr.Close()
        Catch ex As Exception
            MessageBox.Show("impostaDB 6 " & ex.Message)
        End Try

        ApriConnUte()

    End Sub

    ''' <summary>
    ''' Opens connUte on percorsoDb\zenvozoU.db, and ends in one of three ways: it stops with
    ''' connUte closed when the shared-use marker is present, it opens the file in place, or it
    ''' moves the file to the temp folder and opens it there with bDatiServer set. A missing file
    ''' with no marker is first seeded from the application's template.
    ''' </summary>
    Public Shared Sub ApriConnUte()
        ' The database is missing either because another instance moved it away (the marker is
        ' then present) or because this folder has never been used.
        If My.Computer.FileSystem.FileExists(percorsoDb & "\zenvozoU.db") = False Then
            'il file percorsoUte\zenvozoU.temp esiste perchè il programma è aperto da altro utente in rete
            If My.Computer.FileSystem.FileExists(percorsoDb & "\zenvozoU.temp") = True Then
                MessageBox.Show("Il database è in uso da altro utente. Impossibile proseguire.", "Database condiviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' On the in-use path the method leaves connUte closed and bDatiServer as it was,
                ' so callers must check connUte.State themselves.
                If connUte.State = ConnectionState.Open Then connUte.Close()
                Exit Sub
            Else
                Try
                    ' A failed template copy is only reported, and the open below is still
                    ' attempted on the same path.
                    My.Computer.FileSystem.CopyFile(percorsoAppl & "\DATI\zenvozoU.db", percorsoDb & "\zenvozoU.db")
                Catch ex As Exception
                    MessageBox.Show("apri connUte 1 " & ex.Message)
                End Try
            End If
        End If

        connUte = New SQLiteConnection
        connUte.ConnectionString = StringaConn(TipoConn.Sqlite, percorsoDb & "\zenvozoU.db")
        ' Reset before the attempt, so a successful open in place never triggers the copy-back in
        ' ChiudiConnServer.
        bDatiServer = False
        Try
            connUte.Open()
        Catch ex As Exception
            Try
                ' Set before any file operation, so it stays True whichever later step fails, and
                ' ChiudiConnServer will then try to copy back.
                bDatiServer = True
                ' MoveFile will not overwrite an existing target, so a leftover temp copy from an
                ' earlier run is deleted first.
                If My.Computer.FileSystem.FileExists(My.Computer.FileSystem.SpecialDirectories.Temp & "\zenvozoU.db") = True Then _
                    My.Computer.FileSystem.DeleteFile(My.Computer.FileSystem.SpecialDirectories.Temp & "\zenvozoU.db")
                Try
                    ' The .temp copy is the marker other instances test for: zenvozoU.db missing
                    ' from percorsoDb with the .temp present means the database is in use. When
                    ' this copy succeeds, it exists before the move below, so the folder never
                    ' shows the database gone with no marker.
                    My.Computer.FileSystem.CopyFile(percorsoDb & "\zenvozoU.db", percorsoDb & "\zenvozoU.temp")
                Catch ex3 As Exception
                    ' A failed marker copy is only reported, and the move below still goes ahead.
                    MessageBox.Show("apri connUte 3 " & ex3.Message)
                End Try
                ' Moving rather than copying takes zenvozoU.db off percorsoDb, which is what
                ' makes the next instance treat it as in use. If this throws, the open below is
                ' skipped and connUte stays closed.
                My.Computer.FileSystem.MoveFile(percorsoDb & "\zenvozoU.db", My.Computer.FileSystem.SpecialDirectories.Temp & "\zenvozoU.db")
                Try
                    ' The same connUte object is reused. Only its connection string changes to the
                    ' temp path.
                    connUte.ConnectionString = StringaConn(TipoConn.Sqlite, My.Computer.FileSystem.SpecialDirectories.Temp & "\zenvozoU.db")
                    connUte.Open()
                Catch ex2 As Exception
                    MessageBox.Show("apri connUte 4 " & ex2.Message)
                End Try
            Catch ex1 As Exception
                ' This catch covers failures of the delete and of the move. connUte then stays
                ' closed.
                MessageBox.Show("apri connUte 5 " & ex1.Message)
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Puts the temp copy back into percorsoDb and removes the marker, but only in server mode. It
    ''' neither closes connUte nor resets bDatiServer. SpostaDb closes connUte and clears the pools
    ''' before calling it, and resets the flag afterwards.
    ''' </summary>
    Public Shared Sub ChiudiConnServer()
        If bDatiServer = True Then
            Try
                ' CopyFile does not overwrite by default, so any zenvozoU.db already in percorsoDb
                ' is removed first.
                If My.Computer.FileSystem.FileExists(percorsoDb & "\zenvozoU.db") = True Then My.Computer.FileSystem.DeleteFile(percorsoDb & "\zenvozoU.db")
                My.Computer.FileSystem.CopyFile(My.Computer.FileSystem.SpecialDirectories.Temp & "\zenvozoU.db", percorsoDb & "\zenvozoU.db")
                ' The marker is removed last, so until the copy is back other instances still see
                ' the database as in use.
                If My.Computer.FileSystem.FileExists(percorsoDb & "\zenvozoU.temp") = True Then My.Computer.FileSystem.DeleteFile(percorsoDb & "\zenvozoU.temp")
            Catch ex As Exception
                MessageBox.Show("chiudi conn " & ex.Message)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' sPath is the full path of a database file, not a folder. The file at sPath is not copied
    ''' anywhere; only its folder is kept, saved to percorsoDb.txt, and then opened through
    ''' ApriConnUte.
    ''' </summary>
    Public Shared Sub SpostaDb(sPath As String)
        ' An empty sPath throws here, before anything has been closed.
        Dim c As Char = sPath(sPath.Length - 1)
        Dim iCh As Integer
        ' Scans backwards for the last "\" or "/". If neither is found, iCh stays 0 and percorsoDb
        ' becomes an empty string.
        For i = sPath.Length - 1 To 0 Step -1
            c = sPath(i)
            If c = "\" Or c = "/" Then
                iCh = i
                Exit For
            End If
        Next
        ' The connection must be closed before the pools are cleared and before ChiudiConnServer
        ' copies the temp file.
        If connUte.State = ConnectionState.Open Then connUte.Close()
        ' Closing hands the handle back to the pool, so the pools are cleared to release the file.
        SQLiteConnection.ClearAllPools()
        ' Runs while percorsoDb still names the old folder, so the temp copy goes back to where it
        ' was taken from.
        ChiudiConnServer()
        ' Cleared here because ApriConnUte does not reset the flag when it exits early on the
        ' in-use path.
        bDatiServer = False
        ' Keeps only the folder, without the trailing separator: "C:\dati\zenvozoU.db" gives
        ' "C:\dati".
        percorsoDb = sPath.Substring(0, iCh)
        'apri scrittura
        Dim tw As StreamWriter
        ' False overwrites the file, so the next ImpostaDB starts from the new folder.
        tw = My.Computer.FileSystem.OpenTextFileWriter(percorsoUte & "\percorsoDb.txt", False)
        tw.WriteLine(percorsoDb)
        tw.Close()

        ' If the new folder has no zenvozoU.db and no marker, ApriConnUte seeds it from the
        ' template.
        ApriConnUte()

    End Sub

#Region "creazione tabelle"
    ''' <summary>copia il valore della conduttività o della trasmissibilità da una colonna all'altra</summary>
    ''' <param name="cnn"></param>
    ''' <param name="tabella"></param>
    ''' <param name="IDtab"></param>
    ''' <param name="colOrig"></param>
    ''' <param name="colDest"></param>
    ''' <remarks></remarks>
    Public Shared Sub CopiaColonna(ByRef cnn As SQLiteConnection, tabella As String, IDtab As String, colOrig As String, colDest As String)
        ' Copies each positive value of colOrig into colDest of the same row, matching rows by the
        ' IDtab column. All errors are swallowed. An error inside the loop ends the loop early,
        ' but the reader is still closed.
        Try
            ' A separate command runs the updates while cmdLoc's reader is still open on the same
            ' connection.
            Dim cmd As New SQLiteCommand(cnn)
            Dim cmdLoc As New SQLiteCommand("SELECT * FROM " & tabella & " ORDER BY " & IDtab, cnn)
            Dim rs As SQLiteDataReader = cmdLoc.ExecuteReader
            Dim v As Double
            While rs.Read
                Try
                    ' A DBNull or non-numeric value throws here and stops the loop, so rows after
                    ' it are left unchanged.
                    v = rs.Item(colOrig)
                    ' Zero and negative values are skipped, leaving colDest as it was. For
                    ' example, a value of 0.035 is copied and a value of 0 is not.
                    If v > 0 Then
                        Dim iDmat As Integer = rs.Item(IDtab)
                        ' The number's text goes through VirgPunto before it is placed in the SQL,
                        ' as with every numeric literal built in this file.
                        cmd.CommandText = "UPDATE " & tabella & " SET " & colDest & " = " & VirgPunto(v.ToString) & " WHERE " & IDtab & "=" & iDmat
                        cmd.ExecuteNonQuery()
                    End If
                Catch ex1 As Exception
                    Exit While
                End Try
            End While
            rs.Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>materiali SQLite</summary>
    ''' <param name="cnn"></param>
    ''' <remarks></remarks>
    Public Shared Sub CreaTabMateriali(ByRef cnn As SQLiteConnection)
        ' Has no error handling, so an existing materiali table makes this throw to the caller.
        ' The column list matches the OleDb overload, and the two overloads must be changed
        ' together.
        Dim s As String = "CREATE TABLE materiali("
        s &= "ID INT DEFAULT 0,"
        s &= "nr INT DEFAULT 0,"
        s &= "cat VARCHAR(3),"
        s &= "descr VARCHAR(255),"
        s &= "spess DOUBLE DEFAULT 0,"
        s &= "rho DOUBLE DEFAULT 0,"
        s &= "lambda DOUBLE DEFAULT 0,"
        s &= "c DOUBLE DEFAULT 0,"
        s &= "mu DOUBLE DEFAULT 0,"
        s &= "azienda VARCHAR(255),"
        s &= "lambdaD DOUBLE DEFAULT 0,"
        s &= "tipo INTEGER DEFAULT 0,"
        s &= "Tprog DOUBLE DEFAULT 0,"
        s &= "fT DOUBLE DEFAULT 0,"
        s &= "W100 DOUBLE DEFAULT 0,"
        s &= "URrif DOUBLE DEFAULT 0,"
        s &= "Wrif DOUBLE DEFAULT 0,"
        s &= "fw DOUBLE DEFAULT 0,"
        s &= "URprog DOUBLE DEFAULT 0,"
        s &= "rigDin DOUBLE DEFAULT 0)"

        Dim cmd As New SQLiteCommand(s, cnn)
        cmd.ExecuteNonQuery()

    End Sub
    ''' <summary>materiali OleDb</summary>
    ''' <param name="cnn"></param>
    ''' <remarks></remarks>
    Public Shared Sub CreaTabMateriali(ByRef cnn As OleDbConnection)

        ' Same CREATE text as the SQLite overload. It is run through OLE DB instead.
        Dim s As String = "CREATE TABLE materiali("
        s &= "ID INT DEFAULT 0,"
        s &= "nr INT DEFAULT 0,"
        s &= "cat VARCHAR(3),"
        s &= "descr VARCHAR(255),"
        s &= "spess DOUBLE DEFAULT 0,"
        s &= "rho DOUBLE DEFAULT 0,"
        s &= "lambda DOUBLE DEFAULT 0,"
        s &= "c DOUBLE DEFAULT 0,"
        s &= "mu DOUBLE DEFAULT 0,"
        s &= "azienda VARCHAR(255),"
        s &= "lambdaD DOUBLE DEFAULT 0,"
        s &= "tipo INTEGER DEFAULT 0,"
        s &= "Tprog DOUBLE DEFAULT 0,"
        s &= "fT DOUBLE DEFAULT 0,"
        s &= "W100 DOUBLE DEFAULT 0,"
        s &= "URrif DOUBLE DEFAULT 0,"
        s &= "Wrif DOUBLE DEFAULT 0,"
        s &= "fw DOUBLE DEFAULT 0,"
        s &= "URprog DOUBLE DEFAULT 0,"
        s &= "rigDin DOUBLE DEFAULT 0)"
        Dim cmd As New OleDbCommand(s, cnn)
        cmd.ExecuteNonQuery()

    End Sub
    ''' <summary>pareti materiali SQLite</summary>
    ''' <param name="cnn"></param>
    ''' <remarks></remarks>
    Public Shared Sub CreaTabParetiMat(ByRef cnn As SQLiteConnection)
        ' descr and descrMulti default to empty text, unlike materiali, where descr has no
        ' default.
        Dim s As String = "CREATE TABLE paretiMat("
        s &= "IDPar INT DEFAULT 0,"
        s &= "nr INT DEFAULT 0,"
        s &= "IDmat INT DEFAULT 0,"
        s &= "cat VARCHAR(3),"
        s &= "descr TEXT DEFAULT '',"
        s &= "descrMulti TEXT DEFAULT '',"
        s &= "spess DOUBLE DEFAULT 0,"
        s &= "lambda DOUBLE DEFAULT 0,"
        s &= "rho DOUBLE DEFAULT 0,"
        s &= "c DOUBLE DEFAULT 0,"
        s &= "mu DOUBLE DEFAULT 0,"
        s &= "epsInt DOUBLE DEFAULT 0,"
        s &= "epsEst DOUBLE DEFAULT 0,"
        s &= "vent TINYINT DEFAULT 0,"
        s &= "areaVent DOUBLE DEFAULT 0,"
        s &= "bUte TINYINT DEFAULT 0)"

        Dim cmd As New SQLiteCommand(s, cnn)
        cmd.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' The three columns are sufficient for each row to hold one material's sd value at one ur
    ''' value. A failure propagates to the caller.
    ''' </summary>
    Public Shared Sub CreaTabSdVar(ByRef cnn As SQLiteConnection)
        Dim s As String = "CREATE TABLE sdvar ("
        s &= "IDmat INTEGER DEFAULT (0),"
        s &= "ur DOUBLE DEFAULT (0),"
        s &= "sd DOUBLE DEFAULT (0))"

        Dim cmd As New SQLiteCommand(s, cnn)
        cmd.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' Same statement as the SQLite overload, sent through OLE DB.
    ''' </summary>
    Public Shared Sub CreaTabSdVar(ByRef cnn As OleDbConnection)
        Dim s As String = "CREATE TABLE sdvar ("
        s &= "IDmat INTEGER DEFAULT (0),"
        s &= "ur DOUBLE DEFAULT (0),"
        s &= "sd DOUBLE DEFAULT (0))"

        Dim cmd As New OleDbCommand(s, cnn)
        cmd.ExecuteNonQuery()

    End Sub
    ''' <summary>finestre </summary>
    ''' <param name="cnn"></param>
    ''' <remarks></remarks>
    Private Shared Sub AggGeomFin(ByRef cnn As SQLiteConnection)
        ' Brings an older finestre table up to the geometry columns that CreaTabFinestre already
        ' includes. Each ALTER is in its own Try, so a column that already exists is simply
        ' skipped.
        Dim st As String
        Dim cmd As New SQLiteCommand
        cmd.Connection = cnn
        st = "ALTER TABLE finestre ADD tipo TINYINT DEFAULT 0"
        cmd.CommandText = st
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        st = "ALTER TABLE finestre ADD opa  TINYINT DEFAULT 0"
        cmd.CommandText = st
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        st = "ALTER TABLE finestre ADD Lw DOUBLE DEFAULT 0"
        cmd.CommandText = st
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        st = "ALTER TABLE finestre ADD Hw DOUBLE DEFAULT 0"
        cmd.CommandText = st
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        st = "ALTER TABLE finestre ADD Lg DOUBLE DEFAULT 0"
        cmd.CommandText = st
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        st = "ALTER TABLE finestre ADD Hg DOUBLE DEFAULT 0"
        cmd.CommandText = st
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        st = "ALTER TABLE finestre ADD Hg2 DOUBLE DEFAULT 0"
        cmd.CommandText = st
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try
        ' Runs unconditionally and has no Try. Every row gets 0 in all seven columns, including
        ' rows that already held values, and a failure here propagates.
        cmd.CommandText = "UPDATE finestre SET tipo=0, opa=0, Lw=0, Hw=0, Lg=0, Hg=0, Hg2=0"
        cmd.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' Creates finestre and finOrient. A failure on finestre is only shown to the user. If
    ''' finOrient already exists, it is emptied instead.
    ''' </summary>
    Public Shared Sub CreaTabFinestre(ByRef cnn As SQLiteConnection)
        Dim s As String = "CREATE TABLE finestre ("
        s &= "IDfin INT DEFAULT 0,"
        s &= "descr VARCHAR(255),"
        s &= "area DOUBLE DEFAULT 0,"
        s &= "Ff DOUBLE DEFAULT 0,"
        s &= "per DOUBLE DEFAULT 0,"
        s &= "U DOUBLE DEFAULT 0,"
        s &= "g DOUBLE DEFAULT 0,"
        s &= "eps DOUBLE DEFAULT 0,"
        s &= "tipoDato TINYINT DEFAULT 0,"
        s &= "indSpess TINYINT DEFAULT 0,"
        s &= "indEps TINYINT DEFAULT 0,"
        s &= "indGas TINYINT DEFAULT 0,"
        s &= "tipo TINYINT DEFAULT 0,"
        s &= "opa  TINYINT DEFAULT 0,"
        s &= "Lw DOUBLE DEFAULT 0,"
        s &= "Hw DOUBLE DEFAULT 0,"
        s &= "Lg DOUBLE DEFAULT 0,"
        s &= "Hg DOUBLE DEFAULT 0,"
        s &= "Hg2 DOUBLE DEFAULT 0,"
        s &= "tipoCalcScherm TINYINT DEFAULT 0,"
        s &= "tau DOUBLE DEFAULT 0,"
        s &= "rho DOUBLE DEFAULT 0,"
        s &= "tipoTapp TINYINT DEFAULT 0,"
        s &= "perm TINYINT DEFAULT 0,"
        s &= "deltaR DOUBLE DEFAULT 0,"
        s &= "tipoTenda TINYINT DEFAULT 0,"
        s &= "trasm TINYINT DEFAULT 0,"
        s &= "bEsterna TINYINT DEFAULT 0,"
        s &= "rid DOUBLE DEFAULT 0,"
        s &= "indQ TINYINT DEFAULT 0,"
        s &= "Q DOUBLE DEFAULT 1)"


        Dim cmd As New SQLiteCommand(s, cnn)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        s = "CREATE TABLE finOrient ("
        s &= "IDfin INT DEFAULT 0,"
        s &= "orient INT DEFAULT 0,"
        s &= "nr INT DEFAULT 0,"
        s &= "angOstrEst DOUBLE DEFAULT 0,"
        s &= "angAggOrizz DOUBLE DEFAULT 0,"
        s &= "angAggVert DOUBLE DEFAULT 0)"
        cmd.CommandText = s
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' Deletes every row of finOrient for all windows, not only one window's rows.
            If ex.Message Like "*already exists*" Then
                cmd.CommandText = "DELETE FROM finOrient"
                cmd.ExecuteNonQuery()
            End If
        End Try

    End Sub
    ''' <summary>
    ''' descr, tipoDato and tipoMat are created here, and SalvaFinTelaio also adds them to finTelai
    ''' tables that lack them.
    ''' </summary>
    Private Shared Sub CreaTabFinTelai(ByRef cnn As SQLiteConnection)
        Dim s As String = "CREATE TABLE finTelai ("
        s &= "IDfin INT DEFAULT 0, "
        s &= "descr TEXT DEFAULT '', "
        s &= "tipoDato TINYINT DEFAULT 0, "
        s &= "mat TINYINT DEFAULT 0, "
        s &= "tipoMat TINYINT DEFAULT 0, "
        s &= "spess DOUBLE DEFAULT 0, "
        s &= "AprE DOUBLE DEFAULT 0, "
        s &= "AprI DOUBLE DEFAULT 0, "
        s &= "AsvE DOUBLE DEFAULT 0, "
        s &= "AsvI DOUBLE DEFAULT 0, "
        s &= "Af DOUBLE DEFAULT 0, "
        s &= "Uf DOUBLE DEFAULT 0)"

        Dim cmd As New SQLiteCommand(s, cnn)
        cmd.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' bCalcU and bCalcG default to 1, so a row that does not set them reads back as both set.
    ''' ApriFinTrasp skips Ag unless it is positive.
    ''' </summary>
    Private Shared Sub CreaTabFinTrasp(ByRef cnn As SQLiteConnection)
        Dim s As String = "CREATE TABLE finTrasp ("
        s &= "descr TEXT DEFAULT '',"
        s &= "IDfin INT DEFAULT 0,"
        s &= "nrVetri TINYINT DEFAULT 0,"
        s &= "incl DOUBLE DEFAULT 0,"
        s &= "g DOUBLE DEFAULT 0,"
        s &= "Ag DOUBLE DEFAULT 0,"
        s &= "Ug DOUBLE DEFAULT 0,"
        s &= "bCalcU TINYINT DEFAULT 1,"
        s &= "bCalcG TINYINT DEFAULT 1)"

        Dim cmd As New SQLiteCommand(s, cnn)
        cmd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Has one eps column, so ApriFinTrasp takes its fallback branch and copies eps into both
    ''' epsInt and epsEst for rows from this table.
    ''' </summary>
    Private Shared Sub CreaTabFinVetri(ByRef cnn As SQLiteConnection)
        Dim s As String = "CREATE TABLE finVetri ("
        s &= "IDfin INT DEFAULT 0,"
        s &= "nr INT DEFAULT 0,"
        s &= "descr VARCHAR(255),"
        s &= "spess DOUBLE DEFAULT 0,"
        s &= "lambda DOUBLE DEFAULT 0,"
        s &= "eps DOUBLE DEFAULT 0,"
        s &= "tau DOUBLE DEFAULT 0,"
        s &= "rho DOUBLE DEFAULT 0)"
        Dim cmd As New SQLiteCommand(s, cnn)
        cmd.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' Both emissivities default to 0.837 and provDato defaults to 'ute' when an insert leaves them
    ''' out.
    ''' </summary>
    Public Shared Sub CreaTabVetri(ByRef cnn As SQLiteConnection)
        Dim st As String = "CREATE TABLE vetri ("
        st &= "ID INT DEFAULT 0,"
        st &= "provDato VARCHAR(10) DEFAULT 'ute',"
        st &= "azienda VARCHAR(255) DEFAULT '',"
        st &= "descr VARCHAR(255),"
        st &= "spess DOUBLE DEFAULT 0,"
        st &= "lambda DOUBLE DEFAULT 0,"
        st &= "epsEst DOUBLE DEFAULT 0.837,"
        st &= "epsInt DOUBLE DEFAULT 0.837,"
        st &= "tau DOUBLE DEFAULT 0,"
        st &= "rho DOUBLE DEFAULT 0)"

        Dim cmd As New SQLiteCommand(st, cnn)
        cmd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' The gas column is named IDgas here, which is what ApriFinTrasp reads. The .mdb table read by
    ''' ApriFinestraMdb uses gas.
    ''' </summary>
    Private Shared Sub CreaTabFinInterc(ByRef cnn As SQLiteConnection)
        Dim s As String = "CREATE TABLE finInterc ("
        s &= "IDfin INT DEFAULT 0,"
        s &= "nr INT DEFAULT 0,"
        s &= "IDgas TINYINT DEFAULT 0,"
        s &= "spess DOUBLE DEFAULT 0,"
        s &= "R DOUBLE DEFAULT 0)"

        Dim cmd As New SQLiteCommand(s, cnn)
        cmd.ExecuteNonQuery()

    End Sub

    ''' <summary>
    ''' Errors are ignored, so calling this when the table already exists is harmless.
    ''' </summary>
    Private Shared Sub CreaTabFinGiunti(ByRef cnn As SQLiteConnection)
        Dim s As String = "CREATE TABLE finGiunti ("
        s &= "IDfin INT DEFAULT 0,"
        s &= "tipo TINYINT DEFAULT 0,"
        s &= "psi DOUBLE DEFAULT 0,"
        s &= "lungh DOUBLE DEFAULT 0,"
        s &= "bMiglio TINYINT DEFAULT 0)"

        Dim cmd As New SQLiteCommand(s, cnn)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
        End Try

    End Sub

#End Region

#Region "salvataggi"
    ''' <summary>salva dati in tabella finGiunti</summary>
    ''' <param name="cnn"></param>
    ''' <param name="fi"></param>
    ''' <param name="IDfin"></param>
    ''' <remarks></remarks>
    Private Shared Sub SalvaFinGiunti(ByRef cnn As SQLiteConnection, ByRef fi As ClsFinestra, IDfin As Integer)

        ' Deletes this window's existing rows. When the table is missing, it is created, and any
        ' other delete error is ignored.
        Dim cmd As New SQLiteCommand(("DELETE FROM finGiunti WHERE IDfin = " & IDfin), cnn)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            If ex.Message Like "*no such table*" Then
                CreaTabFinGiunti(cnn)
            End If
        End Try

        ' BOpa picks the rows to write: 0 writes only the tipo 1 row, 2 writes only the tipo 2
        ' row, and 1 writes both.
        If fi.BOpa < 2 Then
            With fi.giuntoTrasp
                cmd.CommandText = ("INSERT INTO finGiunti " & _
                                "(IDfin,tipo,psi,lungh,bMiglio) " & _
                                "VALUES (" & IDfin & ",1," & VirgPunto(.psi.ToString) & "," & VirgPunto(.LunghTot.ToString) & "," & .bMiglio & ")")
            End With
            cmd.ExecuteNonQuery()
        End If

        If fi.BOpa > 0 Then
            With fi.giuntoPann
                ' The tipo 2 row leaves out bMiglio, so it takes the column default of 0.
                cmd.CommandText = ("INSERT INTO finGiunti " & _
                                "(IDfin,tipo,psi,lungh) " & _
                                "VALUES (" & IDfin & ",2," & VirgPunto(.psi.ToString) & "," & VirgPunto(.LunghTot.ToString) & ")")
            End With

            cmd.ExecuteNonQuery()
        End If

    End Sub


    ''' <summary>
    ''' Replaces this window's frame row. The row is deleted and inserted with only IDfin, then
    ''' filled by updates. Each optional-column update that fails is taken as a missing column: the
    ''' column is added, set to its default in every row, and the update is retried.
    ''' </summary>
    Private Shared Sub SalvaFinTelaio(ByRef cnn As SQLiteConnection, ByRef tel As ClsTelaio, IDfin As Integer)

        Dim cmd As New SQLiteCommand(("DELETE FROM finTelai WHERE IDfin = " & IDfin), cnn)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            If ex.Message Like "*no such table*" Then
                CreaTabFinTelai(cnn)
            End If
        End Try

        ' Inserting only the key guarantees that the later updates have a row to match.
        cmd.CommandText = ("INSERT INTO finTelai (IDfin) VALUES (" & IDfin & ")")
        cmd.ExecuteNonQuery()

        Try
            ' The description passes through Apo2 before being quoted into the SQL.
            cmd.CommandText = ("UPDATE finTelai SET descr='" & Apo2(tel.descr) & "' WHERE IDfin=" & IDfin)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' If the ALTER also fails, for example because the first failure had another cause,
            ' the exception leaves the method.
            cmd.CommandText = "ALTER TABLE finTelai ADD descr TEXT DEFAULT ''"
            cmd.ExecuteNonQuery()
            ' Gives every existing row an explicit empty description after the column is added.
            cmd.CommandText = "UPDATE finTelai SET descr='' "
            cmd.ExecuteNonQuery()
            cmd.CommandText = ("UPDATE finTelai SET descr='" & Apo2(tel.descr) & "' WHERE IDfin=" & IDfin)
            cmd.ExecuteNonQuery()
        End Try

        With tel
            ' No Try here, because these columns are part of every finTelai table that
            ' CreaTabFinTelai creates.
            cmd.CommandText = "UPDATE finTelai SET mat = " & .IndMat & ", " & _
                "spess = " & VirgPunto(.Spess.ToString) & ", " & _
                "AprE = " & VirgPunto(.Afe.ToString) & ", " & _
                "AprI = " & VirgPunto(.Afi.ToString) & ", " & _
                "AsvE = " & VirgPunto(.Afde.ToString) & ", " & _
                "AsvI = " & VirgPunto(.Afdi.ToString) & ", " & _
                "Af= " & VirgPunto(.Area.ToString) & ", " & _
                "Uf = " & VirgPunto(.U.ToString) & _
                " WHERE IDfin = " & IDfin
            cmd.ExecuteNonQuery()
            Try
                cmd.CommandText = "UPDATE finTelai SET tipoMat = " & .TipoMat & _
                " WHERE IDfin = " & IDfin
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                ' The update is retried only after the column exists and all rows hold 0.
                cmd.CommandText = "ALTER TABLE finTelai ADD tipoMat TINYINT DEFAULT 0"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE finTelai SET tipoMat = 0"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE finTelai SET tipoMat = " & .TipoMat & _
                " WHERE IDfin = " & IDfin
                cmd.ExecuteNonQuery()
            End Try
            Try
                cmd.CommandText = "UPDATE finTelai SET tipoDato = " & .TipoDato & _
                " WHERE IDfin = " & IDfin
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                cmd.CommandText = "ALTER TABLE finTelai ADD tipoDato TINYINT DEFAULT 0"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE finTelai SET tipoDato = 0"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE finTelai SET tipoDato = " & .TipoDato & _
                " WHERE IDfin = " & IDfin
                cmd.ExecuteNonQuery()
            End Try

        End With

    End Sub


#End Region

#Region "apertura"
    ''' <summary>
    ''' Reads a window from the .mdb database, where rows are keyed by ID and some columns differ
    ''' from the SQLite tables (Aw, gas, nome, massaSup, Res). Only the optional columns are
    ''' guarded, so a missing table or row throws to the caller.
    ''' </summary>
    Public Shared Sub ApriFinestraMdb(ByRef fin As ClsFinestra, ID As Integer, ByRef cnn As OleDb.OleDbConnection)
        Dim cmd As New OleDbCommand("SELECT * FROM finestre WHERE ID = " & ID, cnn)
        Dim rs As OleDbDataReader
        rs = cmd.ExecuteReader
        ' The result of Read is not checked. If no finestre row matches, the field reads below
        ' throw.
        rs.Read()
        With fin
            .descr = rs("descr").ToString
            ' The seven geometry fields share one Try, so the first missing column leaves it and
            ' all the rest unchanged.
            Try
                .Tipo = rs("tipo")
                .BOpa = rs("opa")
                .Lw = rs("Lw")
                .Hw = rs("Hw")
                .Lg = rs("Lg")
                .Hg = rs("Hg")
                .Hg2 = rs("Hg2")
            Catch ex As Exception
            End Try
            .Area = rs("Aw")
            .U = rs("U")
        End With
        rs.Close()

        'telaio
        cmd.CommandText = "SELECT * FROM finTelai WHERE ID = " & ID
        rs = cmd.ExecuteReader
        If rs.HasRows Then
            Dim tel As ClsTelaio
            rs.Read()
            tel = fin.telaio
            With tel
                .IndMat = rs("mat")
                Try
                    .TipoMat = rs("tipoMat")
                Catch ex As Exception
                End Try
                .Spess = rs("spess")
                .Afe = rs("AprE")
                .Afi = rs("AprI")
                .Afde = rs("AsvE")
                .Afdi = rs("AsvI")
                .U = rs("Uf")
            End With
        End If
        rs.Close()


        'vetri
        cmd.CommandText = "SELECT * FROM finVetri WHERE ID = " & ID & " ORDER BY nr"
        rs = cmd.ExecuteReader
        Dim ve As ClsVetro
        While rs.Read
            ' nr selects which pane of fin.trasp receives the row.
            ve = fin.trasp(rs("nr"))
            With ve
                .descr = rs("descr").ToString
                .Spess = rs("spess")
                .Lambda = rs("lambda")
                ' Older rows only have a single eps, which is then used for both faces.
                Try
                    .epsInt = rs("epsInt")
                    .epsEst = rs("epsEst")
                Catch ex As Exception
                    .epsInt = rs("eps")
                    .epsEst = rs("eps")
                End Try
                .tau = rs("tau")
                .rho = rs("rho")
            End With
            ve = Nothing
        End While
        rs.Close()


        cmd.CommandText = "SELECT * FROM finInterc WHERE ID = " & ID & " ORDER BY nr"
        rs = cmd.ExecuteReader
        Dim gas As ClsIntercGas
        While rs.Read
            gas = fin.trasp.IntGas(rs("nr"))
            With gas
                .IDgas = rs("gas")
                .Spess = rs("spess")
                .R = rs("R")
            End With
            gas = Nothing
        End While
        rs.Close()


        cmd.CommandText = "SELECT * FROM finTrasp WHERE ID = " & ID
        rs = cmd.ExecuteReader
        If rs.HasRows Then
            Dim tr As ClsTrasp
            rs.Read()
            tr = fin.trasp
            With tr
                .NrVetri = rs("nrVetri")
                .Incl = rs("incl")
                .U = rs("Ug")
            End With
        End If
        rs.Close()

        'giunti
        cmd.CommandText = "SELECT * FROM finGiunti WHERE ID = " & ID
        rs = cmd.ExecuteReader
        While rs.Read
            Dim giu As ClsGiunto
            ' Tipo 2 is the panel joint and any other value is the transparent one, as
            ' SalvaFinGiunti writes them. Only tipo 1 carries bMiglio.
            If rs("tipo") = 2 Then
                giu = fin.giuntoPann
            Else
                giu = fin.giuntoTrasp
            End If
            With giu
                If rs("tipo") = 1 Then .bMiglio = rs("bMiglio")
                .psi = rs("psi")
                .LunghTot = rs("lungh")
            End With
        End While
        rs.Close()

        cmd.CommandText = "SELECT * FROM pannelli WHERE ID = " & ID
        rs = cmd.ExecuteReader
        If rs.HasRows Then
            Dim pan As ClsPareteTermica
            rs.Read()
            pan = fin.pann
            With pan
                .descr = rs("descr").ToString
                .U = rs("U")
            End With
        End If
        rs.Close()

        cmd.CommandText = "SELECT * FROM pannMat WHERE ID = " & ID & " ORDER BY nr"
        rs = cmd.ExecuteReader
        Dim mat As ClsMateriale
        While rs.Read
            ' Each row appends a new material. The list is not cleared first, so a second call on
            ' the same window adds the layers again.
            mat = New ClsMateriale
            mat.cat = rs("cat").ToString
            mat.descr = rs("nome").ToString
            mat.Spess = rs("spess")
            ' Density comes from surface mass over thickness. For example, massaSup 30 and spess
            ' 0.015 give a Rho of 2000.
            mat.Rho = rs("massaSup") / rs("spess")
            ' INA layers take ventilation and emissivities instead of a conductivity.
            If mat.cat = "INA" Then
                mat.Vent = rs("Vent")
                mat.EpsEst = rs("epsEst")
                mat.EpsInt = rs("epsInt")
            Else
                ' Conductivity comes from thickness over resistance. For example, spess 0.1 and
                ' Res 2.5 give a Lambda of 0.04.
                mat.Lambda = rs("spess") / rs("Res")
            End If
            mat.bUte = rs("bUte")
            fin.pann.materiali.Add(mat)
        End While
        rs.Close()

    End Sub


    ''' <summary>
    ''' Reads the description and one psi value of a thermal bridge. Bint = 1 picks PsiInt, and any
    ''' other value picks PsiEst. A failed query leaves pon untouched, but a missing row makes the
    ''' field read throw.
    ''' </summary>
    Public Shared Sub ApriPonte(ByRef pon As ClsGiunto, ID As Integer, Bint As Byte, ByRef cnn As SQLiteConnection)
        Dim cmd As New SQLiteCommand("SELECT * FROM ponti WHERE ID = " & ID, cnn)
        Dim rs As SQLiteDataReader
        Try
            rs = cmd.ExecuteReader
        Catch ex As Exception
            Exit Sub
        End Try

        rs.Read()
        pon.descr = rs("descr").ToString
        If Bint = 1 Then
            pon.psi = rs("PsiInt")
        Else
            pon.psi = rs("PsiEst")
        End If
        rs.Close()

    End Sub

    ''' <summary>apri dati finestra con SQLite nel database utente</summary>
    ''' <param name="cnn">connessione al database</param>
    ''' <param name="fin">finestra da popolare coi dati</param>
    ''' <param name="ID">ID della finestra</param>
    ''' <remarks></remarks>
    Private Shared Sub ApriFinGiunti(ByRef cnn As SQLiteConnection, ByRef fin As ClsFinestra, ID As Integer)
        ' Any error ends the read silently, and fields already assigned keep their new values.
        Try

            Dim cmd As New SQLiteCommand("SELECT * FROM finGiunti WHERE IDfin = " & ID, cnn)
            Dim rs As SQLiteDataReader = cmd.ExecuteReader
            While rs.Read()
                Dim gtr As ClsGiunto
                If rs("tipo") = 2 Then
                    gtr = fin.giuntoPann
                Else
                    gtr = fin.giuntoTrasp
                End If
                With gtr
                    If rs("tipo") = 1 Then .bMiglio = rs("bMiglio")
                    .psi = rs("psi")
                    .LunghTot = rs("lungh")
                End With

            End While
            rs.Close()

        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>apri dati trasparente con SQLite nel database utente</summary>
    ''' <param name="cnn">connessione al database</param>
    ''' <param name="trasp">trasparente che conterrà i dati</param>
    ''' <param name="ID">ID della finestra</param>
    ''' <remarks></remarks>
    Private Shared Sub ApriFinTrasp(ByRef cnn As SQLiteConnection, ByRef trasp As ClsTrasp, ID As Integer)
        ' Vetri, interc and trasp each have their own Try, so a failure in one block does not stop
        ' the next.
        Dim cmd As New SQLiteCommand("", cnn)
        Try
            cmd.CommandText = "SELECT * FROM finVetri WHERE IDfin = " & ID & " ORDER BY nr"
            Dim rs As SQLiteDataReader = cmd.ExecuteReader
            Dim ve As ClsVetro
            While rs.Read()
                ' nr selects the pane within trasp.
                ve = trasp(rs("nr"))
                With ve
                    .descr = rs("descr").ToString
                    .Spess = rs("spess")
                    .Lambda = rs("lambda")
                    Try
                        .epsInt = rs("epsInt")
                        .epsEst = rs("epsEst")
                    Catch ex As Exception
                        .epsInt = rs("eps")
                        .epsEst = rs("eps")
                    End Try
                    .tau = rs("tau")
                    .rho = rs("rho")
                End With
                ve = Nothing
            End While
            rs.Close()

        Catch ex As Exception
        End Try

        Try
            cmd.CommandText = "SELECT * FROM finInterc WHERE IDfin = " & ID & " ORDER BY nr"
            Dim rs As SQLiteDataReader = cmd.ExecuteReader
            Dim gas As ClsIntercGas
            While rs.Read()
                gas = trasp.IntGas(rs("nr"))
                With gas
                    .IDgas = rs("IDgas")
                    .Spess = rs("spess")
                    .R = rs("R")
                End With
                gas = Nothing
            End While
            rs.Close()

        Catch ex As Exception
        End Try

        Try
            cmd.CommandText = "SELECT * FROM finTrasp WHERE IDfin = " & ID
            Dim rs As SQLiteDataReader = cmd.ExecuteReader
            If rs.HasRows Then
                rs.Read()
                With trasp
                    Try
                        ' descr, bCalcG and bCalcU are read in their own Try blocks, so a table
                        ' without them still loads the remaining fields.
                        .descr = rs("descr").ToString
                    Catch ex As Exception

                    End Try
                    Try
                        .bCalcG = rs("bCalcG")
                        .bCalcU = rs("bCalcU")
                    Catch ex As Exception

                    End Try
                    .NrVetri = rs("nrVetri")
                    .Incl = rs("incl")
                    .G = rs("g")
                    .U = rs("Ug")
                    ' Area is replaced only by a positive Ag. For example, an Ag of 0 keeps the
                    ' area the caller already set.
                    If rs("Ag") > 0 Then .Area = rs("Ag")
                End With
            End If
            rs.Close()
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Fills tel from the finTelai row of this window if one exists. descr, tipoMat and tipoDato
    ''' are optional, and any other error ends the read silently.
    ''' </summary>
    Private Shared Sub ApriFinTelai(ByRef cnn As SQLiteConnection, ByRef tel As ClsTelaio, ID As Integer)
        Try
            Dim cmd As New SQLiteCommand("SELECT * FROM finTelai WHERE IDfin = " & ID, cnn)
            Dim rs As SQLiteDataReader = cmd.ExecuteReader
            If rs.HasRows Then

                rs.Read()

                With tel
                    Try
                        .descr = rs("descr").ToString
                    Catch ex As Exception

                    End Try
                    .IndMat = rs("mat")
                    Try
                        .TipoMat = rs("tipoMat")
                    Catch ex As Exception

                    End Try
                    Try
                        .TipoDato = rs("tipoDato")
                    Catch ex As Exception
                    End Try
                    .Spess = rs("spess")
                    .Area = rs("Af")
                    .Afe = rs("AprE")
                    .Afi = rs("AprI")
                    .Afde = rs("AsvE")
                    .Afdi = rs("AsvI")
                    .U = rs("Uf")

                End With
            End If
            rs.Close()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The column list matches the OleDb overload. A failure propagates to the caller.
    ''' </summary>
    Public Shared Sub CreaTabAnagr(ByRef cnn As SQLiteConnection)
        Dim s As String = "CREATE TABLE anagr ("
        s &= "ID INTEGER DEFAULT (0),"
        s &= "committente TEXT,"
        s &= "indirizzo TEXT,"
        s &= "telefono TEXT,"
        s &= "email TEXT,"
        s &= "esecutore TEXT,"
        s &= "commento TEXT)"

        Dim cmd As New SQLiteCommand(s, cnn)
        cmd.ExecuteNonQuery()

    End Sub
    Public Shared Sub CreaTabAnagr(ByRef cnn As OleDb.OleDbConnection)
        Dim s As String = "CREATE TABLE anagr ("
        s &= "ID INTEGER DEFAULT (0),"
        s &= "committente TEXT,"
        s &= "indirizzo TEXT,"
        s &= "telefono TEXT,"
        s &= "email TEXT,"
        s &= "esecutore TEXT,"
        s &= "commento TEXT)"

        Dim cmd As New OleDb.OleDbCommand(s, cnn)
        cmd.ExecuteNonQuery()
    End Sub


    ''' <summary>
    ''' Unlike the SQLite overload, this one puts IDpar between ID and nr and never adds the
    ''' acoustic columns.
    ''' </summary>
    Public Shared Sub CreaTabMat(ByRef cnn As OleDbConnection, tabella As String)
        Dim s As String = "CREATE TABLE " & tabella & " ("
        s &= "ID INTEGER DEFAULT (0),"
        s &= "IDpar INTEGER DEFAULT (0),"
        s &= "nr INTEGER DEFAULT (0),"
        s &= "cat TEXT,"
        s &= "descr TEXT,"
        s &= "spess DOUBLE DEFAULT (0),"
        s &= "rho DOUBLE DEFAULT (0), "
        s &= "vent TINYINT DEFAULT (0),"
        s &= "epsInt DOUBLE DEFAULT (0),"
        s &= "epsEst DOUBLE DEFAULT (0),"
        s &= "bUte TINYINT DEFAULT (0) )"

        Dim cmd As New OleDbCommand(s, cnn)
        cmd.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' Builds a layer table named by tabella. A name ending in "Acu" also gets the acoustic
    ''' columns, so the two kinds of table share the leading columns.
    ''' </summary>
    Public Shared Sub CreaTabMat(ByRef cnn As SQLiteConnection, tabella As String)
        Dim s As String = "CREATE TABLE " & tabella & " ("
        s &= "ID INTEGER DEFAULT (0),"
        s &= "nr INTEGER DEFAULT (0),"
        s &= "cat TEXT,"
        s &= "descr TEXT,"
        s &= "spess DOUBLE DEFAULT (0),"
        s &= "rho DOUBLE DEFAULT (0), "
        s &= "vent TINYINT DEFAULT (0),"
        s &= "epsInt DOUBLE DEFAULT (0),"
        s &= "epsEst DOUBLE DEFAULT (0),"
        'nuovi campi con l'aggiunta di acustica e PS unificati
        s &= "bUte TINYINT DEFAULT (0) "
        ' EndsWith is case-sensitive here, so a name ending in "acu" gets the short form.
        If tabella.EndsWith("Acu") = True Then
            s &= ","
            s &= "IDp INTEGER DEFAULT (0),"
            s &= "IDpar INTEGER DEFAULT (0),"
            s &= "Rw DOUBLE DEFAULT (0),"
            s &= "Lnw DOUBLE DEFAULT (0),"
            s &= "descrMatRes VARCHAR(255),"
            s &= "rigDin DOUBLE DEFAULT (0),"
            s &= "spessD DOUBLE DEFAULT (0), "
            s &= "tipoDeltaR BYTE DEFAULT (0),"
            s &= "tipoDeltaL BYTE DEFAULT (0),"
            s &= "DeltaRw DOUBLE DEFAULT (0),"
            s &= "DeltaLw DOUBLE DEFAULT (0),"
            s &= "BdeltaRwCorr TINYINT DEFAULT (0),"
            s &= "TipoIso TINYINT DEFAULT (0),"
            s &= "Bancor TINYINT DEFAULT (0),"
            s &= "S0 DOUBLE DEFAULT (0))"
        Else
            ' Closes the column list right after bUte for tables that are not acoustic.
            s &= " )"
        End If

        Dim cmd As New SQLiteCommand(s, cnn)
        cmd.ExecuteNonQuery()

    End Sub
    ''' <summary>
    ''' Only the table is created, with column defaults such as Tint 20 and PhiI 65. No row is
    ''' inserted, so callers must add their own.
    ''' </summary>
    Public Shared Sub CreaTabProg(ByRef cnn As SQLiteConnection)
        Dim s As String = "CREATE TABLE prog ("
        s &= "descr TEXT,"
        s &= "IDprov INTEGER DEFAULT (0),"
        s &= "IDcom INTEGER DEFAULT (0),"
        s &= "alt DOUBLE DEFAULT (0),"
        s &= "tipoCondInt TINYINT DEFAULT (1),"
        s &= "indClass TINYINT DEFAULT (0),"
        s &= "Tint DOUBLE DEFAULT (20),"
        s &= "PhiI DOUBLE DEFAULT (65),"
        s &= "prodVap DOUBLE DEFAULT (0.25),"
        s &= "ricAria DOUBLE DEFAULT (0.3),"
        s &= "vol DOUBLE DEFAULT (0))"
        Dim cmd As New SQLiteCommand(s, cnn)
        cmd.ExecuteNonQuery()
    End Sub

#End Region

End Class
