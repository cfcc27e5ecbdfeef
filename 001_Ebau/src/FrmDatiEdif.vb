Public Class FrmDatiEdif
    ''' <summary>
    ''' True while Load sets the controls from Prog, so their handlers do not write back.
    ''' </summary>
    Private bLoading As Boolean

    Sub New()
        InitializeComponent()
        Inizializza(Me)
        ColForm(Me, My.Resources.RW, applCol)
        ' Combo positions are the codes saved in the project: TipoInterv 0-3 and, for
        ' DestUsoIsPublic, the position in PeriodoLim (0 = Pubblico, 1 = Privato).
        For i As Integer = 0 To 3
            cboTipoInterv.Items.Add(TipoProgDescr(i))
        Next
        For Each p In PeriodoLim
            cboDestUso.Items.Add(p.Key)
        Next
        With grdLim
            .Columns.Add("Coperture", "Coperture")
            .Columns.Add("Pareti", "Pareti")
            .Columns.Add("Pavimenti", "Pavimenti")
            For Each col As DataGridViewColumn In .Columns
                col.Width = 85
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Next
        End With
    End Sub

    Private Sub FrmDatiEdif_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bLoading = True
        cboTipoInterv.SelectedIndex = Prog.TipoInterv
        chkDetr.Checked = Prog.Bdetr = 1
        cboDestUso.SelectedIndex = Prog.DestUsoIsPublic
        CaricaAnni()
        lblZc.Text = Prog.Clima.Zc
        bLoading = False
        Aggiorna()
    End Sub

    ''' <summary>
    ''' The periods differ by use, so AnnoLim keeps its position and takes the text of the use chosen.
    ''' </summary>
    Private Sub CaricaAnni()
        cboAnnoLim.Items.Clear()
        cboAnnoLim.Items.AddRange(PeriodoLim(Prog.DestUsoIsPublic).Value.ToArray)
        cboAnnoLim.SelectedIndex = Prog.AnnoLim
    End Sub

    ''' <summary>
    ''' Shows what the report's ScriviDatiEdif prints for the choices: deductions only for works on
    ''' existing buildings, no period and no limits for TipoInterv 3; Urif for 0-1, Um for 2, and
    ''' Ubonus for 1-2, in the climate zone's row.
    ''' </summary>
    Private Sub Aggiorna()
        chkDetr.Visible = Prog.TipoInterv > 0
        lblAnnoLim.Visible = Prog.TipoInterv <> 3
        cboAnnoLim.Visible = Prog.TipoInterv <> 3
        grpLim.Visible = Prog.TipoInterv <> 3
        grdLim.Rows.Clear()
        If Prog.TipoInterv = 3 Then Exit Sub
        With Prog
            If .TipoInterv < 2 Then
                RigaLim("Trasmittanza dell'edificio di riferimento Urif [W/m²K]", ZenvozoRif.mUrif, ZenvozoRif.PeriodoUrif(.DestUsoIsPublic, .AnnoLim, .Clima.Regione))
            Else
                RigaLim("Trasmittanza massima requisiti minimi Um [W/m²K]", ZenvozoRif.mUlim, ZenvozoRif.PeriodoUlim(.DestUsoIsPublic, .AnnoLim, .Clima.Regione))
            End If
            If .TipoInterv > 0 Then
                RigaLim("Trasmittanza massima detrazioni fiscali Ubonus [W/m²K]", ZenvozoRif.mUdetr, ZenvozoRif.PeriodoUdetr(.AnnoLim))
            End If
        End With
        grdLim.CurrentCell = Nothing
    End Sub

    ''' <summary>
    ''' One row of limits for roofs, walls and floors (tables 0-2), read at the zone's row (A = 0).
    ''' </summary>
    Private Sub RigaLim(ByVal testo As String, ByVal tab()(,) As Double, ByVal periodo As Integer)
        Dim zc As Integer = Asc(Prog.Clima.Zc) - 65
        Dim r As Integer = grdLim.Rows.Add(tab(0)(zc, periodo).ToString("0.00"), tab(1)(zc, periodo).ToString("0.00"), tab(2)(zc, periodo).ToString("0.00"))
        grdLim.Rows(r).HeaderCell.Value = testo
    End Sub

    Private Sub CboTipoInterv_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTipoInterv.SelectedIndexChanged
        If bLoading Then Exit Sub
        Prog.TipoInterv = CByte(cboTipoInterv.SelectedIndex)
        Aggiorna()
    End Sub

    Private Sub ChkDetr_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDetr.CheckedChanged
        If bLoading Then Exit Sub
        Prog.Bdetr = Convert.ToByte(chkDetr.Checked)
    End Sub

    Private Sub CboDestUso_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDestUso.SelectedIndexChanged
        If bLoading Then Exit Sub
        Prog.DestUsoIsPublic = CByte(cboDestUso.SelectedIndex)
        CaricaAnni()
        Aggiorna()
    End Sub

    Private Sub CboAnnoLim_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAnnoLim.SelectedIndexChanged
        ' Clearing the list in CaricaAnni passes through -1.
        If bLoading Or cboAnnoLim.SelectedIndex < 0 Then Exit Sub
        Prog.AnnoLim = CByte(cboAnnoLim.SelectedIndex)
        Aggiorna()
    End Sub
End Class
