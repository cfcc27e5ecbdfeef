Imports OleDb
Imports System.Data.SQLite

''' <summary>
''' Materials archive: the master catalogue (ZenvozoIO.conn, read only) and the user archive
''' (connUte), where materials are added, changed and deleted through ClsMateriale.Salva.
''' </summary>
Public Class frmArchMat

    ''' <summary>True while the user archive is listed.</summary>
    Private bUte As Boolean
    Private sFiltro As String = ""
    ''' <summary>The listed materials, one per grdMat row.</summary>
    Private elenco As New List(Of ClsMateriale)
    ''' <summary>The material in the boxes: a listed one, or a new one (ID 0).</summary>
    Private mat As New ClsMateriale

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        ColForm(Me, My.Resources.RW, applCol)
    End Sub

    Private Function Archivio() As OleDbConnection
        If bUte Then Return connUte
        Return ZenvozoIO.conn
    End Function

    Private Sub FrmArchMat_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        rbtArchUte.Checked = True
    End Sub

    Private Sub RbtArch_CheckedChanged(sender As Object, e As EventArgs) Handles rbtArchUte.CheckedChanged, rbtArchDB.CheckedChanged
        Dim rbt As RadioButton = CType(sender, RadioButton)
        If Not rbt.Checked Then Exit Sub
        bUte = (rbt.Tag = "1")
        AggiornaElenco()
    End Sub

    Private Sub TxtFiltro_TextChanged(sender As Object, e As EventArgs) Handles txtFiltro.TextChanged
        sFiltro = txtFiltro.Text
        AggiornaElenco()
    End Sub

    ''' <summary>
    ''' Lists the archive's materials as ClsMateriale reads them (c in J/kgK), with the ID in the
    ''' row header, and leaves a new material in the boxes.
    ''' </summary>
    Private Sub AggiornaElenco()
        ' Before elenco changes: clearing the grid raises SelectionChanged for the old row.
        grdMat.Rows.Clear()
        Dim cmd As New OleDbCommand("SELECT * FROM materiali" & If(sFiltro = "", "", " WHERE descr LIKE ?") & " ORDER BY cat, descr", Archivio)
        If sFiltro <> "" Then cmd.Parameters.AddWithValue("@descr", "%" & sFiltro & "%")
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        elenco.Clear()
        While dr.Read
            Dim m As New ClsMateriale With {.ID = CInt(dr("ID"))}
            m.Apri(dr)
            elenco.Add(m)
        End While
        dr.Close()
        For Each m As ClsMateriale In elenco
            grdMat.Rows.Add(m.cat, m.descr, m.Spess, m.Rho, m.Lambda.ToString("0.000"), m.C.ToString("0.#"), m.Mu)
            grdMat.Rows(grdMat.RowCount - 1).HeaderCell.Value = m.ID.ToString
        Next
        grdMat.CurrentCell = Nothing
        Mostra(New ClsMateriale)
    End Sub

    Private Sub GrdMat_SelectionChanged(sender As Object, e As EventArgs) Handles grdMat.SelectionChanged
        If grdMat.CurrentRow Is Nothing Then Exit Sub
        Dim m As ClsMateriale = elenco(grdMat.CurrentRow.Index)
        ' The design-lambda data and the sd(ur) curve are kept beside the row (ClsMateriale.Salva).
        m.CarDina.Apri(Archivio, m.cat, 0, m.ID)
        If m.Mu = -1 Then m.ApriSdVar(m.ID, Archivio)
        Mostra(m)
    End Sub

    Private Sub Mostra(m As ClsMateriale)
        mat = m
        ' The selection follows the category as well, so that the box and its list agree.
        cboCatMat.SelectedIndex = cboCatMat.Items.IndexOf(m.cat)
        cboCatMat.Text = m.cat
        txtDescr.Text = m.descr
        txtAzienda.Text = m.azienda
        txtSpess.Text = m.Spess.ToString
        txtRho.Text = m.Rho.ToString
        txtLambda.Text = m.Lambda.ToString
        txtC.Text = m.C.ToString("0.#")
        txtMu.Text = m.Mu.ToString
        txtRigDin.Text = m.RigDin.ToString
        txtEpsE.Text = m.EpsEst.ToString
        txtEpsI.Text = m.EpsInt.ToString
        grdSd.Rows.Clear()
        If m.ur IsNot Nothing Then
            For i As Integer = 0 To m.ur.Length - 1
                grdSd.Rows.Add(m.ur(i) * 100, m.sd(i))
            Next
        End If
        ' Only a saved user material can be deleted, or given a Cp curve (FrmCp saves it under
        ' the material's ID).
        btnElim.Enabled = bUte AndAlso m.ID > 0
        btnCp.Enabled = btnElim.Enabled AndAlso m.cat = "PCM"
    End Sub

    Private Sub BtnNuovo_Click(sender As Object, e As EventArgs) Handles btnNuovo.Click
        grdMat.CurrentCell = Nothing
        Mostra(New ClsMateriale)
    End Sub

    ''' <summary>
    ''' Writes the boxes to the user archive. A material with the same category and description
    ''' is overwritten if the user agrees (ClsMateriale.Salva), otherwise a new ID is given; a
    ''' master material is so copied into the user archive. The saved row is then selected.
    ''' </summary>
    Private Sub BtnSalva_Click(sender As Object, e As EventArgs) Handles btnSalva.Click
        ' cat first and Spess before the properties whose setters use it, as in ClsMateriale.Apri.
        With mat
            .cat = cboCatMat.Text
            .descr = txtDescr.Text
            .azienda = txtAzienda.Text
            .Spess = Val(VirgPunto(txtSpess.Text))
            .Rho = Val(VirgPunto(txtRho.Text))
            .C = Val(VirgPunto(txtC.Text))
            .Mu = Val(VirgPunto(txtMu.Text))
            .EpsEst = Val(VirgPunto(txtEpsE.Text))
            .EpsInt = Val(VirgPunto(txtEpsI.Text))
            .Lambda = Val(VirgPunto(txtLambda.Text))
            .RigDin = Val(VirgPunto(txtRigDin.Text))
        End With
        ' The sd(ur) points, saved for mu = -1; ur is a fraction, shown in %.
        Dim ur As New List(Of Double), sd As New List(Of Double)
        For Each r As DataGridViewRow In grdSd.Rows
            If r.IsNewRow Then Continue For
            ur.Add(Val(VirgPunto(CStr(r.Cells(0).Value))) / 100)
            sd.Add(Val(VirgPunto(CStr(r.Cells(1).Value))))
        Next
        mat.ur = If(ur.Count > 0, ur.ToArray, Nothing)
        mat.sd = If(ur.Count > 0, sd.ToArray, Nothing)
        mat.Salva(connUte, 0)

        Dim cat As String = mat.cat, descr As String = mat.descr
        If rbtArchUte.Checked Then AggiornaElenco() Else rbtArchUte.Checked = True
        For i As Integer = 0 To elenco.Count - 1
            If elenco(i).cat = cat AndAlso elenco(i).descr = descr Then grdMat.CurrentCell = grdMat(0, i)
        Next
    End Sub

    Private Sub BtnElim_Click(sender As Object, e As EventArgs) Handles btnElim.Click
        If MsgBox("Eliminare il materiale " & mat.descr & "?", MsgBoxStyle.YesNo, "Elimina") = MsgBoxResult.No Then Exit Sub
        ' Its sd(ur) and Cp curves go too: a later material may get the same ID (MAX(ID)+1).
        Dim cmd As New OleDbCommand("DELETE FROM materiali WHERE ID=?", connUte)
        cmd.Parameters.AddWithValue("@ID", mat.ID)
        cmd.ExecuteNonQuery()
        cmd.CommandText = "DELETE FROM sdvar WHERE IDmat=?"
        cmd.ExecuteNonQuery()
        Dim cmdCp As New SQLiteCommand("DELETE FROM cp WHERE IDcurva=@IDcurva", ZenvozoIO.connUte)
        cmdCp.Parameters.AddWithValue("@IDcurva", mat.ID)
        cmdCp.ExecuteNonQuery()
        AggiornaElenco()
    End Sub

    ''' <summary>
    ''' The design lambda from FrmCarDinaMat goes into the lambda box, its data into the material;
    ''' both are written by Salva. Annulla zeroes LambdaD.
    ''' </summary>
    Private Sub BtnCarDina_Click(sender As Object, e As EventArgs) Handles btnCarDina.Click
        Dim frm As New FrmCarDinaMat With {.CarDina = mat.CarDina.Clone}
        frm.ShowDialog(Me)
        If frm.CarDina.LambdaD = 0 Then Exit Sub
        mat.CarDina = frm.CarDina
        txtLambda.Text = mat.CarDina.LambdaP.ToString("0.0000")
    End Sub

    Private Sub BtnCp_Click(sender As Object, e As EventArgs) Handles btnCp.Click
        Dim frm As New FrmCp With {.bUte = True, .selMat = mat.ID}
        frm.lblDescr.Text = mat.descr
        frm.ShowDialog(Me)
    End Sub
End Class
