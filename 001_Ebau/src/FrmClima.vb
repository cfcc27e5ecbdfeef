Imports OleDb

Public Class FrmClima
    ''' <summary>
    ''' True while the controls are set from Prog.Clima, so their handlers do not write back.
    ''' </summary>
    Private bLoading As Boolean = True

    Sub New()
        InitializeComponent()
        Inizializza(Me)
        ColForm(Me, My.Resources.RW, applCol)
        ' The columns of the report's monthly table: Te, Pe, UR, then the irradiation on the nine
        ' exposures in Irr's order (horizontal, S, SE, E, NE, N, NO, O, SO).
        With grdMesi
            .Columns.Add("Te", "θe [°C]")
            .Columns.Add("Pe", "pe [Pa]")
            .Columns.Add("URe", "φe [%]")
            For o As Integer = 0 To 8
                .Columns.Add("Irr" & o, Sorient(o, 1))
            Next
            For Each col As DataGridViewColumn In .Columns
                col.Width = 70
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Next
        End With
        ZenvozoForm.MesiGrd(grdMesi, 0)
    End Sub

    Private Sub FrmClima_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Provinces are listed as the report names them, "MI - Milano"; the code is the first two
        ' characters.
        Dim cmd As New OleDbCommand("SELECT sigla, nome FROM prov ORDER BY nome", Prog.Clima.ConnCli)
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        While dr.Read
            Dim s As String = dr("sigla").ToString & " - " & StrConv(dr("nome").ToString, VbStrConv.ProperCase)
            cboProv.Items.Add(s)
            cboProvRif.Items.Add(s)
        End While
        dr.Close()
        CaricaComuni()
        Carica()
    End Sub

    ''' <summary>
    ''' Lists the towns of the province Prog.Clima.Sigla, each with its ID in the climate database.
    ''' </summary>
    Private Sub CaricaComuni()
        cboComune.Items.Clear()
        Dim cmd As New OleDbCommand("SELECT ID, nome FROM comuni WHERE sigla=? ORDER BY nome", Prog.Clima.ConnCli)
        cmd.Parameters.AddWithValue("sigla", Prog.Clima.Sigla)
        Dim dr As OleDbDataReader = cmd.ExecuteReader
        While dr.Read
            cboComune.Items.Add(New ClsCboItem(dr("nome").ToString, CInt(dr("ID"))))
        End While
        dr.Close()
    End Sub

    ''' <summary>
    ''' Sets the controls from Prog.Clima, then shows its data.
    ''' </summary>
    Private Sub Carica()
        bLoading = True
        With Prog.Clima
            cboProv.SelectedIndex = IndiceProv(cboProv, .Sigla)
            cboComune.SelectedIndex = -1
            For i As Integer = 0 To cboComune.Items.Count - 1
                If CType(cboComune.Items(i), ClsCboItem).indice = .IDcomune Then cboComune.SelectedIndex = i
            Next
            cboProvRif.SelectedIndex = IndiceProv(cboProvRif, .SiglaRif)
            txtAlt.Text = .Alt.ToString
            rbtNorma1.Checked = .IndNorma = 1
            rbtNorma0.Checked = .IndNorma <> 1
            rbtGG1.Checked = .IndGG = 1
            rbtGG0.Checked = .IndGG <> 1
            ' The degree-day source is a choice of the 2016 data only, as in ScriviClima.
            pnlGG.Enabled = .IndNorma = 1
        End With
        bLoading = False
        ScriviRis()
    End Sub

    ''' <summary>
    ''' Position of the province with code sigla in a list of "MI - Milano" items, -1 if absent.
    ''' </summary>
    Private Shared Function IndiceProv(ByVal cbo As ComboBox, ByVal sigla As String) As Integer
        For i As Integer = 0 To cbo.Items.Count - 1
            If cbo.Items(i).ToString.StartsWith(sigla & " - ", StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function

    ''' <summary>
    ''' What the report's ScriviClima prints for the location; nothing before a province is chosen.
    ''' </summary>
    Private Sub ScriviRis()
        grpDati.Visible = Prog.Clima.Sigla <> ""
        grpMesi.Visible = Prog.Clima.Sigla <> ""
        With Prog.Clima
            lblLat.Text = .LatGr.ToString & "° " & .LatMin.ToString & "'"
            lblLong.Text = .LongGr.ToString & "° " & .LongMin.ToString & "'"
            lblTprog.Text = .Tprog.ToString("0.0")
            lblTme.Text = .Tme.ToString("0.0")
            lblTmeRisc.Text = .TmeRisc.ToString("0.0")
            lblGG.Text = .GG.ToString
            lblZc.Text = .Zc
            lblRhoA.Text = .RhoA.ToString("0.000")
            lblDrisc.Text = .Drisc.ToString
            lblIms.Text = .Ims.ToString("0.0")
            lblVvent.Text = .VventM.ToString("0.0")
            For m As Integer = 1 To 12
                With grdMesi.Rows(m - 1)
                    .Cells(0).Value = Prog.Clima.Te(m).ToString("0.0")
                    .Cells(1).Value = Prog.Clima.Press(m).ToString("0")
                    .Cells(2).Value = (Prog.Clima.Urel(m) * 100).ToString("0.0")
                    For o As Integer = 0 To 8
                        ' Monthly irradiation: the month's days times the daily Irr.
                        .Cells(3 + o).Value = (GiorniMese(m) * Prog.Clima.Irr(m, o)).ToString("0.0")
                    Next
                End With
            Next
        End With
        grdMesi.CurrentCell = Nothing
    End Sub

    ''' <summary>
    ''' Prog.Clima has changed in place: the hourly data takes the same keys, as ClsProgPan.Apri
    ''' copies them, and the project's and the walls' indoor conditions, which hold Prog.Clima, are
    ''' recomputed (ClsCondSup recomputes only when an input is set, so Bcc is set to itself).
    ''' </summary>
    Private Sub Aggiorna()
        With Prog.ClimaOra
            .Sigla = Prog.Clima.Sigla
            .SiglaRif = Prog.Clima.SiglaRif
            .Alt = Prog.Clima.Alt
        End With
        Prog.CondInt.Bcc = Prog.CondInt.Bcc
        For Each par As ClsParetePan In Prog.Pareti
            par.CondSup.Bcc = par.CondSup.Bcc
        Next
        ScriviRis()
    End Sub

    Private Sub CboProv_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProv.SelectedIndexChanged
        If bLoading Or cboProv.SelectedIndex < 0 Then Exit Sub
        With Prog.Clima
            ' Emptied so that the town chosen next brings its own reference province
            ' (ClsClima.IDcomune keeps one already set).
            .SiglaRif = ""
            .Sigla = Strings.Left(cboProv.Text, 2)
        End With
        CaricaComuni()
        ' The provincial capital, named as its province, is proposed; choosing it runs the town's
        ' handler.
        cboComune.SelectedIndex = cboComune.FindStringExact(Prog.Clima.Prov)
        If cboComune.SelectedIndex < 0 Then
            Aggiorna()
            Carica()
        End If
    End Sub

    Private Sub CboComune_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboComune.SelectedIndexChanged
        If bLoading Or cboComune.SelectedIndex < 0 Then Exit Sub
        ' The town sets its altitude and, if none is set, the reference province: both are shown
        ' again.
        Prog.Clima.IDcomune = CType(cboComune.SelectedItem, ClsCboItem).indice
        Aggiorna()
        Carica()
    End Sub

    Private Sub TxtAlt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlt.TextChanged
        If bLoading Then Exit Sub
        Prog.Clima.Alt = CInt(Val(txtAlt.Text))
        Aggiorna()
    End Sub

    Private Sub TxtAlt_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAlt.KeyPress
        e.KeyChar = Interi(e.KeyChar)
    End Sub

    Private Sub CboProvRif_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboProvRif.SelectedIndexChanged
        If bLoading Or cboProvRif.SelectedIndex < 0 Then Exit Sub
        Prog.Clima.SiglaRif = Strings.Left(cboProvRif.Text, 2)
        Aggiorna()
    End Sub

    Private Sub RbtNorma_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtNorma0.CheckedChanged, rbtNorma1.CheckedChanged
        Dim rbt As RadioButton = CType(sender, RadioButton)
        If bLoading Or Not rbt.Checked Then Exit Sub
        ' The Tag holds the code as text: "0" UNI 10349:1994, "1" UNI 10349:2016.
        Prog.Clima.IndNorma = CByte(rbt.Tag)
        pnlGG.Enabled = Prog.Clima.IndNorma = 1
        Aggiorna()
    End Sub

    Private Sub RbtGG_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtGG0.CheckedChanged, rbtGG1.CheckedChanged
        Dim rbt As RadioButton = CType(sender, RadioButton)
        If bLoading Or Not rbt.Checked Then Exit Sub
        ' "0" DPR 412/93, "1" UNI 10349:2016.
        Prog.Clima.IndGG = CByte(rbt.Tag)
        Aggiorna()
    End Sub
End Class
