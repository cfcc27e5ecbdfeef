''' <summary>
''' Shows the condensation check for the wall held in parete. Every time the form is activated it
''' builds a new ClsGlaser from that wall, runs CalcCond, fills the twelve-month grid and draws the
''' condensation and interface charts. It then compares VAP.MaMax with MaLim and reports VAP.MaAnno.
''' The back button closes the form and passes the same wall to FrmPress.
''' </summary>
Public Class FrmCond
    Private VAP As ClsGlaser
    Public parete As ClsParetePan

    Private Sub CmdIndietro_Click(sender As Object, e As EventArgs) Handles cmdIndietro.Click
        Me.Close()

        FrmPress.parete = parete
        FrmPress.Show()
    End Sub

    Public Sub New()
        'effettua il disegno della maschera
        InitializeComponent()
        Inizializza(Me)

        btnInfoLim.BackColor = Color.Transparent

        With grdCond

            .Columns.Add("Mesi", "")
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns(0).Frozen = True
            .Columns(0).ReadOnly = True
            .Columns(0).Width = 60
            .Columns(0).Visible = False

            .Rows.Add(12)
            For n As Integer = 0 To 11
                ' Rows start at month 10: n 0 to 2 give 10, 11 and 12, n 3 gives 1, and n 11 gives
                ' 9.
                Dim x = If(n < 3, n + 10, n - 2)
                .Rows(n).HeaderCell.Value = it.zenvozo.base.ZenvozoUtil.Mese(x)
            Next

        End With

    End Sub

    Private Sub CmdLimiti_Click(sender As Object, e As EventArgs) Handles btnInfoLim.Click
        FrmInfoVAP.ShowDialog(Me)
    End Sub

    Private Sub FrmCond_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Rebuilt on every activation, so any change to parete since the last showing is picked
        ' up.
        VAP = New ClsGlaser(parete)
        VAP.CalcCond()

        ScriviCond(grdCond, VAP, False)
        GraficoCond(picCond, VAP, "", 0, 0)
        Grafico(picInterf, VAP.Parete, 10, 10, 10, 20, 0, "", 0, 0, 1)
        GrafInterf(picInterf, VAP, 10, 10, 10, 20)

        ' Both values are multiplied by 1000 and rounded to whole numbers for display.
        lblMaMax.Text = (VAP.MaMax * 1000).ToString("0")
        lblMaLim.Text = (MaLim * 1000).ToString("0")

        ' Convert.ToByte turns True into 1 and False into 0. SetComparisonResult returns the label
        ' text and its colour.
        Dim tuple = SetComparisonResult(Convert.ToByte(VAP.MaMax < MaLim))
        lblConfrMaLim.Text = tuple.Item1
        lblConfrMaLim.ForeColor = tuple.Item2

        tuple = SetComparisonResult(Convert.ToByte(VAP.MaAnno))
        lblMaAnno.Text = tuple.Item1
        lblMaAnno.ForeColor = tuple.Item2

    End Sub

End Class
