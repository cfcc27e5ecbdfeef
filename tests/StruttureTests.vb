''' <summary>
''' Elenco strutture (FrmPareti), la struttura (FrmParete), i dialoghi che aprono e l'albero del progetto.
''' </summary>
Public Class StruttureTests
    Implements IDisposable

    ''' <summary>
    ''' L'albero senza strutture. La selezione torna prima sulla radice: togliere il nodo selezionato ne
    ''' selezionerebbe un altro, e l'albero aprirebbe la sua scheda.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dim principale As FrmMainPan = AppProva.Principale()
        principale.TrvProg.SelectedNode = principale.TrvProg.Nodes(0)
        ' Only the structure nodes under "ndPareti" are removed. The root, its other branches and
        ' Prog.Pareti stay, and ApriElenco resets the project right after calling this.
        principale.TrvProg.Nodes(0).Nodes("ndPareti").Nodes.Clear()
    End Sub

    ''' <summary>Progetto nuovo con il clima di Milano, l'albero senza strutture e l'elenco mostrato.</summary>
    Private Function ApriElenco() As FrmPareti
        ' errDialogo is shared by every test and is not cleared when Clic rethrows it, so it is
        ' reset here; otherwise a dialog failure from an earlier test would make the first Clic of
        ' this one throw.
        errDialogo = Nothing
        Dispose()
        AppProva.NuovoProgetto()
        ' Setting the default My.Forms instances to Nothing makes the next access create new
        ' forms, so neither form keeps grid rows or a parete from an earlier test.
        Global.Ebau.My.MyProject.Forms.FrmPareti = Nothing
        Global.Ebau.My.MyProject.Forms.FrmParete = Nothing
        Mostra(Global.Ebau.My.MyProject.Forms.FrmPareti)
        Return Global.Ebau.My.MyProject.Forms.FrmPareti
    End Function

    ''' <summary>La struttura i (base 0) aperta come la apre l'albero.</summary>
    Private Shared Function Struttura(i As Integer) As FrmParete
        ' The structure is handed to the form before it is shown, as the tree does; an index
        ' outside Prog.Pareti fails here rather than in the form.
        Global.Ebau.My.MyProject.Forms.FrmParete.parete = modPan.Prog.Pareti(i)
        Mostra(Global.Ebau.My.MyProject.Forms.FrmParete)
        Return Global.Ebau.My.MyProject.Forms.FrmParete
    End Function

    ''' <summary>
    ''' Con la finestra principale non mostrata le schede figlie restano nascoste, senza Load né clic
    ''' (PerformClick): qui li si solleva direttamente.
    ''' </summary>
    Private Shared Sub Mostra(frm As Form)
        frm.Show()
        ' DoEvents lets the queued messages from Show run. If the handle still does not exist,
        ' OnLoad is raised by hand, so in both cases the Load code has run before the caller
        ' touches the controls.
        Application.DoEvents()
        If Not frm.IsHandleCreated Then AppProva.Invoca(frm, "OnLoad", EventArgs.Empty)
    End Sub

    Private Shared Sub Clic(btn As Button)
        AppProva.Invoca(btn, "OnClick", EventArgs.Empty)
        ' A dialog opened by the click blocks inside OnClick until it closes. By the time OnClick
        ' returns, the AllApertura action has either run or stored its exception, and rethrowing
        ' it as the inner exception makes the test fail instead of silently passing.
        If errDialogo IsNot Nothing Then Throw New Exception("Nel dialogo", errDialogo)
    End Sub

    ''' <summary>
    ''' Written by the timer callback in AllApertura and read by Clic; both run on the UI thread, so
    ''' no locking is involved.
    ''' </summary>
    Private Shared errDialogo As Exception

    ''' <summary>Esegue azione sul dialogo T appena è aperto: ShowDialog tiene la prova ferma finché si chiude.</summary>
    Private Shared Sub AllApertura(Of T As Form)(azione As Action(Of T))
        ' A Windows Forms Timer ticks on the UI thread, so it keeps firing inside the modal loop
        ' of ShowDialog and polls every 50 ms until the dialog appears. It must be started before
        ' the Clic that opens the dialog.
        Dim tmr As New Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 ' Only a visible form of type T counts, so an instance that
                                 ' exists but is still hidden is skipped and the timer tries again
                                 ' on the next tick.
                                 Dim d As T = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Visible)
                                 If d Is Nothing Then Return
                                 ' Stopping before the action keeps this timer from re-entering
                                 ' while the action itself opens a nested modal dialog, as in the
                                 ' FrmCarDina test.
                                 tmr.Stop()
                                 Try
                                     azione(d)
                                 Catch ex As Exception
                                     errDialogo = ex
                                     ' Closing the dialog ends its ShowDialog so Clic can return
                                     ' and rethrow; without it the test would wait forever on the
                                     ' modal loop.
                                     d.Close()
                                 End Try
                             End Sub
        tmr.Start()
    End Sub

    Private Shared Sub AggiungiStrato(frm As FrmParete, cat As String, ID As Integer, spess As String)
        frm.cboCat.SelectedItem = cat
        ' cboMat is searched only after the category is set. Single fails unless exactly one item
        ' has indice equal to ID.
        frm.cboMat.SelectedItem = frm.cboMat.Items.Cast(Of ClsCboItem).Single(Function(x) x.indice = ID)
        Clic(frm.btnAggMat)
        ' The added layer is taken to be the last grid row, and column 2 receives the thickness as
        ' text. For example, "0.3" gives the same layer as Materiale("MUR", 4, 0.3) in the
        ' expected structure below.
        frm.grdMat(2, frm.grdMat.RowCount - 1).Value = spess
    End Sub

    Private Shared Function NodiStrutture() As TreeNode()
        ' Returns a snapshot array, so later changes to the tree do not alter what a test already
        ' holds.
        Return AppProva.Principale().TrvProg.Nodes(0).Nodes("ndPareti").Nodes.Cast(Of TreeNode).ToArray
    End Function

    <Fact>
    Public Sub StrutturaNuovaFattaDiMaterialiDArchivio()
        Clic(ApriElenco().btnNuovo)
        Dim par As ClsParetePan = Assert.Single(modPan.Prog.Pareti)
        ' Il suo nodo, selezionato, l'ha aperta.
        Assert.Same(par, Global.Ebau.My.MyProject.Forms.FrmParete.parete)
        Dim frm As FrmParete = Struttura(0)
        AggiungiStrato(frm, "MUR", 4, "0.3")
        AggiungiStrato(frm, "ISO", 6, "0.1")
        AggiungiStrato(frm, "INT", 1, "0.015")
        frm.txtDescr.Text = "Parete sud"

        ' The expected structure is built from the same layers without the form. Matching U and
        ' MassaSup to 9 decimals shows the form passed the same materials and thicknesses to the
        ' calculation.
        Dim attesa As New ClsParetePan(modPan.Prog.Clima) With {.Orient = 1}
        attesa.materiali.Add(AppTests.Materiale("MUR", 4, 0.3))
        attesa.materiali.Add(AppTests.Materiale("ISO", 6, 0.1))
        attesa.materiali.Add(AppTests.Materiale("INT", 1, 0.015))
        attesa.CalcTot()
        Assert.Equal(attesa.U, par.U, 9)
        Assert.Equal(par.U.ToString("0.000"), frm.lblU.Text)
        Assert.Equal(attesa.MassaSup, par.MassaSup, 9)

        Dim nodo As TreeNode = Assert.Single(NodiStrutture())
        Assert.Equal("Parete sud", nodo.Text)
        Assert.Equal({"Trasmittanze", "Rischio muffa", "Condensa interstiziale", "Tempo di asciugatura", "Sfasamento e attenuazione", "Relazione"},
                     nodo.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray)
        ' The structure node and each of its six children carry the 1-based position of the
        ' structure in Tag; the only structure gives 1 everywhere.
        Assert.All(nodo.Nodes.Cast(Of TreeNode).Append(nodo), Sub(n) Assert.Equal(1, CInt(n.Tag)))
    End Sub

    <Fact>
    Public Sub PareteDelCatalogoImportataNelProgettoENellAlbero()
        Dim elenco As FrmPareti = ApriElenco()
        ' Starts True, so the assertion also fails if the dialog action never ran.
        Dim elimVisibile As Boolean = True
        AllApertura(Of FrmApriPar)(Sub(d)
                                       d.rbtDBtr.Checked = True
                                       elimVisibile = d.btnElim.Visible
                                       d.txtFiltro.Text = "cappotto"
                                       d.ChkSel.Checked = True
                                       d.btnApri.PerformClick()
                                   End Sub)
        ' Clic blocks here until the timer action presses btnApri and the dialog closes.
        Clic(elenco.btnApri)

        ' Elimina cancella dall'archivio utente: con il catalogo mostrato non c'è.
        Assert.False(elimVisibile)
        Dim par As ClsParetePan = Assert.Single(modPan.Prog.Pareti)
        Assert.Equal("Muratura in laterizio alveolato da 25 cm con isolamento a cappotto in EPS da 10 cm", par.descr)
        Assert.Equal(4, par.materiali.Count)
        Assert.Equal(0.251, par.U, 3)
        Assert.Equal(202.0, par.MassaSupInt, 1)
        Dim nodo As TreeNode = Assert.Single(NodiStrutture())
        Assert.Equal(par.descr, nodo.Text)
        Assert.Equal(1, CInt(nodo.Tag))
        Assert.Equal(6, nodo.Nodes.Count)
        Assert.Equal(1, elenco.grdPar.RowCount)
    End Sub

    <Fact>
    Public Sub EliminandoUnaStrutturaINodiRestantiHannoLePosizioniGiuste()
        Dim elenco As FrmPareti = ApriElenco()
        For Each nome As String In {"A", "B", "C"}
            Dim par As New ClsParetePan(modPan.Prog.Clima) With {.descr = nome, .Orient = 1}
            par.materiali.Add(AppTests.Materiale("MUR", 3, 0.25))
            par.CalcTot()
            ' Aggiungi is called directly, adding to Prog.Pareti, the tree and the grid without
            ' any dialog.
            elenco.Aggiungi(par)
        Next

        elenco.Elimina(0)

        Assert.Equal({"B", "C"}, modPan.Prog.Pareti.Select(Function(p) p.descr).ToArray)
        Dim nodi As TreeNode() = NodiStrutture()
        Assert.Equal({"B", "C"}, nodi.Select(Function(n) n.Text).ToArray)
        ' After A is deleted, B moves from position 2 to 1 and C from 3 to 2. Each node and all
        ' its children must carry the new number in Tag.
        For i As Integer = 1 To 2
            Dim pos As Integer = i
            Assert.Equal(pos, CInt(nodi(pos - 1).Tag))
            Assert.All(nodi(pos - 1).Nodes.Cast(Of TreeNode), Sub(n) Assert.Equal(pos, CInt(n.Tag)))
        Next
        Assert.Equal(2, elenco.grdPar.RowCount)
    End Sub

    <Fact>
    Public Sub IlRisultatoDiFrmRsVaInRsiERse()
        Dim elenco As FrmPareti = ApriElenco()
        Dim par As New ClsParetePan(modPan.Prog.Clima) With {.descr = "Parete", .Orient = 1}
        par.materiali.Add(AppTests.Materiale("MUR", 3, 0.25))
        par.CalcTot()
        elenco.Aggiungi(par)
        Dim frm As FrmParete = Struttura(0)

        AllApertura(Of FrmRs)(Sub(d)
                                  d.TxtTm.Text = "0"
                                  d.BtnOK.PerformClick()
                              End Sub)
        Clic(frm.btnRsi)
        ' The expected Rsi is CalcRs evaluated with the Tm of 0 typed into the dialog.
        Assert.Equal(par.CalcRs(1, 0.9, 0), par.Rsi, 9)
        ' Lato esterno all'aperto: Tm 10 °C e vento 4 m/s del dialogo.
        AllApertura(Of FrmRs)(Sub(d) d.BtnOK.PerformClick())
        Clic(frm.btnRse)
        Assert.Equal(par.CalcRs(0, 0.9, 10, 4), par.Rse, 9)
        ' With one layer of thickness 0.25, the layer resistance is 0.25/0.72, and U is the
        ' inverse of the sum of the three resistances.
        Assert.Equal(1 / (par.Rsi + 0.25 / 0.72 + par.Rse), par.U, 9)
        Assert.Equal(par.U.ToString("0.000"), frm.lblU.Text)

        ' Annulla (Rs = 0) lascia la resistenza com'era.
        Dim rsi As Double = par.Rsi
        AllApertura(Of FrmRs)(Sub(d) d.BtnAnnulla.PerformClick())
        Clic(frm.btnRsi)
        ' Exact equality is checked because Annulla must leave the stored value untouched, not
        ' merely recompute it.
        Assert.Equal(rsi, par.Rsi)
    End Sub

    <Fact>
    Public Sub LeStruttureNuoveEImportateHannoLeCondizioniInterneDelProgetto()
        Dim elenco As FrmPareti = ApriElenco()
        With modPan.Prog.CondInt
            ' The project conditions are changed before either structure is created, so both must
            ' copy these values rather than defaults.
            .TipoCalcSup = 1 : .Tint = 21 : .PhiI = 55
        End With
        Clic(elenco.btnNuovo)
        AllApertura(Of FrmApriPar)(Sub(d)
                                       d.rbtDBtr.Checked = True
                                       d.txtFiltro.Text = "cappotto"
                                       d.ChkSel.Checked = True
                                       d.btnApri.PerformClick()
                                   End Sub)
        Clic(elenco.btnApri)

        Assert.Equal(2, modPan.Prog.Pareti.Count)
        Assert.All(modPan.Prog.Pareti, Sub(p)
                                           Assert.Equal((21.0, 55.0), (p.CondSup.Tint, p.CondSup.PhiI))
                                           Assert.Equal(modPan.Prog.CondInt(1), p.CondSup(1))
                                       End Sub)
    End Sub

    <Fact>
    Public Sub LaLambdaDiProgettoAccettataVaAlloStratoEAllaTrasmittanza()
        Clic(ApriElenco().btnNuovo)
        Dim frm As FrmParete = Struttura(0)
        AggiungiStrato(frm, "MUR", 4, "0.25")
        AggiungiStrato(frm, "ISO", 8, "0.1")
        Dim par As ClsParetePan = modPan.Prog.Pareti(0)
        ' "Modifica" sullo strato 2, lana minerale in pannelli: λD 0,035 a 20 °C.
        AllApertura(Of FrmCarDina)(Sub(d)
                                       ' The action for the inner dialog is registered inside the
                                       ' outer action, just before the cell click that opens
                                       ' FrmCarDinaMat, so its timer is running when the nested
                                       ' ShowDialog starts.
                                       AllApertura(Of FrmCarDinaMat)(Sub(m)
                                                                         m.cboMat.SelectedIndex = 1
                                                                         m.txtLambdaD.Text = "0.035"
                                                                         m.txtTprog.Text = "20"
                                                                         m.btnIns.PerformClick()
                                                                     End Sub)
                                       AppProva.Invoca(d, "OnActivated", EventArgs.Empty)
                                       AppProva.Invoca(d, "GrdStrati_CellClick", d.GrdStrati, New DataGridViewCellEventArgs(10, 1))
                                       d.BtnOK.PerformClick()
                                   End Sub)
        Clic(frm.btnCarDina)

        Dim lambdaP As Double = par.materiali(1).CarDina.LambdaP
        Assert.Equal(0.0366, lambdaP, 4)
        Assert.Equal(lambdaP, par.materiali(1).Lambda)
        ' Layer resistances are 0.25/0.25 for the masonry and 0.1/λP for the insulation, so U only
        ' matches if the accepted λP replaced the catalogue lambda.
        Assert.Equal(1 / (par.Rsi + 0.25 / 0.25 + 0.1 / lambdaP + par.Rse), par.U, 9)
        Assert.Equal(par.U.ToString("0.000"), frm.lblU.Text)
    End Sub

    <Fact>
    Public Sub PavimentoControterraSalvatoConIValoriAttualiDellaStruttura()
        Clic(ApriElenco().btnNuovo)
        Dim frm As FrmParete = Struttura(0)
        frm.cboOrient.SelectedIndex = 9 ' Pavimento - flusso discendente
        ' Together with index 9 of cboOrient, this makes the structure a floor on the ground,
        ' which is what the ground data saved later depends on.
        frm.cboBsupE.SelectedIndex = 2 ' Terreno
        Dim par As ClsParetePan = modPan.Prog.Pareti(0)
        ' Gli strati entrano con spessore 0: quello che non l'ha ancora non rende NaN i valori UNI EN ISO 13786.
        AggiungiStrato(frm, "CLS", 5, "0.2")
        AggiungiStrato(frm, "ISO", 7, "0")
        ' InRange fails on NaN, so this proves a layer with zero thickness leaves ChiInt a finite
        ' value.
        Assert.InRange(par.ChiInt, 1, 100)
        frm.grdMat(2, 1).Value = "0.08"
        ' Il pavimento si disegna capovolto dentro la cornice: il primo strato poggia sul bordo inferiore.
        Dim img As Drawing.Bitmap = CType(frm.picPar.Image, Drawing.Bitmap)
        ' Twelve pixels above the bottom edge, in the middle, must be the colour of the first
        ' layer, CLS.
        Assert.Equal(Colore("CLS").ToArgb, img.GetPixel(img.Width \ 2, img.Height - 12).ToArgb)
        ' Disegnato in verticale come in FrmAsciug, i numeri vanno sotto le strisce e non nel margine destro.
        modGraf.Grafico(frm.picPar, par, 10, 10, 10, 20, 1, "", 0, 0, 1)
        img = CType(frm.picPar.Image, Drawing.Bitmap)
        For x As Integer = img.Width - 8 To img.Width - 1
            For y As Integer = 0 To img.Height - 1
                Assert.Equal(Drawing.Color.White.ToArgb, img.GetPixel(x, y).ToArgb)
            Next
        Next

        Dim file As String = Db.NuovoFile()
        ' The project database template is copied to a new file, so Salva writes into a database
        ' that already has the tables it expects.
        IO.File.Copy(ZenvozoIO.percorsoAppl & "/PROG/progPan.mdb", file, True)
        Dim cn As OleDbConnection = Db.Apri(file)
        modPan.Prog.Salva(cn)
        ' The row with tipoPar=0 holds the ground element of the floor; its chi must equal ChiInt
        ' to 9 decimals.
        Dim chi As Double = CDbl(New OleDbCommand("SELECT chi FROM terraElem WHERE tipoPar=0", cn).ExecuteScalar())
        cn.Close()
        ' Checked again after Salva to show that saving did not recompute ChiInt into a different
        ' or invalid value.
        Assert.InRange(par.ChiInt, 1, 100)
        Assert.Equal(par.ChiInt, chi, 9)
    End Sub

End Class
