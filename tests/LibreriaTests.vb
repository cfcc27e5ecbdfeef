Public Class LibreriaTests

    <Fact>
    Public Sub AnagraficaSalvataERilettaSulSostitutoDiJet()
        ' La tabella anagr non esiste: la DELETE fallita la fa creare a ClsAnagr.Salva.
        Dim cn As OleDbConnection = Db.Apri(Db.NuovoFile())
        Dim a As New ClsAnagr With {.committente = "Rossi", .indirizzo = "Via Roma 1", .email = "r@x.it", .commento = "dov'è?"}
        a.Salva(cn)
        a.committente = "Bianchi"
        a.Salva(cn)

        Dim b As New ClsAnagr
        b.Apri(cn)
        Assert.Equal("Bianchi", b.committente)
        Assert.Equal("Via Roma 1", b.indirizzo)
        Assert.Equal("dov'è?", b.commento)
        Assert.Equal(1L, CLng(New OleDbCommand("SELECT COUNT(*) FROM anagr", cn).ExecuteScalar()))
        cn.Close()
    End Sub

    <Fact>
    Public Sub SupEsternaAggiungeLeColonneMancantiEPoiSalva()
        ' La tabella pareti non ha le colonne della superficie esterna: l'UPDATE fallisce e Salva le aggiunge con ALTER.
        Dim cn As OleDbConnection = Db.Apri(Db.NuovoFile("CREATE TABLE pareti (IDpar INTEGER, descr TEXT); INSERT INTO pareti VALUES (1, 'P1'), (2, 'P2');"))
        Dim s As New ClsSupEsterna With {.Alpha = 0.3, .Eps = 0.8, .nome = "Bianco"}
        s.Salva(cn, "pareti", "IDpar", 2, 1)

        Dim r As New ClsSupEsterna
        r.Apri(cn, "pareti", "IDpar", 2)
        Assert.Equal(0.3, r.Alpha, 6)
        Assert.Equal(0.8, r.Eps, 6)
        Assert.Equal("Bianco", r.nome)
        ' La riga 1, scritta prima delle colonne, tiene l'assorbimento predefinito con cui si leggeva.
        Dim r1 As New ClsSupEsterna
        r1.Apri(cn, "pareti", "IDpar", 1)
        Assert.Equal(0.6, r1.Alpha, 6)
        cn.Close()
    End Sub

    <Fact>
    Public Sub VetroSalvatoInUnaTabellaConLaSolaEps()
        Dim cn As OleDbConnection = Db.Apri(Db.NuovoFile("CREATE TABLE finVetri (IDfin INTEGER, nr INTEGER, descr TEXT, spess DOUBLE, lambda DOUBLE, eps DOUBLE, tau DOUBLE, rho DOUBLE);"))
        Dim v As New ClsVetro With {.descr = "Basso emissivo", .epsInt = 0.1, .tau = 0.8}
        v.Salva(cn, 5, 1)

        Dim r As New ClsVetro
        r.Apri(cn, 5, 1)
        Assert.Equal("Basso emissivo", r.descr)
        Assert.Equal(0.1, r.epsInt, 6)
        Assert.Equal(0.837, r.epsEst, 6)
        cn.Close()
    End Sub

    <Fact>
    Public Sub ProdottoDiMatriciComplesse()
        Dim a As New ClsMatrCompl, b As New ClsMatrCompl
        a.Z11.Re = 1 : a.Z11.Im = 2 : a.Z12.Re = 3 : a.Z21.Im = 1 : a.Z22.Re = 2
        b.Z11.Re = 2 : b.Z12.Im = -1 : b.Z21.Re = 1 : b.Z21.Im = 1 : b.Z22.Re = 1
        Dim c As ClsMatrCompl = ZenvozoUtil.ProdMat(a, b)
        ' Z11 = (1+2i)·2 + 3·(1+i) = 5+7i ; Z12 = (1+2i)·(-i) + 3·1 = 5-i
        ' Z21 = i·2 + 2·(1+i) = 2+4i ; Z22 = i·(-i) + 2·1 = 3
        Assert.Equal({5.0, 7.0, 5.0, -1.0, 2.0, 4.0, 3.0, 0.0}, {c.Z11.Re, c.Z11.Im, c.Z12.Re, c.Z12.Im, c.Z21.Re, c.Z21.Im, c.Z22.Re, c.Z22.Im})
    End Sub

End Class
