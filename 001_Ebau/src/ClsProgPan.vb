' Saves and loads one project, meaning its header row, client details, internal condition and list
' of walls, to and from an OleDb database. Salva empties the prog table, creating it if missing,
' and inserts one row. It then sets each later-added column with its own UPDATE; if that UPDATE
' fails, it adds the column with ALTER TABLE and retries, so older files gain the columns when
' saved. Apri reads the row back and keeps field defaults where columns are absent. It then
' rebuilds Anagr, CondInt and Pareti and refreshes FrmClimaInt.
Imports OleDb
Imports System.Collections.ObjectModel
Imports it.zenvozo.base

Public Class ClsProgPan
    Public Descr As String = ""
    Public Anagr As New ClsAnagr

    Public Clima As New ClsClima
    Public ClimaOra As New ClsClimaOra

    ''' <summary>
    ''' CondInt is built on this same Clima instance, so values later loaded into Clima are visible
    ''' to it.
    ''' </summary>
    Public CondInt As New ClsCondSup(Clima)

    Public Pareti As New Collection(Of ClsParetePan)

    Public TipoInterv As Byte
    Public Bdetr As Byte
    ''' <summary>
    ''' These defaults match the column defaults in CreaTabella, and Apri keeps them when a file
    ''' lacks the columns.
    ''' </summary>
    Public AnnoLim As Byte = 2
    Public DestUsoIsPublic As Byte = 1

    Public Sub Salva(ByRef cnn As OleDbConnection)
        Dim cmd As New OleDbCommand("DELETE FROM prog", cnn)
        Dim i As Integer
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' Only a missing-table error creates the table; any other failure of the DELETE is
            ' ignored and saving continues.
            If ex.Message Like "*no such table*" Then
                CreaTabella(cnn)
            End If
        End Try


        With Clima
            ' The DELETE above leaves this as the only row, so the UPDATEs below need no WHERE
            ' clause.
            cmd.CommandText = "INSERT INTO prog (descr, IDcom, alt) VALUES('" & ZenvozoUtil.Apo2(Descr) & "'," & .IDcomune & "," & ZenvozoUtil.VirgPunto(.Alt.ToString) & ")"
            cmd.ExecuteNonQuery()

            Try
                cmd.CommandText = "UPDATE prog SET sigla=?, siglaRif=?"
                cmd.Parameters.AddWithValue("sigla", If(.Sigla, ""))
                cmd.Parameters.AddWithValue("siglaRif", If(.SiglaRif, ""))
                cmd.ExecuteNonQuery()
            Catch
                ' OleDb placeholders are positional, so the parameters are cleared before being
                ' added again for the retried UPDATE.
                cmd.Parameters.Clear()
                cmd.CommandText = "ALTER TABLE prog ADD sigla VARCHAR(2)"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "ALTER TABLE prog ADD siglaRif VARCHAR(2)"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE prog SET sigla=?, siglaRif=?"
                cmd.Parameters.AddWithValue("sigla", If(.Sigla, ""))
                cmd.Parameters.AddWithValue("siglaRif", If(.SiglaRif, ""))
                cmd.ExecuteNonQuery()
            End Try
            ' Cleared so the following commands, which have no placeholders, carry no leftover
            ' parameters.
            cmd.Parameters.Clear()

            Try
                cmd.CommandText = "UPDATE prog SET indNorma=" & .IndNorma
                cmd.ExecuteNonQuery()
            Catch
                cmd.CommandText = "ALTER TABLE prog ADD indNorma TINYINT DEFAULT 1"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE prog SET indNorma=" & .IndNorma
                cmd.ExecuteNonQuery()
            End Try

            Try
                cmd.CommandText = "UPDATE prog SET indGG=" & .IndGG
                cmd.ExecuteNonQuery()
            Catch
                cmd.CommandText = "ALTER TABLE prog ADD indGG TINYINT DEFAULT 0"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE prog SET indGG=" & .IndGG
                cmd.ExecuteNonQuery()
            End Try
        End With

        Try
            cmd.CommandText = "UPDATE prog SET tipoProg=" & TipoInterv & ", bDetr=" & Bdetr
            cmd.ExecuteNonQuery()
        Catch
            cmd.CommandText = "ALTER TABLE prog ADD tipoProg TINYINT DEFAULT 0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE prog ADD bDetr TINYINT DEFAULT 0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE prog SET tipoProg=0, bDetr=0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE prog SET tipoProg=" & TipoInterv & ", bDetr=" & Bdetr
            cmd.ExecuteNonQuery()
        End Try

        Try
            cmd.CommandText = "UPDATE prog SET destUso=" & DestUsoIsPublic & ", annoLim=" & AnnoLim & ""
            cmd.ExecuteNonQuery()
        Catch
            cmd.CommandText = "ALTER TABLE prog ADD destUso BYTE DEFAULT 1"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE prog ADD annoLim BYTE DEFAULT 2"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE prog SET destUso=" & DestUsoIsPublic & ", annoLim=" & AnnoLim & ""
            cmd.ExecuteNonQuery()
        End Try
        ' Saving runs in a fixed order: condition first, then the client record, then each wall.
        CondInt.Salva(cnn, 0)

        Anagr.Salva(cnn)

        ' The bar counts walls: i runs from 1 to Pareti.Count, and DoEvents lets the form repaint
        ' between walls.
        FrmMainPan.prbCalc.Maximum = Pareti.Count
        FrmMainPan.prbCalc.Visible = True
        For Each par In Pareti
            i = i + 1
            FrmMainPan.prbCalc.Value = i
            ' The running index i becomes the wall's IDpar, so IDs are 1-based in list order. Apri
            ' reloads them in that order.
            par.Salva(cnn, "pareti", "paretiMat", "IDpar", i, "", 0)
            My.Application.DoEvents()
        Next par
        FrmMainPan.prbCalc.Visible = False
    End Sub

    Private Sub CreaTabella(ByRef cnn As OleDbConnection)
        Dim sql = "CREATE TABLE prog (
	    IDcom INTEGER DEFAULT 0,
	    alt DOUBLE DEFAULT 0,
	    descr TEXT,
	    sigla VARCHAR(2),
	    siglaRif VARCHAR(2),
	    indNorma BYTE DEFAULT 1,
	    indGG BYTE DEFAULT 0,
	    tipoProg BYTE DEFAULT 0,
        Bdetr BYTE DEFAULT 0,
        destUso BYTE DEFAULT 1,
        annoLim BYTE DEFAULT 2)"
        Dim cmd As New OleDbCommand(sql, cnn)
        cmd.ExecuteNonQuery()
    End Sub

    Public Sub Apri(ByRef cnn As OleDbConnection)
        Dim cmd As New OleDbCommand("SELECT * FROM prog", cnn)
        Dim rec As OleDbDataReader
        ' If prog is missing, Apri returns before changing any field.
        Try
            rec = cmd.ExecuteReader
        Catch
            Exit Sub
        End Try
        ' Only the first row is read, matching the single row written by Salva.
        rec.Read()
        Descr = rec("descr").ToString()

        ' On older files these lookups throw for absent columns; the empty Catch keeps the current
        ' values.
        Try
            TipoInterv = rec("tipoProg")
            Bdetr = rec("Bdetr")
        Catch
        End Try
        Try
            DestUsoIsPublic = rec("destUso")
            AnnoLim = rec("annoLim")
        Catch
        End Try


        With Clima
            Try
                .Sigla = rec("sigla").ToString()
                .SiglaRif = rec("siglaRif").ToString()
            Catch
                ' Fallback for files without sigla columns: Sigla is looked up in prov through
                ' Clima.ConnCli using the stored IDprov, and SiglaRif is left unchanged.
                Dim IDprovRif As Integer = rec("IDprov")
                Dim cmd2 As New OleDbCommand("SELECT sigla FROM prov WHERE ID=" & IDprovRif, .ConnCli)
                .Sigla = cmd2.ExecuteScalar.ToString
            End Try
            Try
                .IndNorma = CByte(rec("indNorma"))
                .IndGG = rec("indGG")
            Catch
            End Try
            .IDcomune = rec("IDcom")
            ' CInt rounds the stored DOUBLE altitude to a whole number.
            .Alt = CInt(rec("alt"))

        End With
        rec.Close()

        ' ClimaOra takes its codes and altitude from the just-loaded Clima.
        With ClimaOra
            .Sigla = Clima.Sigla
            .SiglaRif = Clima.SiglaRif
            .Alt = Clima.Alt
        End With

        Anagr = New ClsAnagr
        cmd.CommandText = "SELECT * FROM anagr"
        rec = cmd.ExecuteReader
        rec.Read()
        With Anagr
            .committente = rec("committente").ToString
            .indirizzo = rec("indirizzo").ToString
            .telefono = rec("telefono").ToString
            .email = rec("email").ToString
            .esecutore = rec("esecutore").ToString
            .commento = rec("commento").ToString
        End With
        rec.Close()

        ' Rebuilt only after Clima is filled, so the new condition reads the loaded climate.
        CondInt = New ClsCondSup(Clima)
        CondInt.Apri(cnn, 0)

        ' Ordering by IDpar appends walls to Pareti in their saved order. If the table is missing,
        ' Apri exits here without calling FrmClimaInt.Carica.
        cmd.CommandText = "SELECT * FROM pareti ORDER BY IDpar"
        Try
            rec = cmd.ExecuteReader
        Catch
            Exit Sub
        End Try
        While rec.Read
            Dim ID As Integer = rec("IDpar")
            Dim par As New ClsParetePan(Clima)
            par.Apri(cnn, "pareti", "paretiMat", "IDpar", ID, "")
            Pareti.Add(par)
        End While
        rec.Close()

        ' Called last, once every part of the project is loaded.
        FrmClimaInt.Carica()
    End Sub

End Class
