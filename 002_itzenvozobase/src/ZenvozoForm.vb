' Applies the colour scheme held in a ClsSistCol to a form and its controls, and fills monthly
' grids. ColForm colours the form and passes its controls to ColControlli, which descends through
' container controls. ValCella checks the value typed into a grid cell. MesiGrd builds one row per
' month, and ScriviRisClimaInt later writes into those rows by index. The grid must therefore be
' prepared first and must have at least ten columns.
Imports System.Drawing
Imports System.Windows.Forms

Public NotInheritable Class ZenvozoForm
    Public Shared Sub ColForm(ByRef frm As Form, icona As Drawing.Icon, frmCol As ClsSistCol)
        frm.BackColor = frmCol.ColSfondo
        frm.Icon = icona
        ColControlli(frm.Controls, frmCol)
    End Sub

    Public Shared Sub InitFormFiglio(ByRef frm As Form)
        frm.AutoScroll = True
        frm.ControlBox = False
        frm.WindowState = FormWindowState.Maximized
        frm.StartPosition = FormStartPosition.CenterScreen
    End Sub

    ''' <summary>
    ''' Only the container types in the last branch are descended into, so controls nested inside
    ''' any other container keep their own colours. Labels with a border style other than None or
    ''' Fixed3D are also left unchanged.
    ''' </summary>
    Private Shared Sub ColControlli(ByRef controlli As Control.ControlCollection, frmCol As ClsSistCol)
        With frmCol
            For Each ctl As Control In controlli
                If TypeOf ctl Is Button Then
                    ' The name test ignores letter case, so any button named btninfo followed by
                    ' anything gets a transparent background.
                    If ctl.Name.ToLower Like "btninfo*" Then
                        DirectCast(ctl, Button).BackColor = Color.Transparent
                    Else
                        DirectCast(ctl, Button).BackColor = .ColDett
                    End If
                    DirectCast(ctl, Button).ForeColor = .ColDettTesti

                ElseIf TypeOf ctl Is DataGridView Then
                    With DirectCast(ctl, DataGridView)
                        .EnableHeadersVisualStyles = False
                        .BackgroundColor = frmCol.ColSfondo
                        .ColumnHeadersDefaultCellStyle.BackColor = frmCol.ColDett
                        .RowHeadersDefaultCellStyle.BackColor = frmCol.ColDett
                        .ColumnHeadersDefaultCellStyle.ForeColor = frmCol.ColDettTesti
                        .RowHeadersDefaultCellStyle.ForeColor = frmCol.ColDettTesti

                        ' Body cells are reset to system colours, so that only the headers and the
                        ' selection carry the scheme.
                        DirectCast(ctl, DataGridView).DefaultCellStyle.BackColor = System.Drawing.SystemColors.Window
                        DirectCast(ctl, DataGridView).DefaultCellStyle.ForeColor = System.Drawing.SystemColors.ControlText
                        .DefaultCellStyle.SelectionBackColor = frmCol.ColSel
                        .DefaultCellStyle.SelectionForeColor = frmCol.ColSelTesti
                        .RowHeadersDefaultCellStyle.SelectionBackColor = frmCol.ColSel
                        .RowHeadersDefaultCellStyle.SelectionForeColor = frmCol.ColSelTesti

                        ' Editable cells are marked light yellow only when both the grid and the
                        ' column allow editing. A read-only grid leaves every column at the system
                        ' window colour.
                        If Not .ReadOnly Then
                            For Each col As DataGridViewColumn In .Columns
                                If Not col.ReadOnly Then
                                    col.DefaultCellStyle.BackColor = Color.LightYellow
                                End If
                            Next
                        End If
                    End With

                ElseIf TypeOf ctl Is Label Then
                    If DirectCast(ctl, Label).BorderStyle = BorderStyle.None Then
                        DirectCast(ctl, Label).BackColor = Color.Transparent
                        DirectCast(ctl, Label).ForeColor = frmCol.ColTesti
                    ElseIf DirectCast(ctl, Label).BorderStyle = BorderStyle.Fixed3D Then
                        DirectCast(ctl, Label).BackColor = .ColDett
                        DirectCast(ctl, Label).ForeColor = .ColDettTesti
                    End If

                ElseIf TypeOf ctl Is RadioButton Or TypeOf ctl Is CheckBox Then
                    ctl.BackColor = frmCol.ColSfondo
                    ctl.ForeColor = frmCol.ColTesti

                ElseIf TypeOf ctl Is GroupBox Or TypeOf ctl Is Panel Or TypeOf ctl Is TabControl Or
                TypeOf ctl Is TabPage Or TypeOf ctl Is TableLayoutPanel Or TypeOf ctl Is SplitContainer Or
                TypeOf ctl Is SplitterPanel Then
                    ctl.BackColor = frmCol.ColSfondo
                    ctl.ForeColor = frmCol.ColTesti
                    If ctl.Controls.Count > 0 Then ColControlli(ctl.Controls, frmCol)
                End If
            Next

        End With
    End Sub


    '--- controlla numero inserito in cella
    Public Shared Sub ValCella(ByRef cella As Object, Optional bInt As Byte = 0, Optional max As Double = -1, Optional min As Double = 0)
        ' Works on the value by reference. With bInt = 1 every non-digit is dropped; otherwise
        ' every character that is not a digit, point, comma or minus is dropped. If anything was
        ' dropped, the user is warned and the filtered text replaces the value. For example,
        ' "12a,5" becomes "12,5", and with bInt = 1 "-3" becomes "3". Text with no valid character
        ' becomes "0".
        Dim stringa As String, valido As String
        Dim c As Char

        If cella Is Nothing Then cella = "0"
        stringa = cella.ToString()
        valido = ""
        For i = 1 To stringa.Length
            c = stringa(i - 1)
            If bInt = 1 Then
                If Char.IsDigit(c) Then valido += c
            Else
                If Char.IsDigit(c) Or c = "." Or c = "," Or c = "-" Then valido += c
            End If
        Next

        If Not valido.Equals(stringa) Then
            MessageBox.Show("Inserire un valore numerico")
            If valido = "" Then valido = "0"
            cella = valido
        End If

        ' The range check runs only when min is below max, so with the defaults (max -1, min 0) it
        ' is skipped. A value out of range is replaced by the bound itself as a Double, not as
        ' text.
        If min < max Then
            If Val(ZenvozoUtil.VirgPunto(cella.ToString())) < min Then
                MessageBox.Show("Il numero deve essere ≥ " & min.ToString)
                cella = min
            End If
            If Val(ZenvozoUtil.VirgPunto(cella.ToString())) > max Then
                MessageBox.Show("Il numero deve essere ≤ " & max.ToString)
                cella = max
            End If
        End If
    End Sub

    '--- Mesi grid
    Public Shared Sub MesiGrd(ByRef grd As DataGridView, bTot As Byte)
        With grd
            ' Assumes an empty grid: the new rows then sit at indexes 0 to 11, and row m - 1 gets
            ' the header for month m.
            .Rows.Add(12)
            For m = 1 To 12
                .Rows(m - 1).HeaderCell.Value = ZenvozoUtil.Mese(m)
            Next

            ' With bTot = 1, a thirteenth row at index 12 holds the annual total and is shaded
            ' grey.
            If bTot = 1 Then
                .Rows.Add()
                .Rows(12).HeaderCell.Value = "ANNUALE"
                .Rows(12).DefaultCellStyle.BackColor = Color.LightGray
            End If

            .CurrentCell = Nothing
        End With
    End Sub

    '--- posizione label dentro DataGrid
    Public Sub PosLblGrd(lbl As Label, grd As DataGridView, n As Integer)
        ' Moves lbl so that its left edge lines up with column n, in the coordinates of the grid's
        ' parent, so lbl must share that parent. The position is the grid's left, plus the
        ' row-header width, plus the widths of the visible columns 0 to n-1, minus the horizontal
        ' scroll. For example, Left 10, headers 40 and visible widths 60 and 80 with n = 2 give
        ' 190, or 140 when scrolled by 50.
        With grd
            Dim pos As Integer = .Left + .RowHeadersWidth
            For i = 0 To n - 1
                If .Columns(i).Visible Then
                    pos += .Columns(i).Width
                End If
            Next
            pos -= grd.HorizontalScrollingOffset
            lbl.Left = pos
        End With
        lbl.BackColor = grd.ColumnHeadersDefaultCellStyle.BackColor
    End Sub

    Public Shared Sub ScriviRisClimaInt(ByRef cli As ClsClima, ByRef condInt As ClsCondSup, ByRef grd As DataGridView, ByRef pnl As Panel)
        ' The note panel is hidden first and shown again only if some month's factor reaches 1, so
        ' it reflects this call alone.
        pnl.Visible = False

        With grd
            For im = 1 To 12
                With .Rows(im - 1)
                    .Cells(0).Value = cli.Te(im).ToString("0.0")
                    .Cells(1).Value = cli.Press(im).ToString("0")

                    .Cells(2).Value = condInt.Ti(im).ToString("0.0")
                    .Cells(3).Value = condInt(im).ToString("0")
                    .Cells(4).Value = (100 * condInt.URi(im)).ToString("0.0")

                    .Cells(5).Value = condInt.Psat80(im).ToString("0")
                    .Cells(6).Value = condInt.TsupMin80(im).ToString("0.0")
                    .Cells(7).Value = condInt.TsupMin100(im).ToString("0.0")

                    ' A value at or beyond ±1000 is shown as "-". Inside that range, a factor of 1
                    ' or more is shown in red with an asterisk, so 1.0234 becomes "1.023*". The
                    ' black branch resets any colour left by an earlier fill of the same grid.
                    If condInt.FattTemp80(im) > -1000 And condInt.FattTemp80(im) < 1000 Then
                        .Cells(8).Value = condInt.FattTemp80(im).ToString("0.000")
                        If condInt.FattTemp80(im) >= 1 Then
                            .Cells(8).Style.ForeColor = Color.Red
                            .Cells(8).Value = .Cells(8).Value.ToString & "*"
                            pnl.Visible = True
                        Else
                            .Cells(8).Style.ForeColor = Color.Black
                        End If
                    Else
                        .Cells(8).Value = "-"
                    End If

                    If condInt.FattTemp100(im) > -1000 And condInt.FattTemp100(im) < 1000 Then
                        .Cells(9).Value = condInt.FattTemp100(im).ToString("0.000")
                        If condInt.FattTemp100(im) >= 1 Then
                            .Cells(9).Style.ForeColor = Color.Red
                            .Cells(9).Value = .Cells(9).Value.ToString & "*"
                            pnl.Visible = True
                        Else
                            .Cells(9).Style.ForeColor = Color.Black
                        End If
                    Else
                        .Cells(9).Value = "-"
                    End If
                End With
            Next

            ' Every result cell is set to white, then the IndMese100 row turns lemon chiffon and
            ' the IndMese80 row yellow. An index of 0 or less marks no month. When both indexes
            ' name the same month, yellow shows because it is applied last.
            For i = 0 To 9
                For m = 1 To 12
                    .Rows(m - 1).Cells(i).Style.BackColor = Color.White
                Next
                If condInt.IndMese100 > 0 Then .Rows(condInt.IndMese100 - 1).Cells(i).Style.BackColor = Color.LemonChiffon
                If condInt.IndMese80 > 0 Then .Rows(condInt.IndMese80 - 1).Cells(i).Style.BackColor = Color.Yellow
            Next
        End With
        grd.CurrentCell = Nothing
    End Sub


End Class
