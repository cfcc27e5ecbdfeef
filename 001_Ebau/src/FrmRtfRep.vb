' Builds a design report as a MigraDoc document, shows it in an embedded page preview and exports
' it to RTF or PDF. A caller fills bSelRel with keys of dictArgRel, sets parete, then calls
' CreaDocProg. CreaDocProg styles one section, adds cover and title, and dispatches each selected
' key to its writer: first-group keys once, the rest once per structure, with parete switched
' between rounds. Writers append to the shared field sec, read legend rows from dsZenvozo and
' embed charts saved as temporary images. MostraDoc adds the footer and loads the preview, whose
' document the export buttons render.
Imports MigraDoc.DocumentObjectModel
Imports MigraDoc.DocumentObjectModel.Tables
Imports MigraDoc.DocumentObjectModel.Styles
Imports MigraDoc.DocumentObjectModel.IO
Imports MigraDoc.RtfRendering
Imports MigraDoc.Rendering
Imports MigraDoc.DocumentObjectModel.Shapes.Charts
Imports it.zenvozo.base
Imports Bau = it.zenvozo.base
Imports OleDb
Imports MigraDoc.Rendering.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Imaging

Public Class FrmRtfRep 
    ''' <summary>
    ''' Preview control placed inside PnlView by the constructor; MostraDoc loads it, and the
    ''' paging, zoom and export handlers all work on its pages and its document.
    ''' </summary>
    Public view As New MigraDoc.Rendering.Forms.DocumentPreview
    Private fFoto As String
    ''' <summary>
    ''' Maps each report section key to the writer that appends it to sec. CreaDocProg splits the
    ''' keys by their position in Keys: positions 0 to 5 (DatiEdif through ElencoPar) are written
    ''' once for the project, positions 6 and up once per structure, so inserting or moving an entry
    ''' changes the group it falls in. Any key placed in bSelRel must exist here, or the lookup
    ''' throws KeyNotFoundException.
    ''' </summary>
    Private ReadOnly dictArgRel As New Dictionary(Of String, Action) From _
        {
            {"DatiEdif", AddressOf ScriviDatiEdif},
            {"Legenda", AddressOf ScriviLegenda},
            {"Clima", AddressOf ScriviClima},
            {"ClimaInt", AddressOf ScriviClimaInt},
            {"DatiProg", AddressOf ScriviDatiProg},
            {"ElencoPar", AddressOf ScriviElencoPar},
            {"DettaglioPar", AddressOf ScriviDettaglioPar},
            {"Ulim", AddressOf ScriviUlim},
            {"Muffa", AddressOf ScriviMuffa},
            {"Cond", AddressOf ScriviCond},
            {"Asciug", AddressOf ScriviAsciug},
            {"Tempest", AddressOf ScriviTempest}
            }
    ''' <summary>
    ''' Section keys picked by the caller; their order, not the dictionary's, sets the order of
    ''' sections inside each group. Must be filled before CreaDocProg, which iterates it three
    ''' times.
    ''' </summary>
    Public bSelRel As List(Of String)
    ''' <summary>
    ''' Structure read by every per-structure writer. When it is not found in Prog.Pareti,
    ''' CreaDocProg reports every structure flagged bRel and reassigns this field to each in turn,
    ''' so afterwards it points at the last one reported.
    ''' </summary>
    Public parete As ClsParetePan
    ''' <summary>
    ''' The single section every writer, footer and style setting works on; CreaDocProg assigns it
    ''' before anything else touches it, and each new report replaces it.
    ''' </summary>
    Private sec As MigraDoc.DocumentObjectModel.Section
    ''' <summary>
    ''' Holds the "legenda" table loaded once in the constructor. Several writers set RowFilter and
    ''' Sort on its DefaultView, which they all share, so each sets its own filter right before
    ''' reading rows by position; ScriviLegenda and ScriviClima read Table.Rows directly and ignore
    ''' whatever filter was left behind.
    ''' </summary>
    Private dsZenvozo As DataSet
    ''' <summary>
    ''' Report palette as MigraDoc colours: the 25 grey draws every table border, the 50 grey marks
    ''' critical months and notes, red fills header rows, and grey, red and azure shade the
    ''' condensation figures.
    ''' </summary>
    Private ColRWgrigio As New Color(99, 102, 106)
    Private ColRWgrigio75 As New Color(138, 140, 143)
    Private ColRWgrigio50 As New Color(177, 179, 181)
    Private ColRWgrigio25 As New Color(216, 217, 218)
    Private ColRWrosso As New Color(210, 0, 20)
    Private ColRWverde As New Color(148, 147, 0)
    Private ColRWazzurro As New Color(0, 151, 169)
    ''' <summary>
    ''' Resolves the text of the legend's "Colore" column to a palette colour in ScriviLegenda; any
    ''' other text there throws KeyNotFoundException while the report is built.
    ''' </summary>
    Private ColRW As New Dictionary(Of String, Color) From
        {
            {"ColRWverde", ColRWverde},
            {"ColRWrosso", ColRWrosso},
            {"ColRWgrigio75", ColRWgrigio75}
        }

    Public Sub New()
        InitializeComponent()

        Inizializza(Me)
        ' Linux has no fonts PDFsharp can find by itself: the preview's layout and the PDF export
        ' both need this resolver.
        If PdfSharp.Fonts.GlobalFontSettings.FontResolver Is Nothing Then PdfSharp.Fonts.GlobalFontSettings.FontResolver = New LiberationFontResolver

        ' Starts at the panel's size and, anchored on all four sides, follows the panel when the
        ' form is resized.
        view.Height = Me.PnlView.Height
        view.Width = Me.PnlView.Width
        view.Anchor = AnchorStyles.Top + AnchorStyles.Left + AnchorStyles.Bottom + AnchorStyles.Right
        Me.PnlView.Controls.Add(view)

        dsZenvozo = New DataSet
        ' The legend is read once per form, and every writer takes it from dsZenvozo under the name
        ' "legenda". Row positions depend on ORDER BY ID.
        Dim adp As New OleDbDataAdapter("SELECT * FROM legenda ORDER BY ID", ZenvozoIO.conn)
        ' Filled once per form instance; a second Fill on the same DataSet would append the rows
        ' again and shift every position the writers read.
        adp.Fill(dsZenvozo, "legenda")

    End Sub

    ''' <summary>
    ''' Called once, after all content exists. The footer is attached first because the document is
    ''' then serialised to DDL text and the preview builds its own document from that string; later
    ''' changes to doc would reach neither the preview nor the exports, which read view.Document.
    ''' </summary>
    Private Sub MostraDoc(ByVal doc As MigraDoc.DocumentObjectModel.Document)
        DefinisciPieDiPagina(doc)

        view.Ddl = DdlWriter.WriteToString(doc)
        view.Zoom = Zoom.BestFit
        ' The page count is read only after Ddl is set, once the preview has laid out the pages;
        ' the label shows it as "/ N" beside the page box.
        Me.lblPagTot.Text = "/ " & view.PageCount
        view.FirstPage()
        ' Writing txtPag raises TxtPag_TextChanged, which sets view.Page again from the same
        ' number.
        Me.txtPag.Text = view.Page.ToString
    End Sub

    ''' <summary>
    ''' Builds the whole report in a fixed order: section and styles, cover image and page break,
    ''' title bar, project-wide sections, per-structure sections, legal notes, then the preview.
    ''' UseCmykColor makes MigraDoc emit every colour as CMYK. bSelRel and parete must be set
    ''' beforehand.
    ''' </summary>
    Public Sub CreaDocProg()

        Dim doc As New Document With {.UseCmykColor = True}

        ' Must be assigned before DefinisciStili, which writes the margins into sec.PageSetup, and
        ' before any writer runs.
        sec = doc.AddSection

        'Definisce stili doc
        DefinisciStili(doc)

        ' *********************************************************************
        ' ***  INTRO 
        ' *********************************************************************

        Dim img As Shapes.Image = sec.AddImage(ZenvozoIO.percorsoAppl & "\Resources\CoverRel.png")
        ' Anchors the cover image to the page itself, so the margins set in DefinisciStili do not
        ' shift it.
        img.RelativeHorizontal = Shapes.RelativeHorizontal.Page
        img.RelativeVertical = Shapes.RelativeVertical.Page

        sec.AddPageBreak()

        ' One full-width column used as a red title bar; Heading1 supplies the white bold text.
        Dim t As Table = sec.AddTable
        t.Borders.Width = 1
        t.Borders.Color = ColRWgrigio25
        t.AddColumn("17cm")
        t.Rows.VerticalAlignment = VerticalAlignment.Center
        Dim r As Row = t.AddRow
        r.Shading.Color = ColRWrosso
        ' The mode decides the title and window caption: a parete not found in Prog.Pareti means
        ' the whole opaque envelope, otherwise a single structure.
        If Prog.Pareti.IndexOf(parete) = -1 Then
            r(0).AddParagraph("RELAZIONE DI PROGETTO - ANALISI INVOLUCRO OPACO").Style = "Heading1"
            Me.Text = "Relazione di progetto"
        Else
            r(0).AddParagraph("RELAZIONE DI PROGETTO - ANALISI SINGOLA STRUTTURA").Style = "Heading1"
            Me.Text = "Relazione"
        End If
        sec.AddParagraph()

        ' First pass: only keys at positions 0 to 5. Me.Invoke runs the Action synchronously on
        ' the form's thread. Example: bSelRel {"Ulim", "Clima"} writes Clima here and Ulim in the
        ' per-structure pass below.
        For Each arg As String In bSelRel
            If dictArgRel.Keys.ToList.IndexOf(arg) < 6 Then
                Me.Invoke(dictArgRel(arg))
            End If
        Next

        ' Whole-envelope mode: structures with bRel are numbered 1, 2, … in list order under a
        ' Heading3, and parete is switched to each before its writers run, because every
        ' per-structure writer reads that field rather than taking a parameter.
        If Prog.Pareti.IndexOf(parete) = -1 Then
            Dim id As Integer
            For Each par In Prog.Pareti.Where(Function(x) x.bRel)
                id += 1
                sec.AddParagraph("Struttura " & id.ToString & ": " & par.descr).Style = "Heading3"

                parete = par
                For Each arg As String In bSelRel
                    If dictArgRel.Keys.ToList.IndexOf(arg) >= 6 Then
                        Me.Invoke(dictArgRel(arg))
                    End If
                Next
            Next
        Else
            ' Single-structure mode: one Heading3 without a number, then the per-structure writers
            ' for the current parete.
            sec.AddParagraph("Struttura: " & parete.descr).Style = "Heading3"
            For Each arg As String In bSelRel
                If dictArgRel.Keys.ToList.IndexOf(arg) >= 6 Then
                    Me.Invoke(dictArgRel(arg))
                End If
            Next
        End If

        ' The legal notes close every report, whatever was selected.
        ScriviNota()

        MostraDoc(doc)


    End Sub

    ''' <summary>
    ''' Seven fixed label/value rows. The rows are all created first and then filled through the
    ''' (row, column) indexer, so the loop bound and the highest row index used must stay in step.
    ''' </summary>
    Private Sub ScriviDatiProg()
        sec.AddParagraph("DATI DEL PROGETTO", "Heading2")

        Dim t As Table = sec.AddTable
        t.Borders.Width = 1
        t.Borders.Color = ColRWgrigio25
        t.Rows.VerticalAlignment = VerticalAlignment.Center
        t.AddColumn("5.5cm").Format.Font.Bold = True
        t.AddColumn("11.5cm")

        ' Creates rows 0 to 6, one per label below.
        For i As Integer = 0 To 6
            t.AddRow()
        Next

        t(0, 0).AddParagraph("Nome del progetto")
        t(0, 1).AddParagraph(Prog.Descr)
        t(1, 0).AddParagraph("Committente")
        t(1, 1).AddParagraph(Prog.Anagr.committente)
        t(2, 0).AddParagraph("Indirizzo")
        t(2, 1).AddParagraph(Prog.Anagr.indirizzo)
        t(3, 0).AddParagraph("Telefono")
        t(3, 1).AddParagraph(Prog.Anagr.telefono)
        t(4, 0).AddParagraph("E-mail")
        t(4, 1).AddParagraph(Prog.Anagr.email)
        t(5, 0).AddParagraph("Calcolo eseguito da")
        t(5, 1).AddParagraph(Prog.Anagr.esecutore)
        t(6, 0).AddParagraph("Commento")
        t(6, 1).AddParagraph(Prog.Anagr.commento)

    End Sub

    ''' <summary>
    ''' Writes the building data, then, unless TipoInterv is 3, a second table with the
    ''' transmittance limits per element type for the climate zone.
    ''' </summary>
    Private Sub ScriviDatiEdif()
        sec.AddParagraph("DATI DELL'EDIFICIO", "Heading2")

        Dim t As Table = sec.AddTable
        t.Borders.Width = 1
        t.Borders.Color = ColRWgrigio25
        t.Rows.VerticalAlignment = VerticalAlignment.Center
        t.AddColumn("6.2cm").Format.Font.Bold = True
        t.AddColumn("10.8cm")

        Dim r As Row = t.AddRow
        r(0).AddParagraph("Tipologia di intervento")
        r(1).AddParagraph(TipoProgDescr(Prog.TipoInterv))


        ' TipoInterv above 0 adds the tax-deduction row; Bdetr goes through CBool, so any non-zero
        ' value prints "Sì".
        If Prog.TipoInterv > 0 Then
            r = t.AddRow
            r(0).AddParagraph("Detrazioni fiscali")

            If CBool(Prog.Bdetr) Then
                r(1).AddParagraph("Sì")
            Else
                r(1).AddParagraph("No")
            End If
        End If

        r = t.AddRow
        r(0).AddParagraph("Destinazione d'uso")
        r(1).AddParagraph(PeriodoLim(Prog.DestUsoIsPublic).Key)

        r = t.AddRow
        r(0).AddParagraph("Zona climatica")
        r(1).AddParagraph(Prog.Clima.Zc)

        ' This empty paragraph follows the first table, yet the date row added below still lands
        ' in that table, because t still refers to it until the second table is created.
        sec.AddParagraph()

        ' TipoInterv 3 skips the date row, the whole limits table and the page break at its end.
        If Prog.TipoInterv <> 3 Then
            r = t.AddRow
            r(0).AddParagraph("Data di richiesta titolo abilitativo")
            r(1).AddParagraph(PeriodoLim(Prog.DestUsoIsPublic).Value(Prog.AnnoLim))

            t = sec.AddTable
            t.Borders.Width = 1
            t.Borders.Color = ColRWgrigio25
            t.Format.Alignment = ParagraphAlignment.Center 'Alla tabella viene dato allineamento centrato
            t.Rows.VerticalAlignment = VerticalAlignment.Center
            t.AddColumn("6.2cm")
            t.Columns(0).Format.Font.Bold = True 'Alla prima colonna viene dato testo in grassetto
            t.Columns(0).Format.Alignment = ParagraphAlignment.Left 'Alla prima colonna viene dato allineamento a sinistra

            ' Three equal columns for roofs, walls and floors, matching indexes 0, 1 and 2 of the
            ' limit arrays read below.
            t.AddColumn("3.6cm")
            t.AddColumn("3.6cm")
            t.AddColumn("3.6cm")

            r = t.AddRow
            r.Shading.Color = ColRWrosso 'Alla riga viene dato text color bianco e sfondo rosso
            r.Format.Font.Color = Colors.White
            r(1).AddParagraph("Coperture")
            r(2).AddParagraph("Pareti")
            r(3).AddParagraph("Pavimenti")

            r = t.AddRow
            ' TipoInterv 0 or 1 shows the reference value, 2 the minimum-requirement value. Each
            ' cell reads the matrix for element i at a row taken from the climate zone and a
            ' column chosen by the period function. Asc reads the zone's first letter, so
            ' subtracting 65 gives "A" → 0, "E" → 4.
            If Prog.TipoInterv < 2 Then
                r(0).AddParagraph("Trasmittanza dell'edificio di riferimento Urif [W/m²K]")
                For i As Integer = 0 To 2
                    r(i + 1).AddParagraph(Bau.ZenvozoRif.mUrif(i)(Asc(Prog.Clima.Zc) - 65, Bau.ZenvozoRif.PeriodoUrif(Prog.DestUsoIsPublic, Prog.AnnoLim, Prog.Clima.Regione)).ToString("0.00"))
                Next
            Else
                r(0).AddParagraph("Trasmittanza massima requisiti minimi Um [W/m²K]")
                For i As Integer = 0 To 2
                    r(i + 1).AddParagraph(Bau.ZenvozoRif.mUlim(i)(Asc(Prog.Clima.Zc) - 65, Bau.ZenvozoRif.PeriodoUlim(Prog.DestUsoIsPublic, Prog.AnnoLim, Prog.Clima.Regione)).ToString("0.00"))
                Next
            End If
            ' The deduction row appears for any TipoInterv above 0, and its period column depends
            ' on AnnoLim alone.
            If Prog.TipoInterv > 0 Then
                r = t.AddRow
                r(0).AddParagraph("Trasmittanza massima detrazioni fiscali Ubonus [W/m²K]")
                For i As Integer = 0 To 2
                    r(i + 1).AddParagraph(Bau.ZenvozoRif.mUdetr(i)(Asc(Prog.Clima.Zc) - 65, Bau.ZenvozoRif.PeriodoUdetr(Prog.AnnoLim)).ToString("0.00"))
                Next
            End If
            sec.AddParagraph()
            sec.AddPageBreak()
        End If
    End Sub

    ''' <summary>
    ''' Symbol list built from legend rows by position, not by ID: table rows 1 to 21 take legend
    ''' rows 0 to 20, row 22 is a blank separator, and rows 23 to 27 take legend rows 22 to 26 as
    ''' coloured Unicode symbols. Legend row 21 is never printed, and the legend needs at least 27
    ''' rows.
    ''' </summary>
    Private Sub ScriviLegenda()
        Dim Tlegenda As DataTable = dsZenvozo.Tables("legenda")

        sec.AddParagraph("ELENCO DEI SIMBOLI", "Heading2")

        Dim t As Table = sec.AddTable
        t.Borders.Width = 1
        t.Borders.Color = ColRWgrigio25
        t.Rows.VerticalAlignment = VerticalAlignment.Center
        t.AddColumn("10cm").Format.Font.Bold = True

        ' Three columns: quantity, symbol and unit; the headings come from the DataTable's column
        ' names.
        t.AddColumn("3.5cm").Format.Alignment = ParagraphAlignment.Center
        t.AddColumn("3.5cm").Format.Alignment = ParagraphAlignment.Center
        t.AddRow()
        t.Rows(0).Shading.Color = ColRWrosso
        t.Rows(0).Format.Font.Color = Colors.White
        t.Rows(0).Format.Font.Bold = False
        t.Rows(0).Format.Alignment = ParagraphAlignment.Center
        ' Header texts are the column names at positions 1 to 3 of the legend table; position 0 is
        ' skipped.
        For i As Integer = 0 To 2
            t.Rows(0).Cells(i).AddParagraph(Tlegenda.Columns(i + 1).ColumnName)
        Next

        For i As Integer = 1 To 21
            t.AddRow()
            t(i, 0).AddParagraph(Tlegenda.Rows(i - 1)("Grandezza").ToString)
            ' The symbol uses the font named in the row, followed by the Pedice text as an Arial
            ' subscript.
            t(i, 1).AddParagraph().AddFormattedText(Tlegenda.Rows(i - 1)("Simbolo").ToString, _
                                                    New Font(Tlegenda.Rows(i - 1)("Font").ToString)) _
                                                    .AddFormattedText(Tlegenda.Rows(i - 1)("Pedice").ToString, _
                                                    New Font("Arial") With {.Subscript = True})
            t(i, 2).AddParagraph(Tlegenda.Rows(i - 1)("Unità di misura").ToString)
        Next

        'Inserisco una riga di separazione che poi verrà resa invisibile
        t.AddRow()

        'Inizio dalla riga 23 poichè ho inserito dopo la 22 la riga che poi verrà eliminata
        For i As Integer = 23 To 27
            ' Rows 0 to 22 already exist when i reaches 23, so each new row's index equals i.
            t.AddRow()
            t(i, 0).AddParagraph(Tlegenda.Rows(i - 1)("Grandezza").ToString)
            Dim col As Color = ColRW(Tlegenda.Rows(i - 1)("Colore").ToString)
            ' ChrW turns the row's "Unicode" value into a character, drawn at 16 pt in the row's
            ' font and in the colour resolved through ColRW.
            t(i, 1).AddParagraph().AddFormattedText(ChrW(Tlegenda.Rows(i - 1)("Unicode")), _
                                                    New Font(Tlegenda.Rows(i - 1)("Font").ToString) _
                                                    With {.Size = 16, .Color = col})
            t(i, 2).AddParagraph(Tlegenda.Rows(i - 1)("Unità di misura").ToString)
        Next

        ' Rows 12 and 22 lose borders and shading so they appear as gaps: row 22 is the blank
        ' separator added above, while row 12 is the row filled from legend row 11, whose text
        ' still prints.
        t.Rows(12).Borders.Width = 0
        t.Rows(12).Shading.Color = Colors.Transparent
        t.Rows(22).Borders.Width = 0
        t.Rows(22).Shading.Color = Colors.Transparent

        sec.AddParagraph()
        sec.AddPageBreak()
    End Sub

    ''' <summary>
    ''' Two tables: site data from Prog.Clima, then a monthly table with external temperature,
    ''' pressure, relative humidity and irradiation on nine orientations.
    ''' </summary>
    Private Sub ScriviClima()
        Dim Tlegenda As DataTable = dsZenvozo.Tables("legenda")

        sec.AddParagraph("DATI CLIMATICI ESTERNI", "Heading2")

        Dim t As Table = sec.AddTable
        t.Borders.Width = 1
        t.Borders.Color = ColRWgrigio25
        t.Rows.VerticalAlignment = VerticalAlignment.Center
        t.AddColumn("10cm").Format.Font.Bold = True
        t.AddColumn("7cm").Format.Alignment = ParagraphAlignment.Center
        Dim clm As ClsClima = Prog.Clima
        Dim r As Row
        r = t.AddRow
        r(0).AddParagraph("Provincia di appartenenza")
        ' StrConv with ProperCase capitalises each word of the province name after its code.
        r(1).AddParagraph(clm.Sigla & " - " & StrConv(clm.Prov, VbStrConv.ProperCase))
        r = t.AddRow
        r(0).AddParagraph("Comune di")
        r(1).AddParagraph(clm.Comune)
        r = t.AddRow
        r(0).AddParagraph("Provincia di riferimento per il calcolo dei dati climatici")
        r(1).AddParagraph(clm.SiglaRif)
        r = t.AddRow
        r(0).AddParagraph("Latitudine")
        r(1).AddParagraph(clm.LatGr.ToString & "° " & clm.LatMin.ToString & "'")
        r = t.AddRow
        r(0).AddParagraph("Longitudine")
        r(1).AddParagraph(clm.LongGr.ToString & "° " & clm.LongMin.ToString & "'")
        r = t.AddRow
        r(0).AddParagraph("Altitudine s.l.m. [m]")
        r(1).AddParagraph(clm.Alt.ToString)
        r = t.AddRow
        r(0).AddParagraph("Temperatura di progetto [°C]")
        r(1).AddParagraph(clm.Tprog.ToString("0.0"))
        r = t.AddRow
        r(0).AddParagraph("Temperatura media annuale [°C]")
        r(1).AddParagraph(clm.Tme.ToString("0.0"))
        r = t.AddRow
        r(0).AddParagraph("Temperatura media stagione di riscaldamento [°C]")
        r(1).AddParagraph(clm.TmeRisc.ToString("0.0"))
        r = t.AddRow
        r(0).AddParagraph("Fonte dei dati climatici")
        ' IndNorma 1 prints the newer data source and adds a row for the degree-day source, which
        ' depends on IndGG; any other IndNorma prints only the older source.
        If Prog.Clima.IndNorma = 1 Then
            r(1).AddParagraph("UNI 10349:2016")
            r = t.AddRow
            r(0).AddParagraph("Fonte dei gradi giorno")
            If Prog.Clima.IndGG = 1 Then ' è la 10349 del 2016
                r(1).AddParagraph("UNI 10349:2016")
            Else ' è la 412/93
                r(1).AddParagraph("DPR 412/93")
            End If
        Else
            r(1).AddParagraph("UNI 10349:1994")
        End If
        r = t.AddRow
        r(0).AddParagraph("Gradi giorno")
        r(1).AddParagraph(clm.GG.ToString)
        r = t.AddRow
        r(0).AddParagraph("Zona climatica")
        r(1).AddParagraph(clm.Zc)
        r = t.AddRow
        r(0).AddParagraph("Densità dell'aria [kg/m]")
        r(1).AddParagraph(clm.RhoA.ToString("0.000"))
        r = t.AddRow
        r(0).AddParagraph("Durata della stagione di riscaldamento [giorni]")
        r(1).AddParagraph(clm.Drisc.ToString)
        r = t.AddRow
        r(0).AddParagraph("Irradianza media del mese di massima insolazione [W/m]")
        r(1).AddParagraph(clm.Ims.ToString("0.0"))
        r = t.AddRow
        r(0).AddParagraph("Velocità del vento media annuale [m/s]")
        r(1).AddParagraph(clm.VventM.ToString("0.0"))

        sec.AddParagraph()

        t = sec.AddTable
        t.Borders.Width = 1
        t.Borders.Color = ColRWgrigio25
        t.Rows.VerticalAlignment = VerticalAlignment.Center
        ' Thirteen columns: month label, three climate values and nine orientations.
        t.AddColumn("2cm").Format.Font.Bold = True
        For i = 0 To 11
            t.AddColumn("1.25cm").Format.Alignment = ParagraphAlignment.Center
        Next
        r = t.AddRow
        r.Shading.Color = ColRWrosso
        r.Format.Font.Color = Colors.White
        ' Header row: cells 0 to 3 merge into one blank red cell, and cell 4 spans columns 4 to 12
        ' under the irradiation heading.
        r(0).MergeRight = 3
        r(4).AddParagraph("Irradiazione mensile [kWh/m²]")
        r(4).MergeRight = 8

        r = t.AddRow
        r.Shading.Color = ColRWrosso
        r.Format.Font.Color = Colors.White
        ' Column headings 1 to 3 come from the first three legend rows, each with its unit on a
        ' new line after vbCrLf.
        For i As Integer = 1 To 3
            r(i).AddParagraph().AddFormattedText(Tlegenda.Rows(i - 1)("Simbolo").ToString, _
                                                    New Font(Tlegenda.Rows(i - 1)("Font").ToString)) _
                                                    .AddFormattedText(Tlegenda.Rows(i - 1)("Pedice").ToString, _
                                                    New Font("Arial") With {.Subscript = True}) _
                                                    .AddFormattedText(vbCrLf & "[" & Tlegenda.Rows(i - 1)("Unità di misura").ToString & "]", New Font("Arial") With {.Subscript = False})
        Next
        r(4).AddParagraph("Oriz.")
        r(5).AddParagraph("S")
        r(6).AddParagraph("SE")
        r(7).AddParagraph("E")
        r(8).AddParagraph("NE")
        r(9).AddParagraph("N")
        r(10).AddParagraph("NO")
        r(11).AddParagraph("O")
        r(12).AddParagraph("SO")
        ' For month i, column 4 + j shows GiorniMese(i) × Irr(i, j), orientation j following the
        ' header order from "Oriz." to "SO"; for example 31 days at 2.5 gives "77.5". Urel is a
        ' fraction and is shown multiplied by 100.
        For i As Integer = 1 To 12
            r = t.AddRow
            r(0).AddParagraph(Bau.ZenvozoUtil.Mese(i))
            r(1).AddParagraph(clm.Te(i).ToString("0.0"))
            r(2).AddParagraph(clm.Press(i).ToString("0"))
            r(3).AddParagraph((clm.Urel(i) * 100).ToString("0.0"))
            For j As Integer = 0 To 8
                r(4 + j).AddParagraph((Bau.ZenvozoUtil.GiorniMese(i) * clm.Irr(i, j)).ToString("0.0"))
            Next
        Next

        ' Clears only the local reference; Prog.Clima keeps its data.
        clm = Nothing
        sec.AddParagraph()
        sec.AddPageBreak()

    End Sub

    ''' <summary>
    ''' Internal climate: the critical months and minimum resistances, then a monthly table of
    ''' external and internal conditions with temperature factors.
    ''' </summary>
    Private Sub ScriviClimaInt()
        Dim TLD As DataView = dsZenvozo.Tables("legenda").DefaultView
        ' The filter keeps IDs 1 to 11 except 3, ten rows that head columns 1 to 10 in ID order;
        ' the legend must supply all ten or TLD(i - 1) goes out of range.
        TLD.RowFilter = "ID>0 AND ID<12 AND ID<>3"
        TLD.Sort = "ID asc"
        sec.AddParagraph("DATI CLIMATICI INTERNI", "Heading2")

        Dim t As Table = sec.AddTable
        t.Borders.Width = 1
        t.Borders.Color = ColRWgrigio25
        t.Rows.VerticalAlignment = VerticalAlignment.Center
        t.AddColumn("10cm").Format.Font.Bold = True
        t.AddColumn("7cm").Format.Alignment = ParagraphAlignment.Center

        Dim cD As ClsCondSup = Prog.CondInt

        Dim r As Row = t.AddRow
        r(0).AddParagraph("Mese critico per la condensa")
        r(1).AddParagraph(Mese(cD.IndMese100))

        r = t.AddRow
        r(0).AddParagraph("Resistenza minima per evitare condensa [m²K/W]")
        ' Shows "---" when the resistance is negative or no critical month exists (index 0); VB's
        ' Or evaluates both sides.
        If cD.ResMin100 < 0 Or cD.IndMese100 = 0 Then
            r(1).AddParagraph("---")
        Else
            r(1).AddParagraph(cD.ResMin100.ToString("0.000"))
        End If

        r = t.AddRow
        r(0).AddParagraph("Mese critico per il rischio muffa")
        r(1).AddParagraph(Mese(cD.IndMese80))

        r = t.AddRow
        r(0).AddParagraph("Resistenza minima per evitare rischio muffa [m²K/W]")
        If cD.ResMin80 < 0 Or cD.IndMese80 = 0 Then
            r(1).AddParagraph("---")
        Else
            r(1).AddParagraph(cD.ResMin80.ToString("0.000"))
        End If

        sec.AddParagraph()

        t = sec.AddTable
        t.Borders.Width = 1
        t.Borders.Color = ColRWgrigio25
        t.Rows.VerticalAlignment = VerticalAlignment.Center
        t.AddColumn("2cm").Format.Font.Bold = True
        ' Eleven columns: month label plus ten values.
        For i = 1 To 10
            t.AddColumn("1.5cm").Format.Alignment = ParagraphAlignment.Center
        Next
        r = t.AddRow
        r.Shading.Color = ColRWrosso
        r.Format.Font.Color = Colors.White
        Dim bNotaSec As Boolean
        For i As Integer = 1 To 10
            r(i).AddParagraph().AddFormattedText(TLD(i - 1)("Simbolo").ToString, _
                                                        New Font(TLD(i - 1)("Font").ToString)) _
                                                        .AddFormattedText(TLD(i - 1)("Pedice").ToString, _
                                                        New Font("Arial") With {.Subscript = True}).AddFormattedText(vbCrLf & "[" & TLD(i - 1)("Unità di misura").ToString & "]", New Font("Arial") With {.Subscript = False})
        Next
        For i As Integer = 1 To 12
            r = t.AddRow
            r(0).AddParagraph(Mese(i))
            r(1).AddParagraph(Prog.Clima.Te(i).ToString("0.0"))
            r(2).AddParagraph(Prog.Clima.Press(i).ToString("0"))
            r(3).AddParagraph(cD.Ti(i).ToString("0.0"))
            r(4).AddParagraph(cD.Pi(i).ToString("0"))
            r(5).AddParagraph((100 * cD.URi(i)).ToString("0.0"))
            r(6).AddParagraph(cD.Psat80(i).ToString("0"))
            r(7).AddParagraph(cD.TsupMin80(i).ToString("0.0"))
            r(8).AddParagraph(cD.TsupMin100(i).ToString("0.0"))
            ' Factors outside the open range −1000 to 1000 print "-". A factor of 1 or more gets
            ' an asterisk and sets bNotaSec, which adds the two-paragraph note once below the
            ' table. Example: 1.024 prints "1.024*".
            If cD.FattTemp80(i) > -1000 And cD.FattTemp80(i) < 1000 Then
                r(9).AddParagraph(cD.FattTemp80(i).ToString("0.000"))
                If cD.FattTemp80(i) >= 1 Then
                    r(9).Elements.OfType(Of Paragraph).First.AddFormattedText("*")
                    bNotaSec = True
                End If
            Else
                r(9).AddParagraph("-")
            End If

            If cD.FattTemp100(i) > -1000 And cD.FattTemp100(i) < 1000 Then
                r(10).AddParagraph(cD.FattTemp100(i).ToString("0.000"))
                If cD.FattTemp100(i) >= 1 Then
                    r(10).Elements.OfType(Of Paragraph).First.AddFormattedText("*")
                    bNotaSec = True
                End If
            Else
                r(10).AddParagraph("-")
            End If
        Next
        If bNotaSec Then
            sec.AddParagraph("*La combinazione dei valori di temperatura e umidità porta ad un fattore di temperatura maggiore di 1. Il rischio di formazione di muffa può essere risolto abbinando ad una progettazione dell'isolamento termico della stratigrafia una corretta progettazione dei ricambi d'aria, agendo in questo modo sull'umidità degli ambienti interni.")
            sec.AddParagraph("In questo caso il calcolo è condotto con le condizioni climatiche del secondo mese più critico (con fattore di temperatura minore di 1). Consigliamo di porre attenzione alla ventilazione dei locali interni.")
        End If

        cD = Nothing
        sec.AddParagraph()
        sec.AddPageBreak()

    End Sub

    ''' <summary>
    ''' Summary of every structure with bRel, numbered 1, 2, … as in CreaDocProg, with steady and
    ''' periodic transmittance and two verdict symbols.
    ''' </summary>
    Private Sub ScriviElencoPar()

        sec.AddParagraph()
        sec.AddParagraph("ELENCO STRUTTURE", "Heading2")

        Dim t As Table = sec.AddTable
        t.Borders.Width = 1
        t.Borders.Color = ColRWgrigio25
        t.Rows.VerticalAlignment = VerticalAlignment.Center
        t.AddColumn("1cm").Format.Font.Bold = True
        t.Columns(0).Format.Alignment = ParagraphAlignment.Center
        t.AddColumn("6cm").Format.Alignment = ParagraphAlignment.Left
        t.AddColumn("3cm").Format.Alignment = ParagraphAlignment.Right
        t.AddColumn("3cm").Format.Alignment = ParagraphAlignment.Right
        t.AddColumn("2cm").Format.Alignment = ParagraphAlignment.Center
        t.AddColumn("2cm").Format.Alignment = ParagraphAlignment.Center
        Dim r As Row
        r = t.AddRow
        r.Format.Alignment = ParagraphAlignment.Left
        r.Shading.Color = ColRWrosso
        r.Format.Font.Color = Colors.White
        r(1).AddParagraph("Descrizione")
        r(2).AddParagraph("Trasmittanza stazionaria [W/m²K]")
        r(3).AddParagraph("Trasmittanza periodica [W/m²K]")
        r(4).AddParagraph("Rischio muffa superficiale")
        r(5).AddParagraph("Rischio condensa interstiziale")
        ' SetComparisonResult returns a character, a System.Drawing colour and a font; each
        ' verdict cell draws the character at 16 pt in that font, with the colour copied channel
        ' by channel into a MigraDoc colour.
        Dim tupPeriodo As Tuple(Of Char, System.Drawing.Color, System.Drawing.Font)
        Dim i As Integer
        For Each par In Prog.Pareti.Where(Function(x) x.bRel)
            i += 1
            r = t.AddRow
            r(0).AddParagraph(i.ToString)
            r(1).AddParagraph(par.descr)
            r(2).AddParagraph(par.U.ToString("0.000"))
            r(3).AddParagraph(par.Yie.ToString("0.000"))

            ' Condensation verdict: BsupI 0 with BsupE 1 always gives code 2; otherwise bCond 0
            ' gives code 1, bCond 1 gives code 3 and any other value code 0.
            If par.BsupI = 0 And par.BsupE = 1 Then
                tupPeriodo = SetComparisonResult(2)
            Else
                Select Case par.bCond
                    Case 0
                        tupPeriodo = SetComparisonResult(1)
                    Case 1
                        tupPeriodo = SetComparisonResult(3)
                    Case Else
                        tupPeriodo = SetComparisonResult(0)
                End Select
            End If
            r(5).AddParagraph.AddFormattedText(CChar(tupPeriodo.Item1), New Font(tupPeriodo.Item3.OriginalFontName, 16) With {.Color = Color.FromRgb(tupPeriodo.Item2.R,
                          tupPeriodo.Item2.G, tupPeriodo.Item2.B)})

            ' Convert.ToByte of a Boolean gives 1 for True and 0 for False, so a BmuffaSup of 0
            ' gives code 1.
            tupPeriodo = SetComparisonResult(Convert.ToByte(par.BmuffaSup = 0))
            r(4).AddParagraph.AddFormattedText(CChar(tupPeriodo.Item1), New Font(tupPeriodo.Item3.OriginalFontName, 16) With {.Color = Color.FromRgb(tupPeriodo.Item2.R,
                          tupPeriodo.Item2.G, tupPeriodo.Item2.B)})
        Next

        sec.AddParagraph()
        sec.AddPageBreak()

    End Sub

    ''' <summary>
    ''' Detail of one structure: layer chart beside the layer list, layer properties, steady-state
    ''' parameters and dynamic parameters.
    ''' </summary>
    Private Sub ScriviDettaglioPar()

        Dim TLD As DataView = dsZenvozo.Tables("legenda").DefaultView
        ' IDs 13 to 21: nine legend rows heading the nine property columns in ID order.
        TLD.RowFilter = "ID>12 AND ID<22"
        TLD.Sort = "ID asc"

        sec.AddParagraph()
        sec.AddParagraph("Descrizione struttura", "Heading4")
        If Not String.IsNullOrEmpty(parete.Nota) Then
            sec.AddParagraph(parete.Nota)
        End If
        Dim t As Table = sec.AddTable
        t.Rows.VerticalAlignment = VerticalAlignment.Center
        t.AddColumn("4.6cm")
        t.AddColumn("1cm").Format.Alignment = ParagraphAlignment.Center
        t.AddColumn("1.5cm")
        t.AddColumn("9.9cm")

        Dim r As Row
        ' Layout table meant to span nr rows: column 0 merges down nr − 1 rows to hold the chart,
        ' and the layer list in columns 1 to 3 is padded above and below. Example with 4 layers:
        ' nrVuote is 3, giving the image row, 2 spacer rows, the header, 4 layer rows, then rows
        ' for i = 8 to 10. With nr − 1 or more layers nrVuote is 0 and no spacer rows are added.
        Dim nr As Integer = 10
        r = t.AddRow
        r(0).MergeDown = nr - 1
        ' The picture is referenced by path and read only when the document is rendered, which
        ' includes later exports. The name carries the structure's index so a multi-structure
        ' report keeps one file per structure.
        ' The chart files are written by GDI+ in native code, which MONO_IOMAP does not reach, so
        ' their names take "/" (Windows accepts it too); the same holds for the other charts.
        Dim PercFile As String = My.Computer.FileSystem.SpecialDirectories.Temp & "/graf" & Prog.Pareti.IndexOf(parete) & ".png"
        Grafico(Nothing, parete, 10, 20, 10, 20, 1, PercFile, 175, 175, 100)

        ' The centred paragraph is created first, then the image is appended to it through the
        ' cell's first paragraph.
        r(0).AddParagraph.Format.Alignment = ParagraphAlignment.Center
        r(0).Elements.OfType(Of Paragraph).First.AddImage(PercFile)

        Dim nrVuote, k As Integer
        If parete.materiali.Count < nr Then
            nrVuote = (nr - parete.materiali.Count) \ 2
            For k = 1 To nrVuote - 1
                t.AddRow()
            Next
        End If

        r = t.AddRow
        r.Shading.Color = ColRWrosso
        r.Format.Font.Color = Colors.White
        r.Borders.Width = 1
        r.Borders.Color = ColRWgrigio25
        r(2).AddParagraph("Tipo")
        r(3).AddParagraph("Descrizione")
        For i As Integer = 1 To parete.materiali.Count
            r = t.AddRow
            r.Borders.Width = 1
            r.Borders.Color = ColRWgrigio25
            r(1).AddParagraph(i.ToString).Format.Font.Bold = True
            r(2).AddParagraph(parete.materiali(i - 1).cat)
            r(3).AddParagraph(parete.materiali(i - 1).descr)
        Next
        ' Trailing filler rows; the loop runs zero times when its start exceeds nr.
        For i As Integer = nrVuote + parete.materiali.Count + 1 To nr
            t.AddRow()
        Next

        sec.AddParagraph()
        t = sec.AddTable
        t.Borders.Width = 1
        t.Borders.Color = ColRWgrigio25
        t.Rows.VerticalAlignment = VerticalAlignment.Center
        t.AddColumn("1cm").Format.Font.Bold = True
        t.Format.Alignment = ParagraphAlignment.Center
        For i As Integer = 1 To 9
            t.AddColumn("1.8cm")
        Next
        r = t.AddRow
        r.Shading.Color = ColRWrosso
        r.Format.Font.Color = Colors.White
        For i As Integer = 1 To 9
            r(i).AddParagraph().AddFormattedText(TLD(i - 1)("Simbolo").ToString, _
                                                        New Font(TLD(i - 1)("Font").ToString)) _
                                                        .AddFormattedText(TLD(i - 1)("Pedice").ToString, _
                                                        New Font("Arial") With {.Subscript = True}).AddFormattedText(vbCrLf & "[" & TLD(i - 1)("Unità di misura").ToString & "]", New Font("Arial") With {.Subscript = False})
        Next

        ' The first data row holds only the external surface resistance in column 7, or "-" when
        ' Bvent is positive.
        r = t.AddRow
        If parete.Bvent > 0 Then
            r(7).AddParagraph("-")
        Else
            r(7).AddParagraph(parete.Rse.ToString("0.00"))
        End If

        ' One row per layer, numbered from 1, with properties in the order of the legend headings.
        For i As Integer = 1 To parete.materiali.Count
            Dim mat As ClsMateriale = parete.materiali(i - 1)
            r = t.AddRow
            r(0).AddParagraph(i.ToString)
            r(1).AddParagraph(mat.Spess.ToString("0.000"))
            r(2).AddParagraph(mat.Rho.ToString("0"))
            r(3).AddParagraph(mat.Lambda.ToString("0.000"))
            r(4).AddParagraph(mat.C.ToString("0"))
            ' A Mu of −1 prints "var" instead of a number.
            If mat.Mu = -1 Then
                r(5).AddParagraph("var")
            Else
                r(5).AddParagraph(mat.Mu.ToString("0"))
            End If
            r(6).AddParagraph(mat.MassaSup.ToString("0.0"))
            ' Layers whose number is below Bvent print "-" for resistance and leave the equivalent
            ' thickness empty. For an "INA" layer, Vent 1 shows resDebVent, Vent 2 shows the
            ' internal surface resistance, any other value its own Res.
            If parete.Bvent > i Then
                r(7).AddParagraph("-")
            Else
                If mat.cat = "INA" Then
                    If mat.Vent = 1 Then
                        r(7).AddParagraph(mat.resDebVent.ToString("0.000"))
                    ElseIf mat.Vent = 2 Then
                        r(7).AddParagraph(parete.Rsi.ToString("0.000"))
                    Else
                        r(7).AddParagraph(mat.Res.ToString("0.000"))
                    End If
                Else
                    r(7).AddParagraph(mat.Res.ToString("0.000"))
                End If
                r(8).AddParagraph(mat.SpEq.ToString("0.000"))
            End If
            ' Diff is scaled by 1,000,000 before formatting; 0.0000025 prints "2.500".
            r(9).AddParagraph((mat.Diff * 1000000).ToString("0.000"))
        Next

        ' Closing row with the internal surface resistance, matching the external one at the top.
        r = t.AddRow
        r(7).AddParagraph(parete.Rsi.ToString("0.000"))

        sec.AddParagraph()
        sec.AddParagraph("Parametri stazionari").Format.Font.Italic = True
        t = sec.AddTable
        t.Borders.Width = 1
        t.Borders.Color = ColRWgrigio25
        t.Rows.VerticalAlignment = VerticalAlignment.Center
        t.AddColumn("8cm").Format.Font.Bold = True
        t.AddColumn("9cm").Format.Alignment = ParagraphAlignment.Center
        r = t.AddRow
        r(0).AddParagraph("Spessore totale [m]")
        r(1).AddParagraph(parete.Spess.ToString("0.000"))
        r = t.AddRow
        r(0).AddParagraph("Massa superficiale [kg/m²]")
        r(1).AddParagraph(parete.MassaSup.ToString("0.0"))
        r = t.AddRow
        r(0).AddParagraph("Massa superficiale esclusi intonaci [kg/m²]")
        r(1).AddParagraph(parete.MassaSupInt.ToString("0.0"))
        r = t.AddRow
        r(0).AddParagraph("Resistenza [m²K/W]")
        ' Resistance is 1/U in Double arithmetic; a U of 0 yields infinity rather than an
        ' exception.
        r(1).AddParagraph((1 / parete.U).ToString("0.00"))
        r = t.AddRow
        r(0).AddParagraph("Trasmittanza [W/m²K]")
        r(1).AddParagraph(parete.U.ToString("0.000"))
        r = t.AddRow
        r(0).AddParagraph("Capacità termica totale [kJ/m²K]")
        r(1).AddParagraph(parete.Chi.ToString("0.0"))

        ' BsupE 2 or 3 adds the structure-to-ground transmittance for the structure's orientation.
        If parete.BsupE = 2 Or parete.BsupE = 3 Then
            r = t.AddRow
            r(0).AddParagraph("Trasmittanza struttura-terreno [W/m²K]")
            r(1).AddParagraph(parete.CondSup.controTerra.U(parete.Orient).ToString("0.000"))
        End If

        sec.AddParagraph()
        sec.AddParagraph("Parametri dinamici").Format.Font.Italic = True
        t = sec.AddTable
        t.Borders.Width = 1
        t.Borders.Color = ColRWgrigio25
        t.Rows.VerticalAlignment = VerticalAlignment.Center
        t.AddColumn("8cm").Format.Font.Bold = True
        t.AddColumn("4.5cm").Format.Alignment = ParagraphAlignment.Center
        t.AddColumn("4.5cm").Format.Alignment = ParagraphAlignment.Center
        r = t.AddRow
        r.Shading.Color = ColRWrosso
        r.Format.Font.Color = Colors.White
        r(1).AddParagraph("Valori invernali")
        r(2).AddParagraph("Valori estivi")
        r = t.AddRow
        r(0).AddParagraph("Trasmittanza periodica [W/m²K]")
        r(1).AddParagraph(parete.ParInerz.Yie.ToString("0.000"))
        r(2).AddParagraph(parete.ParInerz.YieEst.ToString("0.000"))
        r = t.AddRow
        r(0).AddParagraph("Fattore di attenuazione")
        r(1).AddParagraph(parete.ParInerz.Fa.ToString("0.000"))
        r(2).AddParagraph(parete.ParInerz.FaEst.ToString("0.000"))
        r = t.AddRow
        r(0).AddParagraph("Sfasamento")
        ' Phi is in hours with a fraction: Fix keeps the whole hours and the fraction times 60
        ' gives minutes, so 9.75 prints "9h 45'". Minutes are rounded, so 9.999 prints "9h 60'".
        r(1).AddParagraph(Fix(parete.ParInerz.Phi).ToString & "h " & (60 * (parete.ParInerz.Phi - Fix(parete.ParInerz.Phi))).ToString("0") & "'")
        r(2).AddParagraph(Fix(parete.ParInerz.PhiEst).ToString & "h " & (60 * (parete.ParInerz.PhiEst - Fix(parete.ParInerz.PhiEst))).ToString("0") & "'")
        r = t.AddRow
        r(0).AddParagraph("Capacità termica periodica interna [kJ/m²K]")
        r(1).AddParagraph(parete.ParInerz.ChiInt.ToString("0.00"))
        r(2).AddParagraph(parete.ParInerz.ChiIntEst.ToString("0.00"))
        r = t.AddRow
        r(0).AddParagraph("Capacità termica periodica esterna [kJ/m²K]")
        r(1).AddParagraph(parete.ParInerz.ChiEst.ToString("0.00"))
        r(2).AddParagraph(parete.ParInerz.ChiEstEst.ToString("0.00"))
        r = t.AddRow
        r(0).AddParagraph("Ammettenza interna [W/m²K]")
        r(1).AddParagraph(parete.ParInerz.Yii.ToString("0.000"))
        r(2).AddParagraph(parete.ParInerz.YiiEst.ToString("0.000"))
        r = t.AddRow
        r(0).AddParagraph("Ammettenza esterna [W/m²K]")
        r(1).AddParagraph(parete.ParInerz.Yee.ToString("0.000"))
        r(2).AddParagraph(parete.ParInerz.YeeEst.ToString("0.000"))

        sec.AddParagraph()
        sec.AddPageBreak()

    End Sub

    ''' <summary>
    ''' Transmittance checks: steady value against the limit for the intervention type and, if
    ''' requested, against the deduction limit; then periodic transmittance and surface mass.
    ''' </summary>
    Private Sub ScriviUlim()

        sec.AddParagraph("Verifiche trasmittanze", "Heading4")

        sec.AddParagraph.AddFormattedText("Trasmittanza termica stazionaria", TextFormat.Italic)

        Dim t As Table = sec.AddTable
        t.Borders.Width = 1
        t.Borders.Color = ColRWgrigio25
        t.Rows.VerticalAlignment = VerticalAlignment.Center
        t.AddColumn("12.25cm").Format.Font.Bold = True
        t.AddColumn("2.75cm").Format.Alignment = ParagraphAlignment.Center
        t.AddColumn("2cm").Format.Alignment = ParagraphAlignment.Center

        Dim r As Row = t.AddRow
        r(0).AddParagraph("Irradianza max nella località [W/m²]")
        r(1).AddParagraph(Prog.Clima.Ims.ToString("0.0"))
        ' The 290 threshold is appended after the value: an Ims of 250 prints "250.0 < 290".
        If Prog.Clima.Ims < 290 Then
            r(1).Elements.OfType(Of Paragraph).First.AddText(" < 290")
        Else
            r(1).Elements.OfType(Of Paragraph).First.AddText(" ≥ 290")
        End If
        r = t.AddRow
        r(0).AddParagraph("Trasmittanza di progetto [W/m²K]")
        r(1).AddParagraph(parete.UConfr.ToString("0.000"))

        Dim tupPeriodo As Tuple(Of Char, System.Drawing.Color, System.Drawing.Font)
        ' TipoInterv 3 skips the minimum-requirement and deduction rows entirely.
        If Prog.TipoInterv < 3 Then
            r = t.AddRow
            r(0).AddParagraph("Trasmittanza limite requisiti minimi [W/m²K]")
            ' TipoInterv 0 or 1 compares with Urif, 2 with Ulim; code 1 when UConfr is at or below
            ' the limit, code 0 otherwise.
            If Prog.TipoInterv <= 1 Then
                r(1).AddParagraph(parete.Urif.ToString("0.00"))
                tupPeriodo = SetComparisonResult(Convert.ToByte(parete.UConfr <= parete.Urif))
            Else
                r(1).AddParagraph(parete.Ulim.ToString("0.00"))
                tupPeriodo = SetComparisonResult(Convert.ToByte(parete.UConfr <= parete.Ulim))
            End If

            r(2).AddParagraph.AddFormattedText(CChar(tupPeriodo.Item1), New Font(tupPeriodo.Item3.OriginalFontName, 16) With {.Color = Color.FromRgb(tupPeriodo.Item2.R,
                      tupPeriodo.Item2.G, tupPeriodo.Item2.B)})

            ' Only a Bdetr of exactly 1 adds the deduction check.
            If Prog.Bdetr = 1 Then
                r = t.AddRow
                r(0).AddParagraph("Trasmittanza limite per accedere alle detrazioni [W/m²K]")
                r(1).AddParagraph(parete.Udetr.ToString("0.00"))
                ' This check, like the minimum-requirement check above, accepts equality.
                tupPeriodo = SetComparisonResult(Convert.ToByte(parete.UConfr <= parete.Udetr))
                r(2).AddParagraph.AddFormattedText(CChar(tupPeriodo.Item1), New Font(tupPeriodo.Item3.OriginalFontName, 16) With {.Color = Color.FromRgb(tupPeriodo.Item2.R,
                          tupPeriodo.Item2.G, tupPeriodo.Item2.B)})
                ' A borderless spacer row, then a grey full-width row that starts with the code-4
                ' character at 10 pt before the note text.
                t.AddRow.Borders.Width = 0
                r = t.AddRow
                r.Borders.Color = ColRWgrigio50
                r.Shading.Color = ColRWgrigio50
                r.Format.Font.Color = Colors.White
                r(0).MergeRight = 2
                r(0).AddParagraph.AddFormattedText(SetComparisonResult(4).Item1 & " ", New Font(SetComparisonResult(4).Item3.OriginalFontName, "10")) _
                                    .AddFormattedText("La verifica deve essere eseguita includendo l'incidenza dei ponti termici sulla stratigrafia.", New Font("Arial"))
                sec.AddParagraph()
            End If
        End If

        sec.AddParagraph()

        sec.AddParagraph.AddFormattedText("Trasmittanza termica periodica e verifiche inerziali", TextFormat.Italic)

        t = sec.AddTable
        t.Borders.Width = 1
        t.Borders.Color = ColRWgrigio25
        t.Rows.VerticalAlignment = VerticalAlignment.Center
        t.AddColumn("12.25cm").Format.Font.Bold = True
        t.AddColumn("2.75cm").Format.Alignment = ParagraphAlignment.Center
        t.AddColumn("2cm").Format.Alignment = ParagraphAlignment.Center

        ' Four rows created first, then filled by index.
        For i = 0 To 3
            t.AddRow()
        Next

        t(0, 0).AddParagraph("Trasmittanza periodica di progetto [W/m²K]")
        t(1, 0).AddParagraph("Trasmittanza periodica limite requisiti minimi [W/m²K]")
        t(2, 0).AddParagraph("Massa superficiale esclusi intonaci [kg/m²]")
        t(3, 0).AddParagraph("Massa superificiale limite requisiti minimi [kg/m²]")

        t(0, 1).AddParagraph(parete.Yie.ToString("0.000"))
        t(1, 1).AddParagraph(parete.Ylim.ToString("0.000"))
        ' Both checks are strict: Yie must be below Ylim, and the mass above 230, so a mass of
        ' exactly 230.0 gives code 0.
        tupPeriodo = SetComparisonResult(Convert.ToByte(parete.Yie < parete.Ylim))
        t(1, 2).AddParagraph.AddFormattedText(CChar(tupPeriodo.Item1), New Font(tupPeriodo.Item3.OriginalFontName, 16) With {.Color = Color.FromRgb(tupPeriodo.Item2.R,
               tupPeriodo.Item2.G, tupPeriodo.Item2.B)})

        t(2, 1).AddParagraph(parete.MassaSupInt.ToString("0.0"))

        t(3, 1).AddParagraph("230")
        tupPeriodo = SetComparisonResult(Convert.ToByte(parete.MassaSupInt > 230))
        t(3, 2).AddParagraph.AddFormattedText(CChar(tupPeriodo.Item1), New Font(tupPeriodo.Item3.OriginalFontName, 16) With {.Color = Color.FromRgb(tupPeriodo.Item2.R,
               tupPeriodo.Item2.G, tupPeriodo.Item2.B)})
        ' No mark is added when Ims ≥ 290, Yie < Ylim and mass > 230 all hold. Otherwise a grey
        ' code-2 mark joins the periodic transmittance verdict when Ims < 290 or Orient < 1, and
        ' the mass verdict when Ims < 290, Ylim is 0, or Orient > 0 together with mass > 230,
        ' since And binds tighter than Or in VB.
        If (Prog.Clima.Ims >= 290 AndAlso parete.Yie < parete.Ylim) _
            And parete.MassaSupInt > 230 Then
            'Non metto la nota
        Else
            If Prog.Clima.Ims < 290 Or parete.Orient < 1 Then
                t(1, 2).Elements.OfType(Of Paragraph).First.AddFormattedText(SetComparisonResult(2).Item1, New Font(SetComparisonResult(2).Item3.OriginalFontName, 16) With {.Color = ColRWgrigio75})
            End If
            If Prog.Clima.Ims < 290 Or parete.Ylim = 0 Or parete.Orient > 0 And parete.MassaSupInt > 230 Then
                t(3, 2).Elements.OfType(Of Paragraph).First.AddFormattedText(SetComparisonResult(2).Item1, New Font(SetComparisonResult(2).Item3.OriginalFontName, 16) With {.Color = ColRWgrigio75})
            End If
        End If

        sec.AddParagraph()
        sec.AddPageBreak()

    End Sub

    ''' <summary>
    ''' Surface hygrothermal checks: monthly external and internal conditions, then temperature
    ''' factors for mould and surface condensation, then a summary with verdicts.
    ''' </summary>
    Private Sub ScriviMuffa()

        Dim TLD As DataView = dsZenvozo.Tables("legenda").DefaultView
        ' IDs 1 to 6: six legend rows heading the six condition columns.
        TLD.RowFilter = "ID>0 AND ID<7"
        TLD.Sort = "ID asc"
        sec.AddParagraph("Verifiche igrotermiche superficiali", "Heading4")

        Dim t As Table = sec.AddTable
        t.Borders.Width = 1
        t.Borders.Color = ColRWgrigio25
        t.Rows.VerticalAlignment = VerticalAlignment.Center
        t.AddColumn("3.5cm").Format.Font.Bold = True
        For i As Integer = 1 To 6
            t.AddColumn("2.25cm").Format.Alignment = ParagraphAlignment.Center
        Next

        Dim r As Row
        r = t.AddRow
        r.Shading.Color = ColRWrosso
        r.Format.Font.Color = Colors.White
        For i As Integer = 1 To 6
            r(i).AddParagraph().AddFormattedText(TLD(i - 1)("Simbolo").ToString, _
                                                    New Font(TLD(i - 1)("Font").ToString)) _
                                                    .AddFormattedText(TLD(i - 1)("Pedice").ToString, _
                                                    New Font("Arial") With {.Subscript = True}).AddFormattedText(vbCrLf & "[" & TLD(i - 1)("Unità di misura").ToString & "]", New Font("Arial") With {.Subscript = False})
        Next

        For i As Integer = 1 To 12
            r = t.AddRow
            r(0).AddParagraph(Mese(i))
            r(1).AddParagraph(parete.CondSup.Te(i).ToString("0.0"))
            r(2).AddParagraph(parete.CondSup.Pe(i).ToString("0"))
            r(3).AddParagraph((100 * parete.CondSup.URe(i)).ToString("0.0"))
            r(4).AddParagraph(parete.CondSup.Ti(i).ToString("0.0"))
            r(5).AddParagraph(parete.CondSup.Pi(i).ToString("0"))
            r(6).AddParagraph((100 * parete.CondSup.URi(i)).ToString("0.0"))
        Next

        sec.AddParagraph("Ambiente interno: ").AddText(TipoAmbDescr(parete.BsupI))
        sec.AddParagraph("Ambiente esterno: ").AddText(TipoAmbDescr(parete.BsupE))
        ' An external side of type 1 adds the unheated-space description and btr; TipoAmbNrisc
        ' counts from 1, hence the − 1.
        If parete.BsupE = 1 Then
            sec.AddParagraph(vbTab & TipoAmbConfDescr(parete.CondSup.TipoAmbNrisc - 1))
            sec.AddParagraph(vbTab & "btr = " & parete.CondSup.Btr.ToString)
        End If

        sec.AddParagraph()

        ' Reuses the same shared view with IDs 8 to 11 for the four factor columns.
        TLD.RowFilter = "ID>7 AND ID<12"
        TLD.Sort = "ID asc"

        sec.AddParagraph("Verifica del rischio di formazione di muffa superficiale e di condensa superficiale", "Heading4")
        sec.AddParagraph("Fattore di temperatura").Format.Font.Italic = True
        t = sec.AddTable
        t.Borders.Width = 1
        t.Borders.Color = ColRWgrigio25
        t.Rows.VerticalAlignment = VerticalAlignment.Center
        t.AddColumn("2cm").Format.Font.Bold = True
        For i As Integer = 1 To 4
            t.AddColumn("3.75cm").Format.Alignment = ParagraphAlignment.Center
        Next
        r = t.AddRow
        r.Shading.Color = ColRWrosso
        r.Format.Font.Color = Colors.White

        r(1).AddParagraph("Rischio formazione muffa")
        r(1).MergeRight = 1
        r(3).AddParagraph("Rischio condensa superficiale")
        r(3).MergeRight = 1

        r = t.AddRow
        r.Shading.Color = ColRWrosso
        r.Format.Font.Color = Colors.White

        Dim k As Integer = 1
        ' The order {1, 3, 2, 4} puts view positions 1 and 3 over the mould columns (surface
        ' temperature, factor) and 2 and 4 over the condensation ones, in table columns k = 1 to
        ' 4.
        For Each col In {1, 3, 2, 4}
            r(k).AddParagraph().AddFormattedText(TLD(col - 1)("Simbolo").ToString, _
                                                    New Font(TLD(col - 1)("Font").ToString)) _
                                                    .AddFormattedText(TLD(col - 1)("Pedice").ToString, _
                                                    New Font("Arial") With {.Subscript = True}).AddFormattedText(vbCrLf & "[" & TLD(col - 1)("Unità di misura").ToString & "]", New Font("Arial") With {.Subscript = False})
            k += 1
        Next

        For i As Integer = 1 To 12
            r = t.AddRow
            r(0).AddParagraph(Mese(i))
            ' The critical month of each check is shaded grey; an index of 0 matches no month, so
            ' nothing is shaded.
            If i = parete.CondSup.IndMese80 Then
                r(1).Shading.Color = ColRWgrigio50
                r(2).Shading.Color = ColRWgrigio50
            End If
            If i = parete.CondSup.IndMese100 Then
                r(3).Shading.Color = ColRWgrigio50
                r(4).Shading.Color = ColRWgrigio50
            End If
            r(1).AddParagraph(parete.CondSup.TsupMin80(i).ToString("0.0"))
            ' Same range rule as in ScriviClimaInt: "-" outside −1000 to 1000, asterisk at 1 or
            ' more, but no note here.
            If parete.CondSup.FattTemp80(i) > -1000 And parete.CondSup.FattTemp80(i) < 1000 Then
                r(2).AddParagraph(parete.CondSup.FattTemp80(i).ToString("0.000"))
                If parete.CondSup.FattTemp80(i) >= 1 Then
                    r(2).Elements.OfType(Of Paragraph).First.AddText("*")
                End If
            Else
                r(2).AddParagraph("-")
            End If
            r(3).AddParagraph(parete.CondSup.TsupMin100(i).ToString("0.0"))
            If parete.CondSup.FattTemp100(i) > -1000 And parete.CondSup.FattTemp100(i) < 1000 Then
                r(4).AddParagraph(parete.CondSup.FattTemp100(i).ToString("0.000"))
                If parete.CondSup.FattTemp100(i) >= 1 Then
                    r(4).Elements.OfType(Of Paragraph).First.AddText("*")
                End If
            Else
                r(4).AddParagraph("-")
            End If


        Next
        sec.AddParagraph()
        t = sec.AddTable
        t.Borders.Width = 1
        t.Borders.Color = ColRWgrigio25
        t.Rows.VerticalAlignment = VerticalAlignment.Center
        t.AddColumn("8cm").Format.Font.Bold = True
        t.AddColumn("3.5cm").Format.Alignment = ParagraphAlignment.Center
        t.AddColumn("1cm").Format.Alignment = ParagraphAlignment.Center
        t.AddColumn("3.5cm").Format.Alignment = ParagraphAlignment.Center
        t.AddColumn("1cm").Format.Alignment = ParagraphAlignment.Center
        ' Summary table: columns 1–2 and 3–4 are merged in each label row so the values span both.
        r = t.AddRow

        r(1).MergeRight = 1
        r(3).MergeRight = 1

        r.Shading.Color = ColRWrosso
        r.Format.Font.Color = Colors.White
        r(1).AddParagraph("Rischio formazione muffa")
        r(3).AddParagraph("Rischio condensa superficiale")
        r = t.AddRow
        r(1).MergeRight = 1
        r(3).MergeRight = 1
        r(0).AddParagraph("Mese critico")
        r(1).AddParagraph(Mese(parete.CondSup.IndMese80))
        r(3).AddParagraph(Mese(parete.CondSup.IndMese100))
        r = t.AddRow
        r(1).MergeRight = 1
        r(3).MergeRight = 1
        r(0).AddParagraph("Fattore di temperatura")
        If parete.CondSup.IndMese80 > 0 Then
            r(1).AddParagraph(parete.CondSup.FrsiMax80.ToString("0.000"))
        Else
            r(1).AddParagraph("---")
        End If
        If parete.CondSup.IndMese100 > 0 Then
            r(3).AddParagraph(parete.CondSup.FrsiMax100.ToString("0.000"))
        Else
            r(3).AddParagraph("---")
        End If
        ' This row is not merged, so columns 2 and 4 stay free to hold the verdict symbols beside
        ' the minimum resistances.
        r = t.AddRow
        r(0).AddParagraph("Resistenza minima accettabile [m²K/W]")
        If parete.CondSup.ResMin80 < 0 Or parete.CondSup.IndMese80 = 0 Then
            r(1).AddParagraph("---")
        Else
            r(1).AddParagraph(parete.CondSup.ResMin80.ToString("0.000"))
        End If
        If parete.CondSup.ResMin100 < 0 Or parete.CondSup.IndMese100 = 0 Then
            r(3).AddParagraph("---")
        Else
            r(3).AddParagraph(parete.CondSup.ResMin100.ToString("0.000"))
        End If

        Dim tupPeriodo = SetComparisonResult(Convert.ToByte(parete.BmuffaSup = 0))
        r(2).AddParagraph.AddFormattedText(CChar(tupPeriodo.Item1), New Font(tupPeriodo.Item3.OriginalFontName, 16) With {.Color = Color.FromRgb(tupPeriodo.Item2.R,
         tupPeriodo.Item2.G, tupPeriodo.Item2.B)})

        tupPeriodo = SetComparisonResult(Convert.ToByte(parete.BcondSup = 0))
        r(4).AddParagraph.AddFormattedText(CChar(tupPeriodo.Item1), New Font(tupPeriodo.Item3.OriginalFontName, 16) With {.Color = Color.FromRgb(tupPeriodo.Item2.R,
        tupPeriodo.Item2.G, tupPeriodo.Item2.B)})
        ' For BsupI 0 with BsupE 1 a code-2 character is appended after the condensation verdict
        ' in the same paragraph.
        If parete.BsupI = 0 And parete.BsupE = 1 Then
            tupPeriodo = SetComparisonResult(2)
            r(4).Elements.OfType(Of Paragraph).First.AddFormattedText(CChar(tupPeriodo.Item1), New Font(tupPeriodo.Item3.OriginalFontName, 16) With {.Color = Color.FromRgb(tupPeriodo.Item2.R,
          tupPeriodo.Item2.G, tupPeriodo.Item2.B)})
        End If

        ' Cell 1 spans columns 1 to 4 for the element's resistance, again computed as 1/U.
        r = t.AddRow
        r(1).MergeRight = 3
        r(0).AddParagraph("Resistenza termica dell'elemento [m²K/W]")
        r(1).AddParagraph((1 / parete.U).ToString("0.000"))

        sec.AddParagraph()
        sec.AddPageBreak()

    End Sub

    ''' <summary>
    ''' Interstitial condensation check; CalcCond runs before anything reads the interface data,
    ''' monthly charts or accumulated totals.
    ''' </summary>
    Private Sub ScriviCond()
        Dim par As New ClsGlaser(parete)
        par.CalcCond()
        sec.AddParagraph("Verifica condensa interstiziale", "Heading4")
        sec.AddParagraph()

        Dim PercFile As String = My.Computer.FileSystem.SpecialDirectories.Temp
        Dim nrParete As Integer = Prog.Pareti.IndexOf(parete)

        ' Months run October first, matching the row order in ScriviTabCond. Each month flagged 1
        ' in bGrafMese gets a chart whose file name carries month and structure index, so no two
        ' charts share a file.
        For Each nrMese As Integer In {10, 11, 12, 1, 2, 3, 4, 5, 6, 7, 8, 9}
            If par.Parete.bGrafMese(nrMese) = 1 Then
                GrafGlaser(nrMese, Nothing, par, PercFile & "/press" & nrMese & "-" & nrParete & ".png", 500, 250)
                sec.AddParagraph(UCase(Mese(nrMese))).AddLineBreak()
                sec.LastParagraph.AddImage(PercFile & "/press" & nrMese & "-" & nrParete & ".png")
                sec.LastParagraph.Format.Alignment = ParagraphAlignment.Center
                sec.LastParagraph.Format.Font.Bold = True
                sec.AddParagraph()
            End If
        Next

        Dim t As Table = sec.AddTable
        t.Borders.Width = 1
        t.Borders.Color = ColRWgrigio25
        t.Rows.VerticalAlignment = VerticalAlignment.Center
        t.AddColumn("10cm").Format.Font.Bold = True
        t.AddColumn("7cm").Format.Alignment = ParagraphAlignment.Center
        Dim r As Row = t.AddRow
        r.Shading.Color = ColRWrosso
        r.Format.Font.Color = Colors.White
        r(1).AddParagraph("Rischio condensa interstiziale")
        r = t.AddRow
        r(0).AddParagraph("Verifica limite")
        Dim tupPeriodo As Tuple(Of Char, System.Drawing.Color, System.Drawing.Font)
        ' Verdict: BsupI 0 with BsupE 1 gives code 2; otherwise bCond 0 gives 1, bCond 1 gives 3
        ' and bCond 2 gives 0.
        If parete.BsupI = 0 And parete.BsupE = 1 Then
            tupPeriodo = SetComparisonResult(2)
        Else
            Select Case parete.bCond
                Case 0
                    tupPeriodo = SetComparisonResult(1)
                Case 1
                    tupPeriodo = SetComparisonResult(3)
                Case 2
                    tupPeriodo = SetComparisonResult(0)
            End Select
        End If

        ' Here the verdict colour shades the whole cell and the character is drawn in white.
        r(1).AddParagraph.AddFormattedText(CChar(tupPeriodo.Item1), New Font(tupPeriodo.Item3.OriginalFontName, 16) With
            {.Color = Colors.White})
        r(1).Shading.Color = Color.FromRgb(tupPeriodo.Item2.R, tupPeriodo.Item2.G, tupPeriodo.Item2.B)

        ' A bCond of 1 or more adds the accumulation analysis: interface chart, monthly table,
        ' totals and trend chart.
        If par.Parete.bCond >= 1 Then
            sec.AddParagraph()
            sec.AddParagraph("Calcolo della condensa accumulata").Format.Font.Italic = True
            sec.AddParagraph()
            ' Grafico and GrafInterf draw into picInterf, whose image is then saved as a JPEG
            ' named by structure index and embedded by path.
            Grafico(picInterf, par.Parete, 10, 10, 10, 20, 1, "", 0, 0, 1)

            GrafInterf(picInterf, par, 10, 10, 10, 20)
            picInterf.Image.Save(PercFile & "/interfacce" & nrParete & ".jpg", ImageFormat.Jpeg)

            Dim p As Paragraph = sec.AddParagraph

            p.Format.Alignment = ParagraphAlignment.Center
            p.AddImage(PercFile & "/interfacce" & nrParete & ".jpg")
            sec.AddParagraph()

            ScriviTabCond(sec, par)

            sec.AddParagraph()

            t = sec.AddTable
            t.Borders.Width = 1
            t.Borders.Color = ColRWgrigio25
            t.Rows.VerticalAlignment = VerticalAlignment.Center
            t.AddColumn("10cm").Format.Font.Bold = True
            t.AddColumn("3.5cm").Format.Alignment = ParagraphAlignment.Center
            t.AddColumn("3.5cm").Format.Alignment = ParagraphAlignment.Center
            r = t.AddRow
            r(0).AddParagraph("Quantità massima raggiunta [g/m²]")
            ' Multiplying by 1000 matches the g/m² heading; a MaMax of 0.0427 prints "43".
            r(1).AddParagraph((par.MaMax * 1000).ToString("0"))
            r(2).AddParagraph("-")

            r = t.AddRow
            r(0).AddParagraph("Quantità ammissibile secondo UNI EN ISO 13788 [g/m²]")
            r(1).AddParagraph((MaLim * 1000).ToString)
            ' Strict comparison: a maximum exactly at MaLim gives code 0.
            tupPeriodo = SetComparisonResult(Convert.ToByte(par.MaMax < MaLim))
            r(2).AddParagraph.AddFormattedText(CChar(tupPeriodo.Item1), New Font(tupPeriodo.Item3.OriginalFontName, 16) With {.Color = Color.FromRgb(tupPeriodo.Item2.R,
                          tupPeriodo.Item2.G, tupPeriodo.Item2.B)})

            r = t.AddRow
            r(0).AddParagraph("Evaporazione entro 12 mesi della condensa accumulata")
            r(1).AddParagraph("-")
            ' MaAnno goes through Convert.ToByte, so True gives code 1 and False code 0.
            tupPeriodo = SetComparisonResult(Convert.ToByte(par.MaAnno))
            r(2).AddParagraph.AddFormattedText(CChar(tupPeriodo.Item1), New Font(tupPeriodo.Item3.OriginalFontName, 16) With {.Color = Color.FromRgb(tupPeriodo.Item2.R,
              tupPeriodo.Item2.G, tupPeriodo.Item2.B)})

            sec.AddParagraph()

            'Grafico andamento condensa
            GraficoCond(Nothing, par, PercFile & "/cond" & nrParete & ".png", 500, 250)
            sec.AddParagraph().Format.Alignment = ParagraphAlignment.Center
            sec.LastParagraph.AddImage(PercFile & "/cond" & nrParete & ".png")

            sec.AddParagraph()
            sec.AddParagraph().Format.Alignment = ParagraphAlignment.Center
            sec.LastParagraph.Format.Font.Bold = True

        End If

        sec.AddParagraph()
        sec.AddPageBreak()

    End Sub

    ''' <summary>
    ''' Splits the condensing interfaces into tables of up to four, two columns each. intCond counts
    ''' flagged interfaces from index 1, and tabelle rounds up: 6 gives 2 tables of 4 and 2, 0 gives
    ''' none. interfCond is a cursor kept across tables and primaInterf marks where each table
    ''' starts, so each table's data loop revisits exactly the interfaces its header found.
    ''' </summary>
    Private Sub ScriviTabCond(ByRef sezione As MigraDoc.DocumentObjectModel.Section, ByRef VAP As ClsGlaser)


        Dim intCond As Integer
        Dim interfCond As Integer
        For i As Integer = 1 To VAP.interfacce.Count - 1
            If VAP.interfacce(i).bCond Then intCond = intCond + 1
        Next
        Dim tabelle As Integer = intCond \ 4

        If tabelle * 4 < intCond Then tabelle = tabelle + 1

        For k As Integer = 1 To tabelle
            Dim t As Table = sezione.AddTable
            t.Borders.Width = 1
            t.Borders.Color = ColRWgrigio25
            t.Rows.VerticalAlignment = VerticalAlignment.Center
            t.AddColumn("2.4cm").Format.Font.Bold = True
            Dim nrData As Integer
            If k < tabelle Then
                nrData = 4
            Else
                nrData = intCond - 4 * (tabelle - 1)
            End If

            For i = 1 To nrData
                t.AddColumn("1.9cm").Format.Alignment = ParagraphAlignment.Right
                t.AddColumn("2cm").Format.Alignment = ParagraphAlignment.Right
            Next

            Dim r As Row = t.AddRow
            r.Format.Alignment = ParagraphAlignment.Center
            r.Shading.Color = ColRWrosso
            r.Format.Font.Color = Colors.White
            Dim j As Integer = 0
            Dim primaInterf As Integer = interfCond + 1
            'Cerco le facce da visualizzare
            Do While j < nrData
                interfCond = interfCond + 1

                If VAP.interfacce(interfCond).bCond Then
                    j = j + 1
                    r(2 * j - 1).AddParagraph("Interfaccia " & interfCond)
                    r(2 * j - 1).MergeRight = 1
                End If
            Loop

            r = t.AddRow
            r.Format.Alignment = ParagraphAlignment.Left
            r.Shading.Color = ColRWrosso
            r.Format.Font.Color = Colors.White

            For i = 1 To nrData
                ' Under each interface: monthly condensate at 2i − 1, accumulated condensate at
                ' 2i.
                r(2 * i - 1).AddParagraph("Condensa prodotta nel mese [g/m²]")
                r(2 * i).AddParagraph("Condensa accumulata [g/m²]")
            Next

            For i = 1 To 12
                r = t.AddRow
                ' Row i maps to a month: 1–3 become 10–12 and 4–12 become 1–9, and Gc and Ma are
                ' read at the same i, in that October-first order.
                Dim indI As Integer = IIf(i <= 3, i + 9, i - 3)
                r(0).AddParagraph(Mese(indI))
                j = 0
                For m = primaInterf To interfCond
                    If VAP.interfacce(m).bCond Then
                        j = j + 1
                        ' A non-zero monthly value gets white text, grey shading when positive and
                        ' azure when negative. Accumulated mass above 0.5 (shown above 500.0) is
                        ' red, any smaller positive amount grey; in the last row (September) any
                        ' amount left is red.
                        If VAP.interfacce(m).Gc(i) <> 0 Then
                            r(2 * j - 1).Format.Font.Color = Colors.White
                            If VAP.interfacce(m).Gc(i) > 0 Then
                                r(2 * j - 1).Shading.Color = ColRWgrigio
                            Else
                                r(2 * j - 1).Shading.Color = ColRWazzurro
                            End If
                        End If
                        r(2 * j - 1).AddParagraph((1000 * VAP.interfacce(m).Gc(i)).ToString("0.0"))
                        If VAP.interfacce(m).Ma(i) > 0.5 Then
                            r(2 * j).Format.Font.Color = Colors.White
                            r(2 * j).Shading.Color = ColRWrosso
                        ElseIf VAP.interfacce(m).Ma(i) > 0 Then
                            r(2 * j).Format.Font.Color = Colors.White
                            r(2 * j).Shading.Color = ColRWgrigio
                        End If
                        r(2 * j).AddParagraph((1000 * VAP.interfacce(m).Ma(i)).ToString("0.0"))

                        If i = 12 AndAlso VAP.interfacce(m).Ma(12) > 0 Then
                            r(2 * j).Format.Font.Color = Colors.White
                            r(2 * j).Shading.Color = ColRWrosso
                        End If
                    End If
                Next

            Next
        Next
    End Sub

    ''' <summary>
    ''' Phase shift and attenuation for the structure, with orientation, surface colour, absorption
    ''' factor and an external-temperature chart.
    ''' </summary>
    Private Sub ScriviTempest()

        Dim par As New ClsTempEst(parete)
        Dim supEst As ClsSupEsterna = parete.SupEst

        sec.AddParagraph("Sfasamento e attenuazione", "Heading4")

        Dim t As Table = sec.AddTable
        t.Borders.Width = 1
        t.Borders.Color = ColRWgrigio25
        t.Rows.VerticalAlignment = VerticalAlignment.Center
        t.AddColumn("10cm").Format.Font.Bold = True
        t.AddColumn("7cm").Format.Alignment = ParagraphAlignment.Center

        Dim r As Row

        r = t.AddRow
        r(0).AddParagraph("Fattore di attenuazione")
        r(1).AddParagraph(par.Fa.ToString("0.00"))

        r = t.AddRow
        r(0).AddParagraph("Sfasamento")
        r(1).AddParagraph(Fix(par.Phi).ToString("0") & "h " & (60 * (par.Phi - Fix(par.Phi))).ToString("0") & "'")

        r = t.AddRow
        r(0).AddParagraph("Orientamento")
        r(1).AddParagraph(OrientDescr(parete.Orient))

        ' The colour row appears only when the RGB sum is positive, so pure black counts as no
        ' colour. Text is white when the sum is below 383: (200,100,50) sums to 350 and gets
        ' white, (200,200,200) sums to 600 and gets black.
        If (supEst.R + supEst.G + supEst.B) > 0 Then
            r = t.AddRow
            r.Shading.Color = Color.FromRgb(supEst.R, supEst.G, supEst.B)
            If supEst.R + supEst.G + supEst.B < 383 Then
                r.Format.Font.Color = Colors.White
            Else
                r.Format.Font.Color = Colors.Black
            End If


            r(0).AddParagraph("Colore")
            ' With no manufacturer text the RGB triple is printed instead of the named colour.
            If supEst.azienda = "" Then
                r(1).AddParagraph("RGB " & supEst.R & "," & supEst.G & "," & supEst.B)
            Else
                r(1).AddParagraph(supEst.azienda & " - " & supEst.nome)
            End If
        End If

        r = t.AddRow
        r(0).AddParagraph("Fattore di assorbimento solare")
        r(1).AddParagraph(par.Alpha.ToString)

        sec.AddParagraph()

        t = sec.AddTable
        t.Format.Alignment = ParagraphAlignment.Center
        t.AddColumn("12cm")
        t.AddColumn("5cm")

        ' Two-column layout: the chart sits in column 0 merged over four rows; column 1 holds
        ' three captions whose thick bottom borders (black, red, green) act as line keys, and the
        ' last 2 cm row pads below them.
        r = t.AddRow
        r.Height = "1.5cm"
        r(0).MergeDown = 3
        Dim NomeFile As String = My.Computer.FileSystem.SpecialDirectories.Temp & "/te" & Prog.Pareti.IndexOf(parete) & ".png"

        ' GraficoTE writes the 400 × 250 chart to NomeFile, named per structure index, before the
        ' path is embedded.
        GraficoTE(Nothing, par, NomeFile, 400, 250)

        r(0).AddParagraph.AddImage(NomeFile)
        r(1).VerticalAlignment = VerticalAlignment.Bottom
        r(1).AddParagraph("Temperatura dell'aria esterna [°C]").Format.Alignment = ParagraphAlignment.Left
        r(1).Borders.Bottom.Width = "2"
        r(1).Borders.Bottom.Color = Colors.Black


        r = t.AddRow
        r.Height = "1.5cm"
        r(1).VerticalAlignment = VerticalAlignment.Bottom
        r(1).AddParagraph("Temperatura superficiale esterna [°C]").Format.Alignment = ParagraphAlignment.Left
        r(1).Borders.Bottom.Width = "2"
        r(1).Borders.Bottom.Color = ColRWrosso

        r = t.AddRow
        r.Height = "1.5cm"
        r(1).VerticalAlignment = VerticalAlignment.Bottom
        r(1).AddParagraph("Temperatura attenuata [°C]").Format.Alignment = ParagraphAlignment.Left
        r(1).Borders.Bottom.Width = "2"
        r(1).Borders.Bottom.Color = ColRWverde

        r = t.AddRow
        r.Height = "2cm"

        sec.AddParagraph()
        sec.AddPageBreak()

    End Sub

    ''' <summary>
    ''' Drying-time check, written only when indBagnato is positive; it is a 1-based layer number,
    ''' hence materiali(indBagnato − 1).
    ''' </summary>
    Private Sub ScriviAsciug()

        Dim PercFile As String = My.Computer.FileSystem.SpecialDirectories.Temp
        Dim par As ClsGlaser = New ClsGlaser(parete)

        Dim tupPeriodo As Tuple(Of Char, System.Drawing.Color, System.Drawing.Font) = Nothing

        If par.Parete.indBagnato > 0 Then
            par.CalcTempoAsciug()
            sec.AddParagraph("Verifica del tempo di asciugatura", "Heading4")
            Dim t As Table = sec.AddTable
            t.Borders.Width = 1
            t.Borders.Color = ColRWgrigio25
            t.Rows.VerticalAlignment = VerticalAlignment.Center
            t.AddColumn("6cm").Format.Font.Bold = True
            t.AddColumn("9cm")
            t.AddColumn("2cm").Format.Alignment = ParagraphAlignment.Center
            Dim r As Row

            r = t.AddRow
            r(0).AddParagraph("Strato considerato bagnato")
            r(0).AddParagraph("(si ipotizza umidità pari a 1 kg/m²)")
            r(1).AddParagraph(par.Parete.indBagnato & " - " & par.Parete.materiali(par.Parete.indBagnato - 1).descr)
            r(1).MergeRight = 1
            r = t.AddRow
            r(0).AddParagraph("Risultato")
            ' NrMesi 0 is reported as more than ten years with code 0; any other value prints the
            ' months with code 1.
            If par.NrMesi = 0 Then
                r(1).AddParagraph("Tempo di asciugatura maggiore di 10 anni")
                tupPeriodo = SetComparisonResult(0)
            Else
                r(1).AddParagraph("Tempo di asciugatura: " & par.NrMesi & " mesi")
                tupPeriodo = SetComparisonResult(1)
            End If
            r(2).AddParagraph.AddFormattedText(CChar(tupPeriodo.Item1), New Font(tupPeriodo.Item3.OriginalFontName, 16) With {.Color = Color.FromRgb(tupPeriodo.Item2.R,
                tupPeriodo.Item2.G, tupPeriodo.Item2.B)})

            ' Layers, interfaces and the wet layer are drawn into picInterf; FrmAsciug.GrafCond
            ' then fills FrmAsciug.picCond, whose image is saved under the structure index and
            ' embedded.
            Grafico(picInterf, par.Parete, 10, 10, 10, 20, 0, "", 0, 0, 1)
            GrafInterf(picInterf, par, 10, 10, 10, 20)
            GrafBagnato(picInterf, par.Parete, par.Parete.indBagnato, 10, 10, 10, 20)
            FrmAsciug.GrafCond(par)

            sec.AddParagraph()
            FrmAsciug.picCond.Image.Save(PercFile & "/asciug" & Prog.Pareti.IndexOf(parete) & ".png", ImageFormat.Jpeg)
            sec.AddParagraph().Format.Alignment = ParagraphAlignment.Center
            sec.LastParagraph.AddImage(PercFile & "/asciug" & Prog.Pareti.IndexOf(parete) & ".png")
            sec.AddParagraph()
            sec.AddPageBreak()
        End If

    End Sub

    ''' <summary>
    ''' Legal notes appended once at the end of every report, after all selected sections.
    ''' </summary>
    Private Sub ScriviNota()
        sec.AddParagraph("Note legali").Format.Font.Bold = True

        sec.AddParagraph()

        sec.AddParagraph("Limiti di responsabilità").Format.Font.Bold = True

        sec.AddParagraph()

        sec.AddParagraph("L'uso del presente Software e dei relativi risultati ottenuti sono di esclusiva competenza e responsabilità dell'Utente.")

        sec.AddParagraph()

        sec.AddParagraph("RALVOLIX si impegna a mantenere accurati i dati inseriti nel Software e le informazioni fornite possono presentare inaccuratezze tecniche o errori tipografici. Essendo i dati e le informazioni soggetti a modifiche e aggiornamenti periodici, essi sono forniti senza alcuna garanzia, implicita o esplicita, di qualsiasi tipo.")

    End Sub

    ''' <summary>
    ''' Writes to the primary footer of the sec field rather than through doc, so it relies on the
    ''' section CreaDocProg created. The version shows only Major.Minor, and a clone of the
    ''' paragraph is added to the footer.
    ''' </summary>
    Private Sub DefinisciPieDiPagina(ByVal doc As MigraDoc.DocumentObjectModel.Document)

        Dim par As New Paragraph
        par.AddText("Calcoli eseguiti con il software " & UCase(My.Application.Info.ProductName) & " " & My.Application.Info.Version.Major & "." & _
                    My.Application.Info.Version.Minor & " by RALVOLIX")
        par.AddFormattedText("®").Font.Superscript = True
        sec.Footers.Primary.Add(par.Clone)

    End Sub

    Private Sub DefinisciStili(ByVal doc As MigraDoc.DocumentObjectModel.Document)

        'Stili pagina
        ' MigraDoc 6 refuses changes to DefaultPageSetup: the margins go on the section's own copy.
        sec.PageSetup = doc.DefaultPageSetup.Clone
        ' Margins go on the section's page setup, which was cloned just above.
        sec.PageSetup.TopMargin = "2.5cm"
        sec.PageSetup.BottomMargin = "2cm"
        sec.PageSetup.RightMargin = "2cm"
        sec.PageSetup.LeftMargin = "2cm"

        ' Definisco lo stile normale
        Dim StileNorm As Style = doc.Styles("Normal")
        StileNorm.Font.Name = "Arial"
        StileNorm.Font.Size = 10
        StileNorm.Font.Color = Colors.Black
        ' Body text is justified by default; headings 2 to 4 keep justify while Heading1 is
        ' centred for the title bar.
        StileNorm.ParagraphFormat.Alignment = ParagraphAlignment.Justify
        StileNorm.Font.Subscript = False
        StileNorm.ParagraphFormat.LineSpacingRule = LineSpacingRule.Single

        'Definisco lo stile dei titoli di paragrafo
        Dim StileTitolo1 As Style = doc.Styles("Heading1")
        StileTitolo1.Font.Name = "Arial"
        StileTitolo1.Font.Size = 14
        StileTitolo1.Font.Bold = True
        StileTitolo1.Font.Color = Colors.White
        StileTitolo1.ParagraphFormat.Alignment = ParagraphAlignment.Center
        StileTitolo1.ParagraphFormat.SpaceAfter = 6
        StileTitolo1.ParagraphFormat.SpaceBefore = 6

        Dim StileTitolo2 As Style = doc.Styles("Heading2")
        StileTitolo2.Font.Name = "Arial"
        StileTitolo2.Font.Size = 13
        StileTitolo2.Font.Bold = True
        StileTitolo2.Font.Color = Colors.Black
        StileTitolo2.ParagraphFormat.Alignment = ParagraphAlignment.Justify

        Dim StileTitolo3 As Style = doc.Styles("Heading3")
        StileTitolo3.Font.Name = "Arial"
        StileTitolo3.Font.Size = 12
        StileTitolo3.Font.Bold = True
        StileTitolo3.Font.Color = Colors.Black
        StileTitolo3.ParagraphFormat.Alignment = ParagraphAlignment.Justify

        Dim StileTitolo4 As Style = doc.Styles("Heading4")
        StileTitolo4.Font.Name = "Arial"
        StileTitolo4.Font.Size = 11
        StileTitolo4.Font.Bold = True
        StileTitolo4.Font.Color = Colors.Black
        StileTitolo4.ParagraphFormat.Alignment = ParagraphAlignment.Justify

        Dim Stilefooter As Style = doc.Styles("Footer")
        ' A centred tab stop at 8 cm in the Footer style.
        Stilefooter.ParagraphFormat.AddTabStop(Unit.FromCentimeter(8), TabAlignment.Center)

    End Sub

    ''' <summary>
    ''' RTF export of the preview's document. The dialog result is not checked; cancelling leaves
    ''' FileName empty, which skips the export. Images are read from their file paths while
    ''' rendering, then the file is opened with its associated application.
    ''' </summary>
    Private Sub BtnRTF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRTF.Click
        Dim percorso As String
        Dim svffd As New SaveFileDialog
        svffd.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        svffd.Filter = "File RTF (*.rtf)|*.rtf"
        svffd.ShowDialog(Me)
        percorso = svffd.FileName
        If Not String.IsNullOrEmpty(percorso) Then
            ' Create a renderer for the RTF document.
            Dim rtf As New RtfDocumentRenderer()
            rtf.Render(view.Document, percorso, "")
            ' Render the document to a RTF file.

            Process.Start(percorso)
        End If
    End Sub

    ''' <summary>
    ''' PDF export renders a clone of the preview's document with Unicode font encoding, leaving the
    ''' preview's own document untouched, then opens the file with its associated application.
    ''' </summary>
    Private Sub BtnPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPDF.Click
        Dim percorso As String
        Dim svffd As New SaveFileDialog
        svffd.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        svffd.Filter = "File PDF (*.pdf)|*.pdf"
        svffd.ShowDialog(Me)
        percorso = svffd.FileName
        If Not String.IsNullOrEmpty(percorso) Then
            ' Create a renderer for PDF that uses Unicode font encoding.
            Dim pdfRenderer As New PdfDocumentRenderer(True)

            ' Set the MigraDoc document.
            pdfRenderer.Document = view.Document.Clone

            ' Create the document.
            pdfRenderer.RenderDocument()
            ' Save the document.
            pdfRenderer.PdfDocument.Save(percorso)

            Process.Start(percorso)

        End If
    End Sub

    ''gestione del browser file di report

    Private Sub BtnFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFirst.Click
        ' Each paging button moves the preview, then copies the page number into the box, which
        ' raises TxtPag_TextChanged with the same value.
        view.FirstPage()
        Me.txtPag.Text = view.Page.ToString
    End Sub

    Private Sub BtnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        view.PrevPage()
        Me.txtPag.Text = view.Page.ToString
    End Sub

    Private Sub BtnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        view.NextPage()
        Me.txtPag.Text = view.Page.ToString
    End Sub

    Private Sub BtnLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLast.Click
        view.LastPage()
        Me.txtPag.Text = view.Page.ToString
    End Sub

    Private Sub PnlView_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PnlView.MouseWheel
        ' Wheel scrolling can move the preview to another page, so the box is refreshed.
        Me.txtPag.Text = view.Page.ToString
    End Sub

    Private Sub TxtPag_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPag.KeyPress
        ' The typed character is replaced by whatever Interi returns for it.
        e.KeyChar = Interi(e.KeyChar)
    End Sub

    Private Sub TxtPag_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPag.TextChanged
        Dim pag As Integer = 1
        ' TryParse writes 0 into pag when parsing fails, overriding the initial 1, so an empty box
        ' gives 0. A number above PageCount rewrites the box to PageCount, which raises this
        ' handler again before this call reaches the assignment below.
        Integer.TryParse(Me.txtPag.Text, pag)
        If pag > view.PageCount Then
            Me.txtPag.Text = view.PageCount.ToString
        End If
        view.Page = pag
    End Sub

    Private Sub BtnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        ' Closes the report, then clears the selection in the main form's project tree.
        Me.Close()
        FrmMainPan.TrvProg.SelectedNode = Nothing
    End Sub

    Private Sub BtnZoomPiu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnZoomPiu.Click
        ' The two zoom buttons switch between fixed presets, BestFit and FullPage, rather than
        ' stepping the zoom.
        view.Zoom = Zoom.BestFit
    End Sub

    Private Sub BtnZoomMeno_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnZoomMeno.Click
        view.Zoom = Zoom.FullPage
    End Sub
End Class
