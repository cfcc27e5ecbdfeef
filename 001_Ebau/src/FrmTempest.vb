''' <summary>
''' Edits the inputs of the exterior surface temperature calculation for one wall, and shows its
''' results and chart. On each activation a new ClsTempEst is built from parete. Carica then copies
''' the model into the controls while bCarica is set, so the change handlers stay silent, and ends
''' by calling Aggiorna for the results. After that, each handler writes one value back: to te, or
''' straight to parete.SupEst for the colour, txtAzienda and txtNome. Handlers whose change alters
''' other controls (enabled state, grid rows, the alpha box) reload everything through Carica; the
''' others only call Aggiorna.
''' </summary>
Public Class FrmTempest
    Public parete As ClsParetePan
    Private te As ClsTempEst
    ''' <summary>
    ''' True while Carica fills the controls from the model, so their change handlers write nothing.
    ''' </summary>
    Private bCarica As Boolean

    Sub New()
        InitializeComponent()
        Inizializza(Me)
        ' IndCol: 0 keeps the absorptance typed in, 1..3 set 0.3, 0.6, 0.9 (ClsSupEsterna).
        cboCol.Items.AddRange({"Definito dall'utente", "Chiaro", "Medio", "Scuro"})
        ' Column indexes 0, 1 and 2 are what GrdMis_CellValueChanged maps to TaeMis, Imis and
        ' TseMis, so reordering the columns here would send edits into the wrong series.
        With grdMis
            .Columns.Add("TaeMis", "Tae [°C]")
            .Columns.Add("Imis", "I [W/m²]")
            .Columns.Add("TseMis", "Tse [°C]")
            For Each col As DataGridViewColumn In .Columns
                col.Width = 70
            Next
        End With
    End Sub

    Private Sub FrmTempest_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Rebuilt on every activation from the inputs the wall holds (SupEst, RseEst, CondEsterne).
        te = New ClsTempEst(parete)
        Carica()
    End Sub

    Private Sub Carica()
        ' Set before any control is touched, because each assignment below raises that control's
        ' change handler, which would otherwise write half-loaded values back into te.
        bCarica = True
        lblOrient.Text = OrientDescr(parete.Orient)
        With parete.SupEst
            cboCol.SelectedIndex = .IndCol
            pnlColore.BackColor = Color.FromArgb(.R, .G, .B)
            txtAzienda.Text = .azienda
            txtNome.Text = .nome
        End With
        txtAlpha.Text = te.Alpha.ToString
        txtEps.Text = te.Eps.ToString
        chkIrr.Checked = te.Birr = 1
        txtRse.Text = te.Rse.ToString
        txtVvent.Text = te.Vvent.ToString
        chkPhiSky.Checked = te.BPhiSky = 1
        txtDeltaTsky.Text = te.DeltaTsky.ToString
        chkTskyMis.Checked = te.BTskyMis = 1
        txtTsky.Text = te.Tsky.ToString
        chkVventOra.Checked = te.BVventOra = 1
        ' BclimaUte = 1 selects the user option whatever BclimaAnno holds; otherwise BclimaAnno
        ' picks day (0) or year (1).
        rbtGiorno.Checked = te.BclimaUte = 0 And te.BclimaAnno = 0
        rbtAnno.Checked = te.BclimaUte = 0 And te.BclimaAnno = 1
        rbtUte.Checked = te.BclimaUte = 1
        txtNrStep.Text = te.NrStepUte.ToString
        grdMis.Rows.Clear()
        ' Grid row r holds step r + 1, since the model's series start at 1; with NrStepUte 0 the
        ' grid stays empty.
        For t As Integer = 1 To te.NrStepUte
            grdMis.Rows.Add(te.TaeMis(t), te.Imis(t), te.TseMis(t))
        Next
        chkCalcAlpha.Checked = te.BcalcAlpha = 1
        chkCalcEps.Checked = te.BcalcEps = 1
        chkCalcRse.Checked = te.BcalcRse = 1
        ' The measured series and the fitting of alpha and eps exist only with the user's climate;
        ' the hourly wind only with the hourly year.
        pnlUte.Enabled = te.BclimaUte = 1
        chkCalcEps.Enabled = te.BcalcAlpha = 1
        chkVventOra.Enabled = te.BclimaAnno = 1
        txtTsky.Enabled = te.BTskyMis = 1
        ' Cleared before Aggiorna, which only reads te and fills labels and the chart, so it needs
        ' no guard.
        bCarica = False
        Aggiorna()
    End Sub

    ''' <summary>
    ''' Results as ScriviTempest prints them, the fitted values and the chart.
    ''' </summary>
    Private Sub Aggiorna()
        lblFa.Text = te.Fa.ToString("0.00")
        ' Phi in decimal hours is split into whole hours and minutes: 8.75 gives Fix 8 and 60 ×
        ' 0.75 = 45, shown as "8h 45'".
        lblPhi.Text = Fix(te.Phi).ToString("0") & "h " & (60 * (te.Phi - Fix(te.Phi))).ToString("0") & "'"
        lblAlphaRegr.Text = If(te.BcalcAlpha = 1, te.AlphaRegr.ToString("0.000"), "")
        ' EpsRegr is shown only when both alpha and eps are fitted, matching chkCalcEps being
        ' enabled only while alpha is fitted.
        lblEpsRegr.Text = If(te.BcalcAlpha = 1 And te.BcalcEps = 1, te.EpsRegr.ToString("0.000"), "")
        lblSQregr.Text = If(te.BcalcAlpha = 1, te.SQregr.ToString("0.000"), "")
        lblRseM.Text = If(te.BcalcRse = 1, te.RseM.ToString("0.000"), "")
        ' With measured data the second and third series are the measured and the computed surface
        ' temperature (GraficoTE).
        If te.BclimaUte = 1 Then
            chtTe.Series(1).LegendText = "Temperatura superficiale esterna misurata [°C]"
            chtTe.Series(2).LegendText = "Temperatura superficiale esterna calcolata [°C]"
        Else
            chtTe.Series(1).LegendText = "Temperatura superficiale esterna [°C]"
            chtTe.Series(2).LegendText = "Temperatura attenuata [°C]"
        End If
        GraficoTE(chtTe, te)
    End Sub

    ''' <summary>
    ''' Recomputes through the class's own branch (fit or direct) by setting a flag to its value.
    ''' </summary>
    Private Sub Ricalcola()
        ' Assigning the property to itself runs its setter; this is used after DeltaTsky changes
        ' and after grid edits so that the results follow the new inputs.
        te.BcalcAlpha = te.BcalcAlpha
    End Sub

    Private Function Valore(txt As TextBox) As Double
        ' Text with no leading number yields 0 from Val, so an empty or partial box feeds 0 into
        ' te rather than raising.
        Return Val(VirgPunto(txt.Text))
    End Function

    Private Sub Txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAlpha.KeyPress, txtEps.KeyPress, txtRse.KeyPress, txtVvent.KeyPress, txtDeltaTsky.KeyPress, txtTsky.KeyPress, txtNrStep.KeyPress
        ' Every keystroke in the numeric boxes is replaced by what Reali returns for it.
        e.KeyChar = Reali(e.KeyChar)
    End Sub

    Private Sub CboCol_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCol.SelectedIndexChanged
        If bCarica Then Exit Sub
        parete.SupEst.IndCol = CByte(cboCol.SelectedIndex)
        ' The class sets SupEst.Alpha; assigning it again through te recomputes.
        te.Alpha = parete.SupEst.Alpha
        ' Reloaded so that txtAlpha shows the absorptance that the new colour class set.
        Carica()
    End Sub

    Private Sub BtnColore_Click(sender As Object, e As EventArgs) Handles btnColore.Click
        With parete.SupEst
            dlgColore.Color = Color.FromArgb(.R, .G, .B)
            If dlgColore.ShowDialog(Me) = DialogResult.OK Then
                ' Only the swatch's RGB is stored; IndCol and the absorptance stay as they are.
                .R = dlgColore.Color.R : .G = dlgColore.Color.G : .B = dlgColore.Color.B
                pnlColore.BackColor = dlgColore.Color
            End If
        End With
    End Sub

    Private Sub TxtAzienda_TextChanged(sender As Object, e As EventArgs) Handles txtAzienda.TextChanged
        If Not bCarica Then parete.SupEst.azienda = txtAzienda.Text
    End Sub

    Private Sub TxtNome_TextChanged(sender As Object, e As EventArgs) Handles txtNome.TextChanged
        If Not bCarica Then parete.SupEst.nome = txtNome.Text
    End Sub

    Private Sub TxtAlpha_TextChanged(sender As Object, e As EventArgs) Handles txtAlpha.TextChanged
        If bCarica Then Exit Sub
        te.Alpha = Valore(txtAlpha)
        Aggiorna()
    End Sub

    Private Sub TxtEps_TextChanged(sender As Object, e As EventArgs) Handles txtEps.TextChanged
        If bCarica Then Exit Sub
        te.Eps = Valore(txtEps)
        Aggiorna()
    End Sub

    Private Sub ChkIrr_CheckedChanged(sender As Object, e As EventArgs) Handles chkIrr.CheckedChanged
        If bCarica Then Exit Sub
        te.Birr = Convert.ToByte(chkIrr.Checked)
        Aggiorna()
    End Sub

    Private Sub TxtRse_TextChanged(sender As Object, e As EventArgs) Handles txtRse.TextChanged
        If bCarica Then Exit Sub
        te.Rse = Valore(txtRse)
        Aggiorna()
    End Sub

    Private Sub TxtVvent_TextChanged(sender As Object, e As EventArgs) Handles txtVvent.TextChanged
        If bCarica Then Exit Sub
        te.Vvent = Valore(txtVvent)
        Aggiorna()
    End Sub

    Private Sub ChkVventOra_CheckedChanged(sender As Object, e As EventArgs) Handles chkVventOra.CheckedChanged
        If bCarica Then Exit Sub
        te.BVventOra = Convert.ToByte(chkVventOra.Checked)
        Aggiorna()
    End Sub

    Private Sub ChkPhiSky_CheckedChanged(sender As Object, e As EventArgs) Handles chkPhiSky.CheckedChanged
        If bCarica Then Exit Sub
        te.BPhiSky = Convert.ToByte(chkPhiSky.Checked)
        Aggiorna()
    End Sub

    Private Sub TxtDeltaTsky_TextChanged(sender As Object, e As EventArgs) Handles txtDeltaTsky.TextChanged
        If bCarica Then Exit Sub
        ' DeltaTsky's setter stores the value only.
        te.DeltaTsky = Valore(txtDeltaTsky)
        Ricalcola()
        Aggiorna()
    End Sub

    Private Sub ChkTskyMis_CheckedChanged(sender As Object, e As EventArgs) Handles chkTskyMis.CheckedChanged
        If bCarica Then Exit Sub
        te.BTskyMis = Convert.ToByte(chkTskyMis.Checked)
        ' The same rule as in Carica, applied here without a full reload.
        txtTsky.Enabled = chkTskyMis.Checked
        Aggiorna()
    End Sub

    Private Sub TxtTsky_TextChanged(sender As Object, e As EventArgs) Handles txtTsky.TextChanged
        If bCarica Then Exit Sub
        te.Tsky = Valore(txtTsky)
        Aggiorna()
    End Sub

    Private Sub RbtClima_CheckedChanged(sender As Object, e As EventArgs) Handles rbtGiorno.CheckedChanged, rbtAnno.CheckedChanged, rbtUte.CheckedChanged
        ' A switch raises CheckedChanged on the button losing the check too; only the newly
        ' checked one goes on, so the model is set once per switch.
        If bCarica Or Not CType(sender, RadioButton).Checked Then Exit Sub
        ' The flag being switched off is set first: BclimaAnno's setter ignores BclimaUte.
        If rbtUte.Checked Then
            te.BclimaAnno = 0
            te.BclimaUte = 1
        Else
            te.BclimaUte = 0
            te.BclimaAnno = Convert.ToByte(rbtAnno.Checked)
        End If
        ' Reloaded because pnlUte, chkVventOra and the grid depend on the climate flags.
        Carica()
    End Sub

    Private Sub TxtNrStep_TextChanged(sender As Object, e As EventArgs) Handles txtNrStep.TextChanged
        If bCarica Then Exit Sub
        ' CInt rounds the value, so 12.6 becomes 13 steps; Carica then rebuilds the grid to that
        ' count.
        te.NrStepUte = CInt(Valore(txtNrStep))
        Carica()
    End Sub

    Private Sub GrdMis_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles grdMis.CellValueChanged
        ' RowIndex -1 is the header row.
        If bCarica Or e.RowIndex < 0 Then Exit Sub
        Dim v As Double = Val(VirgPunto(grdMis.Rows(e.RowIndex).Cells(e.ColumnIndex).Value?.ToString))
        Select Case e.ColumnIndex
            ' Grid rows are zero-based and the model's steps one-based.
            Case 0 : te.TaeMis(e.RowIndex + 1) = v
            Case 1 : te.Imis(e.RowIndex + 1) = v
            Case 2 : te.TseMis(e.RowIndex + 1) = v
        End Select
        Ricalcola()
        Aggiorna()
    End Sub

    Private Sub ChkCalcAlpha_CheckedChanged(sender As Object, e As EventArgs) Handles chkCalcAlpha.CheckedChanged
        If bCarica Then Exit Sub
        te.BcalcAlpha = Convert.ToByte(chkCalcAlpha.Checked)
        ' Reloaded because chkCalcEps is enabled only while alpha is fitted.
        Carica()
    End Sub

    Private Sub ChkCalcEps_CheckedChanged(sender As Object, e As EventArgs) Handles chkCalcEps.CheckedChanged
        If bCarica Then Exit Sub
        te.BcalcEps = Convert.ToByte(chkCalcEps.Checked)
        Aggiorna()
    End Sub

    Private Sub ChkCalcRse_CheckedChanged(sender As Object, e As EventArgs) Handles chkCalcRse.CheckedChanged
        If bCarica Then Exit Sub
        te.BcalcRse = Convert.ToByte(chkCalcRse.Checked)
        Aggiorna()
    End Sub
End Class
