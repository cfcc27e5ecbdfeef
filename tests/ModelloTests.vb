Imports System.Numerics

''' <summary>Modello della parete (UNI EN ISO 6946, 13786, 10456), clima della località e condensa interstiziale (Glaser).</summary>
Public Class ModelloTests

    ''' <summary>
    ''' Builds a layer from the given values alone, with no database read, so the expected figures
    ''' below can be derived by hand from these arguments.
    ''' </summary>
    Private Shared Function Strato(cat As String, spess As Double, lambda As Double, rho As Double, c As Double, mu As Double) As ClsMateriale
        Dim m As New ClsMateriale With {.cat = cat}
        m.Spess = spess
        m.Lambda = lambda
        m.Rho = rho
        m.C = c
        m.Mu = mu
        Return m
    End Function

    ''' <summary>
    ''' Clima for Milan: province MI with IDcomune 3. Reading its data needs the connections opened
    ''' by AppProva.Avvia.
    ''' </summary>
    Private Shared Function Milano() As ClsClima
        Dim cli As New ClsClima With {.Sigla = "MI", .IDcomune = 3}
        Return cli
    End Function

    ''' <summary>
    ''' Avvia runs first because the wall's climate reads its data from the opened databases. Layers
    ''' are added in argument order.
    ''' </summary>
    Private Shared Function Parete(ParamArray strati() As ClsMateriale) As ClsParetePan
        AppProva.Avvia()
        Dim par As New ClsParetePan(Milano()) With {.descr = "Prova"}
        par.Orient = 1
        For Each m As ClsMateriale In strati
            par.materiali.Add(m)
        Next
        ' CalcTot computes U, thickness and mass per area from the layers added above, which the
        ' tests read straight away.
        par.CalcTot()
        Return par
    End Function

    <Fact>
    Public Sub TrasmittanzaDiUnaPareteATreStrati()
        Dim par As ClsParetePan = Parete(Strato("INT", 0.02, 0.9, 1800, 1000, 10), Strato("MUR", 0.25, 0.4, 800, 840, 10), Strato("ISO", 0.08, 0.035, 20, 1450, 60))
        ' 1/(Rsi 0.13 + 0.0222 + 0.625 + 2.2857 + Rse 0.04) = 1/3.1029, giving U of about 0.3223
        ' W/m²K.
        Assert.Equal(1 / (0.13 + 0.02 / 0.9 + 0.25 / 0.4 + 0.08 / 0.035 + 0.04), par.U, 6)
        Assert.Equal(0.35, par.Spess, 9)
        ' Mass per area is the sum of thickness × density: 36 + 200 + 1.6 = 237.6 kg/m².
        Assert.Equal(0.02 * 1800 + 0.25 * 800 + 0.08 * 20, par.MassaSup, 6)
    End Sub

    <Fact>
    Public Sub CaratteristicheDinamicheDiUnoStratoOmogeneo()
        ' Formule chiuse della UNI EN ISO 13786 per uno strato omogeneo tra due resistenze superficiali.
        Dim d = 0.3, l = 2.0, rho = 2400.0, c = 1000.0, rsi = 0.13, rse = 0.04
        ' Penetration depth for a 24 h period (86400 s): sqrt(2·86400/(π·2400·1000)), about 0.151
        ' m. That makes csi = 0.3/0.151, about 1.98.
        Dim delta As Double = Math.Sqrt(l * 86400 / (Math.PI * rho * c))
        Dim csi As Double = d / delta
        Dim z11 As New Complex(Math.Cosh(csi) * Math.Cos(csi), Math.Sinh(csi) * Math.Sin(csi))
        Dim z12 As Complex = -delta / (2 * l) * New Complex(Math.Sinh(csi) * Math.Cos(csi) + Math.Cosh(csi) * Math.Sin(csi), Math.Cosh(csi) * Math.Sin(csi) - Math.Sinh(csi) * Math.Cos(csi))
        Dim z21 As Complex = -l / delta * New Complex(Math.Sinh(csi) * Math.Cos(csi) - Math.Cosh(csi) * Math.Sin(csi), Math.Sinh(csi) * Math.Cos(csi) + Math.Cosh(csi) * Math.Sin(csi))
        ' Folds the surface resistances rse and rsi into the layer's transfer matrix to give the
        ' overall Z12 used for the periodic transmittance.
        Dim z12tot As Complex = z12 - rse * z11 - rsi * (z11 - rse * z21)
        Dim y12 As Complex = -1 / z12tot
        ' Steady-state U = 1/(0.13 + 0.3/2 + 0.04) = 1/0.32 = 3.125, the divisor of the decrement
        ' factor.
        Dim U As Double = 1 / (rsi + d / l + rse)
        ' The phase of y12 in radians is turned into hours of a 24 h cycle. A negative result
        ' wraps into 0–24.
        Dim sfas As Double = -y12.Phase * 24 / (2 * Math.PI)
        If sfas < 0 Then sfas += 24

        Dim mat As New ObjectModel.Collection(Of ClsMateriale) From {Strato("CLS", d, l, rho, c, 100)}
        Dim pi As New ClsParamInerz
        ' The last argument picks the set written: 1 fills the Est values used below, and the
        ' second call with 0 must leave them alone.
        pi.CalcF(mat, U, rsi, rse, 1)
        Dim yieEst As Double = pi.YieEst
        pi.CalcF(mat, U, 0.1, 0.1, 0)
        ' Ogni chiamata scrive solo il proprio insieme (estivo o invernale).
        Assert.Equal(yieEst, pi.YieEst)
        ' The two sets differ because the second call uses other surface resistances (0.1/0.1).
        Assert.NotEqual(pi.Yie, pi.YieEst)
        Assert.Equal(y12.Magnitude, pi.YieEst, 9)
        Assert.Equal(y12.Magnitude / U, pi.FaEst, 9)
        Assert.Equal(sfas, pi.PhiEst, 6)
    End Sub

    <Fact>
    Public Sub PareteSalvataERiapertaSuSQLite()
        Dim par As ClsParetePan = Parete(Strato("INT", 0.015, 0.7, 1400, 1000, 10), Strato("MUR", 0.3, 0.25, 800, 840, 10), Strato("ISO", 0.1, 0.036, 20, 1450, 60))
        Dim file As String = Db.NuovoFile()
        Using cn As New Data.SQLite.SQLiteConnection("Data Source=" & file)
            cn.Open()
            ' The wall is saved under ID 7 and read back by the same ID on the same SQLite
            ' connection. Layer order, thicknesses and U must survive.
            par.Salva(cn, "pareti", "paretiMat", "IDpar", 7, "", 0)
            Dim r As New ClsParetePan(Milano())
            r.Apri(cn, "pareti", "paretiMat", "IDpar", 7, "")
            Assert.Equal({"INT", "MUR", "ISO"}, r.materiali.Select(Function(m) m.cat).ToArray)
            Assert.Equal({0.015, 0.3, 0.1}, r.materiali.Select(Function(m) m.Spess).ToArray)
            Assert.Equal(par.U, r.U, 9)
        End Using
    End Sub

    <Fact>
    Public Sub LambdaDiProgettoCresceConLUmidita()
        ' Only LambdaD is given, so until UrProg is set LambdaP equals LambdaD.
        Dim cd As New ClsCarDinaMat With {.Tipo = 22, .LambdaD = 0.04}
        Assert.Equal(0.04, cd.LambdaP, 9)
        cd.UrProg = 0.9
        Assert.True(cd.LambdaP > 0.04)
        ' Higher humidity (0.95) in LambdaProg must raise the value above the one at UrProg 0.9.
        Assert.True(cd.LambdaProg(10, 0.95, 0, 0, 0) > cd.LambdaP)
    End Sub

    <Fact>
    Public Sub LaSceltaDelComuneCaricaDatiMensiliEZona()
        AppProva.Avvia()
        Dim cli As ClsClima = Milano()
        Assert.Equal("MILANO", cli.Comune.ToUpper)
        Assert.Equal("LOMBARDIA", cli.Regione)
        ' Degree days and climate zone come from the loaded municipality data for IDcomune 3.
        Assert.Equal(2404, cli.GG)
        Assert.Equal("E", cli.Zc)
        Assert.True(cli.Te(1) < cli.Te(7))
        Assert.True(cli.Risc(1) > 0 And cli.Risc(7) = 0)
    End Sub

    <Fact>
    Public Sub UnComunePiuAltoDelCapoluogoHaMesiPiuFreddi()
        AppProva.Avvia()
        Dim torino As New ClsClima With {.Sigla = "TO", .IDcomune = 1}
        Dim sestriere As New ClsClima With {.Sigla = "TO", .IDcomune = 2}
        Assert.Equal(2035, sestriere.Alt)
        ' Expected January temperature drops 1 °C every 178 m of height difference: (2035 −
        ' 239)/178, about 10.1 °C below Turin, checked to one decimal.
        Assert.Equal(torino.Te(1) - (2035 - 239) / 178, sestriere.Te(1), 1)
        Assert.True(sestriere.Press(1) < torino.Press(1))
        Assert.Equal("F", sestriere.Zc)
    End Sub

    <Fact>
    Public Sub CondizioniInterneEMesiCriticiDalClimaCaricato()
        AppProva.Avvia()
        ' Built on Milan's climate. Humidity class 3 is set explicitly and its critical months are
        ' checked next.
        Dim ci As New ClsCondSup(Milano())
        ci.IndClass = 3
        Assert.Equal(20, ci.Ti(1), 6)
        Assert.InRange(ci.IndMese80, 1, 12)
        Assert.True(ci.FattTemp80(ci.IndMese80) > 0)
        ' The critical month's temperature factor can be no lower than July's.
        Assert.True(ci.FattTemp80(ci.IndMese80) >= ci.FattTemp80(7))

        ' Temperatura interna nota, lato esterno riscaldato (Te = Ti): si confronta con il clima, non con il calcolo precedente.
        ci.BsupE = 0
        ci.TipoCalcSup = 1
        ci.Tint = 25
        ci.Tint = 18
        Assert.Equal(18, ci.Ti(1), 6)
    End Sub

    <Fact>
    Public Sub CopieControTerraConIDatiDellOriginale()
        AppProva.Avvia()
        ' BsupE = 2 sets ground contact, which uses the controTerra data set below.
        Dim ci As New ClsCondSup(Milano()) With {.BsupE = 2}
        ci.controTerra.Terra.Lambda = 1
        ci.Up = 0.5
        ' The clone must carry the ground data, otherwise its external temperature would differ.
        Assert.Equal(ci.Te(1), ci.Clone().Te(1), 6)

        Dim par As New ClsPareteLeto(Milano(), New ClsElemTerra With {.Area = 12, .U = 0.4})
        Assert.Equal(12.0, par.Clone().Area)
    End Sub

    <Fact>
    Public Sub AnnoOrarioDellaProvincia()
        AppProva.Avvia()
        Dim cli As ClsClima = Milano()
        Dim ora As New ClsClimaOra With {.Sigla = "MI", .SiglaRif = "MI", .Alt = 122}
        ' Hours 1–744 are January's 31 × 24 hours. Their mean must match the monthly figure to the
        ' nearest degree.
        Dim gennaio As Double = Enumerable.Range(1, 744).Average(Function(h) ora.TeOra(h))
        Assert.Equal(cli.Te(1), gennaio, 0)
        Assert.True(ora.TeMax > 25 And ora.TeMin < 5)
        ' Hour 12 + 24·180 is midday of a summer day and must have radiation. Hour 24·180 is
        ' midnight and must have none.
        Assert.True(ora.RadOra(12 + 24 * 180) > 0)
        Assert.Equal(0, ora.RadOra(24 * 180))
    End Sub

    <Fact>
    Public Sub GlaserTemperatureDiGennaio()
        Dim par As ClsParetePan = Parete(Strato("MUR", 0.2, 0.8, 1800, 840, 10), Strato("INT", 0.02, 0.7, 1400, 1000, 10))
        Dim vap As New ClsGlaser(par)
        vap.CalcCond()
        Dim te As Double = par.CondSup.Te(1), ti As Double = par.CondSup.Ti(1)
        ' Cumulative thermal resistances from outside (Rse 0.04, then each layer's d/λ) up to the
        ' first three interfaces. Each interface temperature is te + U·R·(ti − te); the first two
        ' sums are 0.04 and 0.29.
        Dim r() As Double = {0.04, 0.04 + 0.2 / 0.8, 0.04 + 0.2 / 0.8 + 0.02 / 0.7}
        For k As Integer = 0 To 2
            Assert.Equal(te + par.U * r(k) * (ti - te), vap.interfacce(k).Temp(1), 3)
        Next
        ' The outermost interface carries the external vapour pressure for January.
        Assert.Equal(par.CondSup.Pe(1), vap.interfacce(0).Press(1), 1)
    End Sub

    <Fact>
    Public Sub GlaserTreVerdetti()
        ' Nessuna condensa: isolante all'esterno.
        Dim par As ClsParetePan = Parete(Strato("INT", 0.01, 0.9, 1800, 1000, 20), Strato("ISO", 0.1, 0.035, 20, 1450, 60), Strato("MUR", 0.25, 0.4, 800, 840, 10), Strato("INT", 0.015, 0.7, 1400, 1000, 10))
        Dim vap As New ClsGlaser(par)
        vap.CalcCond()
        ' bCond holds the verdict: 0 no condensation, 1 condensation that evaporates within the
        ' year, 2 condensation above MaLim.
        Assert.Equal(0, par.bCond)
        Assert.Equal(0, vap.MaMax)

        ' Condensa sotto la guaina esterna che evapora entro l'anno.
        par = Parete(Strato("IMP", 0.004, 0.2, 1100, 1000, 50000), Strato("ISO", 0.1, 0.04, 100, 1030, 1), Strato("IMP", 0.0002, 0.2, 1000, 1000, 50000), Strato("INT", 0.0125, 0.25, 900, 1000, 8))
        vap = New ClsGlaser(par)
        vap.CalcCond()
        Assert.Equal(1, par.bCond)
        Assert.True(vap.MaAnno)
        ' The accumulated mass must be at least 1 g/m² and no more than the limit modPan.MaLim.
        Assert.InRange(vap.MaMax, 0.001, modPan.MaLim)

        ' Isolante all'interno senza freno al vapore: troppa condensa.
        par = Parete(Strato("MUR", 0.25, 0.5, 1800, 840, 10), Strato("ISO", 0.05, 0.04, 100, 1030, 1), Strato("INT", 0.0125, 0.25, 900, 1000, 8))
        vap = New ClsGlaser(par)
        vap.CalcCond()
        Assert.Equal(2, par.bCond)
        Assert.True(vap.MaMax > modPan.MaLim)
    End Sub

    <Fact>
    Public Sub GlaserConPianiCheAsciuganoNelMese()
        ' Valori attesi da un calcolo mensile indipendente (UNI EN ISO 13788), con il mese diviso
        ' quando un piano si asciuga. Due piani, Milano classe 4: a marzo l'interfaccia 1 si asciuga
        ' il 17° giorno e l'interfaccia 8 continua sugli altri piani.
        Dim par As ClsParetePan = Parete(Strato("INT", 0.02, 0.9, 1800, 1000, 35), Strato("ISO", 0.05, 0.04, 30, 1450, 1), Strato("MUR", 0.1, 0.5, 1200, 840, 20), Strato("ISO", 0.05, 0.04, 30, 1450, 1), Strato("INT", 0.0125, 0.25, 900, 1000, 8))
        par.CondSup.IndClass = 4
        Dim vap As New ClsGlaser(par)
        vap.CalcCond()
        Assert.Equal(0.08704, vap.interfacce(1).Ma(5), 5)
        Assert.Equal(1.23974, vap.interfacce(8).Ma(5), 5)
        Assert.Equal(0, vap.interfacce(1).Ma(6))
        ' t1 is the day on which the plane dries out, the 17th as described above. The other
        ' interface keeps its own t1 of 4.
        Assert.Equal(17, vap.interfacce(1).t1)
        Assert.Equal(0.20338, vap.interfacce(8).Ma(6), 5)
        Assert.Equal(4, vap.interfacce(8).t1)

        ' Strato 2 bagnato: il suo 1 kg/m² cede a ottobre all'interfaccia 3 solo quanto contiene.
        par = Parete(Strato("MUR", 0.25, 0.5, 1800, 840, 10), Strato("ISO", 0.1, 0.038, 50, 1030, 1), Strato("INT", 0.0125, 0.25, 900, 1000, 8))
        par.indBagnato = 2
        vap = New ClsGlaser(par)
        vap.CalcTempoAsciug()
        ' Drying of the wet layer takes a single month. The interface next to it holds 0.31471
        ' kg/m² at first and nothing by the later month checked.
        Assert.Equal(1, vap.NrMesi)
        Assert.Equal(0.31471, vap.interfacce(3).Ma(1), 5)
        Assert.Equal(0, vap.interfacce(3).Ma(9))
    End Sub

    <Fact>
    Public Sub TempoDiAsciugatura()
        Dim par As ClsParetePan = Parete(Strato("INT", 0.01, 0.9, 1800, 1000, 20), Strato("ISO", 0.1, 0.035, 20, 1450, 60), Strato("MUR", 0.25, 0.4, 800, 840, 10), Strato("INT", 0.015, 0.7, 1400, 1000, 10))
        par.indBagnato = 3
        Dim vap As New ClsGlaser(par)
        vap.CalcTempoAsciug()
        ' A wet masonry layer with open layers on both sides dries within the first year.
        Assert.InRange(vap.NrMesi, 1, 12)

        ' Strato umido chiuso tra due guaine: oltre dieci anni.
        par = Parete(Strato("IMP", 0.004, 0.2, 1100, 1000, 50000), Strato("CLS", 0.2, 2, 2300, 1000, 100), Strato("IMP", 0.004, 0.2, 1100, 1000, 50000))
        par.indBagnato = 2
        vap = New ClsGlaser(par)
        vap.CalcTempoAsciug()
        Assert.Equal(0, vap.NrMesi)
    End Sub

End Class
