' Dialog for editing the ground-contact data of one wall: the ClsTerra object reached through
' parete.CondSup.controTerra. Each time the form is activated it picks the wall, then Carica fills
' the controls from that object. Every edit parses the text back into the object and calls
' ScriviRis to recompute and show the results. The ventilation fields refresh lblHv instead, and
' lblHv's own change handler then runs ScriviRis. Filling a box in Carica fires its TextChanged
' handler, so loading also writes every value back and recalculates.
Imports it.zenvozo.base
Imports it.zenvozo.base.ZenvozoUtil

Public Class FrmControTerra
    Public parete As ClsParetePan
    Dim ct As ClsTerra

    Private Sub FrmTerreno_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' A wall that is missing or no longer in Prog.Pareti is replaced by a new one built on the
        ' project climate, so ct is never Nothing below.
        If parete Is Nothing OrElse Prog.Pareti.IndexOf(parete) < 0 Then
            parete = New ClsParetePan(Prog.Clima)
        End If
        ct = parete.CondSup.controTerra
        Carica()
    End Sub

    Private Sub Carica()
        Dim lambda As Double
        ' All optional panels are hidden first, so only the BsupE case below decides what shows;
        ' any other edge type leaves them all hidden with the ground image.
        pnlPav.Visible = False
        pnlMuro.Visible = False
        grpAer.Visible = False
        imgTerra.Image = My.Resources.controterra
        Select Case parete.BsupE
            Case MyEnum.BordoEdificio.TERRA
                ' On ground, a north-oriented element is treated as a wall (wall panel), every
                ' other orientation as a floor slab.
                If parete.Orient = MyEnum.Orientamento.Nord Then
                    pnlMuro.Visible = True
                    lblTrasmTerra.Text = "Trasmittanza sistema parete-terreno"
                    Me.Text = "Parete controterra"
                Else
                    pnlPav.Visible = True
                    lblTrasmTerra.Text = "Trasmittanza sistema solaio-terreno"
                    Me.Text = "Solaio controterra"
                End If
            Case MyEnum.BordoEdificio.VESPAIO
                pnlPav.Visible = True
                grpAer.Visible = True
                lblTrasmTerra.Text = "Trasmittanza sistema solaio-vespaio aerato"
                Me.Text = "Solaio su vespaio aerato"
                imgTerra.Image = My.Resources.vespaio
        End Select
        With ct
            lambda = .Terra.Lambda
            ' TipoTerr is 1-based and the combo index 0-based, e.g. TipoTerr 2 selects index 1.
            cboTerra.SelectedIndex = .TipoTerr - 1
            txtLambdaTerra.Text = lambda.ToString
            txtArea.Text = .Pavimento.Area.ToString
            txtP.Text = .P.ToString
            txtZ.Text = .Z.ToString
            txtZpav.Text = .Z.ToString
            txtW.Text = .Muri(0).Spess.ToString
            txtUpav.Text = .Pavimento.U.ToString
            ' A stored speed of zero shows the climate's VventM instead, and the txtV handler then
            ' writes that value into ct.Vvent.
            If .Vvent = 0 Then
                txtV.Text = Prog.Clima.VventM.ToString
            Else
                txtV.Text = .Vvent.ToString
            End If
            txtEps.Text = .Eps.ToString
            Dim fw As Double = .Fw
            Select Case .TipoScherm
                Case MyEnum.TipoScherm.PROTETTO
                    rbtSchermPro.Checked = True
                Case MyEnum.TipoScherm.MEDIO
                    rbtSchermMed.Checked = True
                Case MyEnum.TipoScherm.ESPOSTO
                    rbtSchermEsp.Checked = True
            End Select
            txtFw.Text = fw.ToString
        End With
    End Sub

    Public Sub New()
        InitializeComponent()
        ColForm(Me, My.Resources.RW, applCol)
        BtnInfoC.BackColor = Color.White
    End Sub

    Private Sub ScriviRis()
        With ct
            ' CalcLs runs before B, D and U are read, so the labels show values computed from the
            ' current inputs; U is taken for the wall's orientation.
            .CalcLs()
            lblB.Text = .B.ToString("0.00")
            lblDt.Text = .Pavimento.D.ToString("0.00")
            lblUterra.Text = .U(parete.Orient).ToString("0.000")
        End With
    End Sub

    Private Sub CboTerra_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTerra.SelectedIndexChanged
        ' Index -1 (no selection) is ignored so that no type 0 is stored.
        If cboTerra.SelectedIndex < 0 Then Exit Sub
        With ct
            .TipoTerr = CByte(cboTerra.SelectedIndex + 1)
            txtLambdaTerra.Text = .Terra.Lambda.ToString
        End With
        ScriviRis()
    End Sub

    Private Sub TxtLambdaTerra_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLambdaTerra.TextChanged
        ct.Terra.Lambda = Val(VirgPunto(txtLambdaTerra.Text))
        ScriviRis()
    End Sub

    Private Sub TxtArea_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtArea.TextChanged
        ' The same area goes to both Pavimento and PavSosp, so the two always stay equal.
        ct.Pavimento.Area = Val(VirgPunto(txtArea.Text))
        ct.PavSosp.Area = Val(VirgPunto(txtArea.Text))
        ScriviRis()
    End Sub

    Private Sub TxtP_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtP.TextChanged
        ct.Muri(0).P = Val(VirgPunto(txtP.Text))
        ScriviRis()
    End Sub

    Private Sub TxtZ_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtZpav.TextChanged, txtZ.TextChanged
        ' txtZ and txtZpav share this handler, and both write the single Muri(0).Z, so the sender
        ' decides which box is read.
        ct.Muri(0).Z = Val(VirgPunto(CType(sender, TextBox).Text))
        ScriviRis()
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Close()
    End Sub

    Private Sub Txt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtP.KeyPress, txtArea.KeyPress, txtLambdaTerra.KeyPress, txtV.KeyPress, txtW.KeyPress, txtUpav.KeyPress, txtZ.KeyPress, txtZpav.KeyPress, txtEps.KeyPress, txtFw.KeyPress
        ' Every numeric box sends each typed character through Reali before it is inserted.
        e.KeyChar = Reali(e.KeyChar)
    End Sub

    Private Sub TxtV_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtV.TextChanged
        ct.Vvent = Val(VirgPunto(txtV.Text))
        lblHv.Text = ct.Hv.ToString
    End Sub

    Private Sub TxtEps_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEps.TextChanged
        ct.Eps = Val(VirgPunto(txtEps.Text))
        lblHv.Text = ct.Hv.ToString
    End Sub

    Private Sub RbtScherm_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtSchermPro.CheckedChanged, rbtSchermMed.CheckedChanged, rbtSchermEsp.CheckedChanged
        Dim rbt As RadioButton = CType(sender, RadioButton)
        ' CheckedChanged also fires on the button being unchecked; only the newly checked one
        ' stores its Tag as the screening type.
        If rbt.Checked Then
            ct.TipoScherm = CByte(rbt.Tag)
            txtFw.Text = ct.Fw.ToString
        End If
    End Sub

    Private Sub TxtFw_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFw.TextChanged
        ct.Fw = Val(VirgPunto(txtFw.Text))
        lblHv.Text = ct.Hv.ToString
    End Sub

    ''' <summary>
    ''' The ventilation handlers only update lblHv; this handler links that change to the full
    ''' recalculation.
    ''' </summary>
    Private Sub LblHv_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblHv.TextChanged
        ScriviRis()
    End Sub

    Private Sub TxtUpav_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUpav.TextChanged
        ct.Pavimento.U = Val(VirgPunto(txtUpav.Text))
        ScriviRis()
    End Sub

    Private Sub TxtW_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtW.TextChanged
        ct.Muri(0).Spess = Val(VirgPunto(txtW.Text))
        ScriviRis()
    End Sub

    Private Sub BtnC_Click(sender As Object, e As EventArgs) Handles BtnInfoC.Click
        My.Forms.FrmInfoContro.ShowDialog()
    End Sub
End Class
