' Edits the dynamic material properties held in the public CarDina object, which stays readable by
' the caller after the form closes. Each input box or the material combo writes its parsed value
' into CarDina (text goes through VirgPunto before Val), and some handlers also refresh the
' LambdaP label. Disegna then redraws three charts. Each chart is drawn into an off-screen bitmap,
' and a copy is handed to its picture box. Carica pushes CarDina back into the controls on every
' activation, which re-fires the same handlers.
Imports it.zenvozo.base
Public Class FrmCarDinaMat
    Public CarDina As New ClsCarDinaMat()

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        ColForm(Me, My.Resources.RW, applCol)
    End Sub
    ''' <summary>
    ''' Which field is zeroed depends on btnIns's caption: when it reads "OK", Fw is set to 0,
    ''' otherwise LambdaD is.
    ''' </summary>
    Private Sub BtnAnn_Click(sender As Object, e As EventArgs) Handles btnAnn.Click
        If btnIns.Text = "OK" Then
            CarDina.Fw = 0
        Else
            CarDina.LambdaD = 0
        End If

        Close()
    End Sub
    ''' <summary>
    ''' Every typed character is replaced by whatever Reali returns for it, so these boxes accept
    ''' only what that filter lets through.
    ''' </summary>
    Private Sub Txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTprog.KeyPress, txtLambdaD.KeyPress, txtFt.KeyPress
        e.KeyChar = Reali(e.KeyChar)
    End Sub

    ''' <summary>
    ''' TextChanged also fires when Carica or code sets the text, so reloading the form recomputes
    ''' LambdaP and redraws as well.
    ''' </summary>
    Private Sub TxtLambdaD_TextChanged(sender As Object, e As EventArgs) Handles txtLambdaD.TextChanged
        CarDina.LambdaD = Val(VirgPunto(txtLambdaD.Text))
        lblLambdaP.Text = CarDina.LambdaP.ToString("0.0000")
        Disegna()
    End Sub
    ''' <summary>
    ''' Ft is written back only on KeyUp, so assigning txtFt.Text from code (in Carica or the combo
    ''' handler) does not update CarDina.Ft.
    ''' </summary>
    Private Sub TxtFt_KeyUp(sender As Object, e As KeyEventArgs) Handles txtFt.KeyUp
        CarDina.Ft = Val(VirgPunto(txtFt.Text))
        lblLambdaP.Text = CarDina.LambdaP.ToString("0.0000")
        Disegna()
    End Sub

    ''' <summary>
    ''' SelectedIndex is zero-based and Tipo one-based: index 0 gives Tipo 1, and no selection (-1)
    ''' gives Tipo 0.
    ''' </summary>
    Private Sub CboMat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboMat.SelectedIndexChanged
        Dim UmisMat As String
        CarDina.Tipo = cboMat.SelectedIndex + 1
        ' Writing these boxes fires their TextChanged handlers, which store the values back into
        ' CarDina, so each one is written back as displayed.
        txtFt.Text = CarDina.Ft.ToString()
        lblW50.Text = CarDina.W50.ToString("0.000")
        lblW80.Text = CarDina.W80.ToString("0.000")
        txtW100.Text = CarDina.W100.ToString()
        ' UrRif is kept as a fraction but shown as a percentage, so 0.65 is displayed as 65 and
        ' the TextChanged handler divides it back by 100.
        txtUrRif.Text = (CarDina.UrRif * 100).ToString()
        txtWrif.Text = CarDina.Wrif.ToString()
        ' Only TipoUM = 1 means mass per mass; any other value is labelled as volume per volume.
        If CarDina.TipoUM = 1 Then
            UmisMat = "kg/kg"
        Else
            UmisMat = "m³/m³"
        End If
        lblUmis100.Text = UmisMat
        lblUmis50.Text = UmisMat
        lblUmis80.Text = UmisMat
        lblUmisRif.Text = UmisMat
        txtFw.Text = CarDina.Fw.ToString()
        Disegna()
        lblLambdaP.Text = CarDina.LambdaP.ToString("0.0000")
    End Sub
    ''' <summary>
    ''' Plots CarDina.W against relative humidity from 0 to 100 %, scaled so that W100 reaches the
    ''' top of the plot area.
    ''' </summary>
    Private Sub DisegnaUrW()
        Dim Pnn As New Pen(Color.Black, 0.3)
        Dim BckgBrush As Brush = New SolidBrush(BackColor)
        Dim DimTxt As Single = 7.5
        Dim bordo As Integer = 30
        Dim Lrett, Hrett As Integer
        Dim Fnt As Font
        Dim strF As StringFormat
        Dim bmp As Bitmap
        Dim Xs, Ys, Xa, Ya As Single
        Dim i As Integer
        Dim dx As Single
        Dim dy As Single
        Dim PasX As Integer
        Dim W As Double

        ' The plot area leaves a 30-pixel margin on each side, so a 360×260 box gives a 300×200
        ' area.
        Lrett = picUR.ClientSize.Width - 2 * bordo
        Hrett = picUR.ClientSize.Height - 2 * bordo
        Fnt = New Font("MS Sans Serif", DimTxt, FontStyle.Regular)
        strF = StringFormat.GenericDefault.Clone
        bmp = New Bitmap(picUR.ClientSize.Width, picUR.ClientSize.Height)
        Dim MyG As Graphics = Graphics.FromImage(bmp)
        strF.Alignment = StringAlignment.Near
        MyG.FillRectangle(BckgBrush, 0, 0, picUR.ClientSize.Width, picUR.ClientSize.Height)
        MyG.FillRectangle(Brushes.White, bordo, bordo, Lrett, Hrett)
        Pnn.Color = Color.Blue
        dx = Lrett / 5
        dy = Hrett / 5

        For i = 1 To 4
            MyG.DrawLine(Pnn, bordo + dx * i, bordo, bordo + dx * i, bordo + Hrett)
            MyG.DrawLine(Pnn, bordo, bordo + dy * i, bordo + Lrett, bordo + dy * i)

            MyG.DrawString((i * 20).ToString() & "%", Fnt, Brushes.Black, bordo / 2 + dx * i, bordo + Hrett, strF) 'ascisse
            ' Y labels are fifths of W100; with W100 = 0.5 they read 0.100, 0.200, 0.300 and
            ' 0.400.
            MyG.DrawString((i * CarDina.W100 / 5).ToString("0.000"), Fnt, Brushes.Black, 0, bordo / 2 + Hrett - dy * i, strF) 'ordinate
        Next i

        ' W100 divides every Y value below, so when it is zero the curve is skipped and the
        ' picture box keeps its previous image.
        If CarDina.W100 <> 0 Then
            Pnn = New Pen(Color.Black, 3)
            Xa = bordo
            Ya = bordo + Hrett
            PasX = 20
            W = 0
            ' Twenty segments are drawn: with Lrett = 300 each is 15 px wide, while W advances by
            ' 0.05 from 0 up to 1.
            For i = 1 To PasX
                Xs = Xa + Lrett / PasX
                W += 1 / PasX
                Ys = bordo + Hrett - (CarDina.W(W) * Hrett / CarDina.W100)
                MyG.DrawLine(Pnn, Xa, Ya, Xs, Ys)
                Xa = Xs
                Ya = Ys
            Next i
            Pnn.Width = 1
            Pnn.Color = Color.Black
            MyG.DrawRectangle(Pnn, bordo, bordo, Lrett, Hrett)
            MyG.Flush()
            ' A clone is passed because bmp itself is disposed a few lines later.
            ZenvozoGraf.CambiaImmagine(picUR, bmp.Clone())
        End If
        MyG.Dispose()
        Pnn.Dispose()
        Fnt.Dispose()
        bmp.Dispose()
        BckgBrush.Dispose()
    End Sub
    ''' <summary>
    ''' Plots LambdaProg at the design humidity UrProg against temperature from 0 to 80 °C, scaled
    ''' so that the value at 80 °C reaches the top.
    ''' </summary>
    Private Sub DisegnaTLam()
        Dim Pnn As New Pen(Color.Black, 0.3)
        Dim BckgBrush As Brush = New SolidBrush(BackColor)
        Dim DimTxt As Single = 7.5
        Dim bordo As Integer = 30
        Dim Lrett, Hrett As Integer
        Dim Fnt As Font
        Dim strF As StringFormat
        Dim bmp As Bitmap
        Dim Xs, Ys, Xa, Ya As Single
        Dim Tmin, Tmax As Double
        Dim i As Integer
        Dim dx As Single
        Dim dy As Single
        Dim PasX As Integer
        Dim T As Double

        Lrett = picT.ClientSize.Width - 2 * bordo
        Hrett = picT.ClientSize.Height - 2 * bordo
        Fnt = New Font("MS Sans Serif", DimTxt, FontStyle.Regular)
        strF = StringFormat.GenericDefault.Clone
        bmp = New Bitmap(picT.ClientSize.Width, picT.ClientSize.Height)
        Dim MyG As Graphics = Graphics.FromImage(bmp)
        strF.Alignment = StringAlignment.Near
        MyG.FillRectangle(BckgBrush, 0, 0, picT.ClientSize.Width, picT.ClientSize.Height)
        MyG.FillRectangle(Brushes.White, bordo, bordo, Lrett, Hrett)
        Tmin = 0
        Tmax = 80
        Pnn.Color = Color.Blue
        dx = Lrett / 5
        dy = Hrett / 5

        For i = 1 To 4
            MyG.DrawLine(Pnn, bordo + dx * i, bordo, bordo + dx * i, bordo + Hrett)
            MyG.DrawLine(Pnn, bordo, bordo + dy * i, bordo + Lrett, bordo + dy * i)
            'Scrive i valori della scala
            MyG.DrawString((Tmin + i * (Tmax - Tmin) / 5).ToString() & "°C", Fnt, Brushes.Black, bordo / 2 + dx * i, bordo + Hrett, strF) 'ascisse
            ' Y labels are fifths of the value at Tmax, which is also the divisor for every point
            ' below.
            MyG.DrawString((i * CarDina.LambdaProg(Tmax, CarDina.UrProg, 0, 0, 0) / 5).ToString("0.000"), Fnt, Brushes.Black, 0, bordo / 2 + Hrett - dy * i, strF) 'ordinate
        Next i

        ' A zero value at Tmax would divide by zero, so no curve is drawn and the old image stays.
        If CarDina.LambdaProg(Tmax, CarDina.UrProg, 0, 0, 0) <> 0 Then
            Pnn = New Pen(Color.Black, 3)
            Xa = bordo
            PasX = 20
            T = Tmin
            CarDina.B()
            ' The first point is computed at T = 0 instead of sitting on the baseline, because the
            ' value there need not be zero.
            Ya = bordo + Hrett - CarDina.LambdaProg(T, CarDina.UrProg, 0, 0, 0) * Hrett / CarDina.LambdaProg(Tmax, CarDina.UrProg, 0, 0, 0)

            For i = 1 To PasX
                Xs = Xa + Lrett / PasX
                ' The 80 here must match Tmax: with 20 steps T advances 4 °C each time and ends
                ' exactly at Tmax.
                T += 80 / PasX
                Ys = bordo + Hrett - CarDina.LambdaProg(T, CarDina.UrProg, 0, 0, 0) * Hrett / CarDina.LambdaProg(Tmax, CarDina.UrProg, 0, 0, 0)
                MyG.DrawLine(Pnn, Xa, Ya, Xs, Ys)
                Xa = Xs
                Ya = Ys
            Next i
            Pnn.Width = 1
            Pnn.Color = Color.Black
            MyG.DrawRectangle(Pnn, bordo, bordo, Lrett, Hrett)
            MyG.Flush()
            ZenvozoGraf.CambiaImmagine(picT, bmp.Clone())
        End If
        MyG.Dispose()
        Pnn.Dispose()
        Fnt.Dispose()
        bmp.Dispose()
        BckgBrush.Dispose()
    End Sub
    ''' <summary>
    ''' Plots LambdaProg at the design temperature Tprog against moisture fraction from 0 to 1,
    ''' scaled so that the value at full moisture reaches the top.
    ''' </summary>
    Private Sub DisegnaWLam()
        Dim Pnn As New Pen(Color.Black, 0.3)
        Dim BckgBrush As Brush = New SolidBrush(BackColor)
        Dim DimTxt As Single = 7.5
        Dim bordo As Integer = 30
        Dim Lrett, Hrett As Integer
        Dim Fnt As Font
        Dim strF As StringFormat
        Dim bmp As Bitmap
        Dim Xs, Ys, Xa, Ya As Single
        Dim i As Integer
        Dim dx As Single
        Dim dy As Single
        Dim PasX As Integer
        Dim W As Double

        Lrett = picW.ClientSize.Width - 2 * bordo
        Hrett = picW.ClientSize.Height - 2 * bordo
        Fnt = New Font("MS Sans Serif", DimTxt, FontStyle.Regular)
        strF = StringFormat.GenericDefault.Clone
        bmp = New Bitmap(picW.ClientSize.Width, picW.ClientSize.Height)
        Dim MyG As Graphics = Graphics.FromImage(bmp)
        strF.Alignment = StringAlignment.Near
        MyG.FillRectangle(BckgBrush, 0, 0, picW.ClientSize.Width, picW.ClientSize.Height)
        MyG.FillRectangle(Brushes.White, bordo, bordo, Lrett, Hrett)
        Pnn.Color = Color.Blue
        dx = Lrett / 5
        dy = Hrett / 5

        For i = 1 To 4
            MyG.DrawLine(Pnn, bordo + dx * i, bordo, bordo + dx * i, bordo + Hrett)
            MyG.DrawLine(Pnn, bordo, bordo + dy * i, bordo + Lrett, bordo + dy * i)

            MyG.DrawString((i * 20).ToString() & "%", Fnt, Brushes.Black, bordo / 2 + dx * i, bordo + Hrett, strF) 'ascisse
            ' The X labels show the moisture fraction as a percentage, while LambdaProg receives
            ' it as 0–1.
            MyG.DrawString((i * CarDina.LambdaProg(CarDina.Tprog, 1, 0, 0, 0) / 5).ToString("0.000"), Fnt, Brushes.Black, 0, bordo / 2 + Hrett - dy * i, strF) 'ordinate
        Next i

        If CarDina.LambdaProg(CarDina.Tprog, 1, 0, 0, 0) <> 0 Then
            Pnn = New Pen(Color.Black, 3)
            Xa = bordo
            Ya = bordo + Hrett
            PasX = 20
            W = 0
            CarDina.B()
            ' This overrides the baseline start set a few lines up, since the value at W = 0 can
            ' be above zero.
            Ya = bordo + Hrett - CarDina.LambdaProg(CarDina.Tprog, W, 0, 0, 0) * Hrett / CarDina.LambdaProg(CarDina.Tprog, 1, 0, 0, 0)
            For i = 1 To PasX
                Xs = Xa + Lrett / PasX
                W += 1 / PasX
                Ys = bordo + Hrett - CarDina.LambdaProg(CarDina.Tprog, W, 0, 0, 0) * Hrett / CarDina.LambdaProg(CarDina.Tprog, 1, 0, 0, 0)
                MyG.DrawLine(Pnn, Xa, Ya, Xs, Ys)
                Xa = Xs
                Ya = Ys
            Next i
            Pnn.Width = 1
            Pnn.Color = Color.Black
            MyG.DrawRectangle(Pnn, bordo, bordo, Lrett, Hrett)
            MyG.Flush()
            ZenvozoGraf.CambiaImmagine(picW, bmp.Clone())
        End If
        MyG.Dispose()
        Pnn.Dispose()
        Fnt.Dispose()
        bmp.Dispose()
        BckgBrush.Dispose()
    End Sub
    Private Sub TxtT_TextChanged(sender As Object, e As EventArgs) Handles txtTprog.TextChanged
        CarDina.Tprog = Val(VirgPunto(txtTprog.Text))
        lblLambdaP.Text = CarDina.LambdaP.ToString("0.0000")
        Disegna()
    End Sub

    ''' <summary>
    ''' Closes without changing CarDina, so the caller sees every value as last edited.
    ''' </summary>
    Private Sub BtnIns_Click(sender As Object, e As EventArgs) Handles btnIns.Click
        Close()
    End Sub
    ''' <summary>
    ''' Activated fires each time the form regains focus, so Carica reloads the controls and redraws
    ''' on every return to the form.
    ''' </summary>
    Private Sub FrmCarDinaMat_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Carica()
    End Sub
    ''' <summary>
    ''' The values are copied into locals before the combo selection changes, because that change
    ''' and the TextChanged handlers it fires can rewrite CarDina's fields. Writing the locals back
    ''' into the boxes then restores each field whose box has a TextChanged handler (not Ft).
    ''' </summary>
    Private Sub Carica()
        With CarDina
            txtLambdaD.Text = .LambdaD.ToString()
            Dim Ft As Double = .Ft
            Dim Fw As Double = .Fw
            Dim W100 As Double = .W100
            Dim Wrif As Double = .Wrif
            Dim Urrif As Double = .UrRif
            Dim UrProg As Double = .UrProg

            cboMat.SelectedIndex = .Tipo - 1
            txtTprog.Text = .Tprog.ToString()
            txtFt.Text = Ft.ToString()
            txtFw.Text = Fw.ToString()
            txtUrRif.Text = (Urrif * 100).ToString()
            txtW100.Text = W100.ToString()
            txtWrif.Text = Wrif.ToString()
            txtUrProg.Text = (UrProg * 100).ToString()
        End With

    End Sub
    Private Sub TxtW_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtW100.KeyPress, txtUrRif.KeyPress, txtWrif.KeyPress, txtFw.KeyPress, txtUrProg.KeyPress
        e.KeyChar = Reali(e.KeyChar)
    End Sub

    ''' <summary>
    ''' KeyUp stores and redraws, while the TextChanged handler below only stores, so code that sets
    ''' the text must call Disegna itself.
    ''' </summary>
    Private Sub TxtW100_KeyUp(sender As Object, e As KeyEventArgs) Handles txtW100.KeyUp
        CarDina.W100 = Val(VirgPunto(txtW100.Text))
        Disegna()
    End Sub
    ''' <summary>
    ''' Each chart reads CarDina on its own, so the drawing order does not affect the result.
    ''' </summary>
    Private Sub Disegna()
        DisegnaTLam()
        DisegnaUrW()
        DisegnaWLam()
    End Sub
    Private Sub TxtW100_TextChanged(sender As Object, e As EventArgs) Handles txtW100.TextChanged
        CarDina.W100 = Val(VirgPunto(txtW100.Text))
    End Sub

    Private Sub TxtUrRif_KeyUp(sender As Object, e As KeyEventArgs) Handles txtUrRif.KeyUp
        ' Entered as a percentage and stored as a fraction: typing 80 stores 0.8.
        CarDina.UrRif = Val(VirgPunto(txtUrRif.Text)) / 100
        Disegna()
    End Sub

    Private Sub TxtUrRif_TextChanged(sender As Object, e As EventArgs) Handles txtUrRif.TextChanged
        CarDina.UrRif = Val(VirgPunto(txtUrRif.Text)) / 100
    End Sub

    Private Sub TxtWrif_KeyUp(sender As Object, e As KeyEventArgs) Handles txtWrif.KeyUp
        CarDina.Wrif = Val(VirgPunto(txtWrif.Text))
        Disegna()
    End Sub

    ''' <summary>
    ''' Only a typed change refreshes LambdaP; the TextChanged handler below just stores the value.
    ''' </summary>
    Private Sub TxtFw_KeyUp(sender As Object, e As KeyEventArgs) Handles txtFw.KeyUp
        CarDina.Fw = Val(VirgPunto(txtFw.Text))
        lblLambdaP.Text = CarDina.LambdaP.ToString("0.0000")
        Disegna()
    End Sub

    Private Sub TxtUrProg_TextChanged(sender As Object, e As EventArgs) Handles txtUrProg.TextChanged
        ' Values above 100 % are capped. Setting Text re-enters this handler with "100", which
        ' stores 1.0 and redraws before the outer call repeats the same work. Negative values are
        ' not capped.
        If Val(VirgPunto(txtUrProg.Text)) > 100 Then
            txtUrProg.Text = "100"
        End If
        CarDina.UrProg = Val(VirgPunto(txtUrProg.Text)) / 100
        lblLambdaP.Text = CarDina.LambdaP.ToString("0.0000")
        Disegna()
    End Sub

    Private Sub TxtWrif_TextChanged(sender As Object, e As EventArgs) Handles txtWrif.TextChanged
        CarDina.Wrif = Val(VirgPunto(txtWrif.Text))
    End Sub

    Private Sub TxtFw_TextChanged(sender As Object, e As EventArgs) Handles txtFw.TextChanged
        CarDina.Fw = Val(VirgPunto(txtFw.Text))
    End Sub
End Class
