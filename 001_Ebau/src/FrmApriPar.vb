' Lists wall stratigraphies (rows with U>0) from one of two OleDb sources, shows them fifty per
' page in grdPar, lists the layers of a clicked wall in grdMat, and deletes ticked walls or loads
' them as ClsParetePan objects into FrmPareti. Every filter change (orientation combo, description
' text, source radio) resets the page start iIni to zero and calls AggiornaPar. AggiornaPar
' rebuilds the grid and sets iFin, the count label and the Succ button, while Prec and Succ move
' iIni by nRec. Column 4 of grdPar holds the selection tick that the Apri, Elim and ChkSel
' handlers read and write.
Imports it.zenvozo.base

Public Class FrmApriPar

    ''' <summary>
    ''' Matched as a substring of descr; an empty string adds no description condition.
    ''' </summary>
    Private sFiltro As String = ""
    ''' <summary>
    ''' Taken from the Tag of whichever source radio button is checked.
    ''' </summary>
    Private bDB As Byte
    Private iIni As Integer 'Indice record iniziale
    Private iFin As Integer 'INdice record finale
    ''' <summary>
    ''' Page size, and the step by which Prec and Succ move iIni.
    ''' </summary>
    Private nRec As Integer = 50 'Numero elementi
    Private parete As ClsParetePan

    ''' <summary>
    ''' Reads every matching row so iRow ends as the total count, but adds to the grid only rows at
    ''' positions iIni+1 to iIni+nRec. For example, with 120 matches and iIni=50, rows 51 to 100 are
    ''' shown, iFin becomes 100 and the label reads "Elementi 51-100 di 120".
    ''' </summary>
    Private Sub AggiornaPar()

        'Scansiona il database ricavando l'elenco delle stratigrafie
        Dim cmd As OleDb.OleDbCommand
        Dim sSql As String = ""
        ' bDB=1 reads the pareti11552 table through ZenvozoIO.conn; any other value reads the
        ' user's pareti table through connUte.
        If bDB = 1 Then
            cmd = New OleDb.OleDbCommand With {.Connection = ZenvozoIO.conn}
            sSql = "SELECT * FROM pareti11552 WHERE U>0 "
        Else
            cmd = New OleDb.OleDbCommand With {.Connection = connUte}
            sSql = "SELECT * FROM pareti WHERE U>0 "
        End If
        Dim dr As OleDb.OleDbDataReader

        ' Any other index, including -1 when this is reached from the filter or source handlers,
        ' adds no orientation condition.
        Select Case cboOrient.SelectedIndex
            Case 0
                sSql += "AND orient=0"
            Case 1
                sSql += "AND orient>0"
            Case 2
                sSql += "AND orient=-1"
        End Select
        If Not String.IsNullOrEmpty(sFiltro) Then
            ' OleDb binds parameters by position to the ?, so the "@descr" name only labels the
            ' value. The % on both sides makes it a contains match.
            sSql = sSql & " AND descr LIKE ?"
            cmd.Parameters.AddWithValue("@descr", "%" & sFiltro & "%")
        End If
        sSql += " ORDER BY IDpar"
        cmd.CommandText = sSql
        dr = cmd.ExecuteReader
        'Scansione elementi
        Dim iRow As Integer = 0
        With grdPar
            .Rows.Clear()
            btnApri.Enabled = False
            btnElim.Enabled = False
            While dr.Read
                iRow += 1
                ' iRow is incremented before the range test, so the first row is position 1 and
                ' iIni=0 shows positions 1 to nRec.
                If CDbl(dr.Item("U")) > 0 AndAlso iRow > iIni And iRow <= iIni + nRec Then
                    .Rows.Add()
                    .Rows(.RowCount - 1).HeaderCell.Value = dr.Item("IDpar").ToString
                    .Rows(.RowCount - 1).Cells(0).Value = dr.Item("descr")
                    .Rows(.RowCount - 1).Cells(1).Value = dr.Item("spess")
                    .Rows(.RowCount - 1).Cells(2).Value = CDbl(dr.Item("massaSup")).ToString("0.0")
                    .Rows(.RowCount - 1).Cells(3).Value = CDbl(dr.Item("U")).ToString("0.00")
                End If
            End While
        End With
        dr.Close()

        ' With 120 matches and iIni=100, iRow is below 150, so Succ is disabled and iFin becomes
        ' 120.
        If iRow >= iIni + nRec Then
            btnSucc.Enabled = True
            iFin = iIni + nRec
        Else
            btnSucc.Enabled = False
            iFin = iRow
        End If
        lblNrElem.Text = "Elementi " & (iIni + 1).ToString & "-" & iFin & " di " & iRow
        ' Leaves no wall selected, which is why the layer grid is emptied below.
        grdPar.CurrentCell = Nothing
        grdMat.Rows.Clear()

    End Sub

    Private Sub CboOrient_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboOrient.SelectedIndexChanged
        If cboOrient.SelectedIndex = -1 Then
            grdPar.Rows.Clear()
            grdMat.Rows.Clear()
            btnApri.Enabled = False
            btnElim.Enabled = False
            Exit Sub
        End If
        'Imposta l'orientamento delle pareti
        iIni = 0
        btnPrec.Enabled = False
        AggiornaPar()
    End Sub

    Private Sub GrdPar_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdPar.CellClick

        'Genera elenco dei materiali della parete
        If e.RowIndex >= 0 Then

            ' The header cell holds the IDpar text written by AggiornaPar, converted back to
            ' Integer here.
            Dim iPar As Integer = grdPar.Rows(e.RowIndex).HeaderCell.Value
            Dim cmd As OleDb.OleDbCommand
            Dim sCmd As String = "SELECT * FROM paretiMat WHERE IDpar=" & iPar & " ORDER BY nr"
            If bDB = 1 Then
                cmd = New OleDb.OleDbCommand With {.Connection = ZenvozoIO.conn, .CommandText = sCmd}
            Else
                cmd = New OleDb.OleDbCommand With {.Connection = connUte, .CommandText = sCmd}
            End If
            Dim dr As OleDb.OleDbDataReader
            ' If the query fails, the handler returns and grdMat keeps its previous contents.
            Try
                dr = cmd.ExecuteReader
            Catch ex As Exception
                Exit Sub
            End Try

            With grdMat
                .Rows.Clear()
                Dim i As Integer = 0
                While dr.Read
                    .Rows.Add()
                    .Rows(i).HeaderCell.Value = dr.Item("nr").ToString
                    .Rows(i).Cells(0).Value = dr.Item("cat")
                    .Rows(i).Cells(1).Value = dr.Item("descr")
                    .Rows(i).Cells(2).Value = dr.Item("spess")
                    ' Layer surface mass is density times thickness. For example, rho 1800 and
                    ' spess 0.2 give "360.0".
                    .Rows(i).Cells(3).Value = (CDbl(dr.Item("rho")) * CDbl(dr.Item("spess"))).ToString("0.0")
                    ' Layer thermal resistance is thickness over conductivity. For example, spess
                    ' 0.2 and lambda 0.8 give "0.25".
                    .Rows(i).Cells(4).Value = (CDbl(dr.Item("spess")) / CDbl(dr.Item("lambda"))).ToString("0.00")
                    i += 1
                End While
            End With
            dr.Close()
            grdMat.CurrentCell = Nothing
        End If

    End Sub

    Private Sub BtnAnnulla_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnnulla.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Deletes each ticked wall and its layer rows through connUte, then reloads the current page
    ''' with the same iIni.
    ''' </summary>
    Private Sub BtnElim_Click(sender As Object, e As EventArgs) Handles btnElim.Click

        'Chiede conferma per l'eliminazione dei dati
        If MsgBox("Eliminare gli elementi selezionati?", MsgBoxStyle.YesNo, "Elimina") = MsgBoxResult.No Then Exit Sub

        'Elimina dal database gli elementi selezionati
        Dim cmd = New OleDb.OleDbCommand("", connUte)
        Dim idPar As Integer
        ' Only rows on the current page exist in the grid, so only ticked rows on that page are
        ' deleted.
        For Each r As DataGridViewRow In grdPar.Rows.OfType(Of DataGridViewRow).Where(Function(x) CBool(x.Cells(4).Value))
            idPar = r.HeaderCell.Value
            cmd.CommandText = "DELETE FROM pareti WHERE IDpar=" & idPar
            cmd.ExecuteNonQuery()
            cmd.CommandText = "DELETE FROM paretiMat WHERE IDpar=" & idPar
            cmd.ExecuteNonQuery()
        Next

        'Aggiorna griglia elementi
        AggiornaPar()

    End Sub

    ''' <summary>
    ''' Each ticked wall is loaded from the table pair of the selected source and passed to
    ''' FrmPareti as a clone, so a single ClsParetePan variable is reused across the loop.
    ''' </summary>
    Private Sub BtnApri_Click(sender As Object, e As EventArgs) Handles btnApri.Click

        'Apri gli elementi selezionati
        Dim par As ClsParetePan
        If bDB = 1 Then
            For Each r As DataGridViewRow In grdPar.Rows.OfType(Of DataGridViewRow).Where(Function(x) CBool(x.Cells(4).Value))
                Dim iPar As Integer = r.HeaderCell.Value
                par = New ClsParetePan(Prog.Clima)
                par.Apri(ZenvozoIO.conn, "pareti11552", "paretiMat", "IDpar", iPar, "")
                FrmPareti.Aggiungi(par.Clone)
            Next
        Else
            For Each r As DataGridViewRow In grdPar.Rows.OfType(Of DataGridViewRow).Where(Function(x) CBool(x.Cells(4).Value))
                Dim iPar As Integer = r.HeaderCell.Value
                par = New ClsParetePan(Prog.Clima)
                par.Apri(connUte, "pareti", "paretiMat", "IDpar", iPar, "")
                FrmPareti.Aggiungi(par.Clone)
            Next
        End If

        Me.Close()
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    Public Sub New()

        ' La chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Call modGraf.ColForm(Me, My.Resources.RW, modGraf.applCol)

    End Sub

    ''' <summary>
    ''' Every keystroke reruns the query from the first page.
    ''' </summary>
    Private Sub TxtFiltro_TextChanged(sender As Object, e As EventArgs) Handles txtFiltro.TextChanged

        'Imposta il filtro e aggiorna l'elenco degli elementi
        sFiltro = txtFiltro.Text
        iIni = 0
        btnPrec.Enabled = False
        AggiornaPar()

    End Sub

    ''' <summary>
    ''' Both source radio buttons share this handler, and the one being unchecked also raises
    ''' CheckedChanged. The Checked test lets only the newly checked button refresh the list.
    ''' </summary>
    Private Sub RbtDBute_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtDBtr.CheckedChanged, rbtDBute.CheckedChanged

        'Imposta il database di ricerca delle pareti
        Dim rbt As RadioButton = CType(sender, RadioButton)
        If rbt.Checked Then
            bDB = CType(rbt.Tag, Byte)
            ' Elimina deletes from the user archive, so it is hidden while the catalogue is shown.
            btnElim.Visible = bDB <> 1
            iIni = 0
            btnPrec.Enabled = False
            AggiornaPar()
        End If

    End Sub

    ''' <summary>
    ''' Clamps at zero, where Prec is disabled because no earlier page exists.
    ''' </summary>
    Private Sub BtnPrec_Click(sender As Object, e As EventArgs) Handles btnPrec.Click
        iIni -= nRec
        If iIni <= 0 Then
            iIni = 0
            btnPrec.Enabled = False
        End If
        AggiornaPar()
    End Sub

    ''' <summary>
    ''' Succ is enabled only by AggiornaPar when the total reaches the end of the page, and moving
    ''' forward always leaves an earlier page for Prec.
    ''' </summary>
    Private Sub BtnSucc_Click(sender As Object, e As EventArgs) Handles btnSucc.Click
        iIni += nRec
        AggiornaPar()
        btnPrec.Enabled = True
    End Sub

    ''' <summary>
    ''' Sets the tick on every row of the current page and enables Apri and Elim only when ticked
    ''' and the page has rows.
    ''' </summary>
    Private Sub ChkSel_CheckedChanged(sender As Object, e As EventArgs) Handles ChkSel.CheckedChanged

        'Seleziona tutte le righe delle pareti da aprire
        For Each r As DataGridViewRow In grdPar.Rows
            r.Cells(4).Value = ChkSel.Checked
        Next
        btnApri.Enabled = ChkSel.Checked AndAlso grdPar.Rows.Count > 0
        btnElim.Enabled = ChkSel.Checked AndAlso grdPar.Rows.Count > 0
    End Sub

    ''' <summary>
    ''' Runs on every cell format so the select-all check stays drawn over the grid header.
    ''' </summary>
    Private Sub GrdPar_CellFormatting(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPar.CellFormatting
        'Disegna il check di selezione nell'intestazione della griglia
        modGraf.DisegnaChkSelInGrd(ChkSel, CType(sender, DataGridView), modGraf.ColRosso)
    End Sub

    ' Mono's check-box cell never makes the cell dirty (no CurrentCellDirtyStateChanged): there the tick comes through CellContentClick.
    Private Sub GrdPar_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles grdPar.CurrentCellDirtyStateChanged, grdPar.CellContentClick

        'Gestisce gli elementi da cancellare selezionando i check
        With grdPar
            ' Only the tick column (index 4) is handled, either when its cell becomes dirty or
            ' through a content click.
            If .CurrentCell.RowIndex >= 0 Then
                If .CurrentCell.ColumnIndex >= 4 Then
                    If .IsCurrentCellDirty OrElse TypeOf e Is DataGridViewCellEventArgs Then
                        If .CurrentCell.ColumnIndex = 4 Then
                            ' Commits the pending check-box edit so the cell Value holds the new
                            ' tick before the Any checks below read it. Without the commit, the
                            ' buttons would follow the previous state.
                            .CommitEdit(DataGridViewDataErrorContexts.Commit)
                            btnApri.Enabled = .Rows.Cast(Of DataGridViewRow)().Any(Function(x) Convert.ToBoolean(x.Cells(4).Value))
                            btnElim.Enabled = .Rows.Cast(Of DataGridViewRow)().Any(Function(x) Convert.ToBoolean(x.Cells(4).Value))
                        End If
                    End If
                End If
            End If
        End With

    End Sub

End Class
