' Computes, for each time step, the outside surface temperature of a wall from air temperature and
' irradiance taken from measured series, an hourly annual climate or a daily climate, with an
' optional iterated sky-radiation correction. When measured data are used and BcalcAlpha is 1, the
' absorptance, and with BcalcEps also the emissivity, is first fitted by least squares to the
' measured surface temperatures, and CalcTe is rerun with the fitted values. All inputs live in
' the shared wall object, and most setters recompute at once. Without measured climate, CalcTe
' also builds a lagged, damped series and a total flux.
Imports cost = it.zenvozo.base.ZenvozoCostanti

Public Class ClsTempEst
    'classe che calcola la temperatura della parete esterna
    Private mParete As ClsParetePan
    ''' <summary>
    ''' Used from index 1 to NrStep, or to NrStepUte while fitting. After CalcTe runs without
    ''' measured climate, index 0 holds a copy of the last step.
    ''' </summary>
    Private mTsupEst(24) As Double
    ''' <summary>
    ''' Filled only when BclimaUte is 0; it is built by the lag and damping step at the end of
    ''' CalcTe.
    ''' </summary>
    Private mTsupInt(24) As Double
    ''' <summary>
    ''' Both bounds are reset to 0 by each CalcTe and then widened outward to multiples of 10, so
    ''' the range they give always includes 0.
    ''' </summary>
    Private mTsupEstMin As Double
    Private mTsupEstMax As Double
    ''' <summary>
    ''' Sum over steps of Uest times mTsupInt, divided by 1000. It keeps its previous value when
    ''' BclimaUte is 1.
    ''' </summary>
    Private mQtot As Double
    Private mAlphaC() As Double
    ''' <summary>
    ''' Fitted absorptance. The fits never write it back into Alpha, so later CalcTe(Alpha, Eps)
    ''' calls use the stored value, not this one.
    ''' </summary>
    Private mAlphaRegr As Double
    ''' <summary>
    ''' Fit error: the square root of the summed squared residuals, divided by the step count. For
    ''' example, four residuals of 1 give sqrt(4)/4 = 0.5.
    ''' </summary>
    Private mSQregr As Double
    ''' <summary>
    ''' Set only by the two-parameter fit in CalcAlphaEpsRegr.
    ''' </summary>
    Private mEpsRegr As Double
    ''' <summary>
    ''' Mean of the per-step Rs values from CalcTe when BcalcRse is 1; otherwise it keeps its last
    ''' value.
    ''' </summary>
    Private mRseM As Double

    Default Public ReadOnly Property AlphaC(ByVal Index As Integer) As Double
        Get
            Return mAlphaC(Index)
        End Get
    End Property

    Public Property Eps() As Double
        Get
            Return mParete.SupEst.Eps
        End Get
        Set(ByVal Value As Double)
            mParete.SupEst.Eps = Value
            ' While fitting is on, only the one-parameter fit runs here, even when BcalcEps is 1,
            ' with the new emissivity held fixed.
            If Me.BcalcAlpha = 1 Then
                CalcAlphaRegr()
            Else
                CalcTe(Alpha, Eps)
            End If
        End Set
    End Property

    Public ReadOnly Property AlphaRegr() As Double
        Get
            Return mAlphaRegr
        End Get
    End Property

    Public ReadOnly Property EpsRegr() As Double
        Get
            Return mEpsRegr
        End Get
    End Property

    Public ReadOnly Property SQregr() As Double
        Get
            Return mSQregr
        End Get
    End Property

    ''' <summary>
    ''' FaEst is the factor CalcTe applies to the lagged deviation from the mean.
    ''' </summary>
    Public ReadOnly Property Fa() As Double
        Get
            Return mParete.ParInerz.FaEst
        End Get
    End Property

    Public ReadOnly Property Phi() As Double
        Get
            Return mParete.ParInerz.PhiEst
        End Get
    End Property

    Public Property Orient() As Integer
        Get
            Return mParete.Orient
        End Get
        Set(ByVal Value As Integer)
            mParete.Orient = Value
            ' Recomputes with the stored Alpha even when BcalcAlpha is 1, so any series built from
            ' the fitted absorptance is replaced.
            CalcTe(Alpha, Eps)
        End Set
    End Property

    Public Property Birr() As Byte
        Get
            Return mParete.SupEst.bIrr
        End Get
        Set(ByVal Value As Byte)
            mParete.SupEst.bIrr = Value
            CalcTe(Alpha, Eps)
        End Set
    End Property

    Public Property Alpha() As Double
        Get
            Return mParete.SupEst.Alpha
        End Get
        Set(ByVal Value As Double)
            mParete.SupEst.Alpha = Value
            CalcTe(Alpha, Eps)
        End Set
    End Property

    Public ReadOnly Property Uest() As Double
        Get
            Return mParete.Uest
        End Get
    End Property

    Public ReadOnly Property Qtot() As Double
        Get
            Return mQtot
        End Get
    End Property


    Public Property Rse() As Double
        Get
            Return mParete.RseEst
        End Get
        Set(ByVal Value As Double)
            mParete.RseEst = Value
            ' Both fits use Rse in their terms, so a new Rse reruns whichever fit matches
            ' BcalcEps.
            If mParete.CondEsterne.BcalcAlpha = 1 Then
                If mParete.CondEsterne.BcalcEps = 1 Then
                    CalcAlphaEpsRegr()
                Else
                    CalcAlphaRegr()
                End If
            Else
                CalcTe(Alpha, Eps)
            End If
        End Set
    End Property

    Public ReadOnly Property RseM() As Double
        Get
            Return mRseM
        End Get
    End Property

    Public ReadOnly Property TsupEstMin() As Double
        Get
            Return mTsupEstMin
        End Get
    End Property

    Public ReadOnly Property TsupEstMax() As Double
        Get
            Return mTsupEstMax
        End Get
    End Property

    Public ReadOnly Property TsupEst(ByVal Index As Integer) As Double
        Get
            Return mTsupEst(Index)
        End Get
    End Property

    Public ReadOnly Property TsupInt(ByVal Index As Integer) As Double
        Get
            Return mTsupInt(Index)
        End Get
    End Property

    Private Sub CalcAlphaEpsRegr()
        ' Arrays are indexed from 1. Element 0 stays zero and is left out of every sum.
        Dim t(NrStepUte) As Double
        Dim di(NrStepUte) As Double
        Dim dfte(NrStepUte) As Double

        Dim a(,), b(), cum, ris() As Double
        Dim uno, due, tre, quattro, errq As Double

        ' Wind-dependent coefficient 4 + 4·Vvent; for example, Vvent 2 gives 12.
        Dim k2 As Double = 4 + 4 * Vvent
        ' A fixed sky difference is used unless BTskyMis is 1. In that case each step uses its
        ' measured air temperature minus Tsky.
        Dim deltaTs As Double = DeltaTsky

        For I As Integer = 1 To Me.NrStepUte
            If Me.BTskyMis = 1 Then
                deltaTs = Me.TaeMis(I) - Tsky
            End If
            ' The fitted model is dfte ≈ alpha·t + eps·di at each step. With BcalcRse the balance
            ' is written in flux form, multiplied through by K2. Otherwise it is written in
            ' temperature form, scaled by the fixed Rse.
            If Me.BcalcRse = 1 Then
                t(I) = Me.Imis(I)
                di(I) = 4 * cost.sigma * (Me.TaeMis(I) - Me.TseMis(I) - Fsky() * deltaTs) * (Me.TseMis(I) - cost.zeroAss) ^ 3
                dfte(I) = k2 * (Me.TseMis(I) - Me.TaeMis(I))
            Else
                t(I) = Me.Rse * Me.Imis(I)
                di(I) = -Me.Rse * 4 * cost.sigma * Fsky() * deltaTs * (Me.TseMis(I) - cost.zeroAss) ^ 3
                dfte(I) = Me.TseMis(I) - Me.TaeMis(I)
            End If
            ' These sums build the 2×2 normal equations. uno, due and tre are Σt², Σt·di and Σdi²,
            ' and quattro and errq are the right-hand sides Σt·dfte and Σdi·dfte.
            uno = uno + t(I) ^ 2
            due = due + t(I) * di(I)
            tre = tre + di(I) ^ 2
            quattro = quattro + t(I) * dfte(I)
            errq = errq + di(I) * dfte(I)
        Next

        ReDim a(1, 1)
        ReDim b(1)
        a(0, 0) = uno
        a(0, 1) = due
        a(1, 0) = a(0, 1)
        a(1, 1) = tre
        b(0) = quattro
        b(1) = errq
        ' If t is zero at every step, for example with no irradiance, the fit is skipped and the
        ' previous results stay.
        If a(0, 0) <> 0 Then
            ' Risolvi overwrites a and b in place. The array it returns is b itself, holding alpha
            ' in element 0 and eps in element 1.
            ris = Risolvi(a, b)
            If ris IsNot Nothing Then
                mAlphaRegr = ris(0)
                mEpsRegr = ris(1)
                ' CalcTe is rerun with the fitted pair so that the residuals compare the modelled
                ' mTsupEst with the measured TseMis.
                CalcTe(mAlphaRegr, mEpsRegr)
                cum = 0
                For I As Integer = 1 To Me.NrStepUte
                    cum = cum + (mTsupEst(I) - Me.TseMis(I)) ^ 2
                Next
                mSQregr = Math.Sqrt(cum) / Me.NrStepUte
            End If
        End If

    End Sub

    ''' <summary>
    ''' Solves a symmetric positive definite system by Cholesky. The lower triangle of mat is
    ''' overwritten with L, then tn is overwritten by forward and backward substitution and
    ''' returned. Arrays are reference types, so the caller's arrays change even though they are
    ''' passed ByVal.
    ''' </summary>
    Private Function Risolvi(ByVal mat(,) As Double, ByVal tn() As Double) As Double()
        Dim n, m As Integer
        Dim cum As Double

        'decomposizione di "mat" = L*Lt

        n = tn.Length
        ' Worked example: mat [[4,2],[2,5]] gives L00 2, L10 1 and L11 sqrt(5-1) = 2. With tn
        ' [2,7], the forward pass gives [1,3] and the backward pass gives [-0.25,1.5].
        For I As Integer = 0 To n - 1

            For J As Integer = 0 To I - 1

                'calcolo l(I,J)
                cum = 0
                For K As Integer = 0 To J - 1
                    cum = cum + mat(I, K) * mat(J, K)
                Next
                ' On a zero pivot the user is asked what to do: Cancel returns Nothing, and OK
                ' carries on with the division.
                If mat(J, J) = 0 Then
                    If MessageBox.Show(J & " - " & cum, "Errore", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then
                        'eccezione
                        Return Nothing
                    End If
                End If
                mat(I, J) = (mat(I, J) - cum) / mat(J, J)
            Next
            'calcolo l(I,I)
            cum = 0
            For J As Integer = 0 To I - 1
                cum = cum + mat(I, J) * mat(I, J)
            Next
            ' A negative value under the root is reported the same way, with the same Cancel and
            ' OK choices.
            If mat(I, I) - cum < 0 Then
                If MessageBox.Show(I & "-" & cum, "Errore", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then
                    'eccezione
                    Return Nothing
                End If
            End If
            mat(I, I) = Math.Sqrt(mat(I, I) - cum)
        Next

        ' RISOLUZIONE IN AL*X = B tenendo presente che AL*Al^T*alpha = B
        ' Risolve Al*X = B'
        ' Risolve Al^T*alpha = B'
        For I As Integer = 0 To n - 1
            ' Forward pass: solves L·y = tn, writing y over tn.
            cum = 0
            For J As Integer = 0 To I - 1
                cum = cum + mat(I, J) * tn(J)
            Next
            If mat(I, I) = 0 Then
                If MessageBox.Show(I & "-" & cum, "Errore", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then
                    'eccezione
                    Return Nothing
                End If
            End If
            tn(I) = (tn(I) - cum) / mat(I, I)
        Next

        ' Backward pass: solves Lᵀ·x = y, reading Lᵀ(I,J) as mat(J,I).
        For I As Integer = n - 1 To 0 Step -1
            cum = 0
            m = I + 1
            For J As Integer = m To n - 1
                cum = cum + mat(J, I) * tn(J)
            Next
            If mat(I, I) = 0 Then
                If MessageBox.Show(I & "-" & cum, "Errore", MessageBoxButtons.OKCancel) = DialogResult.Cancel Then
                    'eccezione
                    Return Nothing
                End If
            End If
            tn(I) = (tn(I) - cum) / mat(I, I)
        Next
        Return tn

    End Function


    ''' <summary>
    ''' One-parameter fit with the emissivity held at Eps. The sky term is moved to the left side,
    ''' so di ≈ alpha·t and alpha = Σt·di / Σt². For example, t values 1 and 2 with di values 0.5
    ''' and 1 give 2.5/5 = 0.5. Unlike the two-parameter fit, this always uses the fixed Rse.
    ''' </summary>
    Private Sub CalcAlphaRegr()
        Dim t(NrStepUte) As Double
        Dim di(NrStepUte) As Double
        Dim uno, due As Double
        Dim deltaTs As Double = DeltaTsky
        For I As Integer = 1 To Me.NrStepUte
            If Me.BTskyMis = 1 Then
                deltaTs = Me.TaeMis(I) - Tsky
            End If
            t(I) = Me.Rse * Me.Imis(I)
            di(I) = Me.TseMis(I) - Me.TaeMis(I) + Me.Rse * 4 * Eps * cost.sigma * Fsky() * deltaTs * (Me.TseMis(I) - cost.zeroAss) ^ 3
            uno = uno + t(I) ^ 2
            due = due + t(I) * di(I)
        Next
        mAlphaRegr = due / uno
        CalcTe(mAlphaRegr, Eps)
        Dim sqmin As Double = 0
        For I As Integer = 1 To Me.NrStepUte
            sqmin = sqmin + (mTsupEst(I) - Me.TseMis(I)) ^ 2
        Next
        mSQregr = Math.Sqrt(sqmin) / Me.NrStepUte
    End Sub

    ''' <summary>
    ''' Takes al and ep as arguments instead of reading Alpha and Eps, so the fits can run it with
    ''' their fitted values. The results are written into the shared arrays, bounds, mRseM and
    ''' mQtot.
    ''' </summary>
    Public Sub CalcTe(ByVal al As Double, ByVal ep As Double)
        Dim deltaTs As Double
        Dim K2, te, tea, hi, tep, Rs, eirr, deltat, kint As Double
        Dim a, b, saols As Integer

        ' Convergence tolerance of the iteration, in the units of te.
        tea = 0.1
        deltaTs = Me.DeltaTsky
        kint = 0
        K2 = 4 + 4 * Vvent
        Rs = Me.Rse
        ' mRseM is accumulated only in this mode; otherwise it keeps its last value.
        If Me.BcalcRse = 1 Then
            mRseM = 0
        End If
        mTsupEstMin = 0
        mTsupEstMax = 0
        For I As Integer = 1 To Me.NrStep
            'temperatura aria "annuale"
            If Me.BclimaUte = 1 Then
                ' The source is chosen in order: measured series, then annual hourly climate, then
                ' daily climate. In both climate cases bIrr multiplies the irradiance, so a bIrr
                ' of 0 removes solar gain.
                tep = Me.TaeMis(I)
                eirr = Me.Imis(I)
            ElseIf Me.BclimaAnno = 1 Then
                tep = Prog.ClimaOra.TeOra(I)
                eirr = mParete.SupEst.bIrr * Prog.ClimaOra.RadOraOrient(I, mParete.Orient)
            Else
                tep = Prog.Clima.TempOraEst(I)
                eirr = mParete.SupEst.bIrr * Prog.Clima.IrrOra(I, mParete.Orient)
            End If

            If Me.BTskyMis = 1 Then
                deltaTs = tep - Tsky
            End If
            ' First estimate with the fixed Rse. It is final unless BPhiSky or BcalcRse calls for
            ' the iteration.
            mTsupEst(I) = tep + Me.Rse * al * eirr
            saols = 0
            If Me.BPhiSky = 1 Or Me.BcalcRse = 1 Then
                te = mTsupEst(I)
                ' Starting at 1000 makes the first Until test fail, so the loop body runs.
                deltat = 1000
                If Me.BVventOra = 1 Then
                    K2 = 4 + 4 * Prog.ClimaOra.VventOra(I)
                End If

                ' Fixed-point iteration. It stops when te changes by less than tea or after 101
                ' passes, keeping the last te either way.
                Do Until Math.Abs(te - deltat) < tea Or saols > 100
                    saols = saols + 1
                    deltat = te

                    ' Radiative coefficient linearised at the previous estimate, 4·ep·σ·T³ with T
                    ' = deltat − cost.zeroAss.
                    hi = 4 * ep * cost.sigma * (deltat - cost.zeroAss) ^ 3
                    If Me.BcalcRse = 1 Then
                        ' The resistance follows the current coefficient; for example, hi 5 and K2
                        ' 20 give Rs 1/25 = 0.04.
                        Rs = 1 / (hi + K2)
                    End If
                    te = tep + Rs * al * eirr
                    If Me.BPhiSky = 1 Then
                        ' The sky term is scaled by Fsky, which depends on the orientation.
                        te = te - Rs * hi * Fsky() * deltaTs
                    End If
                Loop
                mTsupEst(I) = te
            End If
            ' Each check widens a bound, from a start of 0, to the multiple of 10 that encloses
            ' the value: a step at 25 moves the maximum from 0 to 30.
            If mTsupEstMin > mTsupEst(I) Then
                mTsupEstMin = 10 * Math.Floor(mTsupEst(I) / 10)
            End If
            If mTsupEstMax < mTsupEst(I) Then
                mTsupEstMax = 10 * Math.Ceiling(mTsupEst(I) / 10)
            End If
            ' The same widening applies to the air temperature, and with measured climate to the
            ' measured surface temperature, so the bounds enclose all three series.
            If mTsupEstMin > tep Then
                mTsupEstMin = 10 * Math.Floor(tep / 10)
            End If
            If mTsupEstMax < tep Then
                mTsupEstMax = 10 * Math.Ceiling(tep / 10)
            End If
            If Me.BclimaUte = 1 Then
                If mTsupEstMin > Me.TseMis(I) Then
                    mTsupEstMin = 10 * Math.Floor(Me.TseMis(I) / 10)
                End If

                If mTsupEstMax < Me.TseMis(I) Then
                    mTsupEstMax = 10 * Math.Ceiling(Me.TseMis(I) / 10)
                End If

            End If
            If Me.BcalcRse = 1 Then
                mRseM += Rs
            End If
            ' kint first holds the sum over all steps and is turned into a mean below.
            kint += mTsupEst(I)
        Next

        If Me.BcalcRse = 1 Then
            mRseM /= Me.NrStep
        End If

        ' With measured climate the method ends here, so mTsupInt and mQtot keep their previous
        ' contents.
        If Me.BclimaUte = 0 Then

            ' Dividing by 24 gives the mean when NrStep is 24.
            kint /= 24
            ' The lag a is PhiEst rounded half up: 7.5 gives 8 and 7.4 gives 7.
            a = CInt(Fix(mParete.ParInerz.PhiEst))
            If mParete.ParInerz.PhiEst - a >= 0.5 Then
                a = a + 1
            End If
            mQtot = 0
            For I As Integer = 1 To Me.NrStep
                ' The lagged index wraps once; for example, I 3, a 8 and NrStep 24 give b 19.
                b = I - a
                If b < 1 Then
                    b = b + Me.NrStep
                End If
                If Me.BclimaAnno = 1 Then
                    ' For the annual climate, the single mean is replaced by a trailing 24-step
                    ' mean ending at I, wrapping past step 1 to the end of the series.
                    kint = 0
                    For J As Integer = 0 To 23
                        If I - J < 1 Then
                            kint = kint + mTsupEst(I - J + Me.NrStep)
                        Else
                            kint = kint + mTsupEst(I - J)
                        End If

                    Next
                    kint /= 24
                End If
                ' Damps the lagged deviation from the mean by FaEst; for example, mean 20, lagged
                ' value 30 and FaEst 0.2 give 22.
                mTsupInt(I) = kint + mParete.ParInerz.FaEst * (mTsupEst(b) - kint)
                mQtot += mParete.Uest * mTsupInt(I)
            Next
            mQtot /= 1000
            'CONTROLLO
            mTsupEst(0) = mTsupEst(Me.NrStep)
            ' Index 0 copies the last step, so both ends of each series agree.
            mTsupInt(0) = mTsupInt(Me.NrStep)
        End If

    End Sub

    ''' <summary>
    ''' The arrays start with their declared size of 24. They are resized to the step counts before
    ''' any computation, and the choice of computation matches the one in the BclimaUte setter.
    ''' </summary>
    Public Sub New(ByRef pa As ClsParetePan)
        mParete = pa
        ' A fit reads mTsupEst up to NrStepUte, so it is sized for that count first.
        If NrStepUte > 0 Then
            ReDim Preserve mAlphaC(NrStepUte)
            ReDim Preserve mTsupEst(NrStepUte)
        End If

        ' CalcTe runs directly unless measured climate and fitting are both on.
        If Me.BclimaUte = 0 Or Me.BcalcAlpha = 0 Then
            ReDim Preserve mTsupEst(NrStep)
            ReDim Preserve mTsupInt(NrStep)
            CalcTe(Alpha, Eps)
        Else
            If Me.BcalcEps = 1 Then
                CalcAlphaEpsRegr()
            Else
                CalcAlphaRegr()
            End If
        End If


    End Sub

    ''' <summary>
    ''' The measured-series setters, like DeltaTsky, only store the value; nothing is recomputed
    ''' until another setting changes.
    ''' </summary>
    Public Property TaeMis(ByVal Index As Integer) As Double
        Get
            Return mParete.CondEsterne.TaeMis(Index)
        End Get
        Set(ByVal Value As Double)
            mParete.CondEsterne.TaeMis(Index) = Value
        End Set
    End Property
    Public Property TseMis(ByVal Index As Integer) As Double
        Get
            Return mParete.CondEsterne.TseMis(Index)
        End Get
        Set(ByVal Value As Double)
            mParete.CondEsterne.TseMis(Index) = Value
        End Set
    End Property
    Public Property Imis(ByVal Index As Integer) As Double
        Get
            Return mParete.CondEsterne.Imis(Index)
        End Get
        Set(ByVal Value As Double)
            mParete.CondEsterne.Imis(Index) = Value
        End Set
    End Property
    ''' <summary>
    ''' Factor on the sky difference, chosen by orientation code: a negative code gives 0, codes 0
    ''' and 1 give 1, and codes above 1 give 0.5.
    ''' </summary>
    Private Function Fsky() As Double
        Dim fs As Double = 1.0#
        If mParete.Orient < 0 Then
            fs = 0
        ElseIf mParete.Orient > 1 Then
            fs = 0.5
        End If
        Return fs
    End Function
    Public Property DeltaTsky() As Double
        Get
            Return mParete.CondEsterne.DeltaTsky
        End Get
        Set(ByVal Value As Double)
            mParete.CondEsterne.DeltaTsky = Value
        End Set
    End Property

    Public Property NrStepUte() As Integer
        Get
            Return mParete.CondEsterne.NrStepUte
        End Get
        Set(ByVal Value As Integer)
            mParete.CondEsterne.NrStepUte = Value
            ' The arrays are resized before recomputing, because the loops index up to the new
            ' NrStepUte, and CalcTe up to NrStep.
            ReDim Preserve mAlphaC(NrStepUte)
            ReDim Preserve mTsupEst(Math.Max(NrStepUte, NrStep))
            If Me.BcalcAlpha = 1 Then
                If mParete.CondEsterne.BcalcEps = 1 Then
                    CalcAlphaEpsRegr()
                Else
                    CalcAlphaRegr()
                End If
            Else
                CalcTe(Alpha, Eps)
            End If
        End Set
    End Property

    Public ReadOnly Property NrStep() As Integer
        Get
            Return mParete.CondEsterne.NrStep
        End Get
    End Property

    Public Property BclimaUte() As Byte
        Get
            Return mParete.CondEsterne.BclimaUte
        End Get
        Set(ByVal Value As Byte)
            mParete.CondEsterne.BclimaUte = Value
            ' Preserve keeps the existing values while both arrays are sized to NrStep before
            ' recomputing.
            ReDim Preserve mTsupEst(NrStep)
            ReDim Preserve mTsupInt(NrStep)
            If Me.BclimaUte = 0 Or Me.BcalcAlpha = 0 Then
                CalcTe(Alpha, Eps)
            Else
                If Me.BcalcEps = 1 Then
                    CalcAlphaEpsRegr()
                Else
                    CalcAlphaRegr()
                End If
            End If
        End Set

    End Property

    Public Property BclimaAnno() As Byte
        Get
            Return mParete.CondEsterne.BclimaAnno
        End Get
        Set(ByVal Value As Byte)
            mParete.CondEsterne.BclimaAnno = Value
            ReDim Preserve mTsupEst(NrStep)
            ReDim Preserve mTsupInt(NrStep)
            ' Always recomputes through CalcTe, without rerunning a fit.
            CalcTe(Alpha, Eps)
        End Set
    End Property

    Public Property BcalcAlpha() As Byte
        Get
            Return mParete.CondEsterne.BcalcAlpha
        End Get
        Set(ByVal Value As Byte)
            mParete.CondEsterne.BcalcAlpha = Value
            ' A value of 1 runs a fit. A value of 0 recomputes with the stored Alpha and Eps, so
            ' fitted values stop being applied.
            If Me.BcalcAlpha = 1 Then
                If BcalcEps = 1 Then
                    CalcAlphaEpsRegr()
                Else
                    CalcAlphaRegr()
                End If
            Else
                CalcTe(Alpha, Eps)
            End If
        End Set
    End Property
    Public Property BcalcEps() As Byte
        Get
            Return mParete.CondEsterne.BcalcEps
        End Get
        Set(ByVal Value As Byte)
            mParete.CondEsterne.BcalcEps = Value
            ' Fitting being off takes precedence over the emissivity flag.
            If Me.BcalcAlpha = 0 Then
                CalcTe(Alpha, Eps)
            ElseIf Me.BcalcEps = 1 Then
                CalcAlphaEpsRegr()
            Else
                CalcAlphaRegr()

            End If
        End Set
    End Property

    Public Property BTskyMis() As Byte
        Get
            Return mParete.CondEsterne.BTskyMis
        End Get
        Set(ByVal Value As Byte)
            mParete.CondEsterne.BTskyMis = Value
            If Me.BcalcAlpha = 1 Then
                If Me.BcalcEps = 1 Then
                    CalcAlphaEpsRegr()
                Else
                    CalcAlphaRegr()
                End If
            Else
                CalcTe(Alpha, Eps)
            End If

        End Set
    End Property
    Public Property BPhiSky() As Byte
        Get
            Return mParete.CondEsterne.BPhiSky
        End Get
        Set(ByVal Value As Byte)
            mParete.CondEsterne.BPhiSky = Value
            ' Only CalcTe reads BPhiSky, so no fit is rerun.
            CalcTe(Alpha, Eps)
        End Set
    End Property

    Public Property Vvent() As Double
        Get
            Return mParete.CondEsterne.Vvent
        End Get
        Set(ByVal Value As Double)
            mParete.CondEsterne.Vvent = Value
            ' K2 depends on Vvent in every computation path, so the fit or CalcTe is rerun.
            If Me.BcalcAlpha = 1 Then
                If Me.BcalcEps = 1 Then
                    CalcAlphaEpsRegr()
                Else
                    CalcAlphaRegr()
                End If
            Else
                CalcTe(Alpha, Eps)
            End If

        End Set
    End Property

    Public Property Tsky() As Double
        Get
            Return mParete.CondEsterne.Tsky
        End Get
        Set(ByVal Value As Double)
            mParete.CondEsterne.Tsky = Value
            If Me.BcalcAlpha = 1 Then
                If Me.BcalcEps = 1 Then
                    CalcAlphaEpsRegr()
                Else
                    CalcAlphaRegr()
                End If
            Else
                CalcTe(Alpha, Eps)
            End If
        End Set
    End Property
    Public Property BcalcRse() As Byte
        Get
            Return mParete.CondEsterne.BcalcRse
        End Get
        Set(ByVal Value As Byte)
            mParete.CondEsterne.BcalcRse = Value
            ' BcalcRse switches the form of the two-parameter regression as well as the iteration
            ' in CalcTe.
            If Me.BcalcAlpha = 1 Then
                If Me.BcalcEps = 1 Then
                    CalcAlphaEpsRegr()
                Else
                    CalcAlphaRegr()
                End If
            Else
                CalcTe(Alpha, Eps)
            End If
        End Set
    End Property
    Public Property BVventOra() As Byte
        Get
            Return mParete.CondEsterne.BVventOra
        End Get
        Set(ByVal Value As Byte)
            mParete.CondEsterne.BVventOra = Value
            ' The hourly wind replaces Vvent only inside CalcTe, and only on the iterated branch.
            CalcTe(Alpha, Eps)
        End Set
    End Property

End Class
