''' <summary>
''' Dialog that derives hr from eps and Tm, hc from Vv or orient, and Rs as 1/(hr + hc). The caller
''' sets bInt and orient before showing it and reads the public hr, hc and Rs after it closes. Each
''' text box edit reparses its value, then calls CalcRs and Aggiorna to refresh the labels.
''' </summary>
Public Class FrmRs

    Private eps As Double = 0.9
    Private Vv As Double = 4

    Private Tm As Double
    Public bInt As Byte
    Public orient As Integer = 1
    Public hr As Double
    Public hc As Double
    Public Rs As Double

    Public Sub New()

        InitializeComponent()
        modGraf.ColForm(Me, My.Resources.RW, modGraf.applCol)

    End Sub

    Private Sub FrmRs_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        ' bInt must be set before the form is shown, since it picks the starting Tm here.
        If bInt = 1 Then
            Tm = 20
        Else
            Tm = 10
        End If

        Carica()

    End Sub

    Private Sub Carica()

        ' Setting each box's text raises its TextChanged handler, which reparses the value and
        ' recomputes.
        TxtTm.Text = Tm.ToString
        TxtEps.Text = eps.ToString
        If bInt = 1 Then
            PnlVv.Visible = False
        Else
            PnlVv.Visible = True
            TxtVv.Text = Vv.ToString
        End If
        CalcRs()
        Aggiorna()

    End Sub

    Private Sub BtnOK_Click(sender As System.Object, e As System.EventArgs) Handles BtnOK.Click

        Me.Close()

    End Sub

    Private Sub BtnAnnulla_Click(sender As System.Object, e As System.EventArgs) Handles BtnAnnulla.Click

        ' Cancel returns Rs as 0, while OK keeps the last computed values.
        Rs = 0
        Me.Close()

    End Sub

    Private Sub TxtTm_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtTm.TextChanged

        ' Val yields 0 for empty or non-numeric text, so clearing a box computes with 0.
        Tm = Val(it.zenvozo.base.ZenvozoUtil.VirgPunto(TxtTm.Text))
        CalcRs()
        Aggiorna()

    End Sub

    Private Sub TxtEps_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtEps.TextChanged

        eps = Val(it.zenvozo.base.ZenvozoUtil.VirgPunto(TxtEps.Text))
        CalcRs()
        Aggiorna()

    End Sub

    Private Sub TxtVv_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtVv.TextChanged

        Vv = Val(it.zenvozo.base.ZenvozoUtil.VirgPunto(TxtVv.Text))
        CalcRs()
        Aggiorna()

    End Sub

    Private Sub Aggiorna()

        LblHr.Text = hr.ToString("0.00")
        LblHc.Text = hc.ToString("0.00")
        LblRs.Text = Rs.ToString("0.00")

    End Sub

    Private Sub CalcRs()

        hr = eps * 4 * it.zenvozo.base.ZenvozoCostanti.sigma * (Tm - it.zenvozo.base.ZenvozoCostanti.zeroAss) ^ 3
        If bInt = 0 Then
            ' With the default Vv of 4, hc is 4 + 16 = 20.
            hc = 4 + 4 * Vv
        Else
            Select Case orient
                ' With the default orient of 1, the Case Else branch gives 2.5.
                Case Is = -1 : hc = 0.7
                Case Is = 0 : hc = 5
                Case Else : hc = 2.5
            End Select
        End If
        ' For example, hr 5 and hc 20 give Rs = 1/25 = 0.04.
        Rs = 1 / (hr + hc)

    End Sub

    Private Sub Txt_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtTm.KeyPress, TxtEps.KeyPress, TxtVv.KeyPress
        e.KeyChar = it.zenvozo.base.ZenvozoUtil.Reali(e.KeyChar)
    End Sub

End Class
