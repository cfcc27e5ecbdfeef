Public Class FrmPress
    Private VAP As ClsGlaser
    Public parete As ClsParetePan

    Sub New()
        InitializeComponent()
        Inizializza(Me)
        ' Months from October to September, as the report prints their diagrams.
        For i As Integer = 0 To 11
            lstMesi.Items.Add(Mese(MeseLista(i)))
        Next
    End Sub

    ''' <summary>
    ''' Calendar month of list row i: rows 0 to 2 are October to December, row 3 is January.
    ''' </summary>
    Private Function MeseLista(i As Integer) As Integer
        Return If(i < 3, i + 10, i - 2)
    End Function

    Private Sub FrmPress_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        ' Rebuilt on every activation, as FrmCond does; CalcCond also sets parete.bCond.
        VAP = New ClsGlaser(parete)
        VAP.CalcCond()
        Grafico(picInterf, VAP.Parete, 10, 10, 10, 20, 0, "", 0, 0, 1)
        GrafInterf(picInterf, VAP, 10, 10, 10, 20)

        For i As Integer = 0 To 11
            lstMesi.SetItemChecked(i, parete.bGrafMese(MeseLista(i)) = 1)
        Next
        If lstMesi.SelectedIndex < 0 Then
            ' The month last shown for this wall (bSelGrafMese, 0 before any), so "Indietro" from
            ' FrmCond comes back to it; October otherwise.
            Dim m As Integer = parete.bSelGrafMese
            lstMesi.SelectedIndex = If(m = 0, 0, If(m >= 10, m - 10, m + 2))
        Else
            GrafGlaser(MeseLista(lstMesi.SelectedIndex), picGlaser, VAP)
        End If

        ' The report's verdict: not required towards an unheated room, otherwise by bCond.
        Dim ris As Tuple(Of Char, Color, Font)
        If parete.BsupI = 0 And parete.BsupE = 1 Then
            ris = SetComparisonResult(2)
            lblCond.Text = "Verifica non richiesta"
        Else
            Select Case parete.bCond
                Case 0
                    ris = SetComparisonResult(1)
                    lblCond.Text = "Verifica superata: nessuna condensa interstiziale"
                Case 1
                    ris = SetComparisonResult(3)
                    lblCond.Text = "Condensa interstiziale che evapora entro l'anno"
                Case Else
                    ris = SetComparisonResult(0)
                    lblCond.Text = "Verifica non superata"
            End Select
        End If
        lblConfrCond.Text = ris.Item1
        lblConfrCond.ForeColor = ris.Item2
    End Sub

    Private Sub LstMesi_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstMesi.SelectedIndexChanged
        If lstMesi.SelectedIndex >= 0 Then
            parete.bSelGrafMese = CByte(MeseLista(lstMesi.SelectedIndex))
            GrafGlaser(parete.bSelGrafMese, picGlaser, VAP)
        End If
    End Sub

    ''' <summary>
    ''' A ticked month's diagram goes into the report (FrmRtfRep.ScriviCond reads bGrafMese).
    ''' </summary>
    Private Sub LstMesi_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles lstMesi.ItemCheck
        parete.bGrafMese(MeseLista(e.Index)) = Convert.ToByte(e.NewValue = CheckState.Checked)
    End Sub

    ''' <summary>
    ''' Mirror of FrmCond's "Indietro", which comes back here.
    ''' </summary>
    Private Sub BtnCond_Click(sender As Object, e As EventArgs) Handles btnCond.Click
        Me.Close()

        FrmCond.parete = parete
        FrmCond.Show()
    End Sub
End Class
