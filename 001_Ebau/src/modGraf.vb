' Turns wall layer data and thermal simulation results into WinForms images and charts, and
' applies the application's colour scheme to forms. ColForm walks a form's control tree and
' colours each control by its type. Colore maps a material category code to the fill colour that
' Grafico uses to draw the layered wall section. Hourly results of a ClsElFinD1 are drawn either
' on a GDI+ bitmap or as Chart series (GraficoDina, GraficoTE); for the bitmap, GrafScala fixes
' the grid and returns the scale, and GrafSuPar draws curves with it on the same image. GrafInterf
' and GrafBagnato draw onto whatever bitmap the PictureBox already holds, so Grafico must have run
' first with the same borders. Most bitmap routines show the result in the PictureBox when one is
' given and save it to a file when a path is given.
Imports it.zenvozo.base
Imports it.zenvozo.base.ZenvozoUtil
Imports it.zenvozo.base.ZenvozoGraf
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Drawing2D

Module modGraf

    ''' <summary>
    ''' Shared palette: the pens, legends and control backgrounds below take their colours from
    ''' these fields, so changing one restyles every routine that uses it.
    ''' </summary>
    Public ColRosso As Color = Color.FromArgb(210, 0, 20)
    Public ColGrigio As Color = Color.FromArgb(99, 102, 106)
    Public ColGrigio75 As Color = Color.FromArgb(138, 140, 143)
    Public ColGrigio50 As Color = Color.FromArgb(177, 179, 181)
    Public ColGrigio25 As Color = Color.FromArgb(216, 217, 218)
    Public ColAzzurro As Color = Color.FromArgb(0, 151, 169)
    Public ColVerde As Color = Color.FromArgb(148, 147, 0)

    ''' <summary>
    ''' Default scheme that callers pass to ColForm. GraficoTE and GraficoCond also use its
    ''' ColSfondo for the outer background when they draw into a PictureBox. As a public field,
    ''' changing it affects every form coloured afterwards.
    ''' </summary>
    Public applCol As New ClsSistCol(Color.White, Color.Black, ColRosso, Color.White, ColGrigio50, Color.White)

    '***************************************************************
    '***************************************************************
    '***************************************************************
    ''' <summary>
    ''' Setta Colori dell'applicazione
    ''' </summary>
    ''' <param name="frm">Form sul quale applicare i colori</param>
    ''' <param name="icona">Icona del form</param>
    ''' <param name="frmCol">Struttura contenente i colori da usare nel form</param>
    Public Sub ColForm(ByRef frm As Form, ByVal icona As Icon, ByVal frmCol As ClsSistCol)
        ' The form's background comes from frmCol. The Arial 8 font is set on the form itself, so
        ' child controls that inherit their font pick it up. The icon is then assigned and the
        ' child controls are coloured recursively.
        With frm
            .BackColor = frmCol.ColSfondo
            Dim ft As New Font("Arial", 8)
            .Font = ft
            .Icon = icona
            ColControlli(.Controls, frmCol)
        End With
    End Sub


    ''' <summary>
    ''' Colours each control in the collection according to its type and recurses only into
    ''' container types. Controls of any other type, such as text boxes or combo boxes, keep their
    ''' designer colours. The Button test comes first, and CheckBox and RadioButton are not Buttons,
    ''' so they reach their own branch further down.
    ''' </summary>
    Private Sub ColControlli(ByRef controlli As Control.ControlCollection, ByVal frmCol As ClsSistCol)

        With frmCol
            For Each c As Control In controlli
                If TypeOf c Is Button Then
                    ' The name is lower-cased before the Like test, so the match ignores case.
                    ' These buttons become transparent with black text whatever image they carry.
                    If c.Name.ToLower Like "btninfo*" Then
                        DirectCast(c, Button).BackColor = Color.Transparent
                        DirectCast(c, Button).ForeColor = Color.Black
                    Else
                        ' A button that shows a background image gets the fixed light grey
                        ' ColGrigio25 rather than the scheme's detail colour.
                        If DirectCast(c, Button).BackgroundImage IsNot Nothing Then
                            DirectCast(c, Button).BackColor = ColGrigio25
                            DirectCast(c, Button).ForeColor = Color.Black
                        Else
                            ' Plain buttons take the detail colour pair from the scheme.
                            DirectCast(c, Button).BackColor = .ColDett
                            DirectCast(c, Button).ForeColor = .ColDettTesti
                        End If
                    End If
                ElseIf TypeOf c Is DataGridView Then
                    With DirectCast(c, DataGridView)
                        ' With visual styles on, the header BackColor and ForeColor set below
                        ' would be ignored by the grid.
                        .EnableHeadersVisualStyles = False 'PER ABILITARI LE SELEZIONI SULLE HEADER 
                        .BackgroundColor = frmCol.ColSfondo
                        .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
                        .ColumnHeadersDefaultCellStyle.BackColor = frmCol.ColDett
                        .RowHeadersDefaultCellStyle.BackColor = Color.White
                        .ColumnHeadersDefaultCellStyle.ForeColor = frmCol.ColDettTesti
                        .RowHeadersDefaultCellStyle.ForeColor = Color.Black
                        ' One bold font object is shared by the column headers and the row
                        ' headers.
                        Dim f As New Font("Arial", 8, FontStyle.Bold)
                        .ColumnHeadersDefaultCellStyle.Font = f
                        .RowHeadersDefaultCellStyle.Font = f

                        .DefaultCellStyle.BackColor = Color.White
                        .DefaultCellStyle.ForeColor = Color.Black
                        ' Both the cell selection and the row header selection use the scheme's
                        ' selection colours, so a selected row looks uniform.
                        .DefaultCellStyle.SelectionBackColor = frmCol.ColSel
                        .DefaultCellStyle.SelectionForeColor = frmCol.ColSelTesti
                        .RowHeadersDefaultCellStyle.SelectionBackColor = frmCol.ColSel
                        .RowHeadersDefaultCellStyle.SelectionForeColor = frmCol.ColSelTesti
                        .GridColor = ColGrigio25

                        ' In a grid that can be edited, each column that is itself editable is
                        ' tinted ColGrigio25. Read-only columns keep the white default cell colour
                        ' set above.
                        If Not .ReadOnly Then
                            For Each col As DataGridViewColumn In .Columns
                                If Not col.ReadOnly Then
                                    col.DefaultCellStyle.BackColor = ColGrigio25
                                End If
                            Next
                        End If
                    End With

                ElseIf TypeOf c Is Label Then
                    With DirectCast(c, Label)
                        ' Only borderless and Fixed3D labels are restyled; FixedSingle labels keep
                        ' their own colours.
                        If .BorderStyle = BorderStyle.None Then
                            .BackColor = Color.Transparent
                            .ForeColor = frmCol.ColTesti
                        ElseIf .BorderStyle = BorderStyle.Fixed3D Then
                            .BackColor = ColGrigio50
                            .ForeColor = frmCol.ColTesti
                        End If
                    End With
                ElseIf TypeOf c Is RadioButton Or TypeOf c Is CheckBox Then
                    ' Radio buttons and check boxes become transparent so that they show their
                    ' container's background.
                    c.BackColor = Color.Transparent
                    c.ForeColor = frmCol.ColTesti
                ElseIf TypeOf c Is GroupBox Or TypeOf c Is Panel Or
                        TypeOf c Is TabControl Or TypeOf c Is TabPage Or
                        TypeOf c Is TableLayoutPanel Or
                        TypeOf c Is SplitContainer Or TypeOf c Is SplitterPanel Then
                    ' Containers get white rather than the form's ColSfondo, and their children
                    ' are coloured with the same scheme by recursion.
                    c.BackColor = Color.White
                    c.ForeColor = frmCol.ColTesti
                    If c.Controls.Count > 0 Then ColControlli(c.Controls, frmCol)
                End If
            Next
        End With
    End Sub


    ''' <summary>
    ''' Setta il backColor del checkbox di selezione nel DataGrid
    ''' </summary>
    ''' <param name="chkSel">Checkbox di selezione del grid</param>
    Public Sub DisegnaChkSelInGrd(ByRef chkSel As CheckBox, ByRef grd As DataGridView, ByVal col As Color)

        ' Column index of the first DataGridViewCheckBoxColumn. First throws when the grid has no
        ' such column, so the grid must contain one.
        Dim COLINDEX As Integer = CInt(grd.Columns.IndexOf(grd.Columns.OfType(Of DataGridViewCheckBoxColumn).First))
        ' Row index -1 returns the header cell of that column, so the checkbox is placed over the
        ' column header. Passing True clips the rectangle to the part of the grid that is visible.
        Dim cellChkSel As Rectangle = grd.GetCellDisplayRectangle(COLINDEX, -1, True) 'AL POSTO DI 0 ci Va la Colonna del Campo "bSelezionato"
        ' Centring offsets. For example, a 60x22 header and a 13x13 checkbox give (60-13-0.5)/2 =
        ' 23.25, which becomes 23. The vertical offset is (22-13)/2 = 4.5, and CInt rounds that to
        ' the even value 4.
        Dim squarePos As Integer = CInt((cellChkSel.Width - chkSel.Width - 0.5) / 2)
        Dim squarePosY As Integer = CInt((cellChkSel.Height - chkSel.Height) / 2)

        ' Header coordinates are relative to the grid, so the grid's Location is added. The
        ' checkbox must therefore share the grid's parent for the position to line up.
        chkSel.Location = New Point(grd.Location.X + cellChkSel.Location.X + squarePos, grd.Location.Y + cellChkSel.Location.Y + squarePosY)
        chkSel.BackColor = col
    End Sub


    '***************************************************************
    '***************************************************************
    '***************************************************************
    ''' <summary>
    ''' Setta un Colore sulla base di una sigla
    ''' </summary>
    ''' <param name="sig">Stringa sigla Colore</param>
    ''' <returns>Colore</returns>
    Public Function Colore(ByVal sig As String) As Color
        ' Grafico calls this once per layer with the layer's category code. An unknown code, or
        ' Nothing (which VB compares as an empty string), falls to Case Else and gives white.
        Select Case sig
            Case "RED", "RWI"   'MAT RED - FES IMM (Isolanti in rotoli o in pannelli) / RaggruppRibWi (Raggruppamento ribalta)/ DGlob / RParzPorta / RParzFin
                Colore = ColRosso
            Case "RWP"                      'FES PAV (elem grigliato)
                Colore = Color.FromArgb(37, 51, 85)
            Case "CLS"                      'MAT CLS 
                Colore = Color.FromArgb(128, 128, 128)
            Case "IMP"                      'MAT IMP
                Colore = Color.FromArgb(128, 128, 255)
            Case "INA", "INI"               'MAT INA
                Colore = Color.FromArgb(192, 255, 255)
            Case "INT"                      'MAT INT
                Colore = Color.FromArgb(255, 255, 128)
            Case "ISO"                      'MAT ISO
                Colore = Color.FromArgb(128, 255, 128)
            Case "LEG"                      'MAT LEG (Legno)
                Colore = Color.FromArgb(128, 64, 0)
            Case "MET"                      'MAT MET 
                Colore = Color.FromArgb(0, 128, 128)
            Case "MUR"                      'MAT MUR
                Colore = Color.FromArgb(255, 128, 0)
            Case "PLA"                      'MAT PLA
                Colore = Color.FromArgb(255, 255, 0)
            Case "ROC"                      'MAT ROC (Roccia)
                Colore = Color.FromArgb(255, 128, 128)
            Case "SOL"                      'MAT SOL (Terra)
                Colore = Color.FromArgb(0, 128, 0)
            Case "VAR"                      'MAT VAR (Porte Legno)
                Colore = Color.FromArgb(192, 0, 192)
            Case "UTE"                      'MAT UTE (Utenza sigla album) / VETRO
                Colore = Color.FromArgb(255, 255, 255)
            Case "PCM"                      'MAT PCM
                Colore = Color.FromArgb(166, 0, 55)
            Case "GOM"                      'MAT GOM
                Colore = Color.FromArgb(255, 153, 0)
            Case "PAV"                      'FES PAV (pavimento caldo)
                Colore = Color.FromArgb(0, 204, 0)
            Case "SIG"                      'FES SIG
                Colore = Color.FromArgb(102, 51, 153)
            Case "RES"                      'MAT RES (Materiale resistenza termica superificiale)
                Colore = Color.FromArgb(102, 255, 204)
            Case "TRN"                      'MAT TRN (Materiali trasparente)
                Colore = Color.SandyBrown
            Case "CPT"
                Colore = Color.FromArgb(0, 105, 180)
            Case "NUL"
                Colore = Color.FromArgb(200, 200, 200)
            Case "SER", "WIN", "CAS"             'APE SER
                Colore = Color.FromArgb(255, 255, 192)
            Case Else
                Colore = Color.White
        End Select
    End Function
    ''' <summary>
    ''' Legend symbols for comparison results: each entry pairs a glyph with its colour and the font
    ''' needed to render it. The first four entries use Wingdings and the last uses Segoe UI Symbol.
    ''' The tuples and their Font objects are shared by every caller of SetComparisonResult, so a
    ''' caller that disposed one would break it for all the others.
    ''' </summary>
    Public ReadOnly legendResult As New List(Of Tuple(Of Char, Color, Font)) From {
        New Tuple(Of Char, Color, Font)(ChrW(251), ColRosso, New Font("Wingdings", 14, FontStyle.Bold)),
        New Tuple(Of Char, Color, Font)(ChrW(252), ColVerde, New Font("Wingdings", 14, FontStyle.Bold)),
        New Tuple(Of Char, Color, Font)(ChrW(161), ColGrigio75, New Font("Wingdings", 14, FontStyle.Bold)),
        New Tuple(Of Char, Color, Font)(Chr(75), ColGrigio75, New Font("Wingdings", 14, FontStyle.Bold)),
        New Tuple(Of Char, Color, Font)(ChrW(&H26A0), ColGrigio75, New Font("Segoe UI Symbol", 14, FontStyle.Bold))
       }

    ''' <summary>
    ''' Returns the legend entry for index. Any index past the last entry (4) returns entry 0
    ''' instead of raising an out-of-range error.
    ''' </summary>
    Public Function SetComparisonResult(index As Byte) As Tuple(Of Char, Color, Font)

        If index < 0 OrElse index > legendResult.Count - 1 Then
            Return legendResult(0)
        Else
            Return legendResult(index)
        End If
    End Function
    '***************************************************************
    '***************************************************************
    '***************************************************************
    ''' <summary>
    ''' Grafica l'immagine della stratigrafica per la verifica LR del 2013
    ''' </summary>
    ''' <param name="pic">Picture Box da Riempire (filebase se Nothing)</param>
    ''' <param name="par">Parete</param>
    ''' <param name="bSx">Bordo Sinista</param>
    ''' <param name="bDx">Bordo Destro</param>
    ''' <param name="bSopra">Bordo Superiore</param>
    ''' <param name="bSotto">Bordo Inferiore</param>
    ''' <param name="bNumeri">Se 1 scrive anche i numeri delle interfacce</param>
    ''' <param name="sFile">Stringa da passare (facoltativa)</param>
    Public Sub Grafico(ByRef pic As PictureBox, ByRef par As ClsPareteBase,
                            ByVal bSx As Single, ByVal bDx As Single,
                            ByVal bSopra As Single, ByVal bSotto As Single,
                            ByVal bNumeri As Byte, Optional ByVal sFile As String = "",
                            Optional ByVal L As Int32 = 0, Optional ByVal H As Int32 = 0,
                            Optional ByVal orient As Integer = 100)

        ' A zero width or height means the PictureBox size is used. When pic is Nothing, both L
        ' and H must be given, because reading pic.Width would fail.
        If L = 0 Then L = pic.Width
        If H = 0 Then H = pic.Height

        Dim x As Single, sp As Single, xt As Single, yt As Single
        Dim col As Color
        Dim objMat As ClsMateriale
        Dim brush As SolidBrush
        Dim hatchBrush As HatchBrush

        ' Drawing goes to an off-screen bitmap that is disposed at the end; the PictureBox only
        ' ever receives a clone of it.
        Dim objImage As New Bitmap(L, H)
        Dim objGraphics As Graphics = Graphics.FromImage(objImage)

        ' orient = 100 is the default and means the wall's own Orient is used; any other value
        ' overrides it. A positive orientation lays the layers side by side, and zero or a
        ' negative value stacks them.
        Dim Orientaz As Integer

        'PROGR POiCHE LA PARETE PUO' ESSERE SUPERIORE ORIZZONTALE
        If orient = 100 Then Orientaz = par.Orient Else Orientaz = orient

        ' The PictureBox goes through CambiaImmagine before anything is drawn. When the wall has
        ' no materials, nothing else is assigned to it and no file is written.
        If pic IsNot Nothing Then CambiaImmagine(pic, Nothing)
        With par.materiali
            If .Any Then

                objGraphics.FillRectangle(Brushes.White, 0, 0, L, H)
                ' Frame around the drawing area, inset by the four borders.
                objGraphics.DrawRectangle(Pens.Black, bSx, bSopra, L - bSx - bDx, H - bSopra - bSotto)

                ' With a positive orientation, every layer fills the full inner height (sp) and
                ' gets a width xt proportional to its thickness, and x advances. Otherwise every
                ' layer fills the full inner width (xt) and gets a height sp, and yt advances.
                If Orientaz > 0 Then
                    x = bSx
                    yt = bSopra
                    sp = H - bSopra - bSotto 'Spess Graf
                Else
                    x = bSx
                    xt = L - bSx - bDx
                    yt = bSopra
                End If

                par.CalcMassaSup()

                ' Pattern image that is drawn, stretched to the layer, for RWI layers instead of a
                ' flat fill.
                Dim imalanaROCCIA As Image = My.Resources.Resources.lanaRocciaRid

                For i As Int32 = 1 To .Count
                    objMat = .Item(i - 1)
                    col = Colore(objMat.cat)
                    ' RWP layers are forced to white here, whatever Colore returned for them.
                    If objMat.cat = "RWP" Then col = Color.White

                    ' A new solid brush and a new hatch brush are made for each layer; both are
                    ' disposed at the end of the iteration.
                    brush = New SolidBrush(col)
                    hatchBrush = New HatchBrush(HatchStyle.BackwardDiagonal, Color.Black, col)

                    If Orientaz > 0 Then
                        ' Example: L = 400 and bSx = bDx = 20 give an inner width of 360. A 0.10
                        ' layer in a 0.30 wall then gets xt = 0.10 × 360 / 0.30 = 120 px. The
                        ' widths of all layers add up to exactly the framed width.
                        xt = objMat.Spess * (L - bSx - bDx) / par.Spess
                    Else
                        sp = objMat.Spess * (H - bSopra - bSotto) / par.Spess
                    End If

                    ' The fill for each layer is chosen in this order: bUte = 1 gives hatching;
                    ' otherwise category RWI gives the image; otherwise the flat colour is used. A
                    ' black outline is drawn in every case.
                    Select Case Orientaz
                        ' Orientations -2 and 0 stack the layers downwards, starting at the top
                        ' border.
                        Case -2, 0
                            If objMat.bUte = 1 Then
                                objGraphics.FillRectangle(hatchBrush, x, yt, xt, sp)
                            Else
                                If objMat.cat = "RWI" Then
                                    objGraphics.DrawImage(imalanaROCCIA, x, yt, xt, sp)
                                Else
                                    objGraphics.FillRectangle(brush, x, yt, xt, sp)
                                End If
                            End If
                            objGraphics.DrawRectangle(Pens.Black, x, yt, xt, sp)
                            yt = yt + sp
                        ' Orientation -1 stacks the layers upwards. With yt starting at bSopra,
                        ' the first layer's top is H - bSotto - sp, so it ends on the bottom
                        ' border; each later layer sits above the one before.
                        Case -1
                            If objMat.bUte = 1 Then
                                objGraphics.FillRectangle(hatchBrush, x, H - bSotto + bSopra - yt - sp, xt, sp)
                            Else
                                If objMat.cat = "RWI" Then
                                    objGraphics.DrawImage(imalanaROCCIA, x, H - bSotto + bSopra - yt - sp, xt, sp)
                                Else
                                    objGraphics.FillRectangle(brush, x, H - bSotto + bSopra - yt - sp, xt, sp)
                                End If
                            End If
                            objGraphics.DrawRectangle(Pens.Black, x, H - bSotto + bSopra - yt - sp, xt, sp)
                            yt = yt + sp
                        ' Positive orientations, and any value not matched above, place the layers
                        ' from left to right.
                        Case Else
                            If objMat.bUte = 1 Then
                                objGraphics.FillRectangle(hatchBrush, x, yt, xt, sp)
                            Else
                                If objMat.cat = "RWI" Then
                                    objGraphics.DrawImage(imalanaROCCIA, x, yt, xt, sp)
                                Else
                                    objGraphics.FillRectangle(brush, x, yt, xt, sp)
                                End If
                            End If
                            objGraphics.DrawRectangle(Pens.Black, x, yt, xt, sp)
                            x = x + xt
                    End Select

                    brush.Dispose()
                    hatchBrush.Dispose()
                Next

                ' Interface numbers are written only when bNumeri is 1, and after all the layers,
                ' so they appear on top.
                If bNumeri = 1 Then
                    ScriviGraf(objGraphics, par, bSx, bDx, bSopra, bSotto, L, H, Orientaz)
                End If

                objGraphics.Flush()
                ' A clone is assigned because objImage is disposed below. The PNG is written only
                ' when a path is given.
                If pic IsNot Nothing Then pic.Image = CType(objImage.Clone, Image)
                If sFile <> "" Then objImage.Save(sFile, System.Drawing.Imaging.ImageFormat.Png)
            End If
        End With
        objGraphics.Dispose()
        objImage.Dispose()
    End Sub
    '***************************************************************
    '***************************************************************
    '***************************************************************
    ''' <summary>
    ''' Disegna la scala del grafico lungo lo spessore e restituisce i valori di scala
    ''' </summary>
    ''' <param name="ef">Elemento finito</param>
    ''' <param name="pic">Picture Box (se Nothing usa i file)</param>
    ''' <param name="sFileIn">File immagine di partenza</param>
    ''' <param name="sFileOut">File immagine di destinazione</param>
    ''' <param name="TipoGraf">Tipo di grafico</param>
    ''' <returns>Valore massimo, valore minimo, scala X, scala Y</returns>
    Public Function GrafScala(ByRef ef As ClsElFinD1, ByRef pic As PictureBox,
                              ByVal sFileIn As String, ByVal sFileOut As String,
                              ByVal TipoGraf As Int32) As Double()

        ' In file mode the bitmap is loaded from sFileIn. Otherwise the PictureBox's current image
        ' is drawn on in place, so it must already hold a Bitmap.
        Dim objImage As Bitmap
        If pic Is Nothing Then
            objImage = CType(Image.FromFile(sFileIn), Bitmap)
        Else
            objImage = CType(pic.Image, Bitmap)
        End If
        Dim objGraphics As Graphics = Graphics.FromImage(objImage)
        Dim objFont1 As New Font("MS Sans Serif", 8.25, FontStyle.Regular)
        ' 30 px border on every side; GrafSuPar uses the same value to place its curves.
        Dim bordo As Single = 30
        Dim stepYgrad As Single
        Dim l As Int32 = objImage.Width
        Dim h As Int32 = objImage.Height
        Dim valMin, valMax As Double
        Dim scalaX, scalaY As Single

        ' The limits are rounded outwards to tens, units or tenths so the curves fit. Int floors,
        ' so Tmax 23.4 gives 10 × (2 + 1) = 30, and Tmin -3.2 gives 10 × Int(-0.32) = -10. A
        ' TipoGraf not listed here leaves both limits at 0.
        Select Case TipoGraf
            Case 0  'TEMPERATURA
                valMax = 10 * (Int(ef.Tmax / 10) + 1)
                valMin = 10 * Int(ef.Tmin / 10)
            Case 1  'FLUSSO
                valMin = 10 * Int(ef.PhiMin / 10)
                valMax = 10 * (Int(ef.PhiMax / 10) + 1)
            Case 2  'TRASMITTANZA
                valMin = Int(ef.Umin)
                valMax = Int(ef.Umax) + 1
            Case 3  'PRESSIONE
                valMin = 10 * Int(ef.Pmin / 10)
                valMax = 10 * (Int(ef.Pmax / 10) + 1)
            Case 4  'UMIDITA'
                valMin = 0
                valMax = 100
            Case 5  'CONDENSA
                valMin = 0
                ' Tenths are used here: MaMax 0.234 gives (Int(2.34) + 1) / 10 = 0.3.
                valMax = (Int(ef.MaMax * 10) + 1) / 10
            Case 6  'CONDUTTIVITA'
                valMin = 0
                valMax = (Int(ef.LambdaProgMax * 10) + 1) / 10
            Case 7  'CONTENUTO D'ACQUA
                valMin = 0
                valMax = Int(ef.Wmax) + 1
        End Select

        ' A zero range would divide by zero below. The limits are returned with both scales set to
        ' 0, and nothing is drawn or saved.
        If valMax - valMin = 0 Then
            Return New Double() {valMax, valMin, 0, 0}
        End If

        ' scalaX is pixels per unit of wall thickness and scalaY is pixels per unit of the
        ' quantity. For example, h = 260 and a range of 40 give 200 / 40 = 5 px per unit.
        scalaX = CSng((l - 2 * bordo) / ef.Parete.Spess)
        scalaY = CSng((h - 2 * bordo) / (valMax - valMin))

        ' Four inner grid lines at the fifths of the height. The lines are counted from the top
        ' and the labels from the bottom; because the fifths are symmetric, each label lands on a
        ' line and the values rise upwards. Only temperature labels get a unit.
        stepYgrad = CInt((h - 2 * bordo) / 5)
        For iY As Int32 = 1 To 4
            objGraphics.DrawLine(Pens.Blue, bordo, bordo + iY * stepYgrad, l - bordo, bordo + iY * stepYgrad)
            objGraphics.DrawString((valMin + iY * (valMax - valMin) / 5).ToString("0.0") & If(TipoGraf = 0, "°C", ""), objFont1, Brushes.Black, CSng(0), h - bordo - stepYgrad * iY - 4)
        Next

        objGraphics.Flush()
        ' File mode writes a JPEG and then disposes the loaded bitmap. PictureBox mode reassigns
        ' the same bitmap object and keeps it.
        If pic Is Nothing Then
            objImage.Save(sFileOut, System.Drawing.Imaging.ImageFormat.Jpeg)
        Else
            pic.Image = objImage
        End If
        objGraphics.Dispose()
        objFont1.Dispose()
        If pic Is Nothing Then objImage.Dispose()

        ' The order is fixed as valMax, valMin, scalaX, scalaY; GrafSuPar reads indices 1 to 3.
        Return New Double() {valMax, valMin, scalaX, scalaY}
    End Function
    '***************************************************************
    '***************************************************************
    '***************************************************************
    ''' <summary>
    ''' Disegna sul grafico scalato l'andamento della grandezza lungo lo spessore all'ora indicata
    ''' </summary>
    ''' <param name="EF">Elemento finito</param>
    ''' <param name="indOra">Indice dell'ora</param>
    ''' <param name="scala">Valori di scala restituiti da GrafScala</param>
    ''' <param name="pic">Picture Box (se Nothing usa i file)</param>
    ''' <param name="sFileIn">File immagine di partenza</param>
    ''' <param name="sFileOut">File immagine di destinazione</param>
    ''' <param name="col">Colore della linea</param>
    ''' <param name="tipoGraf">Tipo di grafico</param>
    Public Sub GrafSuPar(ByRef EF As ClsElFinD1, ByVal indOra As Int32, ByVal scala() As Double,
                         ByRef pic As PictureBox, ByVal sFileIn As String, ByVal sFileOut As String,
                         ByVal col As Color, ByVal tipoGraf As Int32)

        ' Same source rules as GrafScala. This must run after GrafScala on the same image and with
        ' the same type, otherwise the scale will not match the drawn grid.
        Dim objImage As Bitmap
        If pic Is Nothing Then
            objImage = CType(Image.FromFile(sFileIn), Bitmap)
        Else
            objImage = CType(pic.Image, Bitmap)
        End If
        Dim objGraphics As Graphics = Graphics.FromImage(objImage)

        Dim x1, x2, y1, y2 As Single
        Dim bordo As Single = 30
        Dim dx, dy As Single
        Dim h As Int32
        ' The maximum in scala(0) is not needed, because y is measured upwards from the bottom
        ' border using the minimum.
        Dim valMin As Double = scala(1)
        Dim scalaX As Double = scala(2)
        Dim scalaY As Double = scala(3)
        h = objImage.Height
        Dim valIni As Double
        Dim brushCol As SolidBrush
        Dim penCol As Pen

        ' Value at node 0 for hour indOra. Case 1 reads the element's default indexed property.
        Select Case tipoGraf
            Case 0
                valIni = EF.T(indOra, 0)
            Case 1
                valIni = EF(indOra, 0)
            Case 2
                valIni = EF.Uc(indOra, 0)
            Case 3
                valIni = EF.P(indOra, 0)
            Case 4
                valIni = EF.UR(indOra, 0)
            Case 5
                valIni = EF.Ma(indOra, 0)
            Case 6
                valIni = EF.LambdaProg(indOra, 0)
            Case 7
                valIni = EF.W(indOra, 0)
        End Select

        x1 = bordo
        ' Node 0 starts at the left border, and y is the bottom border minus the value's height
        ' above valMin in pixels. For example, h = 260, scalaY = 5, value 12 and valMin -10 give
        ' 260 - 30 - 110 = 120.
        y1 = h - bordo - CInt(scalaY * (valIni - valMin))

        brushCol = New SolidBrush(col)
        penCol = New Pen(brushCol)
        ' Pressure curves are drawn 2 px wide; all others are 1 px.
        If tipoGraf = 3 Then penCol.Width = 2

        ' Nodes 1..Nx are joined by segments. Each segment advances x by DeltaX(i) in pixels and y
        ' by the scaled change in value, so every position builds on the one before, starting from
        ' node 0.
        For i As Int32 = 1 To EF.Nx
            dx = CSng(EF.DeltaX(i) * scalaX)
            x2 = x1 + dx
            Select Case tipoGraf
                Case 0
                    dy = CSng(scalaY * (EF.T(indOra, i) - EF.T(indOra, i - 1)))
                Case 1
                    dy = CSng(scalaY * (EF(indOra, i) - EF(indOra, i - 1)))
                Case 2
                    dy = CSng(scalaY * (EF.Uc(indOra, i) - EF.Uc(indOra, i - 1)))
                Case 3
                    dy = CSng(scalaY * (EF.P(indOra, i) - EF.P(indOra, i - 1)))
                Case 4
                    dy = CSng(scalaY * (EF.UR(indOra, i) - EF.UR(indOra, i - 1)))
                Case 5
                    dy = CSng(scalaY * (EF.Ma(indOra, i) - EF.Ma(indOra, i - 1)))
                Case 6
                    dy = CSng(scalaY * (EF.LambdaProg(indOra, i) - EF.LambdaProg(indOra, i - 1)))
                Case 7
                    dy = CSng(scalaY * (EF.W(indOra, i) - EF.W(indOra, i - 1)))
            End Select
            ' Screen y grows downwards, so a rise in value moves the point up.
            y2 = y1 - dy
            objGraphics.DrawLine(penCol, x1, y1, x2, y2)
            x1 = x2
            y1 = y2
        Next

        objGraphics.Flush()
        If pic Is Nothing Then
            objImage.Save(sFileOut, System.Drawing.Imaging.ImageFormat.Jpeg)
        Else
            pic.Image = objImage
        End If
        objGraphics.Dispose()
        If pic Is Nothing Then objImage.Dispose()
    End Sub
    '***************************************************************
    '***************************************************************
    '***************************************************************
    ''' <summary>
    ''' Completa il grafico della stratigrafica
    ''' </summary>
    ''' <param name="pic">PictureBox</param>
    ''' <param name="parete">Parete</param>
    ''' <param name="indBagnato">Indice del materiale umido</param>
    ''' <param name="bSx">Bordo Sinista</param>
    ''' <param name="bDx">Bordo Destro</param>
    ''' <param name="bSopra">Bordo Superiore</param>
    ''' <param name="bSotto">Bordo Inferiore</param>
    Public Sub GrafBagnato(ByRef pic As PictureBox, ByRef parete As ClsParetePan, ByVal indBagnato As Int32, ByVal bSx As Single, ByVal bDx As Single, ByVal bSopra As Single, ByVal bSotto As Single)

        ' indBagnato is 1-based. A value of 0 means no wet layer, and the image is left untouched.
        If indBagnato = 0 Then Exit Sub
        ' Draws on the existing bitmap, so pic.Image must be a Bitmap drawn by Grafico with the
        ' same borders and with its width equal to pic.Width.
        Dim objImage As Bitmap = CType(pic.Image, Bitmap)
        Dim objGraphics As Graphics = Graphics.FromImage(objImage)
        Dim objFont As New Font("MS Sans Serif", 8)

        Dim x, xt As Single
        Dim yt As Single = bSopra
        ' The marker runs from the top border to 5 px below the bottom border.
        Dim yb As Single = pic.Height - bSotto + 5
        Dim pen As New Pen(Color.Red, 2)
        Dim spessCumul As Double = 0

        ' Thickness up to the middle of the wet layer: all earlier layers plus half of this one.
        ' For example, layers of 0.02, 0.10 and 0.05 with index 2 give 0.02 + 0.05 = 0.07.
        For i As Int32 = 1 To indBagnato - 1
            spessCumul = spessCumul + parete.materiali.Item(i - 1).Spess
        Next
        spessCumul = spessCumul + 0.5 * parete.materiali.Item(indBagnato - 1).Spess

        ' Uses the same thickness-to-pixel ratio as Grafico's side-by-side layout. With the
        ' example above, a 0.17 wall and a 360 px inner width, x = bSx + 0.07 × 360 / 0.17, about
        ' bSx + 148.
        x = bSx + (spessCumul * (pic.Width - bSx - bDx) / parete.Spess)


        xt = x
        objGraphics.DrawLine(pen, x, yt, xt, yb)
        objGraphics.Flush()
        pic.Image = objImage
        objGraphics.Dispose()
    End Sub
    '***************************************************************
    '***************************************************************
    '***************************************************************
    Public Sub GrafInterf(ByRef pic As PictureBox, ByRef gla As ClsGlaser,
                                ByVal bSx As Single, ByVal bDx As Single,
                                   ByVal bSopra As Single, ByVal bSotto As Single)

        ' Marks the internal interfaces of the wall on the bitmap already in the PictureBox, which
        ' must match Grafico's borders. Each interface gets one vertical line, red when bCond is
        ' set and black otherwise, with its number written below the frame.
        Dim objImage As Bitmap = CType(pic.Image, Bitmap)
        Dim objGraphics As Graphics = Graphics.FromImage(objImage)
        Dim objFont As New Font("MS Sans Serif", 8)

        Dim x, xt As Single, y As Int32
        Dim yt As Single = bSopra
        Dim yb As Single = pic.Height - bSotto + 5

        Dim interf As ClsInterfaccia

        ' Starts at gla.Parete.SpessFuoriInterc, mapped to pixels with the same thickness-to-pixel
        ' ratio as Grafico.
        x = bSx + (gla.Parete.SpessFuoriInterc * (pic.Width - bSx - bDx) / gla.Parete.Spess)
        xt = x
        With gla.interfacce
            ' Only interfaces 2 to Count-1 are marked: the first and last entries get no line, and
            ' the label y - 1 numbers the marked ones from 1. Each step adds that interface's
            ' spess to the running x.
            For y = 2 To .Count - 1
                interf = .Item(y - 1)

                x = xt + (interf.spess * (pic.Width - bSx - bDx) / gla.Parete.Spess)
                xt = x
                If interf.bCond Then
                    objGraphics.DrawLine(Pens.Red, x, yt, xt, yb)
                Else
                    objGraphics.DrawLine(Pens.Black, x, yt, xt, yb)
                End If
                objGraphics.DrawString((y - 1).ToString, objFont, Brushes.Black, x - 5, yb)
            Next
        End With

        objGraphics.Flush()
        pic.Image = objImage
        objGraphics.Dispose()
    End Sub
    '***************************************************************
    '***************************************************************
    '***************************************************************
    ''' <summary>
    ''' Frame of the hourly charts of ClsGlaserOra: the hours of day indGiorno of month indMese and
    ''' of the n days after it (iIni..iFin, hours 1..8760 of the hourly climate), a line every 6
    ''' hours, and for each quantity with bGraf(k) = 1 its scale in pixels per unit and its limits.
    ''' A value v is then drawn at y = bordoY + (valMax(k) - v) * scala(k).
    ''' </summary>
    Public Sub InitG(ByRef imp As ClsImpGraf, ByRef g As Graphics, ByVal indMese As Integer, ByVal indGiorno As Integer,
                     ByVal dimX As Integer, ByVal dimY As Integer, ByVal n As Integer)
        Dim objFont As New Font("MS Sans Serif", 7)
        ' Same colours as the curves: 1 temperature, 3 relative humidity, 4 condensate, 5 radiation.
        Dim colori() As Brush = {Brushes.Black, Brushes.Red, Brushes.Black, Brushes.Green, Brushes.Blue, Brushes.Orange}
        ' Day of the year: indGiorno plus the days of all earlier months. For example, day 10 of
        ' January stays 10.
        Dim giorno As Integer = indGiorno
        For i As Integer = 1 To indMese - 1
            giorno += GiorniMese(i)
        Next
        With imp
            .bordoX = 40 : .bordoY = 15
            ' First hour of that day. With day 10, iIni = 24 × 9 + 1 = 217; n = 1 adds a second
            ' day, so iFin = 217 + 48 - 1 = 264.
            .iIni = 24 * (giorno - 1) + 1
            .iFin = .iIni + 24 * (n + 1) - 1
            ' Pixels per hour. The iFin - iIni intervals span the inner width, which gives (dimX -
            ' 80) / 47 for the example above.
            .dx = CSng((dimX - 2 * .bordoX) / (.iFin - .iIni))
            Dim h As Single = dimY - 2 * .bordoY
            g.Clear(Color.White)
            g.DrawRectangle(Pens.Black, .bordoX, .bordoY, dimX - 2 * .bordoX, h)
            ' Point iIni + i is hour i Mod 24 of its day.
            For i As Integer = 0 To .iFin - .iIni Step 6
                g.DrawLine(Pens.LightGray, .bordoX + i * .dx, .bordoY, .bordoX + i * .dx, .bordoY + h)
                g.DrawString((i Mod 24).ToString, objFont, Brushes.Black, .bordoX + i * .dx - 4, .bordoY + h + 2)
            Next
            ' The first scale is written on the left, the others on the right.
            Dim xTesto As Single = 2
            ' Entry 0 of bGraf is skipped. For each enabled quantity, valMin and valMax must
            ' already be set on imp before this call, because scala is derived from them here.
            For k As Integer = 1 To .bGraf.Length - 1
                If .bGraf(k) = 1 Then
                    .scala(k) = h / (.valMax(k) - .valMin(k))
                    g.DrawString(.valMax(k).ToString("0.#"), objFont, colori(k), xTesto, .bordoY - 6)
                    g.DrawString(.valMin(k).ToString("0.#"), objFont, colori(k), xTesto, .bordoY + h - 6)
                    xTesto = dimX - .bordoX + 2
                End If
            Next
        End With
        objFont.Dispose()
    End Sub
    '***************************************************************
    '***************************************************************
    '***************************************************************
    ''' <summary>
    ''' Disegna nella picture box il grafico della temperatura tipo dei componenti di involucro del locale
    ''' </summary>
    ''' <param name="cht">Chart</param>
    Public Sub GraficoTE(ByRef cht As Chart, ByRef te As ClsTempEst)

        ' Only the points are cleared, so the chart must already contain at least three series;
        ' they are filled as 0, 1 and 2.
        For Each ser As Series In cht.Series
            ser.Points.Clear()
        Next

        'SETTO VALORI
        If te.BclimaUte = 1 Then 'TEMPERATURA PERIODICA GIORNALIERA
            ' BclimaUte = 1 gives three series over te.NrStep steps, with the step number as x:
            ' TaeMis, TseMis and TsupEst.
            For t As Int32 = 1 To te.NrStep
                Dim pt As New DataPoint
                pt.SetValueXY(t, New Object() {VirgPunto(te.TaeMis(t).ToString)})
                cht.Series(0).Points.Add(pt)
            Next
            For t As Int32 = 1 To te.NrStep
                Dim pt As New DataPoint
                pt.SetValueXY(t, New Object() {VirgPunto(te.TseMis(t).ToString)})
                cht.Series(1).Points.Add(pt)
            Next
            For t As Int32 = 1 To te.NrStep
                Dim pt As New DataPoint
                pt.SetValueXY(t, New Object() {VirgPunto(te.TsupEst(t).ToString)})
                cht.Series(2).Points.Add(pt)
            Next
        Else    'clima da file
            ' Climate from file: either one day of 24 hours, or a year of 8760 hours when
            ' BclimaAnno = 1.
            Dim nataggiorno As Int32 = 24

            If te.BclimaAnno = 1 Then nataggiorno = 365 * 24

            ' Index 0 is not used; entries 1..n hold the x labels.
            Dim etichetta(nataggiorno) As String
            ' This keeps its default value, 1 January of year 1 at midnight, so the labels start
            ' at 1/1 and advance one hour per point. Year 1 is not a leap year, so 8760 hours end
            ' on 31/12.
            Dim corrgioratual As DateTime
            If te.BclimaAnno = 1 Then
                'RIEMPIMENTO ASSE X
                For t As Int32 = 1 To nataggiorno
                    etichetta(t) = corrgioratual.Day & "/" & corrgioratual.Month
                    Dim pt As New DataPoint
                    ' Yearly mode plots the hourly outdoor temperature from Prog.ClimaOra against
                    ' the date labels.
                    pt.SetValueXY(etichetta(t), New Object() {VirgPunto(Prog.ClimaOra.TeOra(t).ToString)})
                    cht.Series(0).Points.Add(pt)
                    corrgioratual = corrgioratual.AddHours(1)
                Next
                'RIEMPIMENTO ASSE Y

                For t As Int32 = 1 To nataggiorno
                    Dim pt As New DataPoint
                    pt.SetValueXY(etichetta(t), New Object() {VirgPunto(te.TsupEst(t).ToString)})
                    cht.Series(1).Points.Add(pt)
                Next
                For t As Int32 = 1 To nataggiorno
                    Dim pt As New DataPoint
                    pt.SetValueXY(etichetta(t), New Object() {VirgPunto(te.TsupInt(t).ToString)})
                    cht.Series(2).Points.Add(pt)
                Next
            Else
                'RIEMPIMENTO ASSE X
                For t As Int32 = 1 To nataggiorno
                    Dim pt As New DataPoint
                    ' Daily mode uses Prog.Clima.TempOraEst instead, with the hour number as x.
                    pt.SetValueXY(t, New Object() {VirgPunto(Prog.Clima.TempOraEst(t).ToString)})
                    cht.Series(0).Points.Add(pt)
                Next

                'RIEMPIMENTO ASSE Y
                For t As Int32 = 1 To nataggiorno
                    Dim pt As New DataPoint
                    pt.SetValueXY(t, New Object() {VirgPunto(te.TsupEst(t).ToString)})
                    cht.Series(1).Points.Add(pt)
                Next
                For t As Int32 = 1 To nataggiorno
                    Dim pt As New DataPoint
                    pt.SetValueXY(t, New Object() {VirgPunto(te.TsupInt(t).ToString)})
                    cht.Series(2).Points.Add(pt)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Disegna nella Chart il grafico dinamico
    ''' </summary>
    Public Sub GraficoDina(ByRef cht As Chart,
                                ByRef ef As ClsElFinD1,
                                ByVal Index As Int32,
                                ByVal bTipoGraf As Byte,
                                ByVal bAnni As Byte)

        ' Series and titles are rebuilt from scratch, so series index k - 1 is always the k-th
        ' series added below.
        cht.Series.Clear()
        cht.Titles.Clear()

        ' Copy of the start date; each label is the day/month of one hour.
        Dim dataSimul As New DateTime(ef.DataIni.Ticks)
        Dim etichetta(ef.Nt) As String
        ' Labels are written from hour Nini to Nt and then continue from hour 1 to Nini with the
        ' clock still advancing. A run that starts at hour Nini of the climate therefore gets a
        ' chronological axis. Points are appended in the same order below.
        For t As Int32 = ef.Nini To ef.Nt
            etichetta(t) = dataSimul.Day & "/" & dataSimul.Month
            dataSimul = dataSimul.AddHours(1)
        Next

        For t As Int32 = 1 To ef.Nini
            etichetta(t) = dataSimul.Day & "/" & dataSimul.Month
            dataSimul = dataSimul.AddHours(1)
        Next

        Dim pnt As DataPoint
        ' bTipoGraf selects the quantity. bAnni = 1 splits it into one series per year and puts
        ' the name in a chart title; otherwise the name becomes the name of the single series.
        Select Case bTipoGraf
            Case 0  'TEMPERATURA
                If bAnni = 1 Then
                    cht.Titles.Add("Temperatura [°C]")
                Else
                    cht.Series.Add("Temperatura [°C]")
                    cht.Series(0).ChartType = SeriesChartType.Line
                End If

                ' TipoClima 1 uses the dated yearly timeline. Any other value is periodic and uses
                ' the plain step number as x.
                If ef.TipoClima = 1 Then

                    If bAnni = 1 Then            'ANNO PER ANNO
                        ' Full years 1..Nanni-1: year k spans 8760(k-1)+Nini to 8760k+Nini
                        ' inclusive, which is 8761 points, the last of which is also the first of
                        ' the next year. For example, with Nini = 1, year 1 covers hours 1..8761.
                        For nAnno As Int32 = 1 To ef.Nanni - 1
                            cht.Series.Add("Anno " & nAnno)
                            cht.Series(nAnno - 1).ChartType = SeriesChartType.Line

                            For t As Int32 = 8760 * (nAnno - 1) + ef.Nini To 8760 * (nAnno) + ef.Nini
                                pnt = New DataPoint
                                pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.T(t, Index).ToString)})
                                cht.Series(nAnno - 1).Points.Add(pnt)
                            Next
                        Next

                        ' The last year runs from its start to Nt and then wraps to hours 1..Nini,
                        ' as in the natural case.
                        cht.Series.Add("Anno " & ef.Nanni)
                        cht.Series(ef.Nanni - 1).ChartType = SeriesChartType.Line

                        For t As Int32 = 8760 * (ef.Nanni - 1) + ef.Nini To ef.Nt
                            pnt = New DataPoint
                            pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.T(t, Index).ToString)})
                            cht.Series(ef.Nanni - 1).Points.Add(pnt)
                        Next

                        For t As Int32 = 1 To ef.Nini
                            pnt = New DataPoint
                            pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.T(t, Index).ToString)})
                            cht.Series(ef.Nanni - 1).Points.Add(pnt)
                        Next
                    Else                            'NATURALE
                        ' Natural mode is one continuous series in the label order built above.
                        For t As Int32 = ef.Nini To ef.Nt
                            pnt = New DataPoint
                            pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.T(t, Index).ToString)})
                            cht.Series(0).Points.Add(pnt)
                        Next

                        For t As Int32 = 1 To ef.Nini
                            pnt = New DataPoint
                            pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.T(t, Index).ToString)})
                            cht.Series(0).Points.Add(pnt)
                        Next
                    End If
                Else        'REGIME PERIODICO
                    ' In periodic mode with bAnni = 1 only a title exists so far, so the series is
                    ' created here before points are added.
                    If bAnni = 1 Then
                        cht.Series.Add("Temperatura [°C]")
                        cht.Series(0).ChartType = SeriesChartType.Line
                    End If
                    For t As Int32 = 1 To ef.Nt
                        pnt = New DataPoint
                        pnt.SetValueXY(t, New Object() {VirgPunto(ef.T(t, Index).ToString)})
                        cht.Series(0).Points.Add(pnt)
                    Next
                End If
            ' Same layout as temperature, reading the element's default indexed property at (t,
            ' Index).
            Case 1  'FLUSSO
                If bAnni = 1 Then
                    cht.Titles.Add("Flusso [W/m²]")
                Else
                    cht.Series.Add("Flusso [W/m²]")
                    cht.Series(0).ChartType = SeriesChartType.Line
                End If

                If ef.TipoClima = 1 Then

                    If bAnni = 1 Then            'ANNO PER ANNO
                        For nAnno As Int32 = 1 To ef.Nanni - 1
                            cht.Series.Add("Anno " & nAnno)
                            cht.Series(nAnno - 1).ChartType = SeriesChartType.Line

                            For t As Int32 = 8760 * (nAnno - 1) + ef.Nini To 8760 * (nAnno) + ef.Nini
                                pnt = New DataPoint
                                pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef(t, Index).ToString)})
                                cht.Series(nAnno - 1).Points.Add(pnt)
                            Next
                        Next

                        cht.Series.Add("Anno " & ef.Nanni)
                        cht.Series(ef.Nanni - 1).ChartType = SeriesChartType.Line

                        For t As Int32 = 8760 * (ef.Nanni - 1) + ef.Nini To ef.Nt
                            pnt = New DataPoint
                            pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef(t, Index).ToString)})
                            cht.Series(ef.Nanni - 1).Points.Add(pnt)
                        Next

                        For t As Int32 = 1 To ef.Nini
                            pnt = New DataPoint
                            pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef(t, Index).ToString)})
                            cht.Series(ef.Nanni - 1).Points.Add(pnt)
                        Next
                    Else                            'NATURALE
                        For t As Int32 = ef.Nini To ef.Nt
                            pnt = New DataPoint
                            pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef(t, Index).ToString)})
                            cht.Series(0).Points.Add(pnt)
                        Next

                        For t As Int32 = 1 To ef.Nini
                            pnt = New DataPoint
                            pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef(t, Index).ToString)})
                            cht.Series(0).Points.Add(pnt)
                        Next
                    End If
                Else        'REGIME PERIODICO
                    If bAnni = 1 Then
                        cht.Series.Add("Flusso [W/m²]")
                        cht.Series(0).ChartType = SeriesChartType.Line
                    End If
                    For t As Int32 = 1 To ef.Nt
                        pnt = New DataPoint
                        pnt.SetValueXY(t, New Object() {VirgPunto(ef(t, Index).ToString)})
                        cht.Series(0).Points.Add(pnt)
                    Next
                End If
            ' Same layout as temperature, reading Uc.
            Case 2  'TRASMITTANZA
                If bAnni = 1 Then
                    cht.Titles.Add("Trasmittanza [W/m²K]")
                Else
                    cht.Series.Add("Trasmittanza [W/m²K]")
                    cht.Series(0).ChartType = SeriesChartType.Line
                End If

                If ef.TipoClima = 1 Then

                    If bAnni = 1 Then            'ANNO PER ANNO
                        For nAnno As Int32 = 1 To ef.Nanni - 1
                            cht.Series.Add("Anno " & nAnno)
                            cht.Series(nAnno - 1).ChartType = SeriesChartType.Line

                            For t As Int32 = 8760 * (nAnno - 1) + ef.Nini To 8760 * (nAnno) + ef.Nini
                                pnt = New DataPoint
                                pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.Uc(t, Index).ToString)})
                                cht.Series(nAnno - 1).Points.Add(pnt)
                            Next
                        Next

                        cht.Series.Add("Anno " & ef.Nanni)
                        cht.Series(ef.Nanni - 1).ChartType = SeriesChartType.Line

                        For t As Int32 = 8760 * (ef.Nanni - 1) + ef.Nini To ef.Nt
                            pnt = New DataPoint
                            pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.Uc(t, Index).ToString)})
                            cht.Series(ef.Nanni - 1).Points.Add(pnt)
                        Next

                        For t As Int32 = 1 To ef.Nini
                            pnt = New DataPoint
                            pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.Uc(t, Index).ToString)})
                            cht.Series(ef.Nanni - 1).Points.Add(pnt)
                        Next
                    Else                            'NATURALE
                        For t As Int32 = ef.Nini To ef.Nt
                            pnt = New DataPoint
                            pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.Uc(t, Index).ToString)})
                            cht.Series(0).Points.Add(pnt)
                        Next

                        For t As Int32 = 1 To ef.Nini
                            pnt = New DataPoint
                            pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.Uc(t, Index).ToString)})
                            cht.Series(0).Points.Add(pnt)
                        Next
                    End If
                Else        'REGIME PERIODICO
                    If bAnni = 1 Then
                        cht.Series.Add("Trasmittanza [W/m²K]")
                        cht.Series(0).ChartType = SeriesChartType.Line
                    End If
                    For t As Int32 = 1 To ef.Nt
                        pnt = New DataPoint
                        pnt.SetValueXY(t, New Object() {VirgPunto(ef.Uc(t, Index).ToString)})
                        cht.Series(0).Points.Add(pnt)
                    Next
                End If
            ' Pressure, humidity, condensate, conductivity and water content do not check
            ' TipoClima; they always use the dated timeline.
            Case 3  'PRESSIONE
                If bAnni = 1 Then
                    cht.Titles.Add("Pressione [Pa]")
                    For nAnno As Int32 = 1 To ef.Nanni - 1
                        cht.Series.Add("Anno " & nAnno)
                        cht.Series(nAnno - 1).ChartType = SeriesChartType.Line

                        For t As Int32 = 8760 * (nAnno - 1) + ef.Nini To 8760 * (nAnno) + ef.Nini
                            pnt = New DataPoint
                            pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.P(t, Index).ToString)})
                            cht.Series(nAnno - 1).Points.Add(pnt)
                        Next
                    Next

                    cht.Series.Add("Anno " & ef.Nanni)
                    cht.Series(ef.Nanni - 1).ChartType = SeriesChartType.Line

                    For t As Int32 = 8760 * (ef.Nanni - 1) + ef.Nini To ef.Nt
                        pnt = New DataPoint
                        pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.P(t, Index).ToString)})
                        cht.Series(ef.Nanni - 1).Points.Add(pnt)
                    Next

                    For t As Int32 = 1 To ef.Nini
                        pnt = New DataPoint
                        pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.P(t, Index).ToString)})
                        cht.Series(ef.Nanni - 1).Points.Add(pnt)
                    Next
                Else                            'NATURALE
                    ' Natural mode shows two series on the same labels: series 0 is PressSat of
                    ' the node temperature, and series 1 is the node pressure P.
                    cht.Series.Add("Pressione di saturazione [Pa]")
                    cht.Series.Add("Pressione [Pa]")

                    cht.Series(0).ChartType = SeriesChartType.Line
                    cht.Series(1).ChartType = SeriesChartType.Line

                    For t As Int32 = ef.Nini To ef.Nt
                        pnt = New DataPoint
                        pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.P(t, Index).ToString)})
                        cht.Series(1).Points.Add(pnt)

                        Dim pnt2 As New DataPoint
                        pnt2.SetValueXY(etichetta(t), New Object() {VirgPunto(PressSat(ef.T(t, Index), 0).ToString)})
                        cht.Series(0).Points.Add(pnt2)
                    Next

                    For t As Int32 = 1 To ef.Nini
                        pnt = New DataPoint
                        pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.P(t, Index).ToString)})
                        cht.Series(1).Points.Add(pnt)

                        Dim pnt2 As New DataPoint
                        pnt2.SetValueXY(etichetta(t), New Object() {VirgPunto(PressSat(ef.T(t, Index), 0).ToString)})
                        cht.Series(0).Points.Add(pnt2)
                    Next
                End If
            ' Same per-year and natural layout as pressure, with a single series reading UR.
            Case 4  'UMIDITA'
                If bAnni = 1 Then
                    cht.Titles.Add("Umidità relativa [%]")
                    For nAnno As Int32 = 1 To ef.Nanni - 1
                        cht.Series.Add("Anno " & nAnno)
                        cht.Series(nAnno - 1).ChartType = SeriesChartType.Line

                        For t As Int32 = 8760 * (nAnno - 1) + ef.Nini To 8760 * (nAnno) + ef.Nini
                            pnt = New DataPoint
                            pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.UR(t, Index).ToString)})
                            cht.Series(nAnno - 1).Points.Add(pnt)
                        Next
                    Next

                    cht.Series.Add("Anno " & ef.Nanni)
                    cht.Series(ef.Nanni - 1).ChartType = SeriesChartType.Line

                    For t As Int32 = 8760 * (ef.Nanni - 1) + ef.Nini To ef.Nt
                        pnt = New DataPoint
                        pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.UR(t, Index).ToString)})
                        cht.Series(ef.Nanni - 1).Points.Add(pnt)
                    Next

                    For t As Int32 = 1 To ef.Nini
                        pnt = New DataPoint
                        pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.UR(t, Index).ToString)})
                        cht.Series(ef.Nanni - 1).Points.Add(pnt)
                    Next
                Else                            'NATURALE
                    cht.Series.Add("Umidità relativa [%]")
                    cht.Series(0).ChartType = SeriesChartType.Line

                    For t As Int32 = ef.Nini To ef.Nt
                        pnt = New DataPoint
                        pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.UR(t, Index).ToString)})
                        cht.Series(0).Points.Add(pnt)
                    Next

                    For t As Int32 = 1 To ef.Nini
                        pnt = New DataPoint
                        pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.UR(t, Index).ToString)})
                        cht.Series(0).Points.Add(pnt)
                    Next
                End If
            ' Same layout, reading the accumulated condensate Ma.
            Case 5  'CONDENSA
                If bAnni = 1 Then
                    cht.Titles.Add("Condensa accumulata [g/m²]")
                    For nAnno As Int32 = 1 To ef.Nanni - 1
                        cht.Series.Add("Anno " & nAnno)
                        cht.Series(nAnno - 1).ChartType = SeriesChartType.Line

                        For t As Int32 = 8760 * (nAnno - 1) + ef.Nini To 8760 * (nAnno) + ef.Nini
                            pnt = New DataPoint
                            pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.Ma(t, Index).ToString)})
                            cht.Series(nAnno - 1).Points.Add(pnt)
                        Next
                    Next

                    cht.Series.Add("Anno " & ef.Nanni)
                    cht.Series(ef.Nanni - 1).ChartType = SeriesChartType.Line

                    For t As Int32 = 8760 * (ef.Nanni - 1) + ef.Nini To ef.Nt
                        pnt = New DataPoint
                        pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.Ma(t, Index).ToString)})
                        cht.Series(ef.Nanni - 1).Points.Add(pnt)
                    Next

                    For t As Int32 = 1 To ef.Nini
                        pnt = New DataPoint
                        pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.Ma(t, Index).ToString)})
                        cht.Series(ef.Nanni - 1).Points.Add(pnt)
                    Next
                Else                            'NATURALE
                    cht.Series.Add("Condensa accumulata [g/m²]")
                    cht.Series(0).ChartType = SeriesChartType.Line

                    For t As Int32 = ef.Nini To ef.Nt
                        pnt = New DataPoint
                        pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.Ma(t, Index).ToString)})
                        cht.Series(0).Points.Add(pnt)
                    Next

                    For t As Int32 = 1 To ef.Nini
                        pnt = New DataPoint
                        pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.Ma(t, Index).ToString)})
                        cht.Series(0).Points.Add(pnt)
                    Next
                End If
            ' Same layout, reading LambdaProg.
            Case 6  'CONDUTTIVITÀ TERMICA
                If bAnni = 1 Then
                    cht.Titles.Add("Conduttività [W/mK]")
                    For nAnno As Int32 = 1 To ef.Nanni - 1
                        cht.Series.Add("Anno " & nAnno)
                        cht.Series(nAnno - 1).ChartType = SeriesChartType.Line

                        For t As Int32 = 8760 * (nAnno - 1) + ef.Nini To 8760 * (nAnno) + ef.Nini
                            pnt = New DataPoint
                            pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.LambdaProg(t, Index).ToString)})
                            cht.Series(nAnno - 1).Points.Add(pnt)
                        Next
                    Next

                    cht.Series.Add("Anno " & ef.Nanni)
                    cht.Series(ef.Nanni - 1).ChartType = SeriesChartType.Line

                    For t As Int32 = 8760 * (ef.Nanni - 1) + ef.Nini To ef.Nt
                        pnt = New DataPoint
                        pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.LambdaProg(t, Index).ToString)})
                        cht.Series(ef.Nanni - 1).Points.Add(pnt)
                    Next

                    For t As Int32 = 1 To ef.Nini
                        pnt = New DataPoint
                        pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.LambdaProg(t, Index).ToString)})
                        cht.Series(ef.Nanni - 1).Points.Add(pnt)
                    Next
                Else                            'NATURALE
                    cht.Series.Add("Conduttività [W/mK]")
                    cht.Series(0).ChartType = SeriesChartType.Line

                    For t As Int32 = ef.Nini To ef.Nt
                        pnt = New DataPoint
                        pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.LambdaProg(t, Index).ToString)})
                        cht.Series(0).Points.Add(pnt)
                    Next

                    For t As Int32 = 1 To ef.Nini
                        pnt = New DataPoint
                        pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.LambdaProg(t, Index).ToString)})
                        cht.Series(0).Points.Add(pnt)
                    Next
                End If
            ' Same layout, reading W.
            Case 7  'CONTENUTO D'ACQUA PER UNITA' DI VOLUME
                If bAnni = 1 Then
                    cht.Titles.Add("Contenuto d'acqua [kg/m³]")
                    For nAnno As Int32 = 1 To ef.Nanni - 1
                        cht.Series.Add("Anno " & nAnno)
                        cht.Series(nAnno - 1).ChartType = SeriesChartType.Line

                        For t As Int32 = 8760 * (nAnno - 1) + ef.Nini To 8760 * (nAnno) + ef.Nini
                            pnt = New DataPoint
                            pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.W(t, Index).ToString)})
                            cht.Series(nAnno - 1).Points.Add(pnt)
                        Next
                    Next

                    cht.Series.Add("Anno " & ef.Nanni)
                    cht.Series(ef.Nanni - 1).ChartType = SeriesChartType.Line

                    For t As Int32 = 8760 * (ef.Nanni - 1) + ef.Nini To ef.Nt
                        pnt = New DataPoint
                        pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.W(t, Index).ToString)})
                        cht.Series(ef.Nanni - 1).Points.Add(pnt)
                    Next

                    For t As Int32 = 1 To ef.Nini
                        pnt = New DataPoint
                        pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.W(t, Index).ToString)})
                        cht.Series(ef.Nanni - 1).Points.Add(pnt)
                    Next
                Else                            'NATURALE
                    cht.Series.Add("Contenuto d'acqua [kg/m³]")
                    cht.Series(0).ChartType = SeriesChartType.Line

                    For t As Int32 = ef.Nini To ef.Nt
                        pnt = New DataPoint
                        pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.W(t, Index).ToString)})
                        cht.Series(0).Points.Add(pnt)
                    Next

                    For t As Int32 = 1 To ef.Nini
                        pnt = New DataPoint
                        pnt.SetValueXY(etichetta(t), New Object() {VirgPunto(ef.W(t, Index).ToString)})
                        cht.Series(0).Points.Add(pnt)
                    Next
                End If
        End Select

    End Sub


    '***************************************************************
    '***************************************************************
    '***************************************************************
    'SE PIC (= Nothing) DISEGNA SU FILE
    '***************************************************************
    '***************************************************************
    '***************************************************************
    Public Sub GraficoTE(ByRef pic As PictureBox,
                             ByRef te As ClsTempEst,
                             Optional ByVal sFile As String = "",
                             Optional ByVal largh As Int32 = 0,
                             Optional ByVal alt As Int32 = 0)

        ' Draws the daily profiles of Prog.Clima.TempOraEst, te.TsupEst and te.TsupInt over hours
        ' 0..24 on a new bitmap. It is shown in pic when pic is given and saved as a JPEG when
        ' sFile is set; without pic, largh and alt give the size.
        Dim l, h As Int32

        If pic Is Nothing Then
            l = largh
            h = alt
        Else
            l = pic.ClientSize.Width
            h = pic.ClientSize.Height
        End If

        Dim objImage As New Bitmap(l, h)
        Dim objGraphics As Graphics = Graphics.FromImage(objImage)
        Dim objBrushS As Brush  'Sfondo

        ' The outer background is white for file output and the scheme's ColSfondo on screen; the
        ' plot area is always white.
        If pic Is Nothing Then
            objBrushS = New SolidBrush(Color.White)
        Else
            objBrushS = New SolidBrush(applCol.ColSfondo)
        End If

        Dim pen3 As New Pen(Color.Black, 2)
        Dim pen4 As New Pen(ColRosso, 2)
        Dim pen5 As New Pen(ColVerde, 2)
        Dim pen2 As New Pen(ColGrigio)
        Dim objFont1 As New Font("MS Sans Serif", 8.25, FontStyle.Regular)
        Dim bDx As Int32
        Dim stepX, stepY, stepYgrad, stepXtot As Single
        Dim altint, largint As Single

        'BORDO ATTORNO ALL'AREA DEL GRAFICO
        bDx = 30

        'RICERCA VALORE MAX TSUPEST
        Dim maxTemp As Int32 = 0
        ' Upper bound in steps of 10, strictly above the highest external surface temperature of
        ' hours 1..24. For example, a peak of 27.3 gives 30, and exactly 30 gives 40. Only TsupEst
        ' sets the scale; the other two curves share it.
        For ind As Int32 = 1 To 24
            Do While te.TsupEst(ind) >= maxTemp
                maxTemp += 10
            Loop
        Next

        ' If no value in hours 1..24 reaches 0, maxTemp stays 0 and nothing is drawn, shown or
        ' saved.
        If maxTemp = 0 Then Exit Sub

        ' Pixels per degree. 0 °C sits on the bottom border, so negative values plot below it.
        altint = (h - 2 * bDx) / maxTemp

        '*******************************************************
        'DISEGNO AREA GRAFICO
        objGraphics.FillRectangle(objBrushS, 0, 0, l, h)
        objGraphics.FillRectangle(Brushes.White, bDx, bDx, l - 2 * bDx, h - 2 * bDx)
        '*******************************************************
        '*** ETICHETTE Y***
        stepYgrad = (h - 2 * bDx) / 5
        For iY As Int32 = 1 To 4

            objGraphics.DrawLine(pen2, bDx, bDx + iY * stepYgrad, l - bDx, bDx + iY * stepYgrad)
            ' Labels at the fifths of maxTemp; for example, 30 gives 6, 12, 18 and 24 °C.
            objGraphics.DrawString(CStr(iY * maxTemp / 5) & "°C", objFont1, Brushes.Black, CSng(0), h - bDx - stepYgrad * iY - 4)
        Next
        '*** GRIGLIE X***
        largint = (l - 2 * bDx) / 6
        ' Six vertical bands of 4 hours each; the inner lines are labelled 4h to 20h.
        For iY As Int32 = 1 To 5
            objGraphics.DrawLine(pen2, bDx + iY * largint, bDx, bDx + iY * largint, h - bDx)
            objGraphics.DrawString(CStr(iY * 4) & "h", objFont1, Brushes.Black, bDx + iY * largint - 10, h - 25)
        Next

        objGraphics.DrawRectangle(Pens.Black, bDx, bDx, l - 2 * bDx, h - 2 * bDx)
        '*******************************************************
        '*******************************************************
        largint = (l - 2 * bDx) / 24
        ' One x step per hour, starting at the left border. The three curves start from their hour
        ' 0 values and then advance by the hourly change.
        Dim xt As Single = bDx

        Dim yt As Single = (h - bDx) - altint * Prog.Clima.TempOraEst(0)
        Dim yT2 As Single = (h - bDx) - altint * te.TsupEst(0)
        Dim yT3 As Single = (h - bDx) - altint * te.TsupInt(0)

        For ind As Int32 = 1 To 24

            stepX = xt + largint
            ' stepXtot holds the vertical change in pixels for each curve in turn: black for
            ' outdoor air, red for the external surface, green for the internal surface.
            stepXtot = altint * (Prog.Clima.TempOraEst(ind) - Prog.Clima.TempOraEst(ind - 1))
            stepY = yt - stepXtot
            objGraphics.DrawLine(pen3, xt, yt, stepX, stepY)

            stepXtot = altint * (te.TsupEst(ind) - te.TsupEst(ind - 1))
            Dim stepY2 As Single = yT2 - stepXtot
            objGraphics.DrawLine(pen4, xt, yT2, stepX, stepY2)

            stepXtot = altint * (te.TsupInt(ind) - te.TsupInt(ind - 1))
            Dim stepY3 As Single = yT3 - stepXtot
            objGraphics.DrawLine(pen5, xt, yT3, stepX, stepY3)

            xt = stepX
            yt = stepY

            yT2 = stepY2
            yT3 = stepY3
        Next

        objGraphics.Flush()
        ' objImage is not disposed here, since the PictureBox keeps this same bitmap.
        If pic IsNot Nothing Then pic.Image = objImage
        If sFile <> "" Then objImage.Save(sFile, System.Drawing.Imaging.ImageFormat.Jpeg)
        objGraphics.Flush()
        objGraphics.Dispose()
        pen3.Dispose()
        pen4.Dispose()
        pen5.Dispose()
        pen2.Dispose()
        objBrushS.Dispose()
        objFont1.Dispose()
    End Sub
    '***************************************************************
    '***************************************************************
    '***************************************************************
    ''' <summary>
    ''' Disegna nella picture box l'andamento della condensa accumulata
    ''' </summary>
    ''' <param name="pic">Picture Box</param>
    ''' <param name="vap">Interfacce</param>
    ''' <param name="sFile">Stringa file disegno</param>
    ''' <param name="largh">Larghezza nel caso pic = nothing</param>
    ''' <param name="alt">Altezza nel caso pic = nothing</param>
    Public Sub GraficoCond(ByRef pic As PictureBox, _
                               ByRef vap As ClsGlaser, _
                               Optional ByVal sFile As String = "", _
                               Optional ByVal largh As Int32 = 0, _
                               Optional ByVal alt As Int32 = 0)

        ' Plots the monthly accumulated condensate Ma(1..12) of every interface with bCond set,
        ' one coloured line each, with a legend to the right. The plot box is a fixed 300 × 150 px
        ' at (30, 30) whatever the bitmap size.
        Dim l, h As Int32

        If pic Is Nothing Then
            l = largh
            h = alt
        Else
            l = pic.ClientSize.Width
            h = pic.ClientSize.Height
        End If

        Dim objImage As New Bitmap(l, h)
        Dim objGraphics As Graphics = Graphics.FromImage(objImage)
        Dim objBrushS As Brush  'Sfondo

        If pic Is Nothing Then
            objBrushS = New SolidBrush(Color.White)
        Else
            objBrushS = New SolidBrush(applCol.ColSfondo)
        End If

        'RIEMPIMENTO SFONDO
        Dim pen3 As New Pen(Color.Black, 0.3)
        Dim interf As ClsInterfaccia
        Dim sngFont As Single = 7.5
        Dim myFormatt As StringFormat = StringFormat.GenericDefault.Clone
        Dim objFont1 As New Font("MS Sans Serif", sngFont, FontStyle.Regular)
        Dim i, nvap As Int32
        Dim x1, y1, x2, y2 As Int32
        Dim massMax As Double

        '*******************************************************
        'DISEGNO AREA GRAFICO
        Dim altGraf = 300
        ' altGraf (300) is used as the horizontal extent of the plot and largGraf (150) as the
        ' vertical extent.
        Dim largGraf = 150

        Dim largint As Int32 = 30    'ORIZZONTALE - BORDO SINISTRO
        Dim altint As Int32 = 30     'VERTICALE - BORDO SUPERIORE
        Dim yLeg As Int32 = altint   'POSIZIONE VERTICALE DELLA LEGENDA
        '*******************************************************
        '*******************************************************
        massMax = Math.Truncate(vap.MaMax)
        ' Scale top: MaMax truncated, then raised in steps of 0.1 until it reaches MaMax. For
        ' example, 0.234 gives 0.3 (within floating-point error), and 0 stays 0.
        While massMax < vap.MaMax
            massMax += 0.1
        End While
        objGraphics.FillRectangle(objBrushS, 0, 0, l, h)
        objGraphics.FillRectangle(Brushes.White, largint, altint, altGraf, largGraf)
        objGraphics.DrawRectangle(pen3, largint, altint, altGraf, largGraf)
        '*******************************************************
        '*** ETICHETTE Y***
        Dim stepYetich As Int32 = CInt(largGraf / 5)
        ' CInt(300 / 11) = 27 px per month. Eleven steps give only 297 px, so the last segment is
        ' stretched to the right edge below.
        Dim stepX As Int32 = CInt(altGraf / 11)
        Dim mybr1 As New SolidBrush(ColGrigio)
        Dim mybr2 As New Pen(mybr1)

        myFormatt.Alignment = StringAlignment.Far


        ' With a zero scale top, only the empty frame is drawn, which also avoids dividing by
        ' massMax.
        If massMax > 0 Then
            For iY As Int32 = 1 To 4
                y1 = altint + largGraf - stepYetich * iY
                objGraphics.DrawLine(mybr2, largint, y1, largint + altGraf, y1)
                ' Labels show 1000 × the stored value, marked g/m², and are right-aligned so they
                ' end at the left border.
                objGraphics.DrawString((1000 * iY * massMax / 5).ToString("0"), objFont1, Brushes.Black, largint, y1 - objFont1.Height / 2, myFormatt)
            Next
            objGraphics.DrawString((1000 * massMax).ToString("0"), objFont1, Brushes.Black, largint, altint - objFont1.Height / 2, myFormatt)
            myFormatt.Alignment = StringAlignment.Center
            objGraphics.DrawString("[g/m²]", objFont1, Brushes.Black, largint - 13, altint - objFont1.Height / 2 - 15, myFormatt)
            '*** GRIGLIE X***

            For iY As Int32 = 0 To 11
                x2 = largint + stepX * iY
                If iY > 0 AndAlso iY < 11 Then
                    objGraphics.DrawLine(mybr2, x2, altint, x2, altint + largGraf)
                End If
                ' iY 0..11 maps to months 10, 11, 12, 1, …, 9, so the axis starts at month 10 and
                ' covers a year. Each label shows the first three letters of the month name.
                objGraphics.DrawString(Mese(CInt(IIf(iY < 3, iY + 10, iY - 2))).Substring(0, 3), objFont1, Brushes.Black, x2, altint + largGraf, myFormatt)
            Next

            myFormatt.Alignment = StringAlignment.Near  'TESTO A DESTRA

            With vap.interfacce
                For i = 1 To .Count
                    ' The width is reset on each pass. The colour follows the order of condensing
                    ' interfaces: ColRosso, ColAzzurro, ColGrigio, ColVerde, then black from the
                    ' fifth onwards.
                    pen3.Width = 2
                    interf = .Item(i - 1)
                    If interf.bCond Then
                        nvap = nvap + 1
                        Select Case nvap
                            Case 1
                                pen3.Color = ColRosso
                            Case 2
                                pen3.Color = ColAzzurro
                            Case 3
                                pen3.Color = ColGrigio
                            Case 4
                                pen3.Color = ColVerde
                            Case Else
                                pen3.Color = Color.Black
                        End Select
                        ' Each legend row sits one font height plus 4 px below the previous one,
                        ' starting just under the top border.
                        yLeg = yLeg + (objFont1.Height + 4)

                        x1 = largint
                        y1 = CInt(altint + largGraf - (interf.Ma(1) * largGraf / massMax))

                        Dim brushL As Brush = New SolidBrush(pen3.Color)
                        ' Legend text: interface 1 is the external surface, the last interface is
                        ' the internal surface, and the others are numbered i - 1.
                        If i = 1 Then
                            objGraphics.DrawString("Superficie esterna", objFont1, brushL, CSng(largint + altGraf + 61), yLeg - objFont1.GetHeight() / 2, myFormatt)
                        ElseIf i = vap.interfacce.Count Then
                            objGraphics.DrawString("Superficie interna", objFont1, brushL, CSng(largint + altGraf + 61), yLeg - objFont1.GetHeight() / 2, myFormatt)
                        Else
                            objGraphics.DrawString("Interfaccia " & CStr(i - 1), objFont1, brushL, CSng(largint + altGraf + 61), yLeg - objFont1.GetHeight() / 2, myFormatt)
                        End If
                        objGraphics.DrawLine(pen3, largint + altGraf + 30, yLeg, largint + altGraf + 60, yLeg)

                        ' Eleven segments join months 1..12 of Ma, starting at the left border
                        ' with Ma(1).
                        For ind As Int32 = 2 To 12
                            x2 = x1 + stepX
                            If ind = 12 Then
                                x2 = largint + altGraf
                            End If
                            y2 = CInt(altint + largGraf - (interf.Ma(ind) * largGraf / massMax))
                            objGraphics.DrawLine(pen3, x1, y1, x2, y2)

                            x1 = x2
                            y1 = y2
                        Next
                    End If
                Next
            End With
        End If

        objGraphics.Flush()

        If pic IsNot Nothing Then pic.Image = objImage
        If sFile <> "" Then objImage.Save(sFile, System.Drawing.Imaging.ImageFormat.Jpeg)

        objGraphics.Flush()
        objGraphics.Dispose()
        pen3.Dispose()
        objFont1.Dispose()
        '*******************************************************
        '*******************************************************
        '*******************************************************
    End Sub
    '***************************************************************
    '***************************************************************
    '***************************************************************
    ''' <summary>
    ''' Disegna nella picture box l'andamento delle pressioni e dell'umidità relativa
    ''' </summary>
    ''' <param name="Index">Indice del mese</param>
    ''' <param name="pic">PictureBox</param>
    ''' <param name="vap">Interfacce</param>
    ''' <param name="sFile">Stringa file disegno</param>
    ''' <param name="largh">Larghezza nel caso pic = nothing</param>
    ''' <param name="alt">Altezza nel caso pic = nothing</param>
    Public Sub GrafGlaser(ByRef Index As Int32,
                          ByRef pic As PictureBox,
                          ByRef vap As ClsGlaser,
                          Optional ByVal sFile As String = "",
                          Optional ByVal largh As Int32 = 0,
                          Optional ByVal alt As Int32 = 0)


        ' Draws two panels side by side for month Index: on the left the temperature across the
        ' wall, on the right the pressure, saturation pressure and relative humidity. In both
        ' panels x is proportional to thickness.
        Dim l, h As Int32

        If pic Is Nothing Then
            l = largh
            h = alt
        Else
            l = pic.ClientSize.Width
            h = pic.ClientSize.Height
        End If

        Dim objImage As Bitmap = New Bitmap(l, h)
        Dim objGraphics As Graphics = Graphics.FromImage(objImage)
        Dim objBrushS As Brush = New SolidBrush(Color.White)    'Sfondo

        Dim pen3 As New Pen(Color.Black, 0.3)
        Dim sngFont As Single = 7.5
        Dim myFormatt As StringFormat = StringFormat.GenericDefault.Clone
        Dim objFont1 As New Font("MS Sans Serif", sngFont, FontStyle.Regular)

        'RIEMPIMENTO SFONDO
        objGraphics.FillRectangle(objBrushS, 0, 0, l, h)

        Dim interf As ClsInterfaccia
        Dim nstep As Int32
        Dim x1, x2 As Single, y1, y2, y1P, y2P, y1PS, y2PS, y1Urd, y2Urd As Single
        Dim x As Single
        Dim tempMin, pressMin As Double
        Dim stepX, stepY1 As Single
        Dim altGraf As Int32 = 200
        Dim largGraf As Int32 = 165
        Dim largLegVert As Int32 = 15
        ' Right panel origin x = 30 + 15 + 200 = 245. Each panel is altGraf = 200 wide and
        ' largGraf = 165 high.
        Dim origX2 As Int32 = 30 + largLegVert + altGraf
        Dim urX As Int32
        ' urX starts at 0, so this is 60 + 15 + 400 = 475, the x where the right-aligned humidity
        ' labels end, to the right of the right panel.
        urX = 60 + largLegVert + urX + 2 * altGraf
        Dim origY As Int32 = 40
        Dim origySotto As Int32 = largGraf + origY + objFont1.Height + 2

        myFormatt.Alignment = StringAlignment.Center 'CENTRA TITOLI ASSI
        objGraphics.FillRectangle(objBrushS, 0, 0, l, h)
        objGraphics.FillRectangle(Brushes.White, largLegVert, origY, altGraf, largGraf)      'AREA GRAFICO SX
        objGraphics.FillRectangle(Brushes.White, origX2, origY, altGraf, largGraf)      'AREA GRAFICO DX

        pen3.Color = ColGrigio
        stepY1 = CSng(largGraf / 5)
        For nstep = 1 To 4
            objGraphics.DrawLine(pen3, largLegVert, origY + stepY1 * nstep, largLegVert + altGraf, origY + stepY1 * nstep)
            objGraphics.DrawLine(pen3, origX2, origY + stepY1 * nstep, origX2 + altGraf, origY + stepY1 * nstep)
        Next

        ' Pixels per unit of thickness. A tick is placed at every cumulative layer boundary except
        ' the last, and every boundary is labelled × 100 in cm.
        stepX = CSng(altGraf / vap.Parete.Spess)
        stepY1 = 0

        With vap.Parete.materiali
            For nstep = 1 To .Count
                Dim objMat As ClsMateriale = .Item(nstep - 1)
                stepY1 = stepY1 + CSng(objMat.Spess)
                x = stepY1 * stepX
                If nstep < vap.Parete.materiali.Count Then
                    objGraphics.DrawLine(pen3, largLegVert + x, origY, largLegVert + x, origY + largGraf)
                    objGraphics.DrawLine(pen3, origX2 + x, origY, origX2 + x, origY + largGraf)
                End If
                objGraphics.DrawString((stepY1 * 100).ToString("0"), objFont1, Brushes.Black, largLegVert + x, origY + largGraf, myFormatt)
                objGraphics.DrawString((stepY1 * 100).ToString("0"), objFont1, Brushes.Black, origX2 + x, origY + largGraf, myFormatt)
            Next
        End With
        ' Red line at 30% of the height from the top, which is the 70% mark on the relative
        ' humidity scale, where 100% is the top.
        stepY1 = CSng(largGraf * 0.3)
        pen3.Color = ColRosso
        objGraphics.DrawLine(pen3, origX2, origY + stepY1, origX2 + altGraf, origY + stepY1)
        objGraphics.DrawString("0", objFont1, Brushes.Black, largLegVert, origY + largGraf, myFormatt)
        objGraphics.DrawString("0", objFont1, Brushes.Black, origX2, origY + largGraf, myFormatt)
        objGraphics.DrawString("Spessore [cm]", objFont1, Brushes.Black, largLegVert, origySotto, StringFormat.GenericDefault)
        objGraphics.DrawString("Spessore [cm]", objFont1, Brushes.Black, origX2, origySotto, StringFormat.GenericDefault)

        '*****SCRITTURE IN ALTO
        objFont1.Dispose()
        objFont1 = New Font("MS Sans Serif", sngFont, FontStyle.Bold)
        Dim b As Brush = New SolidBrush(ColVerde)
        objGraphics.DrawString("Pressione di saturazione [Pa]", objFont1, b, origX2, 0, StringFormat.GenericDefault)
        pen3.Color = Color.Black
        objGraphics.DrawString("Temperatura [°C]", objFont1, Brushes.Black, largLegVert, origY - objFont1.Height - 5, StringFormat.GenericDefault)
        objGraphics.DrawString("Pressione nell'interfaccia [Pa]", objFont1, Brushes.Black, origX2, objFont1.Height, StringFormat.GenericDefault)
        b.Dispose()
        b = New SolidBrush(ColRosso)
        objGraphics.DrawString("Umidità relativa [%]", objFont1, b, origX2, 2 * objFont1.Height, StringFormat.GenericDefault)

        '*****DISEGNO SCALA****
        objFont1.Dispose()
        objFont1 = New Font("MS Sans Serif", sngFont, FontStyle.Regular)
        ' Only a positive month index draws the scales and curves; otherwise the two empty frames
        ' are produced.
        If Index > 0 Then
            tempMin = 0
            pressMin = 0
            For Each interf In vap.interfacce
                ' Both limits grow as upper scale bounds: in steps of 5 until above every
                ' interface temperature + 1, and in steps of 500 until above every saturation
                ' pressure + 100. For example, a peak of 18.2 °C gives 20, and 2100 Pa gives 2500.
                While tempMin <= interf(Index) + 1
                    tempMin += 5
                End While
                While pressMin <= interf.PressS(Index) + 100
                    pressMin += 500
                End While
            Next
            myFormatt.Alignment = StringAlignment.Far
            stepY1 = CSng(largGraf / 5)
            For nstep = 1 To 5
                y1 = origY + largGraf - nstep * stepY1
                objGraphics.DrawString((nstep * tempMin / 5).ToString, objFont1, Brushes.Black, largLegVert, y1, myFormatt)
                objGraphics.DrawString((nstep * pressMin / 5).ToString, objFont1, Brushes.Black, origX2, y1, myFormatt)
                ' The humidity labels reuse brush b, which is still the red one.
                objGraphics.DrawString((nstep * 100 / 5).ToString & "%", objFont1, b, urX, y1, myFormatt)
            Next

            pen3.Dispose()
            pen3 = New Pen(Color.Black, 3)
            interf = vap.interfacce.Item(0)
            x1 = largLegVert

            ' The curves start after the first Bvent layers, whose thickness is skipped.
            For nstep = 1 To vap.Parete.Bvent
                Dim objMat As ClsMateriale = vap.Parete.materiali.Item(nstep - 1)
                x1 = x1 + CSng(objMat.Spess * stepX)
            Next

            y1 = origY + largGraf - interf(Index) * largGraf / tempMin 'TEMP
            y1P = origY + largGraf - interf.Press(Index) * largGraf / pressMin 'PRESS
            y1PS = origY + largGraf - interf.PressS(Index) * largGraf / pressMin 'PRESS SAT
            ' Relative humidity is Press / PressS mapped onto the full height, so a ratio of 1
            ' reaches the top border.
            y1Urd = origY + largGraf - (interf.Press(Index) / interf.PressS(Index)) * largGraf 'UMIDITA' RELATIVA

            ' Each further interface adds its spess to x. The right panel reuses the same x
            ' shifted by origX2 - largLegVert.
            For nstep = 2 To vap.interfacce.Count
                interf = vap.interfacce.Item(nstep - 1)

                x2 = x1 + interf.spess * stepX
                y2 = origY + largGraf - interf(Index) * largGraf / tempMin
                y2P = origY + largGraf - interf.Press(Index) * largGraf / pressMin
                y2PS = origY + largGraf - interf.PressS(Index) * largGraf / pressMin
                ' A zero saturation pressure puts the humidity point at y = 0, the top of the
                ' bitmap.
                If interf.PressS(Index) = 0 Then
                    y2Urd = 0
                Else
                    y2Urd = origY + largGraf - (interf.Press(Index) / interf.PressS(Index)) * largGraf
                End If

                'GRADIENTE DI TEMPERATURA
                pen3.Color = Color.Black
                ' Temperature and pressure use the same 3 px black pen. Only its colour changes
                ' between the four curves of each segment.
                objGraphics.DrawLine(pen3, x1, y1, x2, y2)
                'GRADIENTE DI PRESSIONI
                objGraphics.DrawLine(pen3, origX2 - largLegVert + x1, y1P, origX2 - largLegVert + x2, y2P)
                'PRESSIONE DI SATURAZIONE
                pen3.Color = ColVerde
                objGraphics.DrawLine(pen3, origX2 - largLegVert + x1, y1PS, origX2 - largLegVert + x2, y2PS)
                'UMIDITA' RELATIVA
                pen3.Color = ColRosso
                objGraphics.DrawLine(pen3, origX2 - largLegVert + x1, y1Urd, origX2 - largLegVert + x2, y2Urd)

                x1 = x2
                y1 = y2
                y1P = y2P
                y1PS = y2PS
                y1Urd = y2Urd
            Next
        End If

        ' The frames are drawn last at 1 px, on top of the curve ends.
        pen3.Width = 1
        pen3.Color = Color.Black

        objGraphics.DrawRectangle(pen3, largLegVert, origY, altGraf, largGraf)
        objGraphics.DrawRectangle(pen3, origX2, origY, altGraf, largGraf)

        objGraphics.Flush()
        If pic IsNot Nothing Then pic.Image = objImage
        If sFile <> "" Then objImage.Save(sFile, System.Drawing.Imaging.ImageFormat.Jpeg)
        objGraphics.Flush()
        objGraphics.Dispose()
        pen3.Dispose()
        objFont1.Dispose()
        b.Dispose()
        objBrushS.Dispose()
    End Sub

End Module
