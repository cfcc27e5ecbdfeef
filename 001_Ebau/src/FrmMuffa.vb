Public Class FrmMuffa
    Public parete As ClsParetePan

    Sub New()
        InitializeComponent()
        Inizializza(Me)
        ' Columns as the report's two tables: the wall's monthly conditions, then surface
        ' temperature and temperature factor for mould (80 %) and for surface condensation (100 %).
        With grdMuffa
            For Each col As String In {"θe|°C", "pe|Pa", "φe|%", "θi|°C", "pi|Pa", "φi|%", "θsi,80|°C", "fRsi,80|-", "θsi,100|°C", "fRsi,100|-"}
                .Columns.Add(col.Split("|"c)(0), col.Split("|"c)(0) & " [" & col.Split("|"c)(1) & "]")
                .Columns(.Columns.Count - 1).Width = 78
                .Columns(.Columns.Count - 1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Next
        End With
        ZenvozoForm.MesiGrd(grdMuffa, 0)
        lblNrichCond.Text = SetComparisonResult(2).Item1
        lblNrichCond.ForeColor = SetComparisonResult(2).Item2
    End Sub

    Private Sub FrmMuffa_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Carica()
    End Sub

    Private Sub Carica()
        ' The verdicts read by the report and the structure list.
        parete.VerCondSup()

        lblAmbInt.Text = TipoAmbDescr(parete.BsupI)
        lblAmbEst.Text = TipoAmbDescr(parete.BsupE)
        pnlNrisc.Visible = parete.BsupE = 1
        If parete.BsupE = 1 Then
            ' TipoAmbNrisc is 1-based.
            lblTipoNrisc.Text = TipoAmbConfDescr(parete.CondSup.TipoAmbNrisc - 1)
            lblBtr.Text = parete.CondSup.Btr.ToString
        End If

        With parete.CondSup
            For m As Integer = 1 To 12
                Dim r As DataGridViewRow = grdMuffa.Rows(m - 1)
                r.Cells(0).Value = .Te(m).ToString("0.0")
                r.Cells(1).Value = .Pe(m).ToString("0")
                r.Cells(2).Value = (100 * .URe(m)).ToString("0.0")
                r.Cells(3).Value = .Ti(m).ToString("0.0")
                r.Cells(4).Value = .Pi(m).ToString("0")
                r.Cells(5).Value = (100 * .URi(m)).ToString("0.0")
                r.Cells(6).Value = .TsupMin80(m).ToString("0.0")
                r.Cells(7).Value = Fattore(.FattTemp80(m))
                r.Cells(8).Value = .TsupMin100(m).ToString("0.0")
                r.Cells(9).Value = Fattore(.FattTemp100(m))
                ' The critical month is shaded within its own pair of columns, as in the report.
                For c As Integer = 6 To 9
                    r.Cells(c).Style.BackColor = If(m = If(c < 8, .IndMese80, .IndMese100), ColGrigio50, Color.White)
                Next
            Next
            grdMuffa.CurrentCell = Nothing

            lblMese80.Text = Mese(.IndMese80)
            lblMese100.Text = Mese(.IndMese100)
            lblFrsi80.Text = If(.IndMese80 > 0, .FrsiMax80.ToString("0.000"), "---")
            lblFrsi100.Text = If(.IndMese100 > 0, .FrsiMax100.ToString("0.000"), "---")
            lblResMin80.Text = If(.ResMin80 < 0 Or .IndMese80 = 0, "---", .ResMin80.ToString("0.000"))
            lblResMin100.Text = If(.ResMin100 < 0 Or .IndMese100 = 0, "---", .ResMin100.ToString("0.000"))
        End With
        lblRes.Text = (1 / parete.U).ToString("0.000")

        Dim ris As Tuple(Of Char, Color, Font) = SetComparisonResult(Convert.ToByte(parete.BmuffaSup = 0))
        lblConfrMuffa.Text = ris.Item1
        lblConfrMuffa.ForeColor = ris.Item2
        ris = SetComparisonResult(Convert.ToByte(parete.BcondSup = 0))
        lblConfrCond.Text = ris.Item1
        lblConfrCond.ForeColor = ris.Item2
        ' As in the report: towards an unheated room the condensation check is also marked as not
        ' required.
        lblNrichCond.Visible = parete.BsupI = 0 And parete.BsupE = 1
    End Sub

    ''' <summary>
    ''' A factor as the report writes it: "-" for the ±1000 of Ti = Te, "*" from 1 up.
    ''' </summary>
    Private Function Fattore(f As Double) As String
        If f > -1000 And f < 1000 Then
            Return f.ToString("0.000") & If(f >= 1, "*", "")
        Else
            Return "-"
        End If
    End Function
End Class
