' Holds a ground-contact assembly and turns its geometry and soil data into loss coefficients. The
' assembly is a floor, a list of walls, and, when mBvesp is 1, a suspended floor with wind data.
' Setters that change inputs call CalcLs. CalcLs derives perimeter, characteristic width and
' averaged depths from the walls, sets each element's D, Ub and Area, computes Ls and C, and then
' calls CalcHg to add the junctions in ponti. CalcLsRif and CalcLsClass reuse the Ub values and Hv
' left by CalcLs but swap in reference transmittances from ZenvozoRif.Urif. The Apri overloads
' fill the object from the terra and terraElem tables, or from terreno for geometry only, and the
' Salva overloads write them back using tipoPar codes -1, 0 and 1..n that Apri maps onto PavSosp,
' Pavimento and Muri.
Imports System.Collections.ObjectModel
Imports System.Data.SQLite
Imports OleDb
Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
''' <summary>
''' Muri is kept with at least one element: the constructor adds one, and each full Apri adds an
''' empty one when nothing was loaded. U, Ubw and the geometric Apri and Salva all read Muri(0)
''' directly.
''' </summary>
Public Class ClsTerra
    Public descr As String
    ''' <summary>
    ''' Set to 0 or 1 by the constructor. A value of 1 switches CalcLs, CalcLsRif, CalcLsClass and U
    ''' to the suspended-floor formulas and makes Salva write PavSosp and the wind fields. The full
    ''' Apri overloads overwrite it from the stored row.
    ''' </summary>
    Protected mBvesp As Byte
    ' elemento struttura pavimento
    Public Pavimento As ClsElemTerra
    ' elementi strutturali muri (1 = terreno, >1 = interrati), 0=spiccato
    Public Muri As Collection(Of ClsElemTerra)
    ''' <summary>
    ''' Its Area and U form Ut in CalcLs and its Chi feeds C, but only when mBvesp is 1.
    ''' </summary>
    Public PavSosp As ClsElemTerra
    Protected mTerra As ClsMateriale
    ''' <summary>
    ''' Recomputed by CalcLs as the sum of the walls' P values; nothing outside this class can set
    ''' it.
    ''' </summary>
    Protected mP As Double   'P, perimetro della pianta equivalente al terreno
    ''' <summary>
    ''' CalcLs stores the perimeter-weighted mean of the walls' Z here. CalcLsRif and CalcLsClass
    ''' multiply it back by mP to get the buried wall area.
    ''' </summary>
    Protected mZ As Double  'Z, distanza fra piano del terreno e pavimento
    ''' <summary>
    ''' Perimeter-weighted mean of the walls' H, built by CalcLs the same way as mZ.
    ''' </summary>
    Protected mH As Double
    ''' <summary>
    ''' Apri writes this field directly; only the TipoTerr setter maps it to a lambda value.
    ''' </summary>
    Protected mTipoTerr As Byte  'tipo di terreno 1-pulito 2-sporco 3-impermeabiizzato
    ''' <summary>
    ''' Fixed by the constructor at 0.8 with mBvesp 1 and 0.45 otherwise; afterwards only the Bg
    ''' property changes it.
    ''' </summary>
    Private mBg As Double         'coefficiente per Ht verso terra
    ''' <summary>
    ''' Set by CalcLs to 2 × floor area / mP, or 0 when mP is 0; it decides which floor formula is
    ''' applied.
    ''' </summary>
    Protected mB As Double   'larghezza caratteristica
    ''' <summary>
    ''' Result of CalcLs before junctions. CalcHg starts from it, and U divides it by the
    ''' suspended-floor area.
    ''' </summary>
    Protected mLs As Double    'per ponte verso terra
    ''' <summary>
    ''' Sum of area × Chi over the floor and buried walls, or over the exposed wall parts with
    ''' mBvesp 1, built alongside mLs in CalcLs.
    ''' </summary>
    Private mC As Double     'perditanza sottosuolo lineare
    ''' <summary>
    ''' Written only by CalcHV, which runs inside CalcLs, CalcLsRif and CalcLsClass in the mBvesp 1
    ''' branch; otherwise it keeps its last value.
    ''' </summary>
    Protected mHV As Double   'per ponte ventilazione
    Protected mVvent As Double     'Velocita del vento
    Protected mEps As Double       'coefficiente di assorbimento
    Protected mTipoScherm As Byte   'parametro di schermatura
    ''' <summary>
    ''' Set directly or picked from a three-entry table by the TipoScherm setter; whichever runs
    ''' last wins.
    ''' </summary>
    Protected mFw As Double          'parametro di schermatura
    ''' <summary>
    ''' CalcHg adds LunghTot × psi of each junction here to mLs to give mHg.
    ''' </summary>
    Public ponti As Collection(Of ClsGiunto)
    ''' <summary>
    ''' Public, but overwritten on every CalcHg, so a direct write lasts only until the next
    ''' recalculation.
    ''' </summary>
    Public mHg As Double        'per ponte giunto
    ''' <summary>
    ''' Written only by CalcLsRif.
    ''' </summary>
    Private mHgRif As Double     'perditanza di riferimento per sole trasmittanze
    ''' <summary>
    ''' Written only by CalcLsClass.
    ''' </summary>
    Private mHgClass As Double    'perditanza di riferimento usata dal sistema di classificazione
    Public BB As Byte = 0    'byte di comodo

    ''' <summary>
    ''' necessaria quando si copia un elemento dell'allegato base
    ''' </summary>
    ''' <returns>Nuovo elemento terra</returns>
    Public Function Clone() As ClsTerra
        ' Colleziono il clone dell'oggetto
        Clone = New ClsTerra(mBvesp)
        ' The new object is built with the same mBvesp, so its constructor already picks the
        ' matching mBg and adds one empty wall. The Clear below removes that wall before the
        ' copied walls are added.
        With Clone
            ' Duplica i membri
            .descr = descr
            ' Each element goes through its own Clone call instead of being assigned directly.
            .Pavimento = Pavimento.Clone()
            .Muri.Clear()
            For Each muro In Muri
                .Muri.Add(muro.Clone)
            Next
            .PavSosp = PavSosp.Clone()
            ' TipoTerr is assigned before Terra. The lambda its setter picks lands on the clone's
            ' default soil material and is discarded when Terra is replaced below. The source's
            ' own lambda therefore survives, including values outside the TipoTerr table.
            .TipoTerr = mTipoTerr
            .TipoScherm = mTipoScherm
            ' Fw follows TipoScherm so that the source's actual Fw overrides the tabled value the
            ' TipoScherm setter writes.
            .Fw = mFw
            .Eps = mEps
            .Vvent = mVvent
            ' Clona gli oggetti contenuti nella collezione
            .Terra = mTerra.Clone()
            ' Junctions are appended to the empty ponti collection the constructor created.
            For Each ponte In ponti
                .ponti.Add(ponte.Clone)
            Next
            ' Effettua calcoli automatici
            .CalcLs()
        End With
    End Function 'Clone


    ''' <summary>
    ''' Replacing the material does not rerun CalcLs, so D, Ub and Ls keep values from the old
    ''' lambda until another setter or Apri triggers a recalculation.
    ''' </summary>
    Public Overridable Property Terra() As ClsMateriale
        Get
            Return mTerra
        End Get
        Set(ByVal Value As ClsMateriale)
            mTerra = Value
        End Set
    End Property

    Public Property Vvent() As Double
        Get
            Return mVvent
        End Get
        Set(ByVal Value As Double)
            mVvent = Value
            ' Recalculating here makes Hv, Ls and Hg follow the new speed at once. With mBvesp 0
            ' the speed has no effect on any result.
            CalcLs()
        End Set
    End Property


    Public Property TipoTerr() As Byte
        Get
            TipoTerr = mTipoTerr
        End Get
        Set(ByVal Value As Byte)
            mTipoTerr = Value
            ' Values outside 1 to 3 store the type but keep the current lambda. For example, type
            ' 3 sets lambda 3.5 before CalcLs runs with it.
            Select Case mTipoTerr
                Case 1
                    mTerra.Lambda = 1.5
                Case 2
                    mTerra.Lambda = 2
                Case 3
                    mTerra.Lambda = 3.5
            End Select
            CalcLs()
        End Set
    End Property


    Public Property TipoScherm() As Byte
        Get
            TipoScherm = mTipoScherm
        End Get
        Set(ByVal Value As Byte)
            mTipoScherm = Value
            ' Any other code leaves mFw unchanged. Unlike the Fw setter, this path does not call
            ' CalcLs, so Hv and Ls keep the previous Fw until the next recalculation.
            Select Case mTipoScherm
                Case 0
                    mFw = 0.02
                Case 1
                    mFw = 0.05
                Case 2
                    mFw = 0.1
            End Select
        End Set
    End Property


    ''' <summary>
    ''' Value from the last CalcHV, 0 until it has run.
    ''' </summary>
    Public ReadOnly Property Hv() As Double
        Get
            Hv = mHV
        End Get
    End Property


    ''' <summary>
    ''' Sum of the walls' perimeters as of the last CalcLs.
    ''' </summary>
    Public ReadOnly Property P() As Double
        Get
            P = mP
        End Get
    End Property

    Public ReadOnly Property Z() As Double
        Get
            Z = mZ
        End Get
    End Property

    ''' <summary>
    ''' Like Vvent and Fw, a change reruns CalcLs because Eps is a factor of Hv.
    ''' </summary>
    Public Property Eps() As Double
        Get
            Eps = mEps
        End Get
        Set(ByVal Value As Double)
            mEps = Value
            CalcLs()
        End Set
    End Property

    Public Property Fw() As Double
        Get
            Fw = mFw
        End Get
        Set(ByVal Value As Double)
            mFw = Value
            CalcLs()
        End Set
    End Property


    ''' <summary>
    ''' Straight product of five inputs, so any of them at 0 gives Hv 0. Example: V 4, P 40, Eps
    ''' 0.001 and Fw 0.05 give 725 × 4 × 40 × 0.001 × 0.05 = 5.8. It uses mP from the last CalcLs,
    ''' so inside CalcLs it must run after the perimeter loop.
    ''' </summary>
    Public Sub CalcHV()

        mHV = 725 * mVvent * mP * mEps * mFw

    End Sub

    ''' <summary>
    ''' byte di attivazione elemento terreno 0-non attivo 1-attivo
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Bvesp() As Byte
        Get
            Return mBvesp
        End Get
        Set(value As Byte)
            ' Setting the flag does not recompute anything; CalcLs must run for Ls and U to switch
            ' formulas. mBg keeps the value chosen by the constructor.
            mBvesp = value
        End Set
    End Property

    ''' <summary>
    ''' perdita di calore dal pavimento 
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Ls() As Double
        Get
            Ls = mLs
        End Get
    End Property

    ''' <summary>
    ''' Area-weighted sum of the elements' Chi values from the last CalcLs.
    ''' </summary>
    Public ReadOnly Property C() As Double
        Get
            Return mC
        End Get
    End Property
    ''' <summary>
    ''' coefficiente per il calcolo della temperatura equivalente verso suolo per vespaio aerato
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Bg() As Double
        Get
            Return mBg
        End Get
        Set(ByVal value As Double)
            mBg = value
        End Set
    End Property

    ''' <summary>
    ''' Recomputes everything in a fixed order: floor U default, perimeter, characteristic width,
    ''' averages, floor D and Ub, wall Area, D and Ub, then Ls and C, then Hg. Each step reads what
    ''' the previous one wrote, so the order cannot be changed. It writes into Pavimento and every
    ''' wall, replacing any wall Area loaded or set earlier.
    ''' </summary>
    Public Overridable Sub CalcLs()
        Dim Ut As Double
        Dim Uv As Double
        Dim Ppav As Double
        'Eventuale PAF è monitorato da finestra terreno
        If Pavimento.U = 0 Then Pavimento.U = 1 / 0.21
        mP = 0 'per sicurezza
        For i = 0 To Muri.Count - 1
            mP += Muri(i).P
        Next
        ' With no wall perimeter, B is forced to 0 instead of dividing by zero. Example: floor
        ' area 100 and walls totalling P 40 give B = 2 × 100 / 40 = 5.
        If mP = 0 Then
            mB = 0
        Else
            mB = 2 * Pavimento.Area / mP
        End If
        mZ = 0
        mH = 0
        ' Thickness, Z and H are averaged with each wall's perimeter as weight. Example: walls of
        ' P 30 with Z 1 and P 10 with Z 3 give Z = (30 + 30) / 40 = 1.5.
        For i = 0 To Muri.Count - 1
            'calcola valori medi
            Ppav += Muri(i).Spess * Muri(i).P
            mZ += Muri(i).Z * Muri(i).P
            mH += Muri(i).H * Muri(i).P
        Next
        ' When mP is 0 the sums are also 0, so skipping the division leaves all three averages at
        ' 0.
        If mP > 0 Then
            Ppav = Ppav / mP
            mZ = mZ / mP
            mH = mH / mP
        End If
        'calcola trasmittanza pavimento
        Pavimento.D = Ppav + mTerra.Lambda / Pavimento.U

        ' Floor D, just computed as mean thickness plus lambda / U, is for example 0.3 + 2 / 0.5 =
        ' 4.3. When D + Z/2 is 0 both Ub formulas would divide by zero, so Ub is set to 0.
        If Pavimento.D + 0.5 * mZ = 0 Then
            Pavimento.Ub = 0
        Else
            ' The logarithmic form applies when D + Z/2 is below B, the linear one otherwise.
            ' Example with lambda 2, B 5, D 1, Z 0: 1 < 5, so Ub = 4 × ln(π·5 + 1) / (π·5 + 1) ≈ 4
            ' × 2.816 / 16.71 ≈ 0.67. With D 4.3 and Z 2, 5.3 ≥ 5, so Ub = 2 / (0.457·5 + 5.3) ≈
            ' 0.26.
            If (Pavimento.D + 0.5 * mZ) < mB Then

                Pavimento.Ub = 2 * mTerra.Lambda * (Math.Log(Math.PI * mB / (Pavimento.D + 0.5 * mZ) + 1)) / (Math.PI * B + Pavimento.D + 0.5 * mZ)
            Else
                Pavimento.Ub = mTerra.Lambda / (0.457 * mB + Pavimento.D + 0.5 * mZ)
            End If
        End If
        ' Calcolo trasmittanze muri
        For i = 0 To Muri.Count - 1
            ' Wall Area is always recomputed as perimeter times total height Z + H. Example: P 40,
            ' Z 1.5 and H 0.5 give 80.
            Muri(i).Area = Muri(i).P * (Muri(i).Z + Muri(i).H)
            ' A wall with U 0 gets D 0 and then Ub 0, which keeps lambda from being divided by
            ' zero.
            If Muri(i).U = 0 Then
                Muri(i).D = 0
            Else
                Muri(i).D = mTerra.Lambda / Muri(i).U
            End If
            ' Walls with Z 0 or U 0 get Ub 0; otherwise both formulas below divide by Z and by the
            ' wall's D.
            If Muri(i).Z = 0 Or Muri(i).U = 0 Then
                Muri(i).Ub = 0
            Else
                ' Both branches share the term ln(Z / wall D + 1) / (π Z). They differ only in the
                ' factor 1 + 0.5 × Dx / (Dx + Z), where Dx is the smaller of floor D and wall D.
                ' Example: lambda 2, Z 1, wall D 2, floor D 4.3 give Dx 2, factor ≈ 1.333, and Ub
                ' = 4 × 1.333 × ln 1.5 / π ≈ 0.69.
                If Muri(i).D >= Pavimento.D Then
                    Muri(i).Ub = 2 * mTerra.Lambda * (1 + 0.5 * Pavimento.D / (Pavimento.D + Muri(i).Z)) * Math.Log(Muri(i).Z / Muri(i).D + 1) / (Math.PI * Muri(i).Z)
                Else
                    Dim a As Double = 1 + 0.5 * Muri(i).D / (Muri(i).D + Muri(i).Z)
                    Dim bArg As Double = Muri(i).Z / Muri(i).D + 1
                    Dim cLog As Double = Math.Log(bArg)
                    Muri(i).Ub = 2 * mTerra.Lambda * (1 + 0.5 * Muri(i).D / (Muri(i).D + Muri(i).Z)) * Math.Log(Muri(i).Z / Muri(i).D + 1) / (Math.PI * Muri(i).Z)
                End If
            End If
        Next
        ' calcola Ls sui layers per NSB
        If mBvesp = 1 Then
            'Vespaio areato
            CalcHV()
            ' With mBvesp 1 the two paths are in series. Ut is the suspended floor's area × U. Uv
            ' collects the floor to ground, Hv, the buried wall parts Z × P × Ub and the exposed
            ' parts H × P × U.
            Ut = PavSosp.Area * PavSosp.U
            Uv = Pavimento.Area * Pavimento.Ub + mHV
            ' C starts from the floor area times the suspended floor's Chi, not the floor's own
            ' Chi, then adds H × P × Chi for each wall.
            mC = Pavimento.Area * PavSosp.Chi
            For i = 0 To Muri.Count - 1
                'come pavimento
                Uv = Uv + Muri(i).Z * Muri(i).P * Muri(i).Ub + Muri(i).H * Muri(i).P * Muri(i).U
                mC += Muri(i).H * Muri(i).P * Muri(i).Chi
            Next
            ' Ls is the series value Ut·Uv/(Ut+Uv); for example, Ut 50 and Uv 30 give 1500 / 80 =
            ' 18.75. If both are 0, Ls is set to 0 instead of dividing by zero.
            If (Ut + Uv) > 0 Then
                mLs = Ut * Uv / (Ut + Uv)
            Else
                mLs = 0
            End If
        Else
            'non vespaio
            mLs = Pavimento.Area * Pavimento.Ub
            mC = Pavimento.Area * Pavimento.Chi
            For i = 0 To Muri.Count - 1
                mLs += Muri(i).Z * Muri(i).P * Muri(i).Ub
                mC += Muri(i).Z * Muri(i).P * Muri(i).Chi
            Next
        End If
        'calcola contributo giunti
        CalcHg()

    End Sub

    ''' <summary>
    ''' Computes the loss with reference values ZenvozoRif.Urif(bAnno, k), where index 2 multiplies
    ''' the floor or suspended-floor area and index 1 the buried wall area Z × P. For example, Z 1.5
    ''' and P 40 give 60 m². The mBvesp 1 branch still uses the real Ub values and Hv, so CalcLs
    ''' must already have run on current data. No junction term is added.
    ''' </summary>
    Public Sub CalcLsRif(bAnno As Byte)

        ' calcola Hg rif 
        If mBvesp = 1 Then
            'Vespaio areato
            CalcHV()

            ' Only Ut switches to the reference value; Uv reuses this object's computed Ub, U and
            ' Hv.
            Dim Ut = PavSosp.Area * ZenvozoRif.Urif(bAnno, 2)
            Dim Uv As Double = Pavimento.Area * Pavimento.Ub + mHV
            For i = 0 To Muri.Count - 1
                'come pavimento
                Uv = Uv + Muri(i).Z * Muri(i).P * Muri(i).Ub + Muri(i).H * Muri(i).P * Muri(i).U
            Next
            ' Uses the same series combination and zero guard as CalcLs.
            If (Ut + Uv) > 0 Then
                mHgRif = Ut * Uv / (Ut + Uv)
            Else
                mHgRif = 0
            End If
        Else
            'non vespaio
            mHgRif = Pavimento.Area * ZenvozoRif.Urif(bAnno, 2) + Me.Z * Me.mP * ZenvozoRif.Urif(bAnno, 1)
        End If

    End Sub

    ''' <summary>
    ''' Same as CalcLsRif with the first Urif index fixed at 1, writing mHgClass instead of mHgRif;
    ''' the two results do not affect each other.
    ''' </summary>
    Public Sub CalcLsClass()
        ' calcola Hg rif 
        If mBvesp = 1 Then
            'Vespaio areato
            CalcHV()

            Dim Ut = PavSosp.Area * ZenvozoRif.Urif(1, 2)
            Dim Uv As Double = Pavimento.Area * Pavimento.Ub + mHV
            For i = 0 To Muri.Count - 1
                'come pavimento
                Uv = Uv + Muri(i).Z * Muri(i).P * Muri(i).Ub + Muri(i).H * Muri(i).P * Muri(i).U
            Next
            If (Ut + Uv) > 0 Then
                mHgClass = Ut * Uv / (Ut + Uv)
            Else
                mHgClass = 0
            End If
        Else
            'non vespaio
            mHgClass = Pavimento.Area * ZenvozoRif.Urif(1, 2) + Me.Z * Me.mP * ZenvozoRif.Urif(1, 1)
        End If


    End Sub

    ''' <summary>
    ''' Adds each junction's LunghTot × psi to mLs, so with no junctions Hg equals Ls. Example: Ls
    ''' 18.75 plus one junction of 10 m at psi 0.2 gives 20.75. It reads mLs, so it has to follow
    ''' CalcLs, which already calls it.
    ''' </summary>
    Public Sub CalcHg()
        mHg = mLs
        For Each ponte As ClsGiunto In ponti
            mHg += ponte.LunghTot * ponte.psi
        Next
    End Sub
    ''' <summary>
    ''' perdita globale elemento verso terra (compresi eventuali ponti)
    ''' </summary>
    ''' <returns>valore in W/K</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Hg() As Double
        Get
            Return mHg
        End Get
    End Property
    ''' <summary>
    ''' perdita globale elemento verso terra per ponti termici (normalmente zero)
    ''' </summary>
    ''' <returns>valore in W/K</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property HgRif() As Double
        Get
            Return mHgRif
        End Get
    End Property

    ''' <summary>
    ''' Only as current as the last CalcLsClass call, and 0 before it.
    ''' </summary>
    Public ReadOnly Property HgClass() As Double
        Get
            Return mHgClass
        End Get
    End Property
    ''' <summary>
    ''' larghezza caratteristica
    ''' </summary>
    ''' <returns>valore in metri</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property B() As Double
        Get
            Return mB
        End Get
    End Property
    ''' <summary>
    ''' trasmittanza media verso terra dell'elemento terra
    ''' </summary>
    ''' <param name="orient">solo se terreno e' utilizzato in NSB 
    ''' l'orientamento World nso dice cosa ritornare</param>
    ''' <returns>valore Ub adimensionale</returns>
    ''' <remarks></remarks>
    Default Public ReadOnly Property U(orient As Integer) As Double
        Get
            ' With mBvesp 1 it returns Ls per suspended-floor area, or 0 if that area is 0, and
            ' ignores orient; for example, Ls 18.75 over 50 m² gives 0.375. Otherwise, orient
            ' above 0 selects the first wall's Ub, and 0 or below selects the floor's.
            If mBvesp = 1 Then
                If PavSosp.Area = 0 Then
                    U = 0
                Else
                    U = mLs / PavSosp.Area
                End If
            Else
                If orient > 0 Then
                    Return Muri(0).Ub
                Else
                    Return Pavimento.Ub
                End If
            End If
        End Get
    End Property

    Public ReadOnly Property Ubf() As Double
        Get
            Return Pavimento.Ub
        End Get
    End Property


    Public ReadOnly Property Ubw() As Double
        Get
            ' Reads Muri(0) without a count check, relying on the at-least-one-wall rule kept by
            ' the constructor and the full Apri overloads.
            Return Muri(0).Ub
        End Get
    End Property

    ''' <summary>
    ''' Il costruttore 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New(ByVal bVsp As Byte)
        Pavimento = New ClsElemTerra
        Muri = New Collection(Of ClsElemTerra)
        PavSosp = New ClsElemTerra
        mTerra = New ClsMateriale
        ponti = New Collection(Of ClsGiunto)
        mBvesp = bVsp  '0-nsb 1-nsbvespa
        mTerra.cat = "TRN"
        mTerra.descr = "Terreno"
        mTerra.Lambda = 2
        mTerra.Mu = 50
        mTerra.Colore = ZenvozoGraf.Colore("TRN")
        mLs = 0
        ' mBg is chosen from mBvesp only here; changing Bvesp later leaves it as it is.
        If mBvesp = 1 Then
            mBg = 0.8
        Else
            mBg = 0.45
        End If
        ' The field is set directly, so the default lambda of 2 set above stays instead of the 1.5
        ' the TipoTerr setter maps to type 1.
        mTipoTerr = 1
        ' One empty wall is added so Muri(0) exists before any Apri, Salva or property reads it.
        ' CalcLs is not run, so mB, mLs and mHg start at 0.
        Muri.Add(New ClsElemTerra)

    End Sub



    ''' <summary>
    ''' Loads the header and elements for one ID and IDterr, trying the current layout first and an
    ''' older one if the first query fails. It ends with CalcLs, so all derived values reflect the
    ''' loaded data. Fields are written directly, not through setters, so stored lambda and Fw
    ''' values are not replaced by table values.
    ''' </summary>
    Public Overridable Sub Apri(ByRef cnn As SQLiteConnection, ByVal ID As Integer, ByVal IDterr As Integer)
        Dim m As Double
        Dim P As Double
        Dim cmd As SQLiteCommand
        Dim DR As SQLiteDataReader
        Dim bFlag As Byte = 0
        Dim S As String
        cmd = New SQLiteCommand("", cnn)
        ' The query also filters on this object's current mBvesp, so an object constructed with
        ' the other flag does not find the row.
        S = "SELECT * FROM terra WHERE ID=" & ID & " AND bVesp=" & mBvesp & " AND IDterr=" & IDterr
        cmd.CommandText = S

        Try
            ' An exception here switches to the older layout keyed on tipo, with bFlag 1. If that
            ' query fails too, the method returns before anything has been changed.
            DR = cmd.ExecuteReader
        Catch ex As Exception
            'versione vecchia con campo tipo
            bFlag = 1
            S = "SELECT * FROM terra WHERE ID=" & ID & " AND tipo =" & IDterr & " ORDER BY tipoPar"
            cmd.CommandText = S
            Try
                DR = cmd.ExecuteReader
            Catch ex0 As Exception
                Exit Sub
            End Try
        End Try

        ' Walls are cleared only after a reader was obtained; from here on, Muri holds only what
        ' the rows provide.
        Muri.Clear()
        If bFlag = 0 Then  'versione moderna con IDterr
            If DR.HasRows Then
                DR.Read()
                descr = DR("descr").ToString
                ' mBvesp is replaced from the row, and the four wind and shielding fields are read
                ' only when it is 1; otherwise they keep their previous values.
                mBvesp = CType(DR("bVesp"), Byte)
                mTipoTerr = CType(DR("tipoTerr"), Byte)
                mTerra.Lambda = CType(DR("lambda"), Double)
                If mBvesp = 1 Then
                    mTipoScherm = CType(DR("tipoScherm"), Byte)
                    mFw = CType(DR("Fw"), Double)
                    mVvent = CType(DR("V"), Double)
                    mEps = CType(DR("eps"), Double)
                End If
                ' The header reader is closed before the element query runs on the same command.
                DR.Close()
                'selezione ultima versione
                If IDterr > 0 Then
                    ' With IDterr 0, the element query takes every terraElem row of this ID
                    ' regardless of IDterr.
                    S = "SELECT * FROM terraElem WHERE ID=" & ID & " AND IDterr=" & IDterr & " ORDER BY tipoPar"
                Else
                    S = "SELECT * FROM terraElem WHERE ID=" & ID & " ORDER BY tipoPar"
                End If
                cmd.CommandText = S
                DR = cmd.ExecuteReader
                While DR.Read
                    Dim Muro As New ClsElemTerra
                    ' Rows arrive ordered by tipoPar, using the codes Salva writes: -1 for the
                    ' suspended floor, 0 for the floor, and 1, 2, … for each wall, so walls are
                    ' appended in saved order. For -1 and 0 the new object is dropped and the
                    ' existing element is loaded in place.
                    Select Case CInt(DR("tipoPar"))
                        Case -1
                            Muro = PavSosp
                        Case 0
                            Muro = Pavimento
                        Case Else
                            Muri.Add(Muro)
                    End Select
                    ' Each element reads its own columns through ClsElemTerra.Apri with the same
                    ' ID, IDterr and tipoPar.
                    Muro.Apri(cnn, ID, IDterr, CInt(DR("tipoPar")))
                End While
            End If
            ' If the header had no rows, no element query ran and Muri stays empty until the
            ' default wall is added below.
            DR.Close()
        Else
            'versione vecchia
            Try
                ' In the older layout, tipoPar 1 is the floor, 2 a wall and 3 the suspended floor;
                ' any other code fills an element that is then discarded.
                While DR.Read
                    Dim Muro As New ClsElemTerra
                    Select Case CType(DR("tipoPar"), Integer)
                        Case 1
                            Muro = Pavimento
                        Case 2
                            Muri.Add(Muro)
                        Case 3
                            Muro = PavSosp
                    End Select
                    Muro.Descr = DR("descr").ToString
                    Muro.Spess = CType(DR("spess"), Double)
                    Muro.Chi = CType(DR("chi"), Double)
                    Muro.U = CType(DR("U"), Double)
                    Muro.Area = CType(DR("area"), Double)
                    ' If P, Z or H columns are missing, lungh is used instead. A floor's lungh
                    ' becomes the first wall's perimeter, a wall's lungh its Z, and a type-3 lungh
                    ' the first wall's H; the first-wall values are applied after the loop.
                    Try
                        Muro.P = CType(DR("P"), Double)
                        Muro.Z = CType(DR("Z"), Double)
                        Muro.H = CType(DR("H"), Double)
                    Catch
                        'come fa a rimanere solo muro?
                        Select Case CType(DR("tipoPar"), Integer)
                            Case 1 'pavimento
                                P = CType(DR("lungh"), Double)
                            Case 2 'muro
                                Muro.Z = CType(DR("lungh"), Double)
                            Case 3 'palancolat
                                m = CType(DR("lungh"), Double)
                        End Select
                    End Try
                    Try
                        ' Rows without an Alpha column get 0.6, the same default the terraElem
                        ' table declares.
                        Muro.Alpha = CType(DR("Alpha"), Double)
                    Catch ex As Exception
                        Muro.Alpha = 0.6
                    End Try
                    ' Type-1 rows carry the soil type and lambda. Type-3 rows reuse the tipoTerr
                    ' and lambda columns for the shielding type and Fw.
                    If CType(DR("tipoPar"), Integer) = 1 Then
                        mTipoTerr = CType(DR("tipoTerr"), Byte)
                        mTerra.Lambda = CType(DR("lambda"), Double)
                    End If
                    If CType(DR("tipoPar"), Integer) = 3 Then
                        mTipoScherm = CType(DR("tipoTerr"), Byte)
                        mFw = CType(DR("lambda"), Double)
                        mVvent = CType(DR("V"), Double)
                        mEps = CType(DR("eps"), Double)
                    End If
                    Try
                        ' The flag comes from bVesp or, on older rows, from tipo, and the last row
                        ' read decides it.
                        mBvesp = CType(DR("bVesp"), Byte)
                    Catch ex As Exception
                        mBvesp = CType(DR("tipo"), Byte)
                    End Try
                End While
                DR.Close()
                ' P and m are set only by the lungh fallback, so a positive value means the
                ' geometry came from that column.
                If P > 0 Then
                    Muri(0).P = P
                End If
                If m > 0 Then
                    Muri(0).H = m
                End If
            Catch ex As Exception

            End Try

        End If
        ' Restores the at-least-one-wall rule before CalcLs reads the walls.
        If Muri.Count = 0 Then Muri.Add(New ClsElemTerra)
        CalcLs()
    End Sub

    ''' <summary>
    ''' Reads the header from the caller's reader, which must already be on a row. Muri is
    ''' cleared here, so only the loaded walls remain.
    ''' </summary>
    Public Overridable Sub Apri(ByRef DR As OleDbDataReader, ByRef cnn As OleDbConnection, ByVal ID As Integer, ByVal IDterr As Integer)
        Dim cmd As OleDbCommand
        Dim DRElem As OleDbDataReader
        ' Header fields follow the SQLite overload's rule: the wind and shielding values are read
        ' only when bVesp is 1.
        descr = DR("descr").ToString
        mBvesp = CType(DR("bVesp"), Byte)
        mTipoTerr = CType(DR("tipoTerr"), Byte)
        mTerra.Lambda = CType(DR("lambda"), Double)
        If mBvesp = 1 Then
            mTipoScherm = CType(DR("tipoScherm"), Byte)
            mFw = CType(DR("Fw"), Double)
            mVvent = CType(DR("V"), Double)
            mEps = CType(DR("eps"), Double)
        End If
        ' A new command on the same connection runs the element query. DR is not closed here and
        ' stays the caller's to close.
        cmd = New OleDbCommand("", cnn)
        'selezione ultima versione
        If IDterr > 0 Then
            cmd.CommandText = "SELECT * FROM terraElem WHERE ID=" & ID & " AND IDterr=" & IDterr & " ORDER BY tipoPar"
        Else
            cmd.CommandText = "SELECT * FROM terraElem WHERE ID=" & ID & " ORDER BY tipoPar"
        End If
        DRElem = cmd.ExecuteReader
        Muri.Clear()
        While DRElem.Read
            Dim Muro As New ClsElemTerra
            ' Uses the same tipoPar mapping as the SQLite overload: -1 loads PavSosp, 0 loads
            ' Pavimento, and any other code appends a wall in order.
            Select Case CInt(DRElem("tipoPar"))
                Case -1
                    Muro = PavSosp
                Case 0
                    Muro = Pavimento
                Case Else
                    Muri.Add(Muro)
            End Select
            Muro.Apri(cnn, ID, IDterr, CInt(DRElem("tipoPar")))
        End While
        DRElem.Close()
        If Muri.Count = 0 Then Muri.Add(New ClsElemTerra)
        CalcLs()
        ' Only the command is disposed here; DRElem was closed above.
        cmd.Dispose()
    End Sub

    ''' <summary>
    ''' apre solo la parte geometrica
    ''' </summary>
    ''' <param name="cnn">la connessione sqlite</param>
    ''' <param name="ID">identificativo riferito al ponte</param>
    ''' <remarks></remarks>
    Public Sub Apri(ByRef cnn As SQLiteConnection, ByVal ID As Integer)
        Dim cmd As SQLiteCommand
        Dim dr As SQLiteDataReader = Nothing
        Dim B As Double
        Dim L As Double
        ' Reads only the first terreno row for this IDponte; if there is none, nothing changes.
        cmd = New SQLiteCommand("SELECT * FROM terreno WHERE IDponte=" & ID, cnn)
        Try
            dr = cmd.ExecuteReader
            If dr.HasRows Then
                dr.Read()
                ' mTerra.ID is taken from the row so the geometric Salva writes the same IDterr
                ' back.
                mTerra.ID = CType(dr("IDterr"), Integer)
                Try
                    'ora nelle tabelle
                    Pavimento.Area = CType(dr("area"), Double)
                    ' Area goes to the floor and perimeter to the first wall; other walls are not
                    ' touched.
                    Muri(0).P = CType(dr("perimetro"), Double)
                Catch ex As Exception
                    'ma in passato si mettevano i 2 cateti
                    B = CType(dr("largh"), Double)
                    L = CType(dr("lungh"), Double)
                    ' Rectangle from the two sides: for example, 8 by 5 gives area 40 and
                    ' perimeter 2 × (5 + 8) = 26.
                    Pavimento.Area = L * B
                    Muri(0).P = 2 * (L + B)
                End Try
                'ora fissi
                mTerra.cat = "TRN"
                mTerra.descr = "Terreno"
                mTerra.Colore = ZenvozoGraf.Colore("TRN")
                ' Lambda and mu come from the row, while category, description and colour are
                ' reset to the fixed soil values. CalcLs is not called, so B, Ub and Ls stay as
                ' before until the caller runs it.
                mTerra.Lambda = CType(dr("lambda"), Double)
                mTerra.Mu = CType(dr("mu"), Double)
                dr.Close()
            End If
        Catch ex As Exception
        Finally
            ' Any failure, including a missing column in the fallback, is swallowed; the Finally
            ' only closes a reader that is still open.
            If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
        End Try
    End Sub

    ''' <summary>
    ''' apre solo la parte geometrica
    ''' </summary>
    ''' <param name="cnn">la connessione OleDB</param>
    ''' <param name="ID">identificativo riferito al ponte</param>
    ''' <remarks></remarks>
    Public Sub Apri(ByRef cnn As OleDbConnection, ByVal ID As Integer)
        Dim cmd As OleDbCommand
        Dim dr As OleDbDataReader = Nothing
        Dim B As Double
        Dim L As Double
        ' Works like the SQLite geometric overload, except that Read is called directly and
        ' tipoTerr is also read. The terreno table created by CreaTabellaGF has no tipoTerr
        ' column.
        cmd = New OleDbCommand("SELECT * FROM terreno WHERE IDponte = " & ID, cnn)
        Try
            dr = cmd.ExecuteReader
            If dr IsNot Nothing Then
                If Not dr.IsClosed AndAlso dr.Read() Then
                    mTerra.ID = CType(dr("IDterr"), Integer)
                    Try
                        'ora nelle tabelle
                        Pavimento.Area = CType(dr("area"), Double)
                        Muri(0).P = CType(dr("perimetro"), Double)
                    Catch ex As Exception
                        'ma in passato si mettevano i 2 cateti
                        B = CType(dr("largh"), Double)
                        L = CType(dr("lungh"), Double)
                        Pavimento.Area = L * B
                        Muri(0).P = 2 * (L + B)

                    End Try
                    'ora fissi
                    mTerra.cat = "TRN"
                    mTerra.descr = "Terreno"
                    mTerra.Colore = ZenvozoGraf.Colore("TRN")
                    ' mTipoTerr is stored without the setter, so lambda remains the stored value
                    ' read on the next line.
                    mTipoTerr = CType(dr("tipoTerr"), Byte)
                    mTerra.Lambda = CType(dr("lambda"), Double)
                    mTerra.Mu = CType(dr("mu"), Double)
                    dr.Close()
                End If
            End If
        Catch ex As Exception
        Finally
            If dr IsNot Nothing AndAlso Not dr.IsClosed Then dr.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Apertura valida solo per OLEDB
    ''' </summary>
    ''' <param name="cnn">Connessione OleDB</param>
    ''' <param name="ID">Identificativo del ponte cui appartiene il terreno</param>
    ''' <param name="IDterr">Id del tipo di terreno</param>
    ''' <remarks></remarks>
    Public Overridable Sub Apri(ByRef cnn As OleDbConnection, ByVal ID As Integer, ByVal IDterr As Integer)
        Dim m As Double
        Dim P As Double
        Dim cmd As OleDbCommand
        Dim DR As OleDbDataReader
        Dim bFlag As Byte = 0
        cmd = New OleDbCommand("", cnn)
        ' Unlike the SQLite overload, the first query does not filter on bVesp, so the row found
        ' can switch this object to either flag.
        cmd.CommandText = "SELECT * FROM terra WHERE ID=" & ID & " AND IDterr=" & IDterr

        Try
            DR = cmd.ExecuteReader
        Catch ex As Exception
            'versione vecchia con campo tipo
            bFlag = 1
            cmd.CommandText = "SELECT * FROM terra WHERE ID=" & ID & " AND tipo =" & IDterr & " ORDER BY tipoPar"
            Try
                DR = cmd.ExecuteReader
            Catch ex0 As Exception
                Exit Sub
            End Try
        End Try

        ' From here the logic mirrors the SQLite overload: clear walls, read the header, and load
        ' elements by tipoPar, or take the older layout with its lungh and Alpha fallbacks.
        Muri.Clear()
        If bFlag = 0 Then  'versione moderna con IDterr
            If DR.HasRows Then
                DR.Read()

                descr = DR("descr").ToString

                mBvesp = CType(DR("bVesp"), Byte)
                mTipoTerr = CType(DR("tipoTerr"), Byte)
                mTerra.Lambda = CType(DR("lambda"), Double)
                If mBvesp = 1 Then
                    mTipoScherm = CType(DR("tipoScherm"), Byte)
                    mFw = CType(DR("Fw"), Double)
                    mVvent = CType(DR("V"), Double)
                    mEps = CType(DR("eps"), Double)
                End If
                DR.Close()
                'selezione ultima versione
                If IDterr > 0 Then
                    cmd.CommandText = "SELECT * FROM terraElem WHERE ID=" & ID & " AND IDterr=" & IDterr & " ORDER BY tipoPar"
                Else
                    cmd.CommandText = "SELECT * FROM terraElem WHERE ID=" & ID & " ORDER BY tipoPar"
                End If
                DR = cmd.ExecuteReader
                While DR.Read
                    Dim muro As New ClsElemTerra
                    Select Case CInt(DR("tipoPar"))
                        Case -1
                            muro = PavSosp
                        Case 0
                            muro = Pavimento
                        Case Else
                            Muri.Add(muro)
                    End Select
                    muro.Apri(cnn, ID, IDterr, CInt(DR("tipoPar")))
                End While
            End If
            DR.Close()
        Else
            'versione vecchia
            Try
                While DR.Read
                    Dim muro As New ClsElemTerra
                    Select Case CType(DR("tipoPar"), Integer)
                        Case 1
                            muro = Pavimento
                        Case 2
                            Muri.Add(muro)
                        Case 3
                            muro = PavSosp
                    End Select
                    muro.Descr = DR("descr").ToString
                    muro.Spess = CType(DR("spess"), Double)
                    muro.Chi = CType(DR("chi"), Double)
                    muro.U = CType(DR("U"), Double)
                    muro.Area = CType(DR("area"), Double)
                    Try
                        muro.P = CType(DR("P"), Double)
                        muro.Z = CType(DR("Z"), Double)
                        muro.H = CType(DR("H"), Double)
                    Catch
                        'come fa a rimanere solo muro?
                        Select Case CType(DR("tipoPar"), Integer)
                            Case 1 'pavimento
                                P = CType(DR("lungh"), Double)
                            Case 2 'muro
                                muro.Z = CType(DR("lungh"), Double)
                            Case 3 'palancolat
                                m = CType(DR("lungh"), Double)
                        End Select

                    End Try
                    Try
                        muro.Alpha = CType(DR("Alpha"), Double)
                    Catch ex As Exception
                        muro.Alpha = 0.6
                    End Try
                    If CType(DR("tipoPar"), Integer) = 1 Then
                        mTipoTerr = CType(DR("tipoTerr"), Byte)
                        mTerra.Lambda = CType(DR("lambda"), Double)
                    End If
                    If CType(DR("tipoPar"), Integer) = 3 Then
                        mTipoScherm = CType(DR("tipoTerr"), Byte)
                        mFw = CType(DR("lambda"), Double)
                        mVvent = CType(DR("V"), Double)
                        mEps = CType(DR("eps"), Double)
                    End If
                    Try
                        mBvesp = CType(DR("bVesp"), Byte)
                    Catch ex As Exception
                        mBvesp = CType(DR("tipo"), Byte)
                    End Try
                End While
                DR.Close()
                If P > 0 Then
                    Muri(0).P = P
                End If
                If m > 0 Then
                    Muri(0).H = m
                End If
            Catch ex As Exception

            End Try
        End If
        If Muri.Count = 0 Then Muri.Add(New ClsElemTerra)
        CalcLs()
        cmd.Dispose()


    End Sub

    ''' <summary>
    ''' salva solo la parte geometrica 
    ''' </summary>
    ''' <param name="cnn">la connessione sqlite</param>
    ''' <param name="ID">identificativo riferito al ponte</param>
    ''' <remarks></remarks>
    Public Sub Salva(ByRef cnn As SQLiteConnection, ByVal ID As Integer)
        ' Inserts a new terreno row without deleting old ones, so saving twice for one IDponte
        ' leaves two rows and the geometric Apri reads whichever comes first. Numbers pass through
        ' ZenvozoUtil.VirgPunto before going into the SQL text.
        Dim cmd As New SQLiteCommand("INSERT INTO terreno (IDponte,IDterr,lambda,mu) VALUES (" & ID & "," & Me.mTerra.ID & "," & ZenvozoUtil.VirgPunto(mTerra.Lambda.ToString) & "," & ZenvozoUtil.VirgPunto(mTerra.Mu.ToString) & ")", cnn)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' Only a missing table is handled: CreaTabellaGF creates terreno and the insert is
            ' retried once, ignoring a second failure. Other insert errors are dropped.
            If ex.Message Like "*no such table*" Then
                CreaTabellaGF(cnn)
                Try
                    cmd.ExecuteNonQuery()
                Catch
                End Try
            End If
        End Try
        'ora Area e Perimetro
        Try
            ' Area and perimetro are written by a separate UPDATE so that tables lacking those
            ' columns can be migrated below.
            cmd.CommandText = "UPDATE terreno SET area=" & ZenvozoUtil.VirgPunto(Pavimento.Area.ToString) & ", perimetro=" & ZenvozoUtil.VirgPunto(Muri(0).P.ToString) & " WHERE IDponte=" & ID
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' Migration path: add both columns, zero them on every row, then repeat the update for
            ' this IDponte. These statements are not guarded, so a failure here reaches the
            ' caller.
            cmd.CommandText = "ALTER TABLE terreno ADD area DOUBLE DEFAULT 0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE terreno ADD perimetro DOUBLE DEFAULT 0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE terreno SET area=0, perimetro=0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE terreno SET area=" & ZenvozoUtil.VirgPunto(Pavimento.Area.ToString) & ", perimetro=" & ZenvozoUtil.VirgPunto(Muri(0).P.ToString) & " WHERE IDponte=" & ID
            cmd.ExecuteNonQuery()
        End Try

    End Sub

    Public Sub Salva(ByRef cnn As SQLiteConnection, ByVal ID As Integer, ByVal IDterr As Integer)
        Dim cmd As New SQLiteCommand(cnn)
        ' With IDterr 0, old header rows are matched by ID and bVesp; otherwise they are matched
        ' by ID and IDterr.
        If IDterr = 0 Then
            cmd.CommandText = "DELETE FROM terra WHERE ID=" & ID & " AND bVesp=" & mBvesp
        Else
            cmd.CommandText = "DELETE FROM terra WHERE ID=" & ID & " AND IDterr =" & IDterr
        End If
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' A missing table leads to CreaTabella, which creates both terra and terraElem. Other
            ' errors are shown in a message box and saving continues.
            If ex.Message Like "*bVesp*" Then
                cmd.CommandText = "DELETE FROM terra WHERE ID=" & ID & " AND tipo=" & mBvesp
            ElseIf ex.Message Like "*no such table*" Then
                CreaTabella(cnn)
            Else
                MessageBox.Show(ex.Message)
            End If
        End Try
        ' The header row always carries the core fields; errors on this insert are ignored.
        Try
            cmd.CommandText = "INSERT INTO terra (ID,IDterr,bVesp,descr,tipoTerr,lambda) VALUES (" & ID & "," & IDterr & "," & mBvesp & ",'" & ZenvozoUtil.Apo2(descr) & "'," & mTipoTerr & "," & ZenvozoUtil.VirgPunto(mTerra.Lambda.ToString) & ")"
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            'non serve perche' e sentinella
        End Try

        ' Wind, absorption and shielding are written only when mBvesp is 1, as UPDATEs on the row
        ' just inserted. If the tipoScherm/Fw update fails, both columns are added, zeroed on all
        ' rows and the update is repeated.
        If mBvesp = 1 Then
            Try
                cmd.CommandText = "UPDATE terra Set V=" & ZenvozoUtil.VirgPunto(mVvent.ToString) & ", eps=" & ZenvozoUtil.VirgPunto(mEps.ToString) & " WHERE ID=" & ID & " And IDterr=" & IDterr
                cmd.ExecuteNonQuery()
            Catch
            End Try
            Try
                cmd.CommandText = "UPDATE terra SET tipoScherm=" & mTipoScherm & ", Fw=" & ZenvozoUtil.VirgPunto(mFw.ToString) & " WHERE  ID=" & ID & " AND IDterr=" & IDterr
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                cmd.CommandText = "ALTER TABLE terra ADD tipoScherm TINYINT DEFAULT 0"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "ALTER TABLE terra ADD Fw DOUBLE DEFAULT 0"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE terra SET tipoScherm=0, Fw=0"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE terra SET tipoScherm=" & mTipoScherm & ", Fw=" & ZenvozoUtil.VirgPunto(mFw.ToString) & " WHERE  ID=" & ID & " AND IDterr=" & IDterr
                cmd.ExecuteNonQuery()
            End Try
        End If

        ' Elements are saved with the tipoPar codes Apri expects: 0 for the floor, 1..n for the
        ' walls in list order, and -1 for the suspended floor, only when mBvesp is 1.
        Pavimento.Salva(cnn, ID, IDterr, 0)

        Dim j As Integer = Muri.Count
        For i = 1 To j
            Muri(i - 1).Salva(cnn, ID, IDterr, i)
        Next
        If mBvesp = 1 Then
            PavSosp.Salva(cnn, ID, IDterr, -1)
        End If

    End Sub

    ''' <summary>
    ''' Follows the SQLite overload's sequence, with IDterr optional and defaulting to 0. A failed
    ''' delete leads to a CreaTabella attempt, and any error from that attempt is ignored.
    ''' </summary>
    Public Sub Salva(ByRef cnn As OleDbConnection, ByVal ID As Integer, Optional ByVal IDterr As Integer = 0)
        Dim cmd As OleDbCommand
        cmd = New OleDbCommand("", cnn)

        If IDterr = 0 Then
            cmd.CommandText = "DELETE FROM terra WHERE ID=" & ID & " AND bVesp=" & mBvesp
        Else
            cmd.CommandText = "DELETE FROM terra WHERE ID=" & ID & " AND IDterr =" & IDterr
        End If
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Try
                CreaTabella(cnn)
            Catch
            End Try
        End Try
        Try
            cmd.CommandText = "INSERT INTO terra (ID,IDterr,bVesp,descr,tipoTerr,lambda) VALUES (" & ID & "," & IDterr & "," & mBvesp & ",'" & ZenvozoUtil.Apo2(descr) & "'," & mTipoTerr & "," & ZenvozoUtil.VirgPunto(mTerra.Lambda.ToString) & ")"
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            'non serve
        End Try
        If mBvesp = 1 Then
            ' The V/eps update is not inside a Try here, so a failure reaches the caller.
            cmd.CommandText = "UPDATE terra Set V=" & ZenvozoUtil.VirgPunto(mVvent.ToString) & ", eps=" & ZenvozoUtil.VirgPunto(mEps.ToString) & " WHERE ID=" & ID & " And IDterr=" & IDterr
            cmd.ExecuteNonQuery()
            Try
                cmd.CommandText = "UPDATE terra SET tipoScherm=" & mTipoScherm & ", Fw=" & ZenvozoUtil.VirgPunto(mFw.ToString) & " WHERE  ID=" & ID & " AND IDterr=" & IDterr
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                cmd.CommandText = "ALTER TABLE terra ADD tipoScherm TINYINT DEFAULT 0"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "ALTER TABLE terra ADD Fw DOUBLE DEFAULT 0"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE terra SET tipoScherm=0, Fw=0"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE terra SET tipoScherm=" & mTipoScherm & ", Fw=" & ZenvozoUtil.VirgPunto(mFw.ToString) & " WHERE  ID=" & ID & " AND IDterr=" & IDterr
                cmd.ExecuteNonQuery()
            End Try
        End If

        Pavimento.Salva(cnn, ID, IDterr, 0)

        Dim j As Integer = Muri.Count
        For i = 1 To j
            Muri(i - 1).Salva(cnn, ID, IDterr, i)
        Next
        If mBvesp = 1 Then
            PavSosp.Salva(cnn, ID, IDterr, -1)
        End If

    End Sub


    ''' <summary>
    ''' Creates the terreno table used by the geometric Apri and Salva, already with area and
    ''' perimetro, so the column migration in Salva does not apply to tables made here.
    ''' </summary>
    Private Sub CreaTabellaGF(ByRef cnn As SQLiteConnection)
        Dim sCmd As String
        Dim Ris As Integer
        sCmd = "CREATE TABLE terreno (
        IDponte INTEGER DEFAULT 0,
        IDterr TINYINT DEFAULT 0,
        area DOUBLE DEFAULT 0,
        perimetro DOUBLE DEFAULT 0,
        lambda DOUBLE DEFAULT 0,
        mu DOUBLE DEFAULT 0)"
        Dim Crea As New SQLiteCommand(sCmd, cnn)
        Ris = Crea.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Creates terra and terraElem with every column the current Apri and Salva use. Exceptions
    ''' reach the caller, for instance if terra already exists.
    ''' </summary>
    Protected Sub CreaTabella(ByRef cnn As SQLiteConnection)
        Dim sCmd As String
        Dim Ris As Integer
        sCmd = "CREATE TABLE terra (
        ID INTEGER DEFAULT 0,
        IDterr INTEGER DEFAULT 0,
        bVesp TINYINT DEFAULT 0,
        descr TEXT,
        tipoTerr TINYINT DEFAULT 0,
        lambda DOUBLE DEFAULT 0,
        V DOUBLE DEFAULT 0,
        eps DOUBLE DEFAULT 0,
        tipoScherm TINYINT DEFAULT 0,
        Fw DOUBLE DEFAULT 0)"
        Dim cmd As New SQLiteCommand(sCmd, cnn)
        Ris = cmd.ExecuteNonQuery
        ' terraElem's Alpha defaults to 0.6, the value the older-layout loader also uses when the
        ' column is missing.
        sCmd = "CREATE TABLE terraElem (
        ID INTEGER DEFAULT 0,
        IDterr INTEGER DEFAULT 0,
        tipoPar INTEGER DEFAULT 0,
        descr TEXT,
        spess DOUBLE DEFAULT 0,
        chi DOUBLE DEFAULT 0,
        U DOUBLE DEFAULT 0,
        area DOUBLE DEFAULT 0,
        P DOUBLE DEFAULT 0,
        Z DOUBLE DEFAULT 0,
        H DOUBLE DEFAULT 0,
        Alpha DOUBLE DEFAULT 0.6)"
        cmd.CommandText = sCmd
        Ris = cmd.ExecuteNonQuery
    End Sub

    ''' <summary>
    ''' Uses the same schema as the SQLite version. An error creating terra is shown in a message
    ''' box and terraElem is still attempted, while an error creating terraElem reaches the caller.
    ''' </summary>
    Protected Sub CreaTabella(ByRef cnn As OleDbConnection)

        Dim sCmd As String
        Dim Ris As Integer
        sCmd = "CREATE TABLE terra (
        ID INTEGER DEFAULT 0,
        IDterr INTEGER DEFAULT 0,
        Bvesp TINYINT DEFAULT 0,
        descr TEXT,
        TipoTerr TINYINT DEFAULT 0,
        lambda DOUBLE DEFAULT 0,
        V DOUBLE DEFAULT 0,
        Eps DOUBLE DEFAULT 0,
        TipoScherm TINYINT DEFAULT 0,
        Fw DOUBLE DEFAULT 0)"
        Dim Crea As New OleDbCommand(sCmd, cnn)
        Try
            Ris = Crea.ExecuteNonQuery
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        sCmd = "CREATE TABLE terraElem (
        ID INTEGER DEFAULT 0,
        IDterr INTEGER DEFAULT 0,
        tipoPar INTEGER DEFAULT 0,
        descr TEXT,
        spess DOUBLE DEFAULT 0,
        chi DOUBLE DEFAULT 0,
        U DOUBLE DEFAULT 0,
        area DOUBLE DEFAULT 0,
        P DOUBLE DEFAULT 0,
        Z DOUBLE DEFAULT 0,
        H DOUBLE DEFAULT 0,
        Alpha DOUBLE DEFAULT 0.6)"
        Crea.CommandText = sCmd
        Ris = Crea.ExecuteNonQuery
    End Sub

End Class
