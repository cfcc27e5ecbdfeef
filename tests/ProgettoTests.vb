''' <summary>
''' Le schede del progetto (FrmProg, FrmClima, FrmClimaInt, FrmDatiEdif) aperte dall'albero della finestra principale.
''' </summary>
Public Class ProgettoTests

    ''' <summary>
    ''' Il nodo scelto come lo sceglie l'utente, poi il Load della scheda che il nodo mostra: la finestra principale non
    ''' mostrata non ha handle, quindi AfterSelect si invoca, e sotto Mono le sue figlie MDI non si caricano da sole.
    ''' </summary>
    Private Shared Function Apri(Of T As Form)(testo As String, scheda As Func(Of T)) As T
        Dim frm As FrmMainPan = AppProva.Principale()
        ' Un'istanza nuova, come dopo la chiusura fatta da PulisciForm.
        scheda().Dispose()
        AppProva.Invoca(frm, "TrvProg_AfterSelect", frm.TrvProg, New TreeViewEventArgs(AppProva.Nodo(frm, testo), TreeViewAction.ByMouse))
        Dim s As T = scheda()
        AppProva.Invoca(s, s.Name & "_Load", s, EventArgs.Empty)
        Return s
    End Function

    Private Shared Function Parete() As ClsParetePan
        Dim par As New ClsParetePan(modPan.Prog.Clima) With {.descr = "Parete nord", .Orient = 5}
        par.materiali.Add(AppTests.Materiale("MUR", 4, 0.3))
        par.CalcU()
        modPan.Prog.Pareti.Add(par)
        Return par
    End Function

    <Fact>
    Public Sub IlComuneSceltoImpostaIlClimaESbloccaLAlbero()
        AppProva.NuovoProgetto(False)
        Dim clima As ClsClima = modPan.Prog.Clima
        Dim par As ClsParetePan = Parete()
        Dim fc As FrmClima = Apri("Dati climatici esterni", Function() Global.Ebau.My.MyProject.Forms.FrmClima)
        ' La provincia propone il capoluogo come comune.
        fc.cboProv.SelectedIndex = fc.cboProv.FindString("MI - ")

        Assert.Same(clima, modPan.Prog.Clima)
        Assert.Equal("Milano", fc.cboComune.Text)
        Assert.Equal(3, clima.IDcomune)
        Assert.Equal(("MI", "MI", 122), (clima.Sigla, clima.SiglaRif, clima.Alt))
        Assert.Equal(("MI", "MI", 122), (modPan.Prog.ClimaOra.Sigla, modPan.Prog.ClimaOra.SiglaRif, modPan.Prog.ClimaOra.Alt))
        Assert.Equal(clima.GG.ToString, fc.lblGG.Text)
        ' Le condizioni interne del progetto e delle pareti seguono il clima: "Elenco strutture" le richiede.
        Assert.NotEqual(0, modPan.Prog.CondInt.IndMese100 + modPan.Prog.CondInt.IndMese80)
        Assert.Equal(modPan.Prog.CondInt.FrsiMax80, par.CondSup.FrsiMax80)
        Assert.Equal("E", Apri("Dati dell'edificio", Function() Global.Ebau.My.MyProject.Forms.FrmDatiEdif).lblZc.Text)
    End Sub

    <Fact>
    Public Sub LaClasseDiUmiditaDaIMesiCriticiAncheAllePareti()
        AppProva.NuovoProgetto()
        Dim segue As ClsParetePan = Parete(), propria As ClsParetePan = Parete()
        propria.CondSup.bDefault = 0
        Dim fi As FrmClimaInt = Apri("Dati climatici interni", Function() Global.Ebau.My.MyProject.Forms.FrmClimaInt)
        fi.cboClasse.SelectedIndex = 4

        Dim ci As ClsCondSup = modPan.Prog.CondInt
        Assert.Equal(5, ci.IndClass)
        Assert.InRange(ci.IndMese80, 1, 12)
        Assert.InRange(ci.IndMese100, 1, 12)
        Assert.True(ci.ResMin80 > ci.ResMin100)
        Assert.Equal(ZenvozoUtil.Mese(ci.IndMese80), fi.lblMese80.Text)
        Assert.Equal(ci.FattTemp80(ci.IndMese80).ToString("0.000"), CStr(fi.grdRis(8, ci.IndMese80 - 1).Value))
        ' Solo la parete che segue le condizioni del progetto (bDefault = 1) le riceve.
        Assert.Equal(5, segue.CondSup.IndClass)
        Assert.Equal(ci.FrsiMax80, segue.CondSup.FrsiMax80)
        Assert.Equal(3, propria.CondSup.IndClass)
    End Sub

    <Fact>
    Public Sub DatiDelProgettoEdificioECondizioniInterneSalvatiERiaperti()
        AppProva.NuovoProgetto()
        With Apri("Dati del progetto", Function() Global.Ebau.My.MyProject.Forms.FrmProg)
            .txtDescr.Text = "Casa Rossi"
            .txtCommittente.Text = "Mario Rossi"
            .txtCommento.Text = "Cappotto"
        End With
        With Apri("Dati dell'edificio", Function() Global.Ebau.My.MyProject.Forms.FrmDatiEdif)
            .cboTipoInterv.SelectedIndex = 2
            .chkDetr.Checked = True
            .cboDestUso.SelectedIndex = 0
            .cboAnnoLim.SelectedIndex = 1
        End With
        Apri("Dati climatici interni", Function() Global.Ebau.My.MyProject.Forms.FrmClimaInt).cboClasse.SelectedIndex = 4
        Dim resMin80 As String = Global.Ebau.My.MyProject.Forms.FrmClimaInt.lblResMin80.Text

        Dim file As String = Db.NuovoFile()
        IO.File.Copy(ZenvozoIO.percorsoAppl & "/PROG/progPan.mdb", file, True)
        Dim cn As OleDbConnection = Db.Apri(file)
        modPan.Prog.Salva(cn)
        cn.Close()
        AppProva.NuovoProgetto(False)
        cn = Db.Apri(file)
        modPan.Prog.Apri(cn)
        cn.Close()
        ' Apri ricarica la scheda delle condizioni interne (Carica).
        Assert.Equal(4, Global.Ebau.My.MyProject.Forms.FrmClimaInt.cboClasse.SelectedIndex)
        Assert.Equal(resMin80, Global.Ebau.My.MyProject.Forms.FrmClimaInt.lblResMin80.Text)

        With Apri("Dati del progetto", Function() Global.Ebau.My.MyProject.Forms.FrmProg)
            Assert.Equal({"Casa Rossi", "Mario Rossi", "Cappotto"}, {.txtDescr.Text, .txtCommittente.Text, .txtCommento.Text})
        End With
        With Apri("Dati dell'edificio", Function() Global.Ebau.My.MyProject.Forms.FrmDatiEdif)
            Assert.Equal({2, 0, 1}, {.cboTipoInterv.SelectedIndex, .cboDestUso.SelectedIndex, .cboAnnoLim.SelectedIndex})
            Assert.True(.chkDetr.Checked)
            Assert.Equal("Dal 01-Gennaio-2019 al 31-Dicembre-2020", .cboAnnoLim.Text)
            ' Zona E in Lombardia: Um e Ubonus delle pareti.
            Assert.Equal({(0.28).ToString("0.00"), (0.23).ToString("0.00")}, {CStr(.grdLim(1, 0).Value), CStr(.grdLim(1, 1).Value)})
        End With
    End Sub

End Class
