' Shows, edits and saves a specific heat curve for a PCM material, read from either the user
' database or the master one. A radio button picks the source and fills the material combo.
' Choosing a material loads its T, Cp and CpDec rows into calSpec, which AggiornaTabella copies to
' the grid and Grafico draws as two lines. Grid edits, file import and saving all pass through
' calSpec: AggiornaVettore rebuilds it from the grid in T order, and VerificaDoppi removes
' repeated temperatures before the chart or the database is updated. Callers set bUte and selMat
' before the form activates, to preselect the source and the material.
Imports OleDb
Imports System.Data.SQLite
Imports it.zenvozo.base

Public Class FrmCp

    ''' <summary>
    ''' One point of the curve: temperature T and two specific heat values. CpDec takes the value of
    ''' Cp when it is missing: null in the database, empty or zero in the grid, or absent from an
    ''' imported line.
    ''' </summary>
    Private Structure StructCp
        Public T As Double
        Public Cp As Double
        Public CpDec As Double
    End Structure


    ''' <summary>
    ''' True selects the user database and False the master one. Callers set it before showing the
    ''' form, and the Tag of the checked radio button overwrites it.
    ''' </summary>
    Public bUte As Boolean

    ''' <summary>
    ''' ID of the material currently selected in the combo, used as the key when its curve is
    ''' loaded.
    ''' </summary>
    Private IDcurva As Integer
    ''' <summary>
    ''' ID of the material to preselect on activation. BtnSalva also writes its rows under this ID.
    ''' </summary>
    Public selMat As Integer


    ''' <summary>
    ''' 1-based Collection of StructCp read by both the grid and the chart. Each load, import or
    ''' grid rebuild replaces it. Grafico takes the first and last items as the T range, so it
    ''' expects ascending T.
    ''' </summary>
    Private calSpec As New Collection

    ''' <summary>
    ''' The radio is set first so that RbtPcm_CheckedChanged fills the combo before the search for
    ''' the item whose indice equals selMat. A selMat of 0 or less leaves the selection unchanged.
    ''' </summary>
    Private Sub FrmCp_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If bUte Then
            rbtPcmUte.Checked = True
        Else
            rbtPcmPred.Checked = True
        End If
        If selMat > 0 Then
            For Each obj As ClsCboItem In cboPcm.Items
                If obj.indice = selMat Then
                    cboPcm.SelectedItem = obj
                    Exit For
                End If
            Next
        End If
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ColForm(Me, My.Resources.RW, applCol)

    End Sub
    ''' <summary>
    ''' Both radio buttons share this handler, and only the one becoming checked acts. Its Tag,
    ''' converted to Boolean, becomes bUte. The grid is made read-only here, and only a later
    ''' material selection can make it editable again. Both branches run the same query and differ
    ''' only in the connection.
    ''' </summary>
    Private Sub RbtPcm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtPcmPred.CheckedChanged, rbtPcmUte.CheckedChanged
        Dim rad As RadioButton = CType(sender, RadioButton)
        If rad.Checked Then
            bUte = rad.Tag
            grdCp.ReadOnly = True

            If bUte Then
                Dim cmdRead As New OleDbCommand("SELECT * FROM materiali WHERE cat='PCM' ORDER BY ID", modIO.connUte)

                Dim datareader As OleDbDataReader = cmdRead.ExecuteReader
                cboPcm.Items.Clear()
                While datareader.Read
                    Dim dx As New ClsCboItem(datareader("descr").ToString, CInt(datareader("ID")))
                    cboPcm.Items.Add(dx)
                End While
                datareader.Close()

            Else
                Dim cmdRead As New OleDbCommand("SELECT * FROM materiali WHERE cat='PCM' ORDER BY ID", ZenvozoIO.conn) ' lo leggo col master

                Dim datareader As OleDbDataReader = cmdRead.ExecuteReader
                cboPcm.Items.Clear()
                While datareader.Read
                    Dim dx As New ClsCboItem(datareader("descr").ToString, CInt(datareader("ID")))
                    cboPcm.Items.Add(dx)
                End While
                datareader.Close()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Loads the selected material's points, ordered by T, into a fresh calSpec, then refreshes the
    ''' grid and the chart.
    ''' </summary>
    Private Sub CboPcm_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPcm.SelectedIndexChanged
        If cboPcm.SelectedIndex >= 0 Then
            IDcurva = CType(cboPcm.SelectedItem, ClsCboItem).indice
            If bUte Then
                Dim cmdRead As New SQLiteCommand("SELECT * FROM cp WHERE IDcurva = @IDcurva ORDER BY T")
                cmdRead.Parameters.AddWithValue("@IDcurva", IDcurva)
                ' Editing is allowed only for user data, and only when the form's owner is
                ' frmArch.
                If Owner.Name = "frmArch" Then grdCp.ReadOnly = False
                cmdRead.Connection = ZenvozoIO.connUte
                Dim datareader As SQLiteDataReader
                ' If the SELECT throws, the table is assumed to be missing. An empty cp table is
                ' created and the query is repeated, so a new database gives an empty curve
                ' instead of an error. Parameters are cleared because CREATE takes none, then
                ' added back for the second SELECT.
                Try
                    datareader = cmdRead.ExecuteReader
                Catch ex As Exception
                    ' forse tabella inesistente
                    cmdRead.Parameters.Clear()
                    cmdRead.CommandText = "CREATE TABLE cp (IDcurva integer DEFAULT 0,T double DEFAULT 0,Cp double DEFAULT 0,CpDec double DEFAULT 0)"
                    cmdRead.ExecuteNonQuery()
                    cmdRead.CommandText = "SELECT * FROM cp WHERE IDcurva = @IDcurva ORDER BY T"
                    cmdRead.Parameters.AddWithValue("@IDcurva", IDcurva)
                    datareader = cmdRead.ExecuteReader

                End Try
                calSpec = New Collection
                While datareader.Read
                    Dim cx As StructCp
                    cx.T = datareader("T")
                    cx.Cp = datareader("Cp")
                    ' A null CpDec copies Cp, so the two lines coincide at that point.
                    If IsDBNull(datareader("CpDec")) Then
                        cx.CpDec = cx.Cp
                    Else
                        cx.CpDec = datareader("CpDec")
                    End If

                    calSpec.Add(cx)
                End While
                datareader.Close()
            Else
                Dim cmdRead As New OleDbCommand("SELECT * FROM cp WHERE IDcurva = ? ORDER BY T", ZenvozoIO.conn) ' lo leggo col master
                cmdRead.Parameters.AddWithValue("@IDcurva", IDcurva)

                Dim datareader As OleDbDataReader
                Try
                    datareader = cmdRead.ExecuteReader
                Catch ex As Exception
                    ' forse tabella inesistente
                    cmdRead.Parameters.Clear()
                    cmdRead.CommandText = "CREATE TABLE cp (IDcurva integer DEFAULT 0,T double DEFAULT 0,Cp double DEFAULT 0,CpDec double DEFAULT 0)"
                    cmdRead.ExecuteNonQuery()
                    cmdRead.CommandText = "SELECT * FROM cp WHERE IDcurva = ? ORDER BY T"
                    cmdRead.Parameters.AddWithValue("@IDcurva", IDcurva)
                    datareader = cmdRead.ExecuteReader
                End Try
                calSpec = New Collection
                While datareader.Read
                    Dim cx As StructCp
                    cx.T = datareader("T")
                    cx.Cp = datareader("Cp")
                    If IsDBNull(datareader("CpDec")) Then
                        cx.CpDec = cx.Cp
                    Else
                        cx.CpDec = datareader("CpDec")
                    End If
                    calSpec.Add(cx)
                End While
                datareader.Close()
            End If
            AggiornaTabella()
            Grafico()
        End If



    End Sub
    ''' <summary>
    ''' Rows are cleared only when there is more than one. Then calSpec.Count rows are added at
    ''' once, and row k is filled from item k+1 because the Collection is 1-based. For example, 3
    ''' points fill rows 0 to 2 from items 1 to 3.
    ''' </summary>
    Private Sub AggiornaTabella()
        With grdCp.Rows
            If .Count > 1 Then .Clear()
            If calSpec.Count Then
                .Add(calSpec.Count)
                For k As Integer = 0 To calSpec.Count - 1
                    Dim cx As StructCp = calSpec.Item(k + 1)
                    .Item(k).Cells(0).Value = cx.T
                    .Item(k).Cells(1).Value = cx.Cp
                    .Item(k).Cells(2).Value = cx.CpDec
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Draws into a bitmap the size of picCp, with a 30 px margin on every side. The red line is Cp
    ''' and the blue line is CpDec.
    ''' </summary>
    Private Sub Grafico()
        If calSpec.Count = 0 Then Exit Sub
        Dim bm As New Bitmap(picCp.ClientSize.Width, picCp.ClientSize.Height)
        Dim g As Graphics = Graphics.FromImage(bm)
        Dim Sfondo As Brush = New SolidBrush(BackColor)
        Dim penbox As New Pen(Color.Black, 2)
        Dim penas As New Pen(Color.Red, 2)
        Dim penbs As New Pen(Color.Blue, 2)

        Dim font As New Font("MS Sans Serif", 8.25F, FontStyle.Regular)

        Dim i, j As Integer
        Dim a As Single
        Dim x0, x1, yAsc0, yAsc1, yDes0, yDes1 As Single

        Dim xa As Single

        Dim ya As Single
        Dim cpmin, cpmax, Tmin, Tmax As Double
        Dim margine As Integer = 30
        ' Disegno il grafico

        picCp.Image = Nothing

        Dim c0 As StructCp = calSpec.Item(1)
        Dim c1 As StructCp = calSpec.Item(calSpec.Count)
        Tmax = c1.T
        Tmin = c0.T
        ' Equal first and last temperatures would make xa divide by zero, so nothing is drawn.
        If Tmin = Tmax Then Exit Sub

        cpmin = CType(calSpec.Item(1), StructCp).Cp
        cpmax = CType(calSpec.Item(1), StructCp).Cp

        ' The vertical range covers both Cp and CpDec so that both lines fit.
        For i = 1 To calSpec.Count
            If cpmin > CType(calSpec.Item(i), StructCp).Cp Then cpmin = CType(calSpec.Item(i), StructCp).Cp
            If cpmin > CType(calSpec.Item(i), StructCp).CpDec Then cpmin = CType(calSpec.Item(i), StructCp).CpDec
            If cpmax < CType(calSpec.Item(i), StructCp).Cp Then cpmax = CType(calSpec.Item(i), StructCp).Cp
            If cpmax < CType(calSpec.Item(i), StructCp).CpDec Then cpmax = CType(calSpec.Item(i), StructCp).CpDec
        Next

        ' Rounds outward by one unit on each side. For example, values from 1.8 to 2.3 give cpmin
        ' = 2-1 = 1 and cpmax = 2+1 = 3. Math.Round rounds halves to even, so 2.5 becomes 2.
        cpmax = Math.Round(cpmax) + 1
        cpmin = Math.Round(cpmin) - 1

        ' Pixels per unit on each axis. With a width of 400, the plot is 340 px wide; T from 0 to
        ' 50 then gives xa = 6.8 px per °C.
        xa = (picCp.ClientSize.Width - 2 * margine) / (Tmax - Tmin)
        ya = (picCp.ClientSize.Height - 2 * margine) / (cpmax - cpmin)

        g.FillRectangle(Sfondo, 0, 0, 0 + picCp.ClientSize.Width, 0 + picCp.ClientSize.Height)
        g.FillRectangle(Brushes.White, margine, margine, picCp.ClientSize.Width - 2 * margine, picCp.ClientSize.Height - 2 * margine)

        ' linee griglia orizzontali
        a = (picCp.ClientSize.Height - 2 * margine) / 5
        ' Four lines split the plot height into fifths, each labelled with its Cp value measured
        ' up from the bottom margin.
        For j = 1 To 4
            g.DrawLine(Pens.Blue, margine, margine + j * a, picCp.ClientSize.Width - margine, margine + j * a)
            g.DrawString((cpmin + (j * (cpmax - cpmin) / 5)).ToString("0.0"), font, Brushes.Black, 0, (picCp.ClientSize.Height - margine) - a * j - 4)
        Next
        g.DrawString("kJ/kg K", font, Brushes.Black, 0, 15)
        ' linee griglia verticali
        a = (picCp.ClientSize.Width - 2 * margine) / 6
        ' Five lines split the width into sixths, labelled with T. The unit label takes the sixth
        ' position.
        For j = 1 To 5
            g.DrawLine(Pens.Blue, margine + j * a, margine, margine + j * a, picCp.ClientSize.Height - margine)
            g.DrawString((Tmin + (j * (Tmax - Tmin) / 6)).ToString("0.0"), font, Brushes.Black, margine + j * a - 10, picCp.ClientSize.Height - 25)
        Next
        g.DrawString("°C", font, Brushes.Black, margine + 6 * a - 10, picCp.ClientSize.Height - 25)
        ' asse 0 verticale
        If Tmin < 0 And Tmax > 0 Then
            ' The T = 0 axis lies at margine - Tmin*xa. For example, Tmin -10 and xa 5 put it 50
            ' px right of the margin, at x = 80.
            g.DrawLine(penbox, margine - CSng(Tmin * xa), margine, margine - CSng(Tmin * xa), picCp.ClientSize.Height - margine)
        End If
        ' cornice
        g.DrawRectangle(Pens.Black, margine, margine, picCp.ClientSize.Width - 2 * margine, picCp.ClientSize.Height - 2 * margine)

        ' The first point sits at the left margin because it is Tmin. The y values are measured up
        ' from the bottom margin.
        x0 = margine
        yAsc0 = (picCp.ClientSize.Height - margine) - ya * (CType(calSpec.Item(1), StructCp).Cp - cpmin)

        yDes0 = (picCp.ClientSize.Height - margine) - ya * (CType(calSpec.Item(1), StructCp).CpDec - cpmin)
        ' traccio la curva

        For k As Integer = 2 To calSpec.Count
            ' Each segment advances x by the scaled T step and moves y by the scaled value step.
            ' Screen y grows downward, so the step is subtracted.
            Dim pp As StructCp = calSpec.Item(k - 1)
            Dim p As StructCp = calSpec.Item(k)
            a = xa * (p.T - pp.T)
            x1 = x0 + a
            a = ya * (p.CpDec - pp.CpDec)
            yDes1 = yDes0 - a
            g.DrawLine(penbs, x0, yDes0, x1, yDes1)
            a = ya * (p.Cp - pp.Cp)
            yAsc1 = yAsc0 - a
            g.DrawLine(penas, x0, yAsc0, x1, yAsc1)
            x0 = x1
            yAsc0 = yAsc1
            yDes0 = yDes1
        Next

        ' carico la immagine
        g.Flush()
        picCp.Image = bm
        g.Flush()
        g.Dispose()
        penbox.Dispose()
        font.Dispose()

    End Sub

    ''' <summary>
    ''' The bitmap is sized to picCp's client area, so the chart is redrawn at the new size.
    ''' </summary>
    Private Sub FrmCp_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Grafico()
    End Sub
    ''' <summary>
    ''' Rebuilds calSpec from the grid, keeping it sorted by T, then resolves duplicate
    ''' temperatures.
    ''' </summary>
    Private Sub AggiornaVettore()
        calSpec = New Collection
        With grdCp.Rows
            ' Stops one row before the end, leaving out the grid's last row.
            For k = 1 To .Count - 1
                ' Rows without T or Cp are ignored.
                If .Item(k - 1).Cells(0).Value Is Nothing Or .Item(k - 1).Cells(1).Value Is Nothing Then Continue For
                Dim cx = New StructCp
                ' Val reads the leading number of the text after VirgPunto and gives 0 for
                ' non-numeric text.
                cx.T = Val(VirgPunto(.Item(k - 1).Cells(0).Value.ToString))
                cx.Cp = Val(VirgPunto(.Item(k - 1).Cells(1).Value.ToString))
                If .Item(k - 1).Cells(2).Value Is Nothing Then
                    cx.CpDec = cx.Cp
                Else
                    cx.CpDec = Val(VirgPunto(.Item(k - 1).Cells(2).Value.ToString))
                    ' A CpDec of zero is treated as missing.
                    If cx.CpDec = 0 Then cx.CpDec = cx.Cp
                End If
                If calSpec.Count = 0 Then
                    calSpec.Add(cx)
                Else
                    Dim j As Integer = 1
                    ' Finds the first item whose T is not smaller than the new one. For example,
                    ' with T = 10, 20, 30, a new 25 stops at j = 3 and is inserted after item 2. A
                    ' new 40 runs j past the end and goes after item 3. An equal T lands right
                    ' before its twin, so VerificaDoppi sees them as adjacent.
                    While cx.T > CType(calSpec.Item(j), StructCp).T
                        j += 1
                        If j > calSpec.Count Then Exit While
                    End While
                    If j = 1 Then
                        calSpec.Add(cx, , 1)
                    Else
                        calSpec.Add(cx, , , j - 1)
                    End If
                End If
            Next
        End With

        VerificaDoppi()

    End Sub

    Private Sub BtnAgg_Click(sender As Object, e As EventArgs) Handles btnAgg.Click
        AggiornaVettore()
        AggiornaTabella()
        Grafico()

    End Sub

    ''' <summary>
    ''' Writes the grid's points to the user database under selMat, replacing any existing ones if
    ''' the user agrees.
    ''' </summary>
    Private Sub BtnSalva_Click(sender As Object, e As EventArgs) Handles btnSalva.Click
        ' Only user data can be written.
        If Not bUte Then
            MessageBox.Show("Associare i dati a un materiale utente", "Salva")
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor
        Dim cmdRead As New SQLiteCommand("SELECT * FROM Cp WHERE IDcurva = @IDcurva", ZenvozoIO.connUte)
        ' Rows are keyed by selMat, not by the IDcurva chosen in the combo.
        cmdRead.Parameters.AddWithValue("@IDcurva", selMat)
        Dim datareader As SQLiteDataReader = cmdRead.ExecuteReader
        If datareader.HasRows Then
            Dim risp = MessageBox.Show("Sovrascrivere i dati presenti?", "Salva", MessageBoxButtons.YesNo)
            If risp = Windows.Forms.DialogResult.No Then
                datareader.Close()
                Cursor = Cursors.Default
                Exit Sub
            End If
            datareader.Close()
            ' Reuses the same command and its @IDcurva parameter to remove the old rows before
            ' inserting.
            If risp = Windows.Forms.DialogResult.Yes Then
                cmdRead.CommandText = "DELETE FROM Cp WHERE IDcurva = @IDcurva"

                cmdRead.ExecuteNonQuery()

            End If

        End If
        If Not datareader.IsClosed Then datareader.Close()
        ' Rebuilds from the grid so that edits not yet applied are saved too. The duplicate dialog
        ' may appear here.
        AggiornaVettore()
        For k = 1 To calSpec.Count
            Dim cx As StructCp = calSpec.Item(k)
            cmdRead.CommandText = "INSERT INTO Cp (IDcurva,T,Cp,CpDec) VALUES (@IDcurva,@T,@Cp,@CpDec)"
            ' Parameters are cleared on every pass, since AddWithValue would otherwise pile up a
            ' second set of names.
            cmdRead.Parameters.Clear()
            cmdRead.Parameters.AddWithValue("@IDcurva", selMat)
            cmdRead.Parameters.AddWithValue("@T", cx.T)
            cmdRead.Parameters.AddWithValue("@Cp", cx.Cp)
            cmdRead.Parameters.AddWithValue("@CpDec", cx.CpDec)

            cmdRead.ExecuteNonQuery()
        Next
        Cursor = Cursors.Default
        MessageBox.Show("Salvataggio effettuato")
        AggiornaTabella()
        Grafico()

    End Sub

    ''' <summary>
    ''' Scans adjacent pairs for equal T and asks, through frmTdoppia, which of the two points to
    ''' keep.
    ''' </summary>
    Private Sub VerificaDoppi()
        Dim j As Integer
        Dim dopp As Boolean = False
        For j = 2 To calSpec.Count
            Dim c0 As StructCp = calSpec.Item(j - 1)
            Dim c1 As StructCp = calSpec.Item(j)
            If c1.T = c0.T Then
                With frmTdoppia
                    .lblT.Text = c0.T.ToString
                    .lblCp0.Text = c0.Cp.ToString
                    .lblCpDec0.Text = c0.CpDec.ToString
                    .lblCP1.Text = c1.Cp.ToString
                    .lblCpDec1.Text = c1.CpDec.ToString

                    .ShowDialog()
                    ' A choice of 1 drops the earlier point and keeps the later one; any other
                    ' value drops the later point.
                    If .scelta = 1 Then
                        calSpec.Remove(j - 1)
                    Else
                        calSpec.Remove(j)
                    End If
                End With
                dopp = True
                Exit For
            End If
        Next
        ' Removing an item shifts the indices, so the scan restarts. Each pass removes one item,
        ' so the recursion ends.
        If dopp Then VerificaDoppi()
    End Sub

    Private Sub BtnImporta_Click(sender As Object, e As EventArgs) Handles btnImporta.Click
        Dim nomeFile As String = CercaFile()
        If Not nomeFile Is Nothing Then
            LeggiFileTesto(nomeFile)
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing when the dialog is cancelled; any other result returns the chosen path.
    ''' </summary>
    Private Function CercaFile() As String
        Dim load As New OpenFileDialog
        load.InitialDirectory = ZenvozoIO.percorsoUte
        load.Filter = "File csv (*.csv)|*.csv|File di testo (*.txt)|*.txt|Tutti i file (*.*)|*.*"

        If load.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            Return Nothing
        Else
            Return load.FileName
        End If
    End Function

    ''' <summary>
    ''' Reads semicolon-separated lines of T;Cp;CpDec into a fresh calSpec. Points keep the file
    ''' order with no sorting or duplicate check, so the file should list T in ascending order for
    ''' the chart's range.
    ''' </summary>
    Private Sub LeggiFileTesto(ByVal fileName As String)
        Dim LeggiRiga(2) As String
        Dim cx As StructCp

        Dim sr As IO.StreamReader = My.Computer.FileSystem.OpenTextFileReader(fileName)
        calSpec = New Collection

        While Not sr.EndOfStream
            LeggiRiga = sr.ReadLine.Split(";")
            ' Lines without Cp or whose Cp reads as 0, such as a header or a blank line, are skipped.
            If LeggiRiga.Length < 2 OrElse Val(VirgPunto(LeggiRiga(1))) = 0 Then Continue While
            cx = New StructCp
            cx.T = Val(VirgPunto(LeggiRiga(0)))
            cx.Cp = Val(VirgPunto(LeggiRiga(1)))
            ' A line without CpDec takes Cp, as in the grid.
            cx.CpDec = If(LeggiRiga.Length > 2, Val(VirgPunto(LeggiRiga(2))), cx.Cp)
            calSpec.Add(cx)
        End While
        sr.Close()
        AggiornaTabella()
        Grafico()

    End Sub

    ''' <summary>
    ''' Clears only the grid. calSpec and the chart keep the old data until Aggiorna or Salva
    ''' rebuilds them from the grid.
    ''' </summary>
    Private Sub BtnElim_Click(sender As Object, e As EventArgs) Handles btnElim.Click
        If grdCp.Rows.Count = 0 Then Exit Sub
        If MessageBox.Show("Eliminare tutti i dati in tabella?", "Dati", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        grdCp.Rows.Clear()

    End Sub

    Private Sub BtnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub
End Class
