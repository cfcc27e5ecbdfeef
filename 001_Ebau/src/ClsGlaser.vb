''' <summary>
''' Monthly interstitial condensation by the Glaser method (UNI EN ISO 13788) and drying time of a
''' wet layer: the monthly counterpart of ClsGlaserOra, on the wall's own CondSup. Temp, Press and
''' PressS of the interfaces are read by calendar month; Gc and Ma by position in the sequence that
''' starts in October (1 = October, 4 = January).
''' </summary>
Public Class ClsGlaser
    Private mRmax As Double = 0.25
    Public interfacce As New Collection(Of ClsInterfaccia)
    Private mMaMax As Double
    Private mMaAnno As Boolean
    Private mNrMesi As Integer
    Private mParete As ClsParetePan
    ''' <summary>
    ''' Interface at the centre of the wet layer during CalcTempoAsciug; 0 when there is none.
    ''' </summary>
    Private mIndBagnato As Integer

    Public Sub New(ByVal par As ClsParetePan)
        mParete = par
    End Sub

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

    ''' <summary>
    ''' True when no interface holds condensate at the end of September.
    ''' </summary>
    Public ReadOnly Property MaAnno() As Boolean
        Get
            Return mMaAnno
        End Get
    End Property

    ''' <summary>
    ''' Months the wet layer takes to dry; 0 when it takes more than ten years.
    ''' </summary>
    Public ReadOnly Property NrMesi() As Integer
        Get
            Return mNrMesi
        End Get
    End Property

    ''' <summary>
    ''' Interfaces as in ClsGlaserOra: 0 is the outer surface, then one per sublayer of resistance
    ''' at most mRmax, the last being the inner surface. The wet layer (indBagnato, 1-based) gets an
    ''' even number of sublayers, so that an interface lies at its centre.
    ''' </summary>
    Private Sub InitInterf(ByVal indBagnato As Integer)
        interfacce.Clear()
        mIndBagnato = 0
        Dim interfT As New ClsInterfaccia
        With interfT
            .Res = Parete.Rse
            If Parete.Bvent > 0 Then .Res = Parete.Rsi
            .Sd = 0 : .spess = 0
        End With
        interfacce.Add(interfT)
        Dim nIntTot As Integer
        For i = 1 To Parete.materiali.Count
            Dim mate As ClsMateriale = Parete.materiali(i - 1)
            If Parete.Bvent < i Then
                If mate.Res > mRmax Then
                    nIntTot = CInt(Fix(mate.Res / mRmax)) + 1
                Else
                    nIntTot = 1
                End If
                If i = indBagnato And nIntTot Mod 2 = 1 Then nIntTot += 1
                For k = 1 To nIntTot
                    interfT = New ClsInterfaccia
                    With interfT
                        .spess = mate.Spess / nIntTot : .Res = mate.Res / nIntTot
                        .indMat = i
                        ' Sd is cumulative from the outer surface. Mu = -1 adds its share month by
                        ' month from SdVar (CalcSd).
                        .bMuVar = Convert.ToByte(mate.Mu = -1)
                        .Sd = interfacce(interfacce.Count - 1).Sd
                        If .bMuVar = 0 Then .Sd += mate.SpEq / nIntTot
                    End With
                    interfacce.Add(interfT)
                    If i = indBagnato And 2 * k = nIntTot Then mIndBagnato = interfacce.Count - 1
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Cumulative Sd for month m. A sublayer with Mu = -1 takes SdVar of the mean relative humidity
    ''' of its two faces from the previous pass, or of 0 in the first pass (bPrimo).
    ''' </summary>
    Private Sub CalcSd(ByVal m As Integer, ByVal bPrimo As Boolean)
        Dim sdPrec As Double = 0
        Dim dSd, ur As Double
        For i = 1 To interfacce.Count - 1
            With interfacce(i)
                dSd = .Sd - sdPrec
                sdPrec = .Sd
                If .bMuVar = 1 Then
                    ur = 0
                    If Not bPrimo Then ur = (interfacce(i - 1).Press(m) / interfacce(i - 1).PressS(m) + .Press(m) / .PressS(m)) / 2
                    If ur > 1 Then ur = 1
                    Dim indMat As Integer = .indMat
                    dSd = Parete.materiali(indMat - 1).SdVar(ur) / interfacce.Where(Function(x) x.indMat = indMat).Count
                End If
                .Sd = interfacce(i - 1).Sd + dSd
            End With
        Next
    End Sub

    ''' <summary>
    ''' Glaser construction as in ClsGlaserOra: from each interface the line goes to the following
    ''' saturation point of lowest gradient, never past an interface already condensing (pCond = 1);
    ''' the inner side, at pressSup, is an end point only when no such interface lies before it.
    ''' </summary>
    Private Sub CalcPress(ByVal m As Integer, ByVal pressSup As Double)
        Dim n As Integer = interfacce.Count - 1
        Dim i, j, iSuccP As Integer
        Dim pressIt, pAux, pressLim As Double
        i = 0
        Do While i < n
            With interfacce(i)
                pAux = Double.MaxValue
                iSuccP = n
                j = i
                Do
                    j = j + 1
                    pressIt = (interfacce(j).PressS(m) - .Press(m)) / (interfacce(j).Sd - .Sd)
                    If pressIt < pAux Then
                        pAux = pressIt
                        iSuccP = j
                    End If
                Loop Until interfacce(j).pCond = 1 Or j = n
                If j = n AndAlso (pressSup - .Press(m)) / (interfacce(n).Sd - .Sd) <= pAux Then iSuccP = n
                If iSuccP = n Then
                    pressLim = pressSup
                Else
                    pressLim = interfacce(iSuccP).PressS(m)
                End If
                pressIt = (pressLim - .Press(m)) / (interfacce(iSuccP).Sd - .Sd)
                For j = i + 1 To iSuccP - 1
                    interfacce(j).Press(m) = .Press(m) + pressIt * (interfacce(j).Sd - .Sd)
                Next
                interfacce(iSuccP).Press(m) = pressLim
                i = iSuccP
            End With
        Loop
    End Sub

    ''' <summary>
    ''' Pressures of month m on the planes that hold water, and the month's new condensation planes.
    ''' </summary>
    Private Sub CalcPiani(ByVal m As Integer, ByVal pressSup As Double)
        If interfacce.Any(Function(x) x.bMuVar = 1) Then
            ' SdVar falls as humidity rises, so the passes converge from the dry value.
            Dim sdTot As Double
            Dim nPass As Integer = 0
            Do
                sdTot = interfacce(interfacce.Count - 1).Sd
                CalcSd(m, nPass = 0)
                CalcPress(m, pressSup)
                nPass += 1
            Loop Until nPass > 1 And (Math.Abs(interfacce(interfacce.Count - 1).Sd - sdTot) < 0.001 Or nPass = 20)
        Else
            CalcPress(m, pressSup)
        End If

        ' An interface at or above saturation becomes a condensation plane, pinned at saturation.
        For i = 1 To interfacce.Count - 1
            With interfacce(i)
                If .Press(m) >= .PressS(m) Then
                    .pCond = 1 : .bCond = True
                    .Press(m) = .PressS(m)
                End If
            End With
        Next
    End Sub

    ''' <summary>
    ''' Computes calendar month m as position k of the sequence: temperatures, pressures,
    ''' condensation planes, then Gc(k) and Ma(k) from Ma(k - 1). pCond carries over between calls,
    ''' so months must be computed in order. When a plane runs dry within the month, the month is
    ''' split there: the plane is released and the rest of the month is computed on the planes left.
    ''' Press(m) keeps the construction at the start of the month.
    ''' </summary>
    Private Sub CalcMese(ByVal m As Integer, ByVal k As Integer)
        Dim te, pe, ti, pressSup As Double
        With Parete.CondSup
            te = .Te(m) : pe = .Pe(m) : ti = .Ti(m) : pressSup = .Pi(m)
        End With
        For i = 0 To interfacce.Count - 1
            With interfacce(i)
                If i = 0 Then
                    .Temp(m) = te + .Res * (ti - te) * Parete.U
                Else
                    .Temp(m) = interfacce(i - 1).Temp(m) + .Res * (ti - te) * Parete.U
                End If
                .PressS(m) = PressSat(.Temp(m), 0)
                .Gc(k) = 0 : .Ma(k) = .Ma(k - 1)
            End With
        Next
        interfacce(0).Press(m) = pe
        Dim giorni As Integer = GiorniMese(m)
        Dim resto As Double = 1
        Dim flusso(interfacce.Count - 1) As Double
        Dim pressIniz() As Double = Nothing
        Dim iAsciutto As Integer
        Do
            CalcPiani(m, pressSup)
            If pressIniz Is Nothing Then pressIniz = interfacce.Select(Function(x) x.Press(m)).ToArray
            ' The surfaces are excluded. The rate at a plane is the gradient to the next plane (or
            ' inner side) minus the gradient from the previous one, all on the same set of planes,
            ' times the month's seconds. The step, a part of the month, lasts until the first plane
            ' that loses water runs dry, or to the month's end.
            Dim iPrec, iSucc As Integer
            Dim dt As Double = resto
            iAsciutto = 0
            For i = 1 To interfacce.Count - 2
                With interfacce(i)
                    flusso(i) = 0
                    If .pCond = 1 Then
                        iPrec = i - 1
                        Do While iPrec > 0 AndAlso interfacce(iPrec).pCond = 0
                            iPrec -= 1
                        Loop
                        iSucc = i + 1
                        Do While iSucc < interfacce.Count - 1 AndAlso interfacce(iSucc).pCond = 0
                            iSucc += 1
                        Loop
                        flusso(i) = deltaAria * ((interfacce(iSucc).Press(m) - .Press(m)) / (interfacce(iSucc).Sd - .Sd) -
                            (.Press(m) - interfacce(iPrec).Press(m)) / (.Sd - interfacce(iPrec).Sd)) * giorni * 86400.0#
                        If flusso(i) < 0 AndAlso .Ma(k) > 0 AndAlso .Ma(k) / -flusso(i) <= dt Then dt = .Ma(k) / -flusso(i) : iAsciutto = i
                    End If
                End With
            Next
            For i = 1 To interfacce.Count - 2
                With interfacce(i)
                    If i = iAsciutto Then
                        ' Gc keeps the plane's rate to the month's end; t1 holds the days it took.
                        .Gc(k) += flusso(i) * resto
                        .t1 = CByte(Math.Ceiling(giorni * (1 - resto) + giorni * .Ma(k) / -flusso(i)))
                        .Ma(k) = 0 : .pCond = 0
                    ElseIf .pCond = 1 Then
                        .Gc(k) += flusso(i) * dt
                        .Ma(k) = .Ma(k - 1) + .Gc(k)
                    End If
                End With
            Next
            resto -= dt
        Loop While iAsciutto > 0
        ' A plane with no water left at the end of the month is released.
        For i = 1 To interfacce.Count - 2
            With interfacce(i)
                If .Ma(k) <= 0 Then .Ma(k) = 0 : .pCond = 0
            End With
        Next
        For i = 0 To interfacce.Count - 1
            interfacce(i).Press(m) = pressIniz(i)
        Next
    End Sub

    ''' <summary>
    ''' Takes the largest condensate over interfaces and months; an interface that never held any
    ''' loses its bCond.
    ''' </summary>
    Private Sub CalcMaMax()
        mMaMax = 0
        For Each interf As ClsInterfaccia In interfacce
            If mMaMax < interf.MaMax Then mMaMax = interf.MaMax
            If interf.MaMax = 0 Then interf.bCond = False
        Next
    End Sub

    ''' <summary>
    ''' One year from a dry wall on 1 October. Sets Parete.bCond: 0 no condensation, 1 condensate
    ''' below MaLim that evaporates by the end of September, 2 not verified.
    ''' </summary>
    Public Sub CalcCond()
        InitInterf(0)
        For k = 1 To 12
            CalcMese((k + 8) Mod 12 + 1, k)
        Next
        CalcMaMax()
        mMaAnno = True
        For Each interf As ClsInterfaccia In interfacce
            If interf.Ma(12) > 0 Then mMaAnno = False
        Next
        If mMaMax = 0 Then
            Parete.bCond = 0
        ElseIf mMaMax < MaLim And mMaAnno Then
            Parete.bCond = 1
        Else
            Parete.bCond = 2
        End If
    End Sub

    ''' <summary>
    ''' Drying time (UNI EN ISO 13788): the layer Parete.indBagnato holds 1 kg/m² at its centre on 1
    ''' October; months follow until it is dry, at least one year and at most ten.
    ''' </summary>
    Public Sub CalcTempoAsciug()
        InitInterf(Parete.indBagnato)
        mNrMesi = 0
        If mIndBagnato > 0 Then
            With interfacce(mIndBagnato)
                .Ma(0) = 1.0# : .pCond = 1 : .bCond = True
            End With
            Dim k As Integer = 0
            Do
                k += 1
                CalcMese((k + 8) Mod 12 + 1, k)
                If mNrMesi = 0 And interfacce(mIndBagnato).Ma(k) = 0 Then mNrMesi = k
            Loop Until k = 120 Or (mNrMesi > 0 And k >= 12)
        End If
        CalcMaMax()
    End Sub

End Class
