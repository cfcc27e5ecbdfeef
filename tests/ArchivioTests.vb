Imports System.Data.SQLite

''' <summary>
''' Archivio materiali (frmArchMat con FrmCarDinaMat e FrmCp) e salvataggio delle strutture del progetto
''' nell'archivio utente (modIO.SalvaArch con frmSalvaProgToArch).
''' </summary>
Public Class ArchivioTests

    ''' <summary>
    ''' Suffisso dei nomi scritti nell'archivio utente, che resta da un'esecuzione all'altra (Mono non segue il HOME
    ''' di AppProva): un nome già presente farebbe chiedere se sovrascrivere.
    ''' </summary>
    Private Shared ReadOnly sfx As String = " " & Guid.NewGuid.ToString("N").Substring(0, 8)

    ''' <summary>Esegue azione sul dialogo T appena è aperto: ShowDialog tiene la prova ferma finché si chiude.</summary>
    Private Shared Sub AllApertura(Of T As Form)(azione As Action(Of T))
        Dim tmr As New Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 Dim d As T = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Visible)
                                 If d Is Nothing Then Return
                                 tmr.Stop()
                                 azione(d)
                             End Sub
        tmr.Start()
    End Sub

    ''' <summary>L'archivio mostrato, con un nuovo materiale utente scritto nei campi e salvato.</summary>
    Private Shared Function ArchivioConMateriale(cat As String, descr As String, lambda As String) As frmArchMat
        AppProva.Avvia()
        Dim arch As New frmArchMat
        arch.Show()
        Application.DoEvents()
        arch.btnNuovo.PerformClick()
        arch.cboCatMat.Text = cat
        arch.txtDescr.Text = descr
        arch.txtRho.Text = "160"
        arch.txtLambda.Text = lambda
        arch.txtC.Text = "2100"
        arch.txtMu.Text = "5"
        Return arch
    End Function

    <Fact>
    Public Sub MaterialeUtenteAggiuntoInArchivioEOffertoAllaStruttura()
        Dim arch As frmArchMat = ArchivioConMateriale("ISO", "Fibra di legno" & sfx, "0.05")
        arch.txtMu.Text = "-1"
        arch.grdSd.Rows.Add("50", "2")
        arch.grdSd.Rows.Add("90", "0.5")
        ' Annulla di FrmCarDinaMat (LambdaD = 0) lascia la lambda com'è; il bottone la attribuisce.
        AllApertura(Of FrmCarDinaMat)(Sub(d)
                                          d.txtLambdaD.Text = "0.07"
                                          d.btnAnn.PerformClick()
                                      End Sub)
        arch.btnCarDina.PerformClick()
        Assert.Equal("0.05", arch.txtLambda.Text)
        Dim btnIns As String = ""
        AllApertura(Of FrmCarDinaMat)(Sub(d)
                                          btnIns = d.btnIns.Text
                                          ' Senza gruppo (tipo 0): fT scritto a mano, letto al rilascio del tasto.
                                          d.txtLambdaD.Text = "0.036"
                                          d.txtFt.Text = "0.0056"
                                          AppProva.Invoca(d, "TxtFt_KeyUp", d.txtFt, New KeyEventArgs(Keys.D6))
                                          d.txtTprog.Text = "20"
                                          d.btnIns.PerformClick()
                                      End Sub)
        arch.btnCarDina.PerformClick()
        Assert.Equal("Attribuisci lambda di progetto", btnIns)
        arch.btnSalva.PerformClick()
        Assert.Equal("Fibra di legno" & sfx, arch.grdMat.CurrentRow.Cells(1).Value)
        arch.Close()

        AppProva.Principale()
        modPan.Prog = New ClsProgPan
        Dim par As New ClsParetePan(modPan.Prog.Clima) With {.descr = "Parete", .Orient = 1}
        modPan.Prog.Pareti.Add(par)
        Dim frm As New FrmParete With {.parete = par}
        frm.rbtMatUte.Checked = True
        frm.cboCat.SelectedItem = "ISO"
        frm.cboMat.SelectedItem = frm.cboMat.Items.Cast(Of ClsCboItem).Single(Function(x) x.testo = "Fibra di legno" & sfx)
        ' Figlia della finestra principale, che nelle prove non è mostrata: il bottone non si vede, si chiama il suo gestore.
        AppProva.Invoca(frm, "BtnAggMat_Click", frm.btnAggMat, EventArgs.Empty)
        frm.Dispose()

        Dim m As ClsMateriale = Assert.Single(par.materiali)
        Assert.Equal(0.036, m.CarDina.LambdaD, 9)
        Assert.Equal(0, m.CarDina.Tipo)
        Assert.Equal(20.0, m.CarDina.Tprog, 9)
        ' lambda di progetto a 20 °C con fT 0,0056 1/K.
        Assert.Equal(0.036 * Math.Exp(0.0056 * 10), m.Lambda, 4)
        Assert.Equal(160.0, m.Rho, 9)
        Assert.Equal(2100.0, m.C, 6)
        Assert.Equal(-1.0, m.Mu)
        ' sd(ur) letto dalla tabella sdvar: a metà fra 50 % e 90 % UR.
        Assert.Equal(1.25, m.SdVar(0.7), 9)
    End Sub

    <Fact>
    Public Sub CurvaPcmDellArchivioUtenteInFrmCp()
        Dim arch As frmArchMat = ArchivioConMateriale("PCM", "Intonaco PCM" & sfx, "0.4")
        arch.btnSalva.PerformClick()
        Assert.True(arch.btnCp.Enabled)
        Dim ID As Integer = CInt(arch.grdMat.CurrentRow.HeaderCell.Value)
        ' La curva come la scrive il Salva di FrmCp, nel database SQLite dell'utente, più un punto con CpDec NULL.
        Dim cmd As New SQLiteCommand("INSERT INTO Cp (IDcurva,T,Cp,CpDec) VALUES (@IDcurva,@T,@Cp,@CpDec)", ZenvozoIO.connUte)
        For Each p As Object() In {New Object() {20, 1, 1}, New Object() {23, 9, 2}, New Object() {26, 1, 1}, New Object() {29, 2, DBNull.Value}}
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@IDcurva", ID)
            cmd.Parameters.AddWithValue("@T", p(0))
            cmd.Parameters.AddWithValue("@Cp", p(1))
            cmd.Parameters.AddWithValue("@CpDec", p(2))
            cmd.ExecuteNonQuery()
        Next

        Dim modificabile As Boolean, letti, dopo As Double()()
        AllApertura(Of FrmCp)(Sub(d)
                                  ' Sotto Mono senza window manager Activated può mancare: è lui che sceglie selMat.
                                  If d.cboPcm.SelectedIndex < 0 Then AppProva.Invoca(d, "FrmCp_Activated", d, EventArgs.Empty)
                                  modificabile = Not d.grdCp(1, 0).ReadOnly
                                  letti = Punti(d.grdCp)
                                  ' Un secondo punto a 23 °C: frmTdoppia fa scegliere quale tenere.
                                  d.grdCp.Rows.Add(23.0, 8.0, 3.0)
                                  AllApertura(Of frmTdoppia)(Sub(t) t.btnPunto0.PerformClick())
                                  d.btnAgg.PerformClick()
                                  dopo = Punti(d.grdCp)
                                  d.btnOk.PerformClick()
                              End Sub)
        arch.btnCp.PerformClick()
        arch.Close()

        Assert.True(modificabile)
        Assert.Equal({New Double() {20, 1, 1}, New Double() {23, 9, 2}, New Double() {26, 1, 1}, New Double() {29, 2, 2}}, letti)
        Assert.Equal({New Double() {20, 1, 1}, New Double() {23, 8, 3}, New Double() {26, 1, 1}, New Double() {29, 2, 2}}, dopo)

        ' Un file importato con una riga senza CpDec e una riga vuota in fondo.
        Dim file As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(file, "T;Cp;CpDec" & vbLf & "20;1;1" & vbLf & "23;9" & vbLf & vbLf)
        Dim cp As New FrmCp
        AppProva.Invoca(cp, "LeggiFileTesto", file)
        Assert.Equal({New Double() {20, 1, 1}, New Double() {23, 9, 9}}, Punti(cp.grdCp))
    End Sub

    <Fact>
    Public Sub PassaggioAllArchivioUtenteConRigaAltaDelPredefinitoScelta()
        Dim arch As frmArchMat = ArchivioConMateriale("ISO", "Sughero" & sfx, "0.04")
        arch.btnSalva.PerformClick()
        arch.rbtArchDB.Checked = True
        ' L'ultima riga del catalogo, oltre quelle dell'archivio utente.
        arch.grdMat.CurrentCell = arch.grdMat(0, arch.grdMat.RowCount - 1)
        arch.rbtArchUte.Checked = True
        Assert.Equal("", arch.txtDescr.Text)
        Assert.False(arch.btnElim.Enabled)
        Dim riga As DataGridViewRow = arch.grdMat.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(1).Value) = "Sughero" & sfx)
        arch.grdMat.CurrentCell = riga.Cells(0)
        Assert.Equal("Sughero" & sfx, arch.txtDescr.Text)
        Assert.True(arch.btnElim.Enabled)
        arch.Close()
    End Sub

    Private Shared Function Punti(grd As DataGridView) As Double()()
        Return grd.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).
            Select(Function(r) r.Cells.Cast(Of DataGridViewCell).Select(Function(c) CDbl(c.Value)).ToArray).ToArray
    End Function

    <Fact>
    Public Sub StruttureSalvateDueVolteInArchivioSonoSovrascritte()
        AppProva.Principale()
        modPan.Prog = New ClsProgPan
        For Each nome As String In {"Archivio prova 1" & sfx, "Archivio prova 2" & sfx}
            Dim par As New ClsParetePan(modPan.Prog.Clima) With {.descr = nome, .Orient = 1}
            par.materiali.Add(AppTests.Materiale("MUR", 3, 0.25))
            par.CalcTot()
            modPan.Prog.Pareti.Add(par)
        Next
        Assert.Equal(1, modIO.SalvaArch())

        ' Di nuovo, con un altro spessore: "Sì a tutti" alla prima struttura vale anche per la seconda.
        modPan.Prog.Pareti(1).materiali(0).Spess = 0.38
        Dim volte As Integer
        AllApertura(Of frmSalvaProgToArch)(Sub(d)
                                               volte += 1
                                               d.btnSiTutti.PerformClick()
                                           End Sub)
        Assert.Equal(2, modIO.SalvaArch())
        Assert.Equal(1, volte)

        Dim elenco As New FrmApriPar
        elenco.Show()
        elenco.rbtDBute.Checked = True
        elenco.txtFiltro.Text = sfx.Trim
        Dim righe As DataGridViewRow() = elenco.grdPar.Rows.Cast(Of DataGridViewRow).ToArray
        Assert.Equal({"Archivio prova 1" & sfx, "Archivio prova 2" & sfx}, righe.Select(Function(r) CStr(r.Cells(0).Value)).ToArray)
        Dim salvata As New ClsParetePan(modPan.Prog.Clima)
        salvata.Apri(modIO.connUte, "pareti", "paretiMat", "IDpar", CInt(righe(1).HeaderCell.Value), "")
        Assert.Equal(0.38, Assert.Single(salvata.materiali).Spess)
        elenco.Close()
    End Sub

End Class
