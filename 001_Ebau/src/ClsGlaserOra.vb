' Computes, hour by hour over a year, the temperature and pressure at each interface of a wall and
' an accumulated quantity ma where pressure reaches the PressSat limit, then draws charts from the
' results. CalcCondAnno must run before any chart that reads interfaces. It first calls InitInterf
' to rebuild interfacce from the wall's materials. It then calls CalcCond for every hour from
' October to December, followed by January to September, so accumulation carries across the year
' end. The interfacce collection, mMaMax, mBanno and bCond hold the shared results, while
' DisegnaRad reads only condEst and the wall.
Imports System.Collections.ObjectModel
Imports it.zenvozo.base

Public Class ClsGlaserOra
    ''' <summary>
    ''' Largest resistance allowed per sub-layer when InitInterf splits a material; InitInterf
    ''' resets it to 0.25, replacing any value set through Rmax.
    ''' </summary>
    Private mRmax As Double = 0.25
    ''' <summary>
    ''' Element 0 is the outer surface interface with Sd 0; each later element closes one sub-layer,
    ''' and its Sd is cumulative.
    ''' </summary>
    Public interfacce As New Collection(Of clsInterfOra)
    ''' <summary>
    ''' Largest maMax over all interfaces after CalcCondAnno; zero means nothing accumulated, and
    ''' DisegnaCondensa then draws only axes.
    ''' </summary>
    Private mMaMax As Double
    Private mBanno As Boolean
    ''' <summary>
    ''' Set by CalcCond when any interface exceeds PressSat in some hour; cleared by InitInterf and
    ''' again by CalcCondAnno when mMaMax stays 0.
    ''' </summary>
    Public bCond As Boolean = False
    Private mParete As ClsParetePan
    Private clima As ClsClima
    Public condEst As New ClsClimaOra
    Public condInt As New ClsCondInt

    ''' <summary>
    ''' Plots ma for interface indInterf, which is 1-based into interfacce; 0 and Count+1 get axes
    ''' only, since those positions carry no ma curve.
    ''' </summary>
    Public Function DisegnaCondensa(ByVal indInterf As Integer, ByVal indMese As Integer, ByVal indGiorno As Integer, ByVal dimX As Integer, ByVal dimY As Integer) As Bitmap
        Dim imgInterf As New Bitmap(dimX, dimY)
        Dim objGraph As Graphics = Graphics.FromImage(imgInterf)
        Dim imp As New ClsImpGraf
        If mMaMax = 0 Then
            With imp
                .bGraf(4) = 1
                .valMax(4) = 1.0#
                InitG(imp, objGraph, indMese, indGiorno, dimX, dimY, 0)
            End With
        Else
            With imp
                .bGraf(4) = 1
                ' The axis maximum is in units of 1000 times ma, matching the factor used for
                ' every plotted point below.
                .valMax(4) = 1000.0# * mMaMax
                InitG(imp, objGraph, indMese, indGiorno, dimX, dimY, 0)
                If indInterf = 0 Or indInterf = interfacce.Count + 1 Then
                    objGraph.Flush()
                    objGraph.Dispose()
                    Return imgInterf
                End If
                Dim precX, precY As Single
                Dim nextX, nextY As Single
                Dim interfA As New clsInterfOra
                interfA = interfacce(indInterf - 1)
                precX = .bordoX
                ' Y grows downward, so ma equal to mMaMax sits at bordoY and ma of 0 lies
                ' 1000*mMaMax*scala(4) lower.
                precY = CSng(.bordoY + 1000.0# * (mMaMax - interfA.ma(.iIni)) * .scala(4))
                ' Hours iIni to iFin are drawn as one polyline, each hour advancing dx pixels from
                ' the previous point.
                For i = .iIni + 1 To .iFin
                    nextX = precX + .dx
                    nextY = CSng(.bordoY + 1000.0# * (mMaMax - interfA.ma(i)) * .scala(4))
                    objGraph.DrawLine(Pens.Blue, precX, precY, nextX, nextY)
                    precX = nextX
                    precY = nextY
                Next i
            End With
        End If
        ' Only the Graphics is released here; the returned Bitmap belongs to the caller.
        objGraph.Flush()
        objGraph.Dispose()
        Return imgInterf
    End Function

    ''' <summary>
    ''' Draws the outdoor temperature including the radiation gain term (red) and the radiation
    ''' itself (orange) for the hours InitG selects.
    ''' </summary>
    Public Function DisegnaRad(ByVal indMese As Integer, ByVal indGiorno As Integer, ByVal dimX As Integer, ByVal dimY As Integer) As Bitmap
        Dim imgInterf As New Bitmap(dimX, dimY)
        Dim objGraph As Graphics = Graphics.FromImage(imgInterf)

        Dim RadMax As Double = condEst.RadMax
        Dim TeMax As Double = condEst.TeMax + 0.04 * RadMax
        Dim TeMin As Double = condEst.TeMin
        ' A zero or negative temperature span returns a blank bitmap before any scale is set up.
        If TeMax - TeMin <= 0 Then objGraph.Dispose() : Return imgInterf

        Dim imp As New ClsImpGraf
        With imp
            .bGraf(1) = 1 : .bGraf(5) = 1
            .valMax(1) = TeMax : .valMin(1) = TeMin
            .valMax(5) = RadMax
            InitG(imp, objGraph, indMese, indGiorno, dimX, dimY, 0)
            Dim precX, precY, precRad As Single
            Dim nextX, nextY, nextRad As Single
            Dim Temp As Double
            precX = .bordoX
            ' Same radiation-adjusted temperature that CalcCond uses as the outer boundary value.
            Temp = condEst.teOra(.iIni) + condEst.bRad * Parete.SupEst.Alpha * condEst.radOra(.iIni) * Parete.Rse
            precY = CSng(.bordoY + (TeMax - Temp) * .scala(1))
            precRad = CSng(.bordoY + (RadMax - condEst.radOra(.iIni)) * .scala(5))
            For i = .iIni + 1 To .iFin
                nextX = precX + .dx
                clima.Brisc((i - 1) \ 24 + 1)
                Temp = condEst.teOra(i) + condEst.bRad * Parete.SupEst.Alpha * condEst.radOra(i) * Parete.Rse
                nextY = CSng(.bordoY + (TeMax - Temp) * .scala(1))
                nextRad = CSng(.bordoY + (RadMax - condEst.radOra(i)) * .scala(5))
                objGraph.DrawLine(Pens.Red, precX, precY, nextX, nextY)
                objGraph.DrawLine(Pens.Orange, precX, precRad, nextX, nextRad)
                precX = nextX
                precY = nextY
                precRad = nextRad
            Next
        End With
        objGraph.Flush()
        objGraph.Dispose()
        Return imgInterf
    End Function
    ''' <summary>
    ''' Draws temperature (red) and the pressure-to-PressSat ratio (green) at one position: 0 uses
    ''' outdoor data, Count+1 uses condInt, and any other value uses interfacce(indInterf - 1).
    ''' </summary>
    Public Function DisegnaTempUr(ByVal indInterf As Integer, ByVal indMese As Integer, ByVal indGiorno As Integer, ByVal dimX As Integer, ByVal dimY As Integer) As Bitmap
        Dim imgInterf As New Bitmap(dimX, dimY)
        Dim objGraph As Graphics = Graphics.FromImage(imgInterf)

        ' The axis top includes the largest radiation gain and is never below 27, so the chart
        ' spans at least up to 27.
        Dim TeMax As Double = condEst.TeMax + condEst.bRad * Parete.SupEst.Alpha * Parete.Rse * condEst.RadMax
        If TeMax < 27 Then TeMax = 27
        Dim TeMin As Double = condEst.TeMin
        If TeMax - TeMin <= 0 Then objGraph.Dispose() : Return imgInterf

        Dim imp As New ClsImpGraf
        With imp
            .bGraf(1) = 1 : .bGraf(3) = 1
            .valMax(1) = TeMax : .valMin(1) = TeMin
            .valMax(3) = 100.0#
            InitG(imp, objGraph, indMese, indGiorno, dimX, dimY, 0)

            Dim precUr As Double
            Dim brism As Byte
            Dim precX, precY, precUrLarg As Single
            Dim nextX, nextY, nextUrLarg As Single
            Dim interfA As New clsInterfOra
            precX = .bordoX
            Select Case indInterf
                Case 0
                    precY = CSng(.bordoY + (TeMax - condEst.teOra(.iIni)) * .scala(1))
                    precUrLarg = CSng(.bordoY + 100 * (1 - condEst.urOra(.iIni)) * .scala(3))
                Case interfacce.Count + 1
                    ' The first point passes 1 as the bRisc argument, whereas later points use the
                    ' day's value from clima.Brisc.
                    precY = CSng(.bordoY + (TeMax - condInt.Temp(condEst.teOra(.iIni), 1)) * .scala(1))
                    precUr = condInt.Ur(condInt.Temp(condEst.teOra(.iIni), 1), condInt.Press(condEst.teOra(.iIni), condEst.pressOra(.iIni), 1))
                    precUrLarg = CSng(.bordoY + 100 * (1 - precUr) * .scala(3))
                Case Else
                    interfA = interfacce(indInterf - 1)
                    precY = CSng(.bordoY + (TeMax - interfA.temp(.iIni)) * .scala(1))
                    ' Ratio capped at 1 and drawn as a fraction of 100: press 1000 with PressSat
                    ' 1250 gives 0.8, plotted 20*scala(3) below bordoY.
                    precUr = interfA.press(.iIni) / PressSat(interfA.temp(.iIni), 0)
                    If precUr > 1 Then precUr = 1
                    precUrLarg = CSng(.bordoY + 100 * (1 - precUr) * .scala(3))
            End Select
            For i = .iIni + 1 To .iFin
                nextX = precX + .dx
                ' Converts the hour index to a 1-based day: hours 1 to 24 give day 1, and hour 25
                ' gives day 2.
                brism = clima.Brisc((i - 1) \ 24 + 1)
                Select Case indInterf
                    Case 0
                        nextY = CSng(.bordoY + (TeMax - condEst.teOra(i)) * .scala(1))
                        nextUrLarg = CSng(.bordoY + 100 * (1 - condEst.urOra(i)) * .scala(3))
                    Case interfacce.Count + 1
                        nextY = CSng(.bordoY + (TeMax - condInt.Temp(condEst.teOra(i), brism)) * .scala(1))
                        precUr = condInt.Ur(condInt.Temp(condEst.teOra(i), brism), condInt.Press(condEst.teOra(i), condEst.pressOra(i), brism))
                        nextUrLarg = CSng(.bordoY + 100 * (1 - precUr) * .scala(3))
                    Case Else
                        nextY = CSng(.bordoY + (TeMax - interfA.temp(i)) * .scala(1))
                        precUr = interfA.press(i) / PressSat(interfA.temp(i), 0)
                        If precUr > 1 Then precUr = 1
                        nextUrLarg = CSng(.bordoY + 100 * (1 - precUr) * .scala(3))
                End Select
                ' Any drawing exception ends the loop, and the partially drawn chart is still
                ' returned.
                Try
                    objGraph.DrawLine(Pens.Red, precX, precY, nextX, nextY)
                    objGraph.DrawLine(Pens.Green, precX, precUrLarg, nextX, nextUrLarg)
                Catch ex As Exception
                    Exit For
                End Try
                precX = nextX
                precY = nextY
                precUrLarg = nextUrLarg
            Next
        End With
        objGraph.Flush()
        objGraph.Dispose()
        Return imgInterf
    End Function

    Public ReadOnly Property Parete() As ClsParetePan
        Get
            Return mParete
        End Get
    End Property

    Public ReadOnly Property MaMax() As Double
        Get
            Return mMaMax
        End Get
    End Property


    Public Property Rmax() As Double
        Get
            Return mRmax
        End Get
        Set(ByVal value As Double)
            mRmax = value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds interfacce and must run before CalcCond, because every hourly step indexes these
    ''' interfaces.
    ''' </summary>
    Private Sub InitInterf()
        interfacce.Clear()
        Dim interfT As clsInterfOra
        interfT = New clsInterfOra : With interfT
            Dim resi As Double = Parete.Rse
            ' When Bvent is positive, the first interface takes Rsi, and materials at positions up
            ' to Bvent are skipped by the test below.
            If Parete.Bvent > 0 Then resi = Parete.Rsi
            .Res = resi : .Sd = 0 : .spess = 0
            interfacce.Add(interfT)
        End With
        mRmax = 0.25
        Dim iMat As Integer = 1
        Dim nIntTot As Integer
        For i = 1 To DirectCast(Parete, ClsPareteBase).materiali.Count
            Dim mate As ClsMateriale = DirectCast(Parete, ClsPareteBase).materiali(i - 1)
            If Parete.Bvent < i Then
                ' Splits the material so each piece's resistance does not exceed mRmax: Res 0.6
                ' gives Fix(2.4)+1 = 3 pieces of 0.2, and Res 0.5 also gives 3 pieces.
                If mate.Res > mRmax Then
                    nIntTot = CInt(Fix(mate.Res / mRmax)) + 1
                Else
                    nIntTot = 1
                End If
                For k = 1 To nIntTot
                    interfT = New clsInterfOra : With interfT
                        .spess = mate.spess / nIntTot : .Res = mate.Res / nIntTot
                        ' Adds this piece's share of SpEq to the previous interface's Sd, so the
                        ' last interface holds the total Sd.
                        .Sd = interfacce(iMat - 1).Sd + mate.SpEq / nIntTot
                        interfacce.Add(interfT)
                        iMat = iMat + 1
                    End With
                Next
            End If
        Next
        bCond = False
    End Sub

    ''' <summary>
    ''' Computes one hour's profile at hour Index: temperatures by resistance, pressures by Sd kept
    ''' at or under PressSat, then the hourly change of ma at interfaces marked pCond.
    ''' </summary>
    Private Sub CalcCond(ByVal Index As Integer, ByVal bRisc As Byte)
        Dim teInt, pressInt, teSup, pressSup As Double
        Dim i, Inf, iMaxP, ipPres, ISupPres, pCond, iSuccP As Integer
        Dim pressIt, pAux, pressLim, ma As Double
        teInt = condEst.teOra(Index)
        teSup = condInt.Temp(condEst.teOra(Index), bRisc)
        ' The outer boundary temperature adds the radiation term bRad*Alpha*rad*Rse to the outdoor
        ' air temperature.
        teInt = teInt + condEst.bRad * Parete.SupEst.Alpha * condEst.radOra(Index) * Parete.Rse
        pressInt = condEst.pressOra(Index)
        pressSup = condInt.Press(condEst.teOra(Index), pressInt, bRisc)
        With interfacce(0)
            ' Each interface's temperature adds its own Res share of the drop, U*(teSup-teInt);
            ' interface k is therefore teInt plus U*(teSup-teInt) times the Res summed through k.
            .Temp(Index) = teInt + Me.interfacce(0).Res * (teSup - teInt) * Parete.U
            .Press(Index) = condEst.pressOra(Index)
        End With
        For i = 2 To interfacce.Count
            With interfacce(i - 1)
                .temp(Index) = Me.interfacce(i - 2).temp(Index) + interfacce(i - 1).Res * (teSup - teInt) * Parete.U
            End With
        Next
        i = 1
        Do While i < interfacce.Count
            With interfacce(i - 1)
                Inf = i : pCond = 0
                ' pAux starts as the slope of a straight line, against Sd, from interface i to
                ' pressSup at the last interface.
                pAux = (pressSup - .press(Index)) / (interfacce(interfacce.Count - 1).Sd - .Sd)
                iSuccP = interfacce.Count
                Do While pCond = 0 And Inf < interfacce.Count
                    Inf = Inf + 1
                    ' The lowest slope toward any later interface's PressSat wins, so the chosen
                    ' segment stays at or below every limit scanned.
                    pressIt = (PressSat(interfacce(Inf - 1).temp(Index), 0) - .press(Index)) / (interfacce(Inf - 1).Sd - .Sd)
                    If pressIt < pAux Then
                        pAux = pressIt
                        iSuccP = Inf
                    End If
                    ' Scanning stops at an interface whose pCond is still set from an earlier
                    ' hour, because that interface pins the pressure.
                    pCond = interfacce(Inf - 1).pCond
                Loop
                ' If scanning stopped early at a pCond interface, the segment ends there even when
                ' a later candidate had the lowest slope.
                If iSuccP >= Inf Then iSuccP = Inf
                If iSuccP = interfacce.Count Then
                    pressLim = pressSup
                Else
                    pressLim = PressSat(interfacce(iSuccP - 1).temp(Index), 0)
                End If
                pressIt = (pressLim - .press(Index)) / (interfacce(iSuccP - 1).Sd - .Sd)
                For ipPres = i + 1 To iSuccP
                    ' Pressures between i and iSuccP are interpolated linearly in Sd from the
                    ' known value at i.
                    interfacce(ipPres - 1).press(Index) = .press(Index) + pressIt * (interfacce(ipPres - 1).Sd - .Sd)
                Next
                ' The next segment starts from the interface just reached, so the outer loop moves
                ' forward by at least one each pass.
                i = iSuccP
            End With
        Loop

        ' Any interface still above PressSat is capped there and marked pCond for this and later
        ' hours.
        For i = 2 To interfacce.Count
            With interfacce(i - 1)
                If .press(Index) > PressSat(.temp(Index), 0) Then
                    .pCond = 1 : .bCond = True
                    bCond = True
                    .press(Index) = PressSat(.temp(Index), 0)
                End If
            End With
        Next
        For i = 2 To interfacce.Count - 1
            With interfacce(i - 1)
                If .pCond = 1 Then
                    Inf = i : pCond = 0
                    ' Searches backward for the nearest pCond interface, stopping at interface 1
                    ' even when it is unmarked; the forward search stops at the last interface.
                    Do While pCond = 0 And Inf > 1
                        Inf = Inf - 1
                        pCond = interfacce(Inf - 1).pCond
                    Loop
                    iMaxP = Inf
                    Inf = i : pCond = 0
                    Do While pCond = 0 And Inf < interfacce.Count
                        Inf = Inf + 1
                        pCond = interfacce(Inf - 1).pCond
                    Loop
                    ISupPres = Inf

                    ' The hourly change is deltaAria times the pressure slope toward the next
                    ' marked interface minus the slope from the previous one, times 3600. For
                    ' example, slopes of 20 and 50 give deltaAria*(-30)*3600.
                    ma = deltaAria * ((interfacce(ISupPres - 1).press(Index) - .press(Index)) / (interfacce(ISupPres - 1).Sd - .Sd) - (.press(Index) - interfacce(iMaxP - 1).press(Index)) / (.Sd - interfacce(iMaxP - 1).Sd)) * 3600.0#
                    ' Accumulates on the previous hour; at Index 1 this reads ma(0), which
                    ' CalcCondAnno fills with the end-of-December value.
                    .ma(Index) = .ma(Index - 1) + ma
                    ' When the total drops below zero, it is clamped to 0 and pCond is cleared, so
                    ' the interface stops pinning pressure in later hours.
                    If .ma(Index) < 0 Then .ma(Index) = 0 : .pCond = 0
                Else
                    .ma(Index) = 0
                End If
            End With
        Next

    End Sub
    Public Sub CalcCondAnno()
        Dim indCond, indGiorno, indMese, i As Integer
        Dim bRisc As Byte
        InitInterf()
        ' Skips the hour index to the start of October; if GiorniMese totals 273 days for months 1
        ' to 9, indCond starts at 6552.
        indCond = 0
        For indMese = 1 To 9
            indCond = indCond + 24 * GiorniMese(indMese)
        Next
        indGiorno = 0
        For indMese = 1 To 9
            indGiorno = indGiorno + GiorniMese(indMese)
        Next
        Dim numGg As Integer
        For indMese = 10 To 12
            numGg = GiorniMese(indMese)
            For i = 1 To numGg
                indGiorno = indGiorno + 1
                bRisc = clima.Brisc(indGiorno)
                For j = 1 To 24
                    indCond = indCond + 1
                    CalcCond(indCond, bRisc)
                Next
            Next
        Next
        ' Carries the end-of-December ma into slot 0, so January's first hour continues from it.
        For i = 0 To interfacce.Count - 1
            interfacce(i).ma(0) = interfacce(i).ma(indCond)
        Next
        indCond = 0
        indGiorno = 0
        For indMese = 1 To 9
            numGg = GiorniMese(indMese)
            For i = 1 To numGg
                indGiorno = indGiorno + 1
                bRisc = clima.Brisc(indGiorno)
                For j = 1 To 24
                    indCond = indCond + 1
                    CalcCond(indCond, bRisc)
                Next
            Next
        Next

        ' mBanno stays True only if every interface's ma at the last September hour is 0.
        mMaMax = 0 : mBanno = True
        For Each ss As clsInterfOra In interfacce
            If mMaMax < ss.maMax Then mMaMax = ss.maMax
            If ss.maMax = 0 Then ss.bCond = False
            If ss.ma(indCond) > 0 Then
                mBanno = False
            End If
        Next
        If mMaMax = 0 Then bCond = False
    End Sub

    Public ReadOnly Property Banno() As Boolean
        Get
            Return mBanno
        End Get
    End Property


    ''' <summary>
    ''' Keeps references to the wall and the climate, and copies the climate's Sigla, SiglaRif and
    ''' Alt into condEst.
    ''' </summary>
    Public Sub New(ByRef par As ClsParetePan, ByRef cli As ClsClima)
        mParete = par
        clima = cli
        condEst.Sigla = clima.Sigla
        condEst.SiglaRif = clima.SiglaRif
        condEst.Alt = clima.Alt
    End Sub

End Class
