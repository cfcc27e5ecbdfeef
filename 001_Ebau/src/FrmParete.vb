Public Class FrmParete
    Public parete As ClsParetePan
    ''' <summary>
    ''' Set while the controls are filled from the wall, so their change handlers write nothing back.
    ''' </summary>
    Private bCarica As Boolean = True
    ''' <summary>
    ''' The master materials that ClsMateriale.Apri(conn, ID, norma) reads.
    ''' </summary>
    Private Const Norma As String = "UNI 10351"

    Public Sub New()
        InitializeComponent()
        Inizializza(Me)
        ColForm(Me, My.Resources.RW, applCol)
        ' Orient: 0 horizontal (roof or ceiling), 1-8 the compass directions, -1 and -2 floors,
        ' whose Rsi is that of a downward or upward heat flow (ClsPareteTermica.CalcRs).
        For i As Integer = 0 To 8
            cboOrient.Items.Add(New ClsCboItem(OrientDescr(i), i))
        Next
        cboOrient.Items.Add(New ClsCboItem("Pavimento - flusso discendente", -1))
        cboOrient.Items.Add(New ClsCboItem("Pavimento - flusso ascendente", -2))
        ' BsupI and BsupE take the index of TipoAmbDescr, TipoAmbNrisc that index plus 1.
        For i As Integer = 0 To 4
            cboBsupI.Items.Add(TipoAmbDescr(i))
            cboBsupE.Items.Add(TipoAmbDescr(i))
        Next
        For i As Integer = 0 To 10
            cboNrisc.Items.Add(TipoAmbConfDescr(i))
        Next
    End Sub

    Private Sub FrmParete_Load(sender As Object, e As EventArgs) Handles Me.Load
        txtDescr.Text = parete.descr
        txtNota.Text = parete.Nota
        For i As Integer = 0 To cboOrient.Items.Count - 1
            If CType(cboOrient.Items(i), ClsCboItem).indice = parete.Orient Then cboOrient.SelectedIndex = i
        Next
        cboBsupI.SelectedIndex = parete.BsupI
        cboBsupE.SelectedIndex = parete.BsupE
        cboNrisc.SelectedIndex = parete.CondSup.TipoAmbNrisc - 1
        txtBtr.Text = parete.CondSup.Btr.ToString
        bCarica = False
        rbtMatDB.Checked = True
        Aggiorna()
    End Sub

    ''' <summary>
    ''' Layers, surface resistances, U, areal mass, section drawing, and the controls that depend
    ''' on the two sides.
    ''' </summary>
    Private Sub Aggiorna()
        bCarica = True
        ' Rows are added or removed to match the layers and rewritten in place, so a thickness
        ' edited in the grid keeps its cell.
        While grdMat.Rows.Count < parete.materiali.Count
            grdMat.Rows.Add()
        End While
        While grdMat.Rows.Count > parete.materiali.Count
            grdMat.Rows.RemoveAt(grdMat.Rows.Count - 1)
        End While
        For i As Integer = 1 To parete.materiali.Count
            Dim mat As ClsMateriale = parete.materiali(i - 1)
            Dim r As DataGridViewRow = grdMat.Rows(i - 1)
            r.HeaderCell.Value = i.ToString
            r.Cells(0).Value = mat.cat
            r.Cells(0).Style.BackColor = Colore(mat.cat)
            r.Cells(1).Value = mat.descr
            r.Cells(2).Value = mat.Spess.ToString
            r.Cells(3).Value = mat.Lambda.ToString("0.000")
            r.Cells(4).Value = mat.Rho.ToString("0")
            r.Cells(5).Value = mat.MassaSup.ToString("0.0")
            r.Cells(6).Value = mat.Res.ToString("0.000")
        Next
        bCarica = False
        lblRsi.Text = parete.Rsi.ToString("0.000")
        lblRse.Text = parete.Rse.ToString("0.000")
        lblU.Text = parete.U.ToString("0.000")
        lblMs.Text = parete.MassaSup.ToString("0.0")
        pnlNrisc.Visible = parete.BsupI = 1 Or parete.BsupE = 1
        btnControTerra.Visible = parete.BsupE = 2 Or parete.BsupE = 3
        Grafico(picPar, parete, 10, 10, 10, 10, 1)
    End Sub

    ''' <summary>
    ''' After a change of layers or sides: the wall's results, then its tree node, whose name and
    ''' analysis nodes follow the layers and the sides.
    ''' </summary>
    Private Sub Ricalcola()
        parete.CalcMassaSup()
        ' Without layers the wall keeps the U it has, as ClsPareteTermica.CalcRs does.
        If parete.materiali.Any Then
            parete.CalcU()
            parete.CalcF()
        End If
        FrmMainPan.AggiornaNodo(parete, Prog.Pareti.IndexOf(parete) + 1)
        Aggiorna()
    End Sub

    Private Sub TxtDescr_TextChanged(sender As Object, e As EventArgs) Handles txtDescr.TextChanged
        If bCarica Then Exit Sub
        parete.descr = txtDescr.Text
        FrmMainPan.AggiornaNodo(parete, Prog.Pareti.IndexOf(parete) + 1)
    End Sub

    Private Sub TxtNota_TextChanged(sender As Object, e As EventArgs) Handles txtNota.TextChanged
        If bCarica Then Exit Sub
        parete.Nota = txtNota.Text
    End Sub

    Private Sub CboOrient_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboOrient.SelectedIndexChanged
        If bCarica Then Exit Sub
        ' The setter also gives the wall the surface resistances of the new orientation.
        parete.Orient = CType(cboOrient.SelectedItem, ClsCboItem).indice
        Ricalcola()
    End Sub

    Private Sub CboBsupI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboBsupI.SelectedIndexChanged
        If bCarica Then Exit Sub
        parete.BsupI = CByte(cboBsupI.SelectedIndex)
        Ricalcola()
    End Sub

    Private Sub CboBsupE_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboBsupE.SelectedIndexChanged
        If bCarica Then Exit Sub
        ' The setter also sets Bint and the surface resistances for the new outer side.
        parete.BsupE = CByte(cboBsupE.SelectedIndex)
        Ricalcola()
    End Sub

    Private Sub CboNrisc_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboNrisc.SelectedIndexChanged
        If bCarica Then Exit Sub
        ' TipoAmbNrisc sets Btr from ZenvozoCostanti.aBtr; the box shows it and lets it be changed.
        parete.CondSup.TipoAmbNrisc = CByte(cboNrisc.SelectedIndex + 1)
        txtBtr.Text = parete.CondSup.Btr.ToString
    End Sub

    Private Sub TxtBtr_TextChanged(sender As Object, e As EventArgs) Handles txtBtr.TextChanged
        If bCarica Then Exit Sub
        parete.CondSup.Btr = Val(VirgPunto(txtBtr.Text))
    End Sub

    Private Sub Txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtBtr.KeyPress
        e.KeyChar = Reali(e.KeyChar)
    End Sub

    Private Sub BtnControTerra_Click(sender As Object, e As EventArgs) Handles btnControTerra.Click
        FrmControTerra.parete = parete
        FrmControTerra.ShowDialog()
    End Sub

    Private Sub BtnRs_Click(sender As Object, e As EventArgs) Handles btnRsi.Click, btnRse.Click
        ' The inner surface is always indoors (bInt 1); the outer one is indoors too when the
        ' outer side is a room (Bint, set by BsupE), otherwise it is outdoors, with wind.
        Dim frm As New FrmRs With {.bInt = If(sender Is btnRsi, CByte(1), parete.Bint), .orient = parete.Orient}
        frm.ShowDialog(Me)
        ' Rs = 0 means cancelled.
        If frm.Rs = 0 Then Exit Sub
        If sender Is btnRsi Then
            parete.Rsi = frm.Rs
        Else
            parete.Rse = frm.Rs
        End If
        Ricalcola()
    End Sub

    Private Sub BtnCarDina_Click(sender As Object, e As EventArgs) Handles btnCarDina.Click
        FrmCarDina.parete = parete
        FrmCarDina.ShowDialog()
        ' The layers may have taken their design lambda.
        Ricalcola()
    End Sub

    Private Function Archivio() As OleDb.OleDbConnection
        If rbtMatDB.Checked Then Return ZenvozoIO.conn
        Return connUte
    End Function

    Private Sub RbtMat_CheckedChanged(sender As Object, e As EventArgs) Handles rbtMatDB.CheckedChanged, rbtMatUte.CheckedChanged
        If Not CType(sender, RadioButton).Checked Then Exit Sub
        cboCat.Items.Clear()
        cboMat.Items.Clear()
        Dim cmd As New OleDb.OleDbCommand("SELECT DISTINCT cat FROM materiali" & If(rbtMatDB.Checked, " WHERE norma=?", "") & " ORDER BY cat", Archivio)
        If rbtMatDB.Checked Then cmd.Parameters.AddWithValue("@norma", Norma)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader
        While dr.Read
            cboCat.Items.Add(dr("cat").ToString)
        End While
        dr.Close()
    End Sub

    Private Sub CboCat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCat.SelectedIndexChanged
        cboMat.Items.Clear()
        Dim cmd As New OleDb.OleDbCommand("SELECT ID, descr FROM materiali WHERE cat=?" & If(rbtMatDB.Checked, " AND norma=?", "") & " ORDER BY descr", Archivio)
        cmd.Parameters.AddWithValue("@cat", cboCat.Text)
        If rbtMatDB.Checked Then cmd.Parameters.AddWithValue("@norma", Norma)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader
        While dr.Read
            cboMat.Items.Add(New ClsCboItem(dr("descr").ToString, CInt(dr("ID"))))
        End While
        dr.Close()
    End Sub

    ''' <summary>
    ''' Appends the chosen archive material as the innermost layer, with the archive's thickness
    ''' (0 but for membranes) to be set in the grid.
    ''' </summary>
    Private Sub BtnAggMat_Click(sender As Object, e As EventArgs) Handles btnAggMat.Click
        If cboMat.SelectedIndex < 0 Then Exit Sub
        Dim ID As Integer = CType(cboMat.SelectedItem, ClsCboItem).indice
        Dim mat As New ClsMateriale With {.cat = cboCat.Text, .ID = ID}
        If rbtMatDB.Checked Then
            mat.Apri(ZenvozoIO.conn, ID, Norma)
        Else
            ' The user archive has no norma column: its row is read as the wall layers are.
            Dim cmd As New OleDb.OleDbCommand("SELECT * FROM materiali WHERE cat=? AND ID=?", connUte)
            cmd.Parameters.AddWithValue("@cat", mat.cat)
            cmd.Parameters.AddWithValue("@ID", ID)
            Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader
            dr.Read()
            mat.Apri(dr)
            dr.Close()
            mat.bUte = 1
        End If
        ' The archive row also holds the design-lambda data (ClsMateriale.Salva) and, for mu = -1,
        ' the sd(ur) curve.
        mat.CarDina.Apri(Archivio, mat.cat, 0, ID)
        If mat.Mu = -1 Then mat.ApriSdVar(ID, Archivio)
        parete.materiali.Add(mat)
        Ricalcola()
    End Sub

    Private Sub GrdMat_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles grdMat.CellValueChanged
        If bCarica OrElse e.RowIndex < 0 OrElse e.ColumnIndex <> 2 Then Exit Sub
        parete.materiali(e.RowIndex).Spess = Val(VirgPunto(CStr(grdMat(2, e.RowIndex).Value)))
        Ricalcola()
    End Sub

    Private Sub BtnSposta_Click(sender As Object, e As EventArgs) Handles btnSu.Click, btnGiu.Click
        If grdMat.CurrentRow Is Nothing Then Exit Sub
        Dim i As Integer = grdMat.CurrentRow.Index
        Dim j As Integer = If(sender Is btnSu, i - 1, i + 1)
        If j < 0 OrElse j >= parete.materiali.Count Then Exit Sub
        Dim mat As ClsMateriale = parete.materiali(i)
        parete.materiali.RemoveAt(i)
        parete.materiali.Insert(j, mat)
        Ricalcola()
        grdMat.CurrentCell = grdMat(1, j)
    End Sub

    Private Sub BtnElimMat_Click(sender As Object, e As EventArgs) Handles btnElimMat.Click
        If grdMat.CurrentRow Is Nothing Then Exit Sub
        parete.materiali.RemoveAt(grdMat.CurrentRow.Index)
        Ricalcola()
    End Sub
End Class
