' Sets up the program's Access database connections and saves and loads EBAU projects. ImpostaDB
' must run first: it fixes the application folder, opens the shared and RW databases from DATI,
' prepares a user folder under My Documents with its own RWU.mdb copied from a template, and opens
' connUte on it. SalvaArch walks the current project's walls and saves each one into the user
' archive through SalvaParArch, passing an overwrite choice from one wall to the next.
' SalvaProgEbau writes the whole project Prog into a copy of a template database, then copies that
' to the .rw file named by sFile; ApriProgEbau reads sFile back into a fresh project. Most
' failures are reported in a message box and execution goes on.
Imports OleDb
Imports it.zenvozo.base

Module modIO
    ''' <summary>
    ''' Path of the current project's .rw file. SalvaProgEbau asks for one when it is empty and may
    ''' replace it with a recovery name. ApriProgEbau reads from it, so the caller sets it before
    ''' opening.
    ''' </summary>
    Public sFile As String
    ''' <summary>
    ''' Connection to the user's RWU.mdb. ImpostaDB opens it, ApriConnUte replaces it, and
    ''' SalvaParArch uses it for the wall archive.
    ''' </summary>
    Public connUte As OleDbConnection
    Public connRW As OleDbConnection
    ''' <summary>
    ''' Password for DATI\RW.mdb, used only when ImpostaDB builds connRW.
    ''' </summary>
    Private ReadOnly psswdRW As String = "<RW_DB_PASSWORD>"
    Public psswdUteRW As String = "<USER_RW_DB_PASSWORD>"
    Public psswdUte As String = "<USER_DB_PASSWORD>"

    ''' <summary>
    ''' Each step catches its own exception and shows a numbered message, so a failure does not stop
    ''' the later steps. For example, a connection that failed to open stays closed while the user
    ''' folder and database are still prepared.
    ''' </summary>
    Public Sub ImpostaDB()
        Try
            ZenvozoIO.percorsoAppl = My.Application.Info.DirectoryPath
        Catch exc As Exception
            MessageBox.Show("impostaDB 1 " & exc.Message & " " & ZenvozoIO.percorsoAppl)
        End Try
        ZenvozoIO.conn = New OleDbConnection With {
            .ConnectionString = ZenvozoIO.StringaConn(ZenvozoIO.TipoConn.ACCESS,
                                                     ZenvozoIO.percorsoAppl & "\DATI\zenvozo.mdb",
                                                     ZenvozoIO.psswd)
        }
        Try
            ZenvozoIO.conn.Open()
        Catch exc As Exception
            MessageBox.Show("impostaDB 3 " & exc.Message)
        End Try
        connRW = New OleDbConnection With {
           .ConnectionString = ZenvozoIO.StringaConn(ZenvozoIO.TipoConn.ACCESS,
                                                     ZenvozoIO.percorsoAppl & "\DATI\RW.mdb",
                                                     psswdRW)
        }
        Try
            connRW.Open()
        Catch exc As Exception
            MessageBox.Show("impostaDB 3 " & exc.Message)
        End Try

        Try
            ' My Documents is looked up inside a Try. When the failure message mentions Documenti,
            ' the user picks the folder instead, and a cancelled dialog leaves an empty path.
            ZenvozoIO.percorsoUte = My.Computer.FileSystem.SpecialDirectories.MyDocuments & "\RALVOLIX"
        Catch ex As Exception
            If ex.Message Like "*Documenti*" Then
                Dim dlg As New FolderBrowserDialog With {
                    .Description = "Selezionare la cartella contenente il database utente"
                }
                dlg.ShowDialog()
                ZenvozoIO.percorsoUte = dlg.SelectedPath
            Else
                MessageBox.Show("impostaDB 2 " & ex.Message)
            End If
        End Try
        If Not My.Computer.FileSystem.DirectoryExists(ZenvozoIO.percorsoUte) Then
            Try
                My.Computer.FileSystem.CreateDirectory(ZenvozoIO.percorsoUte)
            Catch exc As Exception
                MessageBox.Show("impostaDB 4 " & exc.Message)
            End Try
        End If
        ' The user database is created on first run by copying the template from DATI. An existing
        ' copy is never overwritten, so user data is kept.
        If Not My.Computer.FileSystem.FileExists(ZenvozoIO.percorsoUte & "\RWU.mdb") Then
            Try
                My.Computer.FileSystem.CopyFile(ZenvozoIO.percorsoAppl & "\DATI\RWU.mdb",
                                      ZenvozoIO.percorsoUte & "\RWU.mdb")
            Catch exc As Exception
                MessageBox.Show("apri conn 1 " & exc.Message)
            End Try
        End If
        connUte = New OleDbConnection(ZenvozoIO.StringaConn(ZenvozoIO.TipoConn.ACCESS,
                                                         ZenvozoIO.percorsoUte & "\RWU.mdb",
                                                         ""
                                                         ))
        Try
            connUte.Open()
        Catch exc As Exception
            MessageBox.Show(exc.Message)
        End Try
        ' The library's SQLite user database (FrmCp's Cp curves), in the same user folder; a
        ' missing one is copied from DATI\zenvozoU.db.
        ZenvozoIO.percorsoDb = ZenvozoIO.percorsoUte
        ZenvozoIO.ApriConnUte()
    End Sub

    ''' <summary>
    ''' Opens connUte on RWU.mdb in ZenvozoIO.percorsoDb. When the file cannot be opened in place,
    ''' it is moved to the system Temp folder and opened there, leaving RWU.temp beside a missing
    ''' RWU.mdb. That state is exactly what the first check reads as another user holding the
    ''' database, so a later call stops instead of copying a fresh template into the folder.
    ''' </summary>
    Public Sub ApriConnUte()
        If Not My.Computer.FileSystem.FileExists(ZenvozoIO.percorsoDb & "\RWU.mdb") Then
            If My.Computer.FileSystem.FileExists(ZenvozoIO.percorsoDb & "\RWU.temp") Then
                MessageBox.Show("Il database è in uso da altro utente. Impossibile proseguire.", "Database condiviso", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                If connUte.State = ConnectionState.Open Then connUte.Close()
                Exit Sub
            End If
            Try
                My.Computer.FileSystem.CopyFile(ZenvozoIO.percorsoAppl & "\DATI\RWU.mdb", ZenvozoIO.percorsoDb & "\RWU.mdb")
            Catch exc As Exception
                MessageBox.Show("apri connUte 1 " & exc.Message)
            End Try
        End If
        connUte = New OleDbConnection With {
                                              .ConnectionString = ZenvozoIO.StringaConn(ZenvozoIO.TipoConn.ACCESS,
                                                                                         ZenvozoIO.percorsoDb & "\RWU.mdb",
                                                                                         ""
                                                                                        )
                                            }
        ' Stays False for a normal open and becomes True once the Temp fallback is taken.
        ZenvozoIO.bDatiServer = False
        Try
            connUte.Open()
        Catch exc As Exception
            Try
                ZenvozoIO.bDatiServer = True
                ' A stale RWU.mdb left in Temp would make the MoveFile below fail, so it is
                ' removed first.
                If My.Computer.FileSystem.FileExists(My.Computer.FileSystem.SpecialDirectories.Temp & "\RWU.mdb") Then
                    My.Computer.FileSystem.DeleteFile(My.Computer.FileSystem.SpecialDirectories.Temp & "\RWU.mdb")
                End If
                Try
                    ' RWU.temp is a copy of the database left in the user folder as the in-use
                    ' marker checked at the top.
                    My.Computer.FileSystem.CopyFile(ZenvozoIO.percorsoDb & "\RWU.mdb", ZenvozoIO.percorsoDb & "\RWU.temp")
                Catch exc0 As Exception
                    MessageBox.Show("apri connUte 3 " & exc0.Message)
                End Try
                My.Computer.FileSystem.MoveFile(ZenvozoIO.percorsoDb & "\RWU.mdb", My.Computer.FileSystem.SpecialDirectories.Temp & "\RWU.mdb")
                Try
                    connUte.ConnectionString = ZenvozoIO.StringaConn(ZenvozoIO.TipoConn.JET,
                                                                   My.Computer.FileSystem.SpecialDirectories.Temp & "\RWU.mdb",
                                                                   "")
                    connUte.Open()
                Catch ex As Exception
                    MessageBox.Show("apri connUte 4 " & ex.Message)
                End Try
            Catch exc2 As Exception
                MessageBox.Show("apri connUte 5 " & exc2.Message)
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Saves wall IDprog (1-based, hence the -1 index) into table pareti and returns the overwrite
    ''' choice for the next wall. A bProg of 1 or -1 asks through frmSalvaProgToArch, 0 asks with a
    ''' Yes/No box, and any other value overwrites without asking. For example, if the dialog set R
    ''' to 2, later walls already present are overwritten silently, since 2 matches neither branch.
    ''' A negative dialog reply returns before saving.
    ''' </summary>
    Public Function SalvaParArch(
                                IDprog As Integer,
                                bProg As Integer
                                ) As Integer
        Dim par As ClsParetePan = Prog.Pareti(IDprog - 1)
        Dim comSel As New OleDbCommand("SELECT * FROM pareti WHERE descr LIKE ?", connUte)
        comSel.Parameters.AddWithValue("descr", Trim(par.descr))
        Dim reader As OleDbDataReader
        Try
            reader = comSel.ExecuteReader()
        Catch exc As Exception
            reader = Nothing
        End Try
        Dim b As Integer = bProg
        Dim iNew As Integer
        ' If the lookup query fails, the wall is not saved.
        If reader Is Nothing Then
            Return b
        Else
            ' An existing wall with the same trimmed description keeps its IDpar, so the save
            ' below overwrites that record.
            If reader.HasRows Then    ' TROVATO
                If bProg = 1 Or bProg = -1 Then
                    With frmSalvaProgToArch
                        .lblSalva.Text = "Elemento " & par.descr & " già presente. Sovrascrivere?"
                        .ShowDialog()
                    End With
                    b = frmSalvaProgToArch.R
                    If b < 0 Then
                        reader.Close()
                        Return b
                    End If
                ElseIf bProg = 0 Then ' Niente info - chiede per tutti ogni volta
                    Dim risp As DialogResult = MessageBox.Show("Elemento " & par.descr & " già presente. Sovrascrivere?",
                                                                   "Salva", MessageBoxButtons.YesNo)
                    If risp = DialogResult.No Then
                        reader.Close()
                        ' Answering No returns 0, so the next duplicate is again asked with the
                        ' Yes/No box.
                        Return 0
                    Else
                        b = 1
                    End If
                End If
                ' Only the first matching row is read for its IDpar.
                reader.Read()
                iNew = reader("IDpar")
                reader.Close()
            Else
                reader.Close()
                comSel.Parameters.Clear()
                ' A new wall gets one past the highest IDpar. On an empty table MAX returns a null
                ' that CInt rejects, so the Catch starts numbering at 1.
                comSel.CommandText = "SELECT MAX(IDpar) FROM pareti"
                Try
                    iNew = CInt(comSel.ExecuteScalar()) + 1
                Catch
                    iNew = 1
                End Try
                ' With b set to 1, later duplicates in the same run are asked through the dialog.
                If bProg = 0 Then b = 1     ' Nessuna informazione - aggiunge una volta sola
            End If
        End If
        par.Salva(connUte, "pareti", "paretiMat", "IDpar", iNew, "", 0)

        Return b
    End Function

    ''' <summary>
    ''' Starts from 1, so the first duplicate found is asked with the dialog. Each wall's result is
    ''' passed on to the next call, and -2 stops the loop, leaving later walls unsaved. With no
    ''' walls the loop is skipped and 1 is returned.
    ''' </summary>
    Public Function SalvaArch() As Integer
        SalvaArch = 1  ' Default Ok

        With FrmMainPan
            .prbCalc.Visible = True
            .prbCalc.Maximum = Prog.Pareti.Count

            For i As Integer = 1 To Prog.Pareti.Count
                .prbCalc.Value = i
                SalvaArch = SalvaParArch(i, SalvaArch)
                If SalvaArch = -2 Then Exit For
            Next
            .prbCalc.Visible = False
        End With
    End Function
    ''' <summary>
    ''' The project is first built in a Temp copy of the template PROG\progPan.mdb, filled by
    ''' Prog.Salva, and only then copied over sFile. An exception while filling therefore happens
    ''' before sFile is touched.
    ''' </summary>
    Public Sub SalvaProgEbau()
        If String.IsNullOrEmpty(sFile) Then
            Dim dlg As New SaveFileDialog
            dlg.Filter = "File EBAU (*.rw)|*.rw"
            dlg.ShowDialog(FrmMainPan)
            sFile = dlg.FileName
            ' A cancelled dialog gives an empty name, and nothing is saved.
            If String.IsNullOrEmpty(sFile) Then Exit Sub
        End If
        Application.UseWaitCursor = True
        Application.DoEvents()
        ' Copia file in temp
        Dim df As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\temp.rw"
        If My.Computer.FileSystem.FileExists(df) Then
            Try
                My.Computer.FileSystem.DeleteFile(df)
            Catch exc As Exception
                ' If the old temp file cannot be deleted, the Now.ToBinary number is appended to
                ' get a fresh name.
                df = df & Now.ToBinary()
            End Try
        End If
        Try
            ' A failed template copy is only reported, and the save then goes on with df.
            My.Computer.FileSystem.CopyFile(ZenvozoIO.percorsoAppl & "\PROG\progPan.mdb", df)
        Catch exc As Exception
            MessageBox.Show(exc.Message, "Salva", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Dim conn As New OleDbConnection(ZenvozoIO.StringaConn(ZenvozoIO.TipoConn.ACCESS, df, ""))
        conn.Open()
        Prog.Salva(conn)
        conn.Close()
        conn.Dispose()
        ' Copia file in salvataggio
        Try
            If My.Computer.FileSystem.FileExists(sFile) Then My.Computer.FileSystem.DeleteFile(sFile)
            My.Computer.FileSystem.CopyFile(df, sFile)
        Catch exc As Exception
            MessageBox.Show(sFile & " " & exc.Message, "Salva", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' The recovery name drops the last three characters (the .rw extension) and adds a
            ' timestamp, so C:\p\a.rw becomes C:\p\a followed by the Now.ToBinary number and .rw.
            ' sFile keeps this name, so the window title and later saves use it.
            sFile = sFile.Substring(0, sFile.Length - 3)
            sFile = sFile & Now.ToBinary() & ".rw"
            My.Computer.FileSystem.CopyFile(df, sFile)
            MessageBox.Show("Problema di salvataggio: progetto recuperato nel file: " & sFile)
        End Try
        Try
            ' Failure to remove the temp copy is ignored.
            My.Computer.FileSystem.DeleteFile(df)
        Catch ex As Exception

        End Try
        MsgBox("Salvataggio effettuato")
        Application.UseWaitCursor = False
        Application.DoEvents()
        FrmMainPan.Text = "EBAU 4 - " & sFile
    End Sub
    Public Sub ApriProgEbau()
        ' Prog is replaced before the file is opened. After a failed open, the previous project is
        ' gone and Prog holds the new, possibly partly filled, one.
        Prog = New ClsProgPan   'posso averne solo uno aperto
        Dim conn As New OleDbConnection With {
            .ConnectionString = ZenvozoIO.StringaConn(ZenvozoIO.TipoConn.ACCESS, sFile, "")
        }
        Application.UseWaitCursor = True
        Application.DoEvents()
        Try
            conn.Open()
            Prog.Apri(conn)
            conn.Close()
            conn.Dispose()
        Catch exc As Exception
            conn.Close()
            conn.Dispose()
            Application.UseWaitCursor = False
            MessageBox.Show(exc.Message)
            Exit Sub
        End Try
        Application.UseWaitCursor = False
        Application.DoEvents()
    End Sub
End Module
