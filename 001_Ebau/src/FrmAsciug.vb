' Shows how a wall dries out once one of its layers is marked as wet. When the form is activated
' it builds a ClsGlaser from the wall in parete, draws the moisture chart and the wall with its
' interfaces, and fills the layer list. Choosing a layer makes it the wet layer, reruns
' CalcTempoAsciug, and then refreshes the monthly grid, the drying-time label and the drawings.
' VAP is shared between the activation code and the change handler, and bLoading controls whether
' that handler runs.
Imports it.zenvozo.base

Public Class FrmAsciug
    ''' <summary>
    ''' Stays True only until Load or Activated runs: under Mono an MDI child's first Activated comes
    ''' before Load, and the selection set in Activated must reach the change handler.
    ''' </summary>
    Private bLoading As Boolean = True
    ''' <summary>
    ''' Replaced by a new instance from parete on every activation; the change handler works on that
    ''' current instance.
    ''' </summary>
    Private VAP As ClsGlaser
    ''' <summary>
    ''' Must be set by the caller before the form is first activated, because Activated passes it to
    ''' the ClsGlaser constructor.
    ''' </summary>
    Public parete As ClsParetePan

    Private Sub FrmAsciug_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        VAP = New ClsGlaser(parete)
        lblTempo.Visible = False
        GrafCond(VAP)
        Grafico(picInterf, VAP.Parete, 10, 10, 10, 20, 1, "", 0, 0, 1)
        GrafInterf(picInterf, VAP, 10, 10, 10, 20)
        With cboStrati.Items
            .Clear()
            ' List entries are numbered from 1 while materiali is zero-based, hence Item(i - 1).
            For i As Integer = 1 To CType(VAP.Parete, ClsPareteBase).materiali.Count
                .Add(i & " - " & CType(VAP.Parete, ClsPareteBase).materiali.Item(i - 1).descr)
            Next i
        End With
        ' The flag is cleared before SelectedIndex is set so that the change handler fills the
        ' grid and label. Clear left the index at -1, so assigning any valid index raises the
        ' event; for example, indBagnato 3 selects the third entry.
        bLoading = False
        cboStrati.SelectedIndex = VAP.Parete.indBagnato - 1
    End Sub

    Private Sub FrmAsciug_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        bLoading = False
    End Sub
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        Inizializza(Me)
        lblTempo.ForeColor = Color.White

        With grdCond
            ' A hidden, frozen, read-only first column; the 12 rows carry month names in their
            ' header cells.
            .Columns.Add("Mesi", "")
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Columns(0).Frozen = True
            .Columns(0).ReadOnly = True
            .Columns(0).Width = 60
            .Columns(0).Visible = False
            .Rows.Add(12)
            ' Rows start at month 10: i = 0 gives 10, i = 2 gives 12, i = 3 gives 1, and i = 11
            ' gives 9.
            For i As Integer = 0 To 11
                Dim m As Integer
                If i < 3 Then
                    m = i + 10
                Else
                    m = i - 2
                End If
                .Rows(i).HeaderCell.Value = ZenvozoUtil.Mese(m)
            Next i
        End With

    End Sub

    Sub GrafCond(ByVal VAP As ClsGlaser)
        Dim x0 As Single, y0, y1 As Single, x1 As Single
        Dim Pn As Pen, ColLinea As Brush
        Dim Colore As Color, ColoreL As Brush
        Dim i As Integer, j As Integer, k As Integer, R As Integer
        Dim interf As ClsInterfaccia

        Dim dimFont As Single = 7.5
        ' Everything is drawn on an off-screen bitmap, which is then handed to picCond; the bitmap
        ' is not disposed here because it becomes the PictureBox image.
        Dim objBM As New Bitmap(picCond.ClientSize.Width, picCond.ClientSize.Height)
        Dim w As Graphics = Graphics.FromImage(objBM)
        Dim ColBack As Brush = New SolidBrush(Me.BackColor)
        Dim Pn1 As New Pen(Color.Black, 0.3)
        Dim sf As StringFormat = CType(StringFormat.GenericDefault.Clone(), StringFormat)
        Dim rect As Rectangle
        Dim Fnt As New Font("MS Sans Serif", dimFont, FontStyle.Regular)
        Dim dimRetD As Integer = 300
        Dim dimRetV As Integer = 150
        Dim bordoSx As Integer = 30
        Dim bordoAlto As Integer = 30
        Dim posYL As Integer = bordoAlto
        Dim top As Integer
        Dim Ma As Single
        Dim delY As Single
        Dim delX As Single
        Dim legY As Single
        Dim legX As Single
        Dim y As Double

        ' Fills MaMax, NrMesi and each interface's Ma series, which everything below reads.
        VAP.CalcTempoAsciug()
        'esegue analisi mensile
        y = Math.Round(VAP.MaMax, 1)
        Do While y < VAP.MaMax
            y = y + 0.1
        Loop
        If y < 1 Then y = 1
        w.FillRectangle(ColBack, 0, 0, picCond.ClientSize.Width, picCond.ClientSize.Height)
        rect = New Rectangle(bordoSx, bordoAlto, dimRetD, dimRetV)
        w.FillRectangle(Brushes.White, rect)
        rect = New Rectangle(bordoSx, bordoAlto, dimRetD, dimRetV)
        w.DrawRectangle(Pn1, rect)
        legY = dimRetV / 5
        ' Pixels per month. NrMesi 0 means more than ten years (see the label text), so 120 months
        ' are spread over the width: 300 / 120 = 2.5 px.
        If VAP.NrMesi = 0 Then
            legX = dimRetD / 120
        Else
            legX = dimRetD / VAP.NrMesi
        End If

        sf.Alignment = StringAlignment.Far
        If y > 0 Then
            Pn = New Pen(New SolidBrush(ColGrigio))
            For i = 1 To 4
                ' Despite its name, delX holds a vertical position here: four horizontal lines at
                ' fifths of the height. With y = 1.3 they are labelled 260, 520, 780 and 1040,
                ' with 1300 at the top.
                delX = bordoAlto + dimRetV - legY * i
                x0 = bordoSx
                x1 = bordoSx + dimRetD
                w.DrawLine(Pn, x0, delX, x1, delX)
                w.DrawString(((1000 * i) * y / 5).ToString("0"), Fnt, Brushes.Black, bordoSx, delX - Fnt.Height / 2, sf)
            Next
            w.DrawString((1000 * y).ToString("0"), Fnt, Brushes.Black, bordoSx, bordoAlto - Fnt.Height / 2, sf)

            'scale di tempo
            sf.Alignment = StringAlignment.Center
            Dim n As Integer
            n = VAP.NrMesi
            If n = 0 Then n = 120
            w.DrawString("[g/m²]", Fnt, Brushes.Black, bordoSx - 15, bordoAlto + dimRetV - 15, sf)
            ' Below 24 months there is one tick per month; otherwise there are yearly ticks, drawn
            ' only for years that fit within n months.
            If n < 24 Then
                w.DrawString("[Mesi]", Fnt, Brushes.Black, bordoSx, bordoAlto + dimRetV, sf)
                For i = 1 To n
                    delX = bordoSx + legX * i
                    w.DrawLine(Pn, delX, bordoAlto, delX, bordoAlto + dimRetV)
                    w.DrawString(i.ToString, Fnt, Brushes.Black, delX, bordoAlto + dimRetV, sf)
                Next
            Else
                w.DrawString("[Anni]", Fnt, Brushes.Black, bordoSx, bordoAlto + dimRetV, sf)
                For i = 1 To 10
                    delX = bordoSx + 12 * legX * i
                    If i * 12 <= n Then
                        w.DrawLine(Pn, delX, bordoAlto, delX, bordoAlto + dimRetV)
                        w.DrawString(i.ToString, Fnt, Brushes.Black, delX, bordoAlto + dimRetV, sf)
                    End If
                Next
            End If
            'interfacce
            sf.Alignment = StringAlignment.Near
            ' The first and last interfaces are skipped, and only those with bCond set are
            ' plotted. k counts the plotted ones to pick a colour (black from the fifth on), and
            ' posYL stacks their legend entries downward.
            For i = 2 To VAP.interfacce.Count - 1
                Pn1.Width = 2
                interf = VAP.interfacce.Item(i - 1)
                If interf.bCond Then
                    k = k + 1
                    Select Case k
                        Case 1
                            Pn1.Color = ColRosso
                        Case 2
                            Pn1.Color = ColAzzurro
                        Case 3
                            Pn1.Color = ColGrigio
                        Case 4
                            Pn1.Color = ColVerde
                        Case Else
                            Pn1.Color = Color.Black
                    End Select
                    posYL = posYL + (Fnt.Height + 4)
                    x0 = bordoSx
                    ' Ma(0) is the starting value and Ma(1..n) are the month ends, so each plotted
                    ' interface needs at least n + 1 values. Heights scale against the rounded top
                    ' y.
                    y0 = bordoAlto + dimRetV - interf.Ma(0) * dimRetV / y
                    ColoreL = New SolidBrush(Pn1.Color)
                    w.DrawString("Interfaccia " & i - 1, Fnt, ColoreL, bordoSx + dimRetD + 61, posYL - Fnt.GetHeight / 2, sf)
                    w.DrawLine(Pn1, bordoSx + dimRetD + 30, posYL, bordoSx + dimRetD + 60, posYL)
                    For j = 1 To n
                        delX = x0 + legX
                        delY = bordoAlto + dimRetV - interf.Ma(j) * dimRetV / y
                        w.DrawLine(Pn1, x0, y0, delX, delY)
                        x0 = delX
                        y0 = delY
                    Next
                End If
            Next i
        End If

        ' The limit line appears only when the peak reaches MaLim; its label is the fixed text
        ' "500".
        If VAP.MaMax >= MaLim Then
            Pn1.Width = 2
            Pn1.Color = ColRosso
            y0 = bordoAlto + dimRetV - MaLim * dimRetV / y
            w.DrawLine(Pn1, bordoSx, y0, bordoSx + dimRetD, y0)
            Pn1.Width = 2
            w.DrawString("500", Fnt, New SolidBrush(Pn1.Color), bordoSx + dimRetD + 4, y0 - Fnt.Height / 2, sf)
        End If

        w.Flush()
        picCond.Image = objBM
        w.Flush()

        w.Dispose()
        Pn1.Dispose()
        Fnt.Dispose()

    End Sub

    Private Sub CboStrati_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboStrati.SelectedIndexChanged
        ' Skips events raised while list or index changes happen during loading, and the -1 index
        ' that follows Clear.
        If Not bLoading AndAlso cboStrati.SelectedIndex >= 0 Then
            ' The list index is zero-based while indBagnato counts from 1.
            VAP.Parete.indBagnato = cboStrati.SelectedIndex + 1
            VAP.CalcTempoAsciug()
            ScriviCond(grdCond, VAP, True)
            lblTempo.Visible = True
            ' Zero months is the result used for drying longer than ten years, matching the
            ' 120-month axis in GrafCond.
            If VAP.NrMesi = 0 Then
                lblTempo.Text = ("Tempo di asciugatura maggiore di 10 anni")
                lblTempo.BackColor = ColRosso
            Else
                lblTempo.Text = "Tempo di asciugatura: " & VAP.NrMesi & " mesi"
                lblTempo.BackColor = ColVerde
            End If

            GrafCond(VAP)
            ' Unlike Activated, this handler also calls GrafBagnato with the chosen layer index,
            ' after the wall and interfaces are redrawn.
            Grafico(picInterf, VAP.Parete, 10, 10, 10, 20, 0, "", 0, 0, 1)
            GrafInterf(picInterf, VAP, 10, 10, 10, 20)
            GrafBagnato(picInterf, VAP.Parete, VAP.Parete.indBagnato, 10, 10, 10, 20)
        End If
    End Sub

    Private Sub BtnAsciug_Click(sender As Object, e As EventArgs) Handles btnInfoAsciug.Click
        frmInfoAsciug.ShowDialog(Me)
    End Sub
End Class
