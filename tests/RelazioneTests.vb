Imports MigraDoc.Rendering
Imports MigraDoc.RtfRendering

Public Class RelazioneTests

    ''' <summary>
    ''' Progetto a Milano con una parete esterna (membrana all'esterno: condensa interstiziale), una verso un vano
    ''' non riscaldato e un pavimento controterra; i campi che scrivono le schermate delle strutture e delle analisi
    ''' sono impostati direttamente.
    ''' </summary>
    Private Shared Sub Progetto()
        AppProva.NuovoProgetto()
        Prog.Descr = "Casa Rossi"
        Prog.CondInt.IndClass = 3
        For Each d In {New With {.n = "Parete nord", .o = 5, .e = 4}, New With {.n = "Parete vano scala", .o = 1, .e = 1}, New With {.n = "Pavimento", .o = -1, .e = 2}}
            Dim par As New ClsParetePan(Prog.Clima) With {.descr = d.n}
            par.BsupE = CByte(d.e)
            If d.e = 1 Then par.CondSup.TipoAmbNrisc = 1
            par.Orient = d.o
            par.CondSup.IndClass = 3
            ' Strati dall'esterno all'interno.
            If d.e = 4 Then par.materiali.Add(AppTests.Materiale("IMP", 11, 0.004))
            par.materiali.Add(AppTests.Materiale("MUR", 4, 0.3))
            par.materiali.Add(AppTests.Materiale("ISO", 6, 0.1))
            par.materiali.Add(AppTests.Materiale("INT", 2, 0.015))
            par.CalcTot()
            par.CalcF()
            If d.e = 2 Then
                par.CondSup.controTerra.Pavimento.Area = 100
                par.CondSup.controTerra.Muri(0).P = 40
                par.CondSup.controTerra.TipoTerr = 2
            End If
            par.VerCondSup()
            Call New ClsGlaser(par).CalcCond()
            par.bGrafMese(1) = 1
            par.indBagnato = 2
            par.bRel = True
            Prog.Pareti.Add(par)
        Next
    End Sub

    ''' <summary>
    ''' Come dall'albero: "Relazione" apre FrmSelRel modale, "Relazione di progetto" non modale con parete Nothing;
    ''' si spunta "Seleziona tutto" e si preme "Vedi relazione".
    ''' </summary>
    Private Shared Function Relazione(parete As ClsParetePan) As FrmRtfRep
        Dim sel As FrmSelRel = Global.Ebau.My.MyProject.Forms.FrmSelRel
        sel.parete = parete
        Dim scegli = Sub()
                         ' Activated non arriva senza window manager: lo si solleva qui.
                         AppProva.Invoca(sel, "FrmSelRel_Activated", sel, EventArgs.Empty)
                         sel.ChkSelAll.Checked = False : sel.ChkSelAll.Checked = True
                         sel.btnRel.PerformClick()
                     End Sub
        If parete Is Nothing Then
            sel.Show() : Application.DoEvents()
            scegli()
        Else
            Dim t As New Timer With {.Interval = 10}
            AddHandler t.Tick, Sub()
                                   t.Stop()
                                   scegli()
                               End Sub
            t.Start()
            sel.ShowDialog()
        End If
        Application.DoEvents()
        Return Global.Ebau.My.MyProject.Forms.FrmRtfRep
    End Function

    ''' <summary>Esporta come i pulsanti "Esporta PDF" ed "Esporta RTF"; restituisce il testo del PDF (pdftotext).</summary>
    Private Shared Function Esporta(rep As FrmRtfRep, ByRef rtf As String) As String
        Dim file As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "relazione_" & Guid.NewGuid.ToString("N"))
        Dim pdfRenderer As New PdfDocumentRenderer()
        pdfRenderer.Document = rep.view.Document.Clone
        pdfRenderer.RenderDocument()
        pdfRenderer.PdfDocument.Save(file & ".pdf")
        Call New RtfDocumentRenderer().Render(rep.view.Document, file & ".rtf", "")
        rtf = System.IO.File.ReadAllText(file & ".rtf")
        Dim p As Process = Process.Start(New ProcessStartInfo("pdftotext", file & ".pdf " & file & ".txt") With {.UseShellExecute = False})
        p.WaitForExit()
        Return System.IO.File.ReadAllText(file & ".txt")
    End Function

    <Fact>
    Public Sub RelazioneDiUnaStrutturaConTutteLeSezioniEsportataInPdfERtf()
        Progetto()
        Dim par As ClsParetePan = Prog.Pareti(0)
        Dim rep As FrmRtfRep = Relazione(par)
        Assert.Equal({"DatiEdif", "Legenda", "Clima", "ClimaInt", "DettaglioPar", "Ulim", "Muffa", "Cond", "Asciug", "Tempest"}, rep.bSelRel.ToArray)
        Dim rtf As String = Nothing
        Dim testo As String = Esporta(rep, rtf)
        For Each titolo In {"ANALISI SINGOLA STRUTTURA", "DATI DELL'EDIFICIO", "ELENCO DEI SIMBOLI", "DATI CLIMATICI ESTERNI", "DATI CLIMATICI INTERNI",
                            "Struttura: Parete nord", "Descrizione struttura", "Verifiche trasmittanze", "Verifiche igrotermiche superficiali",
                            "Verifica condensa interstiziale", "Calcolo della condensa accumulata", "Verifica del tempo di asciugatura", "Sfasamento e attenuazione"}
            Assert.Contains(titolo, testo)
        Next
        Assert.Contains(par.U.ToString("0.000"), testo)
        Assert.DoesNotContain("not found", testo)
        Assert.StartsWith("{\rtf1", rtf)
        Assert.Contains("Parete nord", rtf)

        ' Scorrimento delle pagine e zoom dell'anteprima (la finestra figlia di una principale non mostrata non riceve clic).
        Dim premi = Sub(gestore As String) AppProva.Invoca(rep, gestore, rep, EventArgs.Empty)
        premi("BtnLast_Click")
        Assert.Equal(rep.view.PageCount.ToString, rep.txtPag.Text)
        Assert.True(rep.view.PageCount > 10)
        premi("BtnBack_Click")
        Assert.Equal(rep.view.PageCount - 1, rep.view.Page)
        premi("BtnZoomMeno_Click")
        Assert.Equal(MigraDoc.Rendering.Forms.Zoom.FullPage, rep.view.Zoom)
    End Sub

    <Fact>
    Public Sub RelazioneDiProgettoConLeSoleStruttureSpuntate()
        Progetto()
        ' Una relazione del pavimento prima, con la stessa FrmSelRel: disattiva le sezioni di progetto e Tempest.
        Relazione(Prog.Pareti(2))
        Prog.Pareti(1).bRel = False
        Dim rep As FrmRtfRep = Relazione(Nothing)
        Assert.Equal({"DatiEdif", "Legenda", "Clima", "ClimaInt", "DatiProg", "ElencoPar", "DettaglioPar", "Ulim", "Muffa", "Cond", "Asciug", "Tempest"}, rep.bSelRel.ToArray)
        Dim rtf As String = Nothing
        Dim testo As String = Esporta(rep, rtf)
        Assert.Contains("ANALISI INVOLUCRO OPACO", testo)
        Assert.Contains("Casa Rossi", testo)
        Assert.Contains("Struttura 1: Parete nord", testo)
        Assert.Contains("Struttura 2: Pavimento", testo)
        Assert.DoesNotContain("Parete vano scala", testo)
        ' Ogni grafico di ogni struttura ha il suo file.
        Dim immagini = System.Text.RegularExpressions.Regex.Matches(rep.view.Ddl, "\\image\(""([^""]+)""").Cast(Of System.Text.RegularExpressions.Match).Select(Function(m) m.Groups(1).Value).ToList
        Assert.Equal(immagini.Count, immagini.Distinct.Count)
    End Sub

End Class
