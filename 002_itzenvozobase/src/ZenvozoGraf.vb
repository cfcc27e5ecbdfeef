' Drawing helpers for images, colours and grids. Grafico draws the material layers of a
' ClsPareteBase, each coloured through Colore and sized in proportion to its thickness. When
' numbers are requested, it passes the same margins and orientation to ScriviGraf, so that each
' label falls on its layer. The two RidFoto overloads shrink a picture, either in memory or to a
' temporary JPEG. Bitmaps created here are disposed before returning, except those handed back to
' the caller or placed in a picture box.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Public NotInheritable Class ZenvozoGraf
    Public Shared colPan As Color = Color.FromArgb(252, 231, 78)
    Public Shared colEcho As Color = Color.FromArgb(74, 190, 255)
    Public Shared colLeto As Color = Color.FromArgb(154, 195, 85)
    Public Shared colIris As Color = Color.FromArgb(247, 147, 35)
    Public Shared colApollo As Color = Color.FromArgb(240, 70, 69)
    Public Shared colIcaro As Color = Color.FromArgb(132, 114, 179)
    Public Shared colEureka As Color = Color.FromArgb(100, 183, 153)
    Public Shared colGea As Color = Color.FromArgb(212, 102, 150)

    '--- ridimensiona immagine entro il massimo altezza o width
    Public Shared Function RidFoto(Img As Image, maxW As Double, maxH As Double, maxQuadr As Double) As Image
        Dim newW As Double, newH As Double
        Dim imgBmp As Bitmap, gr As Graphics

        If Img Is Nothing Then Return Nothing

        With Img
            '--- calcola dimens
            If .Width < maxW And .Height < maxH Or .Width < maxQuadr And .Height < maxQuadr Then Return Img

            ' The height is first scaled for width maxW; if that is too tall, the longer side is
            ' set to maxQuadr instead. For example, 4000×3000 with maxW 800, maxH 500 and maxQuadr
            ' 600 would need 600 high at 800 wide, which is over 500, so the result is 600×450.
            newH = maxW * .Height / .Width
            If newH > maxH Then
                If .Height < .Width Then
                    newW = maxQuadr
                    newH = newW * .Height / .Width
                Else
                    newH = maxQuadr
                    newW = newH * .Width / .Height
                End If
            Else
                newW = maxW
            End If

            ' If rounding gives the same size, the original is returned. Otherwise the caller
            ' receives a new bitmap to dispose, and Img itself is left untouched.
            If .Width = CInt(newW) And .Height = CInt(newH) Then Return Img
            imgBmp = New Bitmap(CInt(newW), CInt(newH))
            gr = Graphics.FromImage(imgBmp)

            gr.InterpolationMode = InterpolationMode.HighQualityBicubic
            gr.DrawImage(Img, 0, 0, CInt(newW), CInt(newH))

            gr.Dispose()
            Return imgBmp
        End With
    End Function

    Public Shared Function RidFoto(foto As String, w As Double, maxH As Double) As String
        Dim newW As Double, newH As Double
        Dim imgBmp As Bitmap, gr As Graphics

        ' The Now.ToBinary value makes the file name differ between calls. The file stays in the
        ' temp folder after the method returns.
        Dim sFoto As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\foto" & Now.ToBinary & "Rid.jpg"
        Dim img As Image

        Try
            img = Image.FromFile(foto)
        Catch ex As Exception
            Return Nothing
        End Try

        With img
            '--- calcola dimens
            newH = w * .Height / .Width
            If maxH > 0 Then
                If newH > maxH Then
                    newH = maxH
                    w = newH * .Width / .Height
                End If
            End If
            Dim res As Integer = 150
            ' Sizes become pixels at 150 dots per inch, treating them as centimetres. For example,
            ' w = 10 on a 2000×1000 image gives a height of 5, then 591×295 pixels.
            newW = w * res / 2.54
            newH = newH * res / 2.54

            imgBmp = New Bitmap(CInt(newW), CInt(newH))
            imgBmp.SetResolution(res, res)
            gr = Graphics.FromImage(imgBmp)
            gr.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            gr.DrawImage(img, 0, 0, CInt(newW), CInt(newH))
            imgBmp.Save(sFoto, System.Drawing.Imaging.ImageFormat.Jpeg)
            gr.Dispose()
            imgBmp.Dispose()
            ' Disposing the source image releases the lock that Image.FromFile keeps on the file.
            img.Dispose()

            Return sFoto
        End With
    End Function

    ''' <summary>
    ''' Gives the picture box img and disposes the image it showed before.
    ''' </summary>
    Public Shared Sub CambiaImmagine(pic As PictureBox, img As Image)
        Dim oldImg As Image = pic.Image
        ' The new image is assigned before the old one is disposed, so the box never holds a
        ' disposed image. Passing Nothing simply clears it.
        pic.Image = img
        If oldImg IsNot Nothing Then oldImg.Dispose()
    End Sub

    Public Shared Function Colore(sig As String) As Color
        ' Some codes share a colour, and any code not listed, including Nothing, gives white.
        Select Case sig
            Case "CLS"
                Return Color.FromArgb(128, 128, 128)
            Case "IMP"
                Return Color.FromArgb(128, 128, 255)
            Case "INA", "INI"
                Return Color.FromArgb(192, 255, 255)
            Case "INT"
                Return Color.FromArgb(255, 255, 128)
            Case "ISO"
                Return Color.FromArgb(128, 255, 128)
            Case "LEG"
                Return Color.FromArgb(128, 64, 0)
            Case "MET"
                Return Color.FromArgb(0, 128, 128)
            Case "MUR"
                Return Color.FromArgb(255, 128, 0)
            Case "PLA"
                Return Color.FromArgb(255, 255, 0)
            Case "ROC"
                Return Color.FromArgb(255, 128, 128)
            Case "SOL"
                Return Color.FromArgb(0, 128, 0)
            Case "VAR"
                Return Color.FromArgb(192, 0, 192)
            Case "UTE"
                Return Color.FromArgb(255, 255, 255)
            Case "PCM"
                Return Color.FromArgb(166, 0, 55)
            Case "GOM"
                Return Color.FromArgb(255, 153, 0)
            Case "PAV"
                Return Color.FromArgb(0, 204, 0)
            Case "SIG"
                Return Color.FromArgb(102, 51, 153)
            Case "RES"
                Return Color.FromArgb(102, 255, 204)
            Case "TRN"
                Return Color.SandyBrown
            Case "CPT"
                Return Color.FromArgb(0, 105, 180)
            Case "NUL"
                Return Color.FromArgb(200, 200, 200)
            Case "SER", "WIN", "CAS"
                Return Color.FromArgb(255, 255, 192)
            Case "LAS"
                Return Color.FromArgb(238, 238, 238)
            Case Else
                Return Color.White
        End Select
    End Function

    Public Shared Function ColGraf(index As Integer, base As Integer) As Color
        Dim r As Integer, g As Integer, b As Integer
        Dim x As Integer
        Dim col As Color

        ' Reads index as a three-digit number in the given base, with the digits taken as red,
        ' green and blue and each scaled to 0–255; base must be at least 2. For example, base 3
        ' with index 14 gives digits 1, 1, 2, so the colour is (128, 128, 255), since CInt rounds
        ' 127.5 to even. An index of base³ or more leaves all digits at 0, giving black.
        If index < base * base * base Then
            r = index \ (base * base)
            x = index - base * base * r
            g = x \ base
            b = x - base * g
        End If
        r = CInt(255 * r / (base - 1))
        g = CInt(255 * g / (base - 1))
        b = CInt(255 * b / (base - 1))
        col = Color.FromArgb(r, g, b)

        Return col
    End Function

    '--- disegna grafico di parete
    Public Shared Sub Grafico(ByRef pic As PictureBox, ByRef par As ClsPareteBase, bSx As Single, bDx As Single, bSopra As Single, bSotto As Single, bNumeri As Byte,
                              Optional sFile As String = "", Optional L As Integer = 0, Optional H As Integer = 0, Optional orient As Integer = 100)
        'byte bNum=1 con numeri

        If L = 0 Then L = pic.Width
        ' L and H default to the picture box size, so both must be given when pic is Nothing.
        If H = 0 Then H = pic.Height

        Dim x As Single, W As Single, y As Single, hStrato As Single
        Dim col As Color, mat As ClsMateriale
        Dim bmpBackImg As Bitmap, gBack As Graphics
        Dim brush As SolidBrush, hatch As HatchBrush
        Dim orientam As Integer

        bmpBackImg = New Bitmap(L, H) '--- immagine sfondo
        gBack = Graphics.FromImage(bmpBackImg)

        ' 100 is the default and means that the wall's own Orient is used.
        If orient = 100 Then
            orientam = par.Orient
        Else
            orientam = orient
        End If

        ' The picture box is cleared, and its old image disposed, before drawing. If there are no
        ' layers, the method returns with the box left blank.
        If pic IsNot Nothing Then CambiaImmagine(pic, Nothing)

        With par.materiali
            If .Count = 0 Then
                gBack.Dispose()
                bmpBackImg.Dispose()
                Exit Sub
            End If

            gBack.FillRectangle(Brushes.White, 0, 0, L, H)
            gBack.DrawRectangle(Pens.Black, bSx, bSopra, L - bSx - bDx, H - bSopra - bSotto)

            'n.b: la parete è disegnata in orientamento diverso rispetto alla realtà
            If orientam > 0 Then
                x = bSx
                y = bSopra
                hStrato = H - bSopra - bSotto
            Else
                x = bSx
                W = L - bSx - bDx
                y = bSopra
            End If

            par.CalcMassaSup()

            For i = 1 To .Count
                mat = .Item(i - 1)
                col = ZenvozoGraf.Colore(mat.cat)
                brush = New SolidBrush(col)
                hatch = New HatchBrush(HatchStyle.BackwardDiagonal, Color.Black, col)

                If orientam > 0 Then
                    ' Each layer's extent is its share of the wall thickness, mat.Spess /
                    ' par.Spess, applied to the frame. For example, 0.1 of 0.4 in a 200-pixel
                    ' frame gives 50.
                    W = CSng(mat.Spess * (L - bSx - bDx) / par.Spess)
                Else
                    hStrato = CSng(mat.Spess * (H - bSopra - bSotto) / par.Spess)
                End If

                Select Case orientam
                    Case -2, 0
                        ' Layers with bUte = 1 are hatched over their category colour instead of
                        ' being filled flat.
                        If mat.bUte = 1 Then
                            gBack.FillRectangle(hatch, x, y, W, hStrato)
                        Else
                            gBack.FillRectangle(brush, x, y, W, hStrato)
                        End If
                        gBack.DrawRectangle(Pens.Black, x, y, W, hStrato)
                        y += hStrato

                    Case -1 'orientamento esterno a dx, interno a sx
                        If mat.bUte = 1 Then
                            ' The y position is mirrored inside the frame, so the first layer sits
                            ' at the bottom. With bSopra and bSotto 10, H 110 and a first layer 30
                            ' pixels tall, that layer spans 70 to 100.
                            gBack.FillRectangle(hatch, x, H - bSotto + bSopra - y - hStrato, W, hStrato)
                        Else
                            gBack.FillRectangle(brush, x, H - bSotto + bSopra - y - hStrato, W, hStrato)
                        End If
                        gBack.DrawRectangle(Pens.Black, x, H - bSotto + bSopra - y - hStrato, W, hStrato)
                        y += hStrato

                    Case Else 'orientamento interno a dx, esterno a sx
                        If mat.bUte = 1 Then
                            gBack.FillRectangle(hatch, x, y, W, hStrato)
                        Else
                            gBack.FillRectangle(brush, x, y, W, hStrato)
                        End If
                        gBack.DrawRectangle(Pens.Black, x, y, W, hStrato)
                        x += W

                End Select
                brush.Dispose()
                hatch.Dispose()
            Next
        End With

        If bNumeri = 1 Then
            ScriviGraf(gBack, par, bSx, bDx, bSopra, bSotto, L, H, orientam)
        End If

        gBack.Flush()
        If pic IsNot Nothing Then
            ' A clone goes to the picture box because the working bitmap is disposed at the end of
            ' this method.
            pic.Image = bmpBackImg.Clone()
        End If

        If Not String.IsNullOrEmpty(sFile) Then
            bmpBackImg.Save(sFile, Imaging.ImageFormat.Png)
        End If

        gBack.Dispose()
        bmpBackImg.Dispose()
    End Sub

    ''' <summary>
    ''' Writes the layer numbers 1, 2, … onto a graphics surface that already holds the layers. It
    ''' repeats Grafico's layout, so the margins, L, H and orientam must be the ones used for
    ''' drawing, or the numbers miss their layers. Vertically stacked layers get their number in the
    ''' right margin at mid-height; side-by-side layers get it centred near the bottom edge of the
    ''' frame.
    ''' </summary>
    Public Shared Sub ScriviGraf(ByRef g As Graphics, ByRef par As ClsPareteBase, bSx As Single, bDx As Single, bSopra As Single,
                                 bSotto As Single, L As Single, H As Single, orientam As Integer)
        'L, H -> dimens immagine completa, orientam -> orientamento con cui sono disegnati gli strati
        Dim x As Single, W As Single, y As Single, hStrato As Single
        Dim mat As ClsMateriale
        Dim fnt As New Font("MS Sans Serif", 10)

        With par.materiali
            If .Count = 0 Then
                fnt.Dispose()
                Exit Sub
            End If

            If orientam > 0 Then
                x = bSx
                y = bSopra
                hStrato = H - bSopra - bSotto
            Else
                x = bSx
                W = L - bSx - bDx
                y = bSopra
            End If

            For n = 1 To .Count
                mat = .Item(n - 1)

                If orientam > 0 Then
                    W = CSng(mat.Spess * (L - bSx - bDx) / par.Spess)
                Else
                    hStrato = CSng(mat.Spess * (H - bSopra - bSotto) / par.Spess)
                End If

                Select Case orientam
                    Case -2, 0
                        g.DrawString(n.ToString, fnt, Brushes.Black, L - bDx, y + hStrato / 2 - fnt.Size)
                        y += hStrato

                    Case -1 'orientamento esterno a dx, interno a sx
                        g.DrawString(n.ToString, fnt, Brushes.Black, L - bDx, H - bSotto + bSopra - y - hStrato / 2 - fnt.Size / 2)
                        y += hStrato

                    Case Else 'orientamento interno a dx, esterno a sx
                        g.DrawString(n.ToString, fnt, Brushes.Black, x + W / 2 - fnt.Size / 2, H - bSotto - fnt.Size)
                        x += W

                End Select
            Next
        End With

        g.Flush()
        fnt.Dispose()
    End Sub

    '--- per materiali ad inerzia invisibile, veglia - tslEstrem - tslStanza - tslGiorn
    Public Shared Function ValMediaGiorni(ByRef vett As Double(), Index As Integer, giorni As Double) As Double
        Dim giornIni As Double, giornF As Double, iGiorno As Integer, Ris As Double

        ' Averages the entries of vett over a window of giorni*24 positions centred on Index,
        ' dividing by giorni*24+1, which is the count when the window is a whole number. For
        ' example, giorni 1 and Index 5 cover positions -7 to 17. Positions below 0 are shifted up
        ' by vett.Length - 1 and those past the end are shifted down by the same amount, so with
        ' 8760 entries position -7 reads entry 8752.
        giornIni = Index - 0.5 * giorni * 24
        giornF = Index + 0.5 * giorni * 24
        For g = giornIni To giornF 'non deve sballare nessun indice
            iGiorno = g
            ' Only one shift is applied, so half the window must be shorter than the array.
            If iGiorno < 0 Then
                iGiorno += vett.Length - 1
            ElseIf iGiorno > vett.Length - 1 Then
                iGiorno -= vett.Length - 1
            End If
            Ris += vett(iGiorno)
        Next
        Ris /= (giorni * 24 + 1)
        Return Ris
    End Function

    Public Shared Sub DisegnaChkSelInGrd(ByRef chkSel As CheckBox, ByRef grd As DataGridView, col As Color)
        Dim i As Integer
        Dim rectCell As Rectangle
        Dim ofsX As Integer, ofsY As Integer

        '--- disegna chk in column header
        i = grd.Columns.IndexOf(grd.Columns.OfType(Of DataGridViewCheckBoxColumn)().FirstOrDefault)
        rectCell = grd.GetCellDisplayRectangle(i, -1, True)
        ofsX = CInt((rectCell.Width - chkSel.Width - 1 / 2) / 2)
        ofsY = CInt((rectCell.Height - chkSel.Height) / 2)

        With chkSel
            ' The grid's location plus the cell offset gives a point in the coordinates of the
            ' grid's parent, so chkSel must share that parent. The offsets centre the checkbox in
            ' the header cell.
            .Location = New Point(grd.Location.X + rectCell.Location.X + ofsX, grd.Location.Y + rectCell.Location.Y + ofsY)
            .BackColor = col
        End With
    End Sub

End Class
