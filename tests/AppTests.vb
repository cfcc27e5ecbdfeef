''' <summary>
''' Drives the application through AppProva: first the unshown main window with its project tree and
''' open connections, then a project with one wall saved to a copy of the PROG/progPan.mdb model and
''' reopened. Materiale reads catalogue materials through ZenvozoIO.conn, so AppProva.Avvia must
''' have run before it. Avvia opens the connections only once per process and later calls return at
''' once, so every test shares them. The reopened project goes into a fresh ClsProgPan, so each
''' assertion compares what the file gave back with the values set before saving.
''' </summary>
Public Class AppTests

    ''' <summary>Un materiale del catalogo principale, letto come lo legge ClsMateriale.</summary>
    Public Shared Function Materiale(cat As String, ID As Integer, spess As Double) As ClsMateriale
        ' Avvia opens ZenvozoIO.conn before Apri reads from it. Repeated calls return at once.
        AppProva.Avvia()
        Dim m As New ClsMateriale With {.cat = cat}
        m.Apri(ZenvozoIO.conn, ID, "UNI 10351")
        ' The thickness is set after Apri, so the value passed in is the one kept.
        m.Spess = spess
        Return m
    End Function

    <Fact>
    Public Sub LaFinestraPrincipaleSiApreConLAlberoDelProgetto()
        Dim frm As FrmMainPan = AppProva.Principale()
        Assert.True(frm.IsMdiContainer)
        Dim radice As TreeNode = frm.TrvProg.Nodes(0)
        Assert.Equal("Dati del progetto", radice.Text)
        Assert.Equal({"Dati climatici esterni", "Dati climatici interni", "Dati dell'edificio", "Elenco strutture", "Relazione di progetto"},
                     radice.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray)
        Assert.Equal(ConnectionState.Open, ZenvozoIO.conn.State)
        Assert.Equal(ConnectionState.Open, modIO.connUte.State)
    End Sub

    <Fact>
    Public Sub ProgettoConUnaPareteSalvatoERiaperto()
        AppProva.Avvia()
        Dim prog As New ClsProgPan With {.Descr = "Casa Rossi"}
        prog.Anagr.committente = "Mario Rossi"
        prog.Clima.Sigla = "MI"
        prog.Clima.IDcomune = 3
        Dim par As New ClsParetePan(prog.Clima) With {.descr = "Parete nord"}
        par.Orient = 5
        par.materiali.Add(Materiale("INT", 2, 0.015))
        par.materiali.Add(Materiale("MUR", 4, 0.3))
        par.materiali.Add(Materiale("ISO", 6, 0.1))
        ' U is computed before saving so that it can be compared with the reopened wall's U.
        par.CalcU()
        par.CondEsterne.BclimaAnno = 1
        prog.Pareti.Add(par)

        Dim file As String = Db.NuovoFile()
        ' Overwrite is needed because NuovoFile has already created an empty file at this path.
        IO.File.Copy(ZenvozoIO.percorsoAppl & "/PROG/progPan.mdb", file, True)
        Dim cn As OleDbConnection = Db.Apri(file)
        prog.Salva(cn)
        cn.Close()

        Dim riaperto As New ClsProgPan
        cn = Db.Apri(file)
        riaperto.Apri(cn)
        cn.Close()
        Assert.Equal("Casa Rossi", riaperto.Descr)
        Assert.Equal("Mario Rossi", riaperto.Anagr.committente)
        Assert.Equal("MI", riaperto.Clima.Sigla)
        ' The third argument makes the comparison ignore case.
        Assert.Equal("Milano", riaperto.Clima.Comune, True)
        Dim p As ClsParetePan = Assert.Single(riaperto.Pareti)
        Assert.Equal("Parete nord", p.descr)
        Assert.Equal(5, p.Orient)
        Assert.Equal({0.015, 0.3, 0.1}, p.materiali.Select(Function(m) m.Spess).ToArray)
        Assert.Equal(par.U, p.U, 6)
        ' Il clima orario annuale riaperto ha i passi di un anno, come li legge FrmTempest.
        Assert.Equal(8760, p.CondEsterne.NrStep)
    End Sub

End Class
