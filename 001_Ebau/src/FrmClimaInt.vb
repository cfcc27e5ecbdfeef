Public Class FrmClimaInt
    ''' <summary>
    ''' True while Carica sets the controls from Prog.CondInt, so their handler does not write back.
    ''' </summary>
    Private bLoading As Boolean

    Sub New()
        InitializeComponent()
        Inizializza(Me)
        ColForm(Me, My.Resources.RW, applCol)
        ' Humidity classes 1-5 at positions 0-4.
        For i As Integer = 1 To 5
            cboClasse.Items.Add(i & " - " & SclassiVap(i))
        Next
        ' The ten columns ZenvozoForm.ScriviRisClimaInt fills, headed as the report's table.
        With grdRis
            For Each h As String In {"θe [°C]", "pe [Pa]", "θi [°C]", "pi [Pa]", "φi [%]", "psat,min [Pa]", "θsi,80 [°C]", "θsi,100 [°C]", "fRsi,80 [-]", "fRsi,100 [-]"}
                .Columns.Add(h, h)
            Next
            For Each col As DataGridViewColumn In .Columns
                col.Width = 75
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Next
        End With
        ZenvozoForm.MesiGrd(grdRis, 0)
    End Sub

    Private Sub FrmClimaInt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Carica()
    End Sub

    ''' <summary>
    ''' Called by ClsProgPan.Apri once a project is loaded, and on Load: sets the controls from
    ''' Prog.CondInt and shows its results.
    ''' </summary>
    Public Sub Carica()
        bLoading = True
        With Prog.CondInt
            rbtTipo0.Checked = .TipoCalcSup = 0
            rbtTipo1.Checked = .TipoCalcSup = 1
            rbtTipo2.Checked = .TipoCalcSup = 2
            cboClasse.SelectedIndex = .IndClass - 1
            txtTint.Text = .Tint.ToString
            txtPhiI.Text = .PhiI.ToString
            txtG.Text = .G.ToString
            txtVol.Text = .Vol.ToString
            rbtN1.Checked = .Nconst = 1
            rbtN0.Checked = .Nconst <> 1
            txtRicAria.Text = .RicAria.ToString
            txtRicAria0.Text = .RicAria0.ToString
            txtRicAria1.Text = .RicAria1.ToString
            chkBcc.Checked = .Bcc = 1
        End With
        Abilita()
        bLoading = False
        ScriviRis()
    End Sub

    ''' <summary>
    ''' Only the inputs of the chosen method can be edited.
    ''' </summary>
    Private Sub Abilita()
        cboClasse.Enabled = rbtTipo0.Checked
        txtTint.Enabled = rbtTipo1.Checked
        txtPhiI.Enabled = rbtTipo1.Checked
        txtG.Enabled = rbtTipo2.Checked
        txtVol.Enabled = rbtTipo2.Checked
        pnlN.Enabled = rbtTipo2.Checked
        txtRicAria.Enabled = rbtN1.Checked
        txtRicAria0.Enabled = rbtN0.Checked
        txtRicAria1.Enabled = rbtN0.Checked
    End Sub

    ''' <summary>
    ''' The monthly table and the critical months, as the report's ScriviClimaInt prints them.
    ''' </summary>
    Private Sub ScriviRis()
        ZenvozoForm.ScriviRisClimaInt(Prog.Clima, Prog.CondInt, grdRis, pnlNota)
        With Prog.CondInt
            lblMese100.Text = Mese(.IndMese100)
            ' No critical month or a negative resistance shows "---".
            lblResMin100.Text = If(.ResMin100 < 0 Or .IndMese100 = 0, "---", .ResMin100.ToString("0.000"))
            lblMese80.Text = Mese(.IndMese80)
            lblResMin80.Text = If(.ResMin80 < 0 Or .IndMese80 = 0, "---", .ResMin80.ToString("0.000"))
        End With
    End Sub

    ''' <summary>
    ''' Any change writes the whole form into Prog.CondInt (each setter recomputes it) and into the
    ''' walls that follow the project's indoor conditions.
    ''' </summary>
    Private Sub Dati_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtTipo0.CheckedChanged, rbtTipo1.CheckedChanged, rbtTipo2.CheckedChanged, cboClasse.SelectedIndexChanged, txtTint.TextChanged, txtPhiI.TextChanged, txtG.TextChanged, txtVol.TextChanged, rbtN1.CheckedChanged, rbtN0.CheckedChanged, txtRicAria.TextChanged, txtRicAria0.TextChanged, txtRicAria1.TextChanged, chkBcc.CheckedChanged
        If bLoading Then Exit Sub
        With Prog.CondInt
            If rbtTipo1.Checked Then
                .TipoCalcSup = 1
            ElseIf rbtTipo2.Checked Then
                .TipoCalcSup = 2
            Else
                .TipoCalcSup = 0
            End If
            .IndClass = CByte(cboClasse.SelectedIndex + 1)
            .Tint = Val(VirgPunto(txtTint.Text))
            .PhiI = Val(VirgPunto(txtPhiI.Text))
            .G = Val(VirgPunto(txtG.Text))
            .Vol = Val(VirgPunto(txtVol.Text))
            .Nconst = Convert.ToByte(rbtN1.Checked)
            .RicAria = Val(VirgPunto(txtRicAria.Text))
            .RicAria0 = Val(VirgPunto(txtRicAria0.Text))
            .RicAria1 = Val(VirgPunto(txtRicAria1.Text))
            .Bcc = Convert.ToByte(chkBcc.Checked)
        End With
        AggiornaPareti()
        Abilita()
        ScriviRis()
    End Sub

    ''' <summary>
    ''' Walls whose CondSup has bDefault = 1 take the project's indoor data; their own sides
    ''' (BsupE, BsupI, Orient, Btr, ground) stay. Also called by FrmPareti.Aggiungi for each wall
    ''' that enters the project.
    ''' </summary>
    Friend Shared Sub AggiornaPareti()
        For Each par As ClsParetePan In Prog.Pareti
            If par.CondSup.bDefault = 1 Then
                With par.CondSup
                    .Bcc = Prog.CondInt.Bcc
                    .TipoCalcSup = Prog.CondInt.TipoCalcSup
                    .IndClass = Prog.CondInt.IndClass
                    .Tint = Prog.CondInt.Tint
                    .PhiI = Prog.CondInt.PhiI
                    .G = Prog.CondInt.G
                    .Vol = Prog.CondInt.Vol
                    .Nconst = Prog.CondInt.Nconst
                    .RicAria = Prog.CondInt.RicAria
                    .RicAria0 = Prog.CondInt.RicAria0
                    .RicAria1 = Prog.CondInt.RicAria1
                End With
            End If
        Next
    End Sub

    Private Sub Txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTint.KeyPress, txtPhiI.KeyPress, txtG.KeyPress, txtVol.KeyPress, txtRicAria.KeyPress, txtRicAria0.KeyPress, txtRicAria1.KeyPress
        e.KeyChar = Reali(e.KeyChar)
    End Sub
End Class
