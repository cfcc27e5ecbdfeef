' Shows the layers of the wall held in parete in a grid, one row per material, with its dynamic
' hygrothermal data, and lets the user edit each layer. Every activation of the form calls Carica,
' which clears the grid and rebuilds it through ScriviRiga. Clicking the "Modifica" column opens
' FrmCarDinaMat on a copy of that layer's data and writes the result back into parete. Resizing
' the grid gives column 1 whatever width the other columns leave.
Imports it.zenvozo.base

Public Class FrmCarDina
    ''' <summary>
    ''' Must be assigned before the form is first activated, because Carica reads its materiali list
    ''' on every activation; edits made elsewhere therefore appear whenever the form regains focus.
    ''' </summary>
    Public parete As ClsParetePan
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        ColForm(Me, My.Resources.RW, applCol)

    End Sub

    Private Sub FrmCarDina_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Carica()
    End Sub
    Private Sub Carica()
        GrdStrati.Rows.Clear()
        If parete.materiali.Count = 0 Then
            Exit Sub
        End If
        ' All rows are added in one call so that row Index-1 already exists when ScriviRiga(Index)
        ' indexes it; Index is 1-based and maps to row and material Index-1.
        GrdStrati.Rows.Add(parete.materiali.Count)

        For i As Integer = 1 To parete.materiali.Count
            ScriviRiga(i)
        Next
    End Sub
    Private Sub ScriviRiga(Index As Integer)
        Dim mat As ClsMateriale = parete.materiali(Index - 1)
        Dim RGr As DataGridViewRow = GrdStrati.Rows(Index - 1)

        Dim col As Color = Colore(mat.cat)

        RGr.HeaderCell.Value = Index.ToString
        RGr.Cells(0).Style.BackColor = col
        RGr.Cells(0).Value = mat.cat
        If mat.bUte = 1 Then
            RGr.Cells(1).Style.ForeColor = Color.Blue
        Else
            RGr.Cells(1).Style.ForeColor = applCol.ColTesti
        End If
        RGr.Cells(1).Value = mat.descr
        RGr.Cells(2).Value = mat.CarDina.LambdaD.ToString("0.000")
        RGr.Cells(3).Value = mat.CarDina.Ft.ToString("0.0000")
        RGr.Cells(4).Value = mat.CarDina.Fw.ToString("0.0")
        ' A Mu of -1 is shown as the text "var" instead of a number.
        If mat.Mu = -1 Then
            RGr.Cells(5).Value = "var"
        Else
            RGr.Cells(5).Value = mat.Mu.ToString("0")
        End If
        RGr.Cells(6).Value = mat.CarDina.W100.ToString("0.000")
        RGr.Cells(7).Value = mat.CarDina.Wrif.ToString("0.000")
        If mat.CarDina.TipoUM = 1 Then
            RGr.Cells(8).Value = "kg/kg"
        Else
            RGr.Cells(8).Value = "m³/m³"
        End If
        ' UrRif is held as a fraction, so 0.8 is displayed as 80.
        RGr.Cells(9).Value = (mat.CarDina.UrRif * 100).ToString("0")
        RGr.Cells(10).Value = "Modifica"
    End Sub

    Private Sub GrdStrati_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles GrdStrati.CellClick
        ' Only column 10 holds the "Modifica" text; clicks on other columns or on the header row
        ' (RowIndex -1) are ignored.
        If e.ColumnIndex <> 10 OrElse e.RowIndex < 0 Then
            Exit Sub
        End If
        With My.Forms.FrmCarDinaMat
            .btnIns.Text = "OK"
            .btnIns.Width = 80
            ' The dialog works on a clone, so the material's own data changes only through the
            ' write-back below.
            .CarDina = parete.materiali(e.RowIndex).CarDina.Clone
            .ShowDialog()
            ' Only a nonzero Fw after the dialog is written back and redrawn, the layer taking the
            ' design lambda when a declared one was given; otherwise the material keeps its previous data.
            If .CarDina.Fw <> 0 Then
                parete.materiali(e.RowIndex).CarDina = .CarDina.Clone
                If .CarDina.LambdaD > 0 Then parete.materiali(e.RowIndex).Lambda = .CarDina.LambdaP
                ScriviRiga(e.RowIndex + 1)
            End If
        End With

    End Sub
    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click
        Me.Close()
    End Sub

    Private Sub GrdStrati_Resize(sender As Object, e As EventArgs) Handles GrdStrati.Resize
        ' Column 1 gets the width left after the row header, column 0, columns 2 to 10 and a
        ' 20-pixel margin, with a floor of 100. For example, a 900-wide grid with a 40 header, a
        ' 60 column 0 and 600 for columns 2 to 10 leaves 180.
        Dim iLen As Integer = GrdStrati.Width - GrdStrati.RowHeadersWidth - GrdStrati.Columns(0).Width - 20
        For i As Integer = 2 To 10
            iLen -= GrdStrati.Columns(i).Width
        Next
        If iLen < 100 Then iLen = 100
        GrdStrati.Columns(1).Width = iLen
    End Sub
End Class
