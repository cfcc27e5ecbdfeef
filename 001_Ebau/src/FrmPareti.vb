Public Class FrmPareti
    ''' <summary>
    ''' Set while the grid is filled from Prog.Pareti, so the tick handler writes nothing back.
    ''' </summary>
    Private bCarica As Boolean

    Public Sub New()
        InitializeComponent()
        Inizializza(Me)
        ColForm(Me, My.Resources.RW, applCol)
    End Sub

    Private Sub FrmPareti_Load(sender As Object, e As EventArgs) Handles Me.Load
        Carica()
    End Sub

    ''' <summary>
    ''' Called for a new wall and by FrmApriPar for each wall opened from an archive: the wall joins the
    ''' project, takes the project's indoor data if it follows them, and its node is appended to the tree.
    ''' </summary>
    Public Sub Aggiungi(par As ClsParetePan)
        Prog.Pareti.Add(par)
        FrmClimaInt.AggiornaPareti()
        FrmMainPan.AggiornaNodo(par, Prog.Pareti.Count)
        Carica()
    End Sub

    ''' <summary>
    ''' One row per structure, in the order of Prog.Pareti. The marks are those of FrmUlim and of the
    ''' report's list of structures.
    ''' </summary>
    Private Sub Carica()
        bCarica = True
        grdPar.Rows.Clear()
        For Each par As ClsParetePan In Prog.Pareti
            par.VerCondSup()
            Dim r As DataGridViewRow = grdPar.Rows(grdPar.Rows.Add())
            r.HeaderCell.Value = (r.Index + 1).ToString
            r.Cells(0).Value = par.descr
            r.Cells(1).Value = par.OrientDescr
            r.Cells(2).Value = par.U.ToString("0.000")
            ' Urif up to TipoInterv 1, Ulim for 2, no check for 3.
            If Prog.TipoInterv > 2 Then
                Esito(r.Cells(3), 2)
            ElseIf Prog.TipoInterv <= 1 Then
                Esito(r.Cells(3), Convert.ToByte(par.UConfr <= par.Urif))
            Else
                Esito(r.Cells(3), Convert.ToByte(par.UConfr <= par.Ulim))
            End If
            Esito(r.Cells(4), Convert.ToByte(par.BmuffaSup = 0))
            If par.BsupI = 0 And par.BsupE = 1 Then
                Esito(r.Cells(5), 2)
            Else
                Select Case par.bCond
                    Case 0
                        Esito(r.Cells(5), 1)
                    Case 1
                        Esito(r.Cells(5), 3)
                    Case Else
                        Esito(r.Cells(5), 0)
                End Select
            End If
            r.Cells(6).Value = par.bRel
        Next
        grdPar.CurrentCell = Nothing
        bCarica = False
    End Sub

    Private Sub Esito(cella As DataGridViewCell, ris As Byte)
        Dim t As Tuple(Of Char, Color, Font) = SetComparisonResult(ris)
        cella.Value = t.Item1.ToString
        cella.Style.ForeColor = t.Item2
        cella.Style.Font = t.Item3
    End Sub

    Private Sub BtnNuovo_Click(sender As Object, e As EventArgs) Handles btnNuovo.Click
        Dim nomi As New Collection(Of String)
        For Each par As ClsParetePan In Prog.Pareti
            nomi.Add(par.descr)
        Next
        ' Orient 1 is the orientation ClsCondSup starts with; setting it also gives the wall the
        ' matching surface resistances.
        Aggiungi(New ClsParetePan(Prog.Clima) With {.descr = NuovoNome("Nuova struttura", nomi), .Orient = 1})
        ' Selecting its node opens it in FrmParete, as the tree does for every structure.
        FrmMainPan.TrvProg.SelectedNode = FrmMainPan.TrvProg.Nodes(0).Nodes("ndPareti").Nodes(Prog.Pareti.Count - 1)
    End Sub

    Private Sub BtnApri_Click(sender As Object, e As EventArgs) Handles btnApri.Click
        ' A new FrmApriPar each time, so it lists the archive afresh with no ticks left from the
        ' last import; it hands each wall it opens to Aggiungi.
        Dim frm As New FrmApriPar
        frm.ShowDialog()
    End Sub

    Private Sub BtnElim_Click(sender As Object, e As EventArgs) Handles btnElim.Click
        If grdPar.CurrentRow Is Nothing Then Exit Sub
        If MsgBox("Eliminare la struttura """ & Prog.Pareti(grdPar.CurrentRow.Index).descr & """?", MsgBoxStyle.YesNo, "Elimina") = MsgBoxResult.No Then Exit Sub
        Elimina(grdPar.CurrentRow.Index)
    End Sub

    ''' <summary>
    ''' Removes structure Index (0-based) and its node. The structures after it move up one place,
    ''' so AggiornaNodo gives their nodes the new positions as Tags.
    ''' </summary>
    Friend Sub Elimina(ByVal Index As Integer)
        Prog.Pareti.RemoveAt(Index)
        FrmMainPan.TrvProg.Nodes(0).Nodes("ndPareti").Nodes.RemoveAt(Index)
        For i As Integer = Index + 1 To Prog.Pareti.Count
            FrmMainPan.AggiornaNodo(Prog.Pareti(i - 1), i)
        Next
        Carica()
    End Sub

    Private Sub GrdPar_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles grdPar.CurrentCellDirtyStateChanged
        ' Commits the tick at once, so CellValueChanged sees it without leaving the cell.
        If grdPar.IsCurrentCellDirty Then grdPar.CommitEdit(DataGridViewDataErrorContexts.Commit)
    End Sub

    Private Sub GrdPar_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles grdPar.CellValueChanged
        ' bRel puts the structure into the project report (FrmRtfRep.CreaDocProg).
        If bCarica OrElse e.RowIndex < 0 OrElse e.ColumnIndex <> 6 Then Exit Sub
        Prog.Pareti(e.RowIndex).bRel = CBool(grdPar.Rows(e.RowIndex).Cells(6).Value)
    End Sub
End Class
