' Computes, for each month 1 to 12, the temperatures and vapour pressures on the inner and outer
' sides of a wall from a ClsClima. From these it derives the surface temperatures at 80% and 100%
' humidity, the temperature factors, the worst month and a minimum resistance. Every settable
' property stores its value and calls CalcFattTemp, which runs CalcTemp, CalcPress and CalcUr in
' that order, because pressures need the temperatures and humidities need both. The month arrays
' are shared state read back through the indexed read-only properties. Apri and Salva move the
' inputs through a condInt table over SQLite or OleDb, and hand ground data to controTerra for
' ground or veranda sides.
Imports System.Data.SQLite
Imports OleDb
Public Class ClsCondSup
    'classe per la gestione delle condiz interne e superfici conesse
    Private mClima As ClsClima
    ''' <summary>
    ''' Only loaded and saved; no calculation in the class reads it.
    ''' </summary>
    Public bDefault As Byte = 1
    ''' <summary>
    ''' Selects how indoor conditions are found: 1 uses Tint and PhiI, 0 the humidity class, 2
    ''' vapour production with air changes. CalcTemp treats every value other than 1 alike.
    ''' </summary>
    Private mTipoCalcSup As Byte = 0
    ''' <summary>
    ''' When 1, CalcFattTemp replaces the derived minimum surface temperatures with 17 and 12.6 for
    ''' every month.
    ''' </summary>
    Private mBcc As Byte = 0
    ''' <summary>
    ''' Numerator of ResMin80 and ResMin100; when no month qualifies, FrsiMax stays 0 and both
    ''' results equal this value.
    ''' </summary>
    Private ReadOnly mResInt As Double = 0.25
    ''' <summary>
    ''' Pressure excess used at 20 °C and above in mode 0, set together with mDpMax by IndClass; the
    ''' defaults match class 3.
    ''' </summary>
    Private mDpMin As Double = 100
    Private mDpMax As Double = 810
    Private mIndClass As Byte = 3
    ''' <summary>
    ''' Indoor relative humidity as a percentage, read only in mode 1.
    ''' </summary>
    Private mPhiI As Double = 65
    ''' <summary>
    ''' Vapour production, read only in mode 2 together with mVol and the air change rate.
    ''' </summary>
    Private mG As Double = 0.25
    Private mRicAria As Double = 0.3
    Private mVol As Double = 0
    ''' <summary>
    ''' When mNconst is 0 the air change rate becomes mRicAria0 + mRicAria1 * outside temperature;
    ''' otherwise mRicAria is used as a constant.
    ''' </summary>
    Private mRicAria0 As Double = 0.2
    Private mRicAria1 As Double = 0.04
    Private mNconst As Byte = 1
    ''' <summary>
    ''' Month arrays have 13 slots; every loop runs 1 to 12, so slot 0 is never written.
    ''' </summary>
    Private ReadOnly mPi(12) As Double, mPe(12) As Double, mTi(12) As Double, mTe(12) As Double
    Private mTint As Double = 20
    Private ReadOnly mURi(12) As Double, mURe(12) As Double, mPsat80(12) As Double, mTsupMin80(12) As Double, mTsupMin100(12) As Double
    Private ReadOnly mFattTemp80(12) As Double, mFattTemp100(12) As Double
    ''' <summary>
    ''' Month (1 to 12) with the largest admitted 80% factor, or 0 when no month qualifies.
    ''' </summary>
    Private mIndMese80 As Integer
    Private mFrsiMax80 As Double, mResMin80 As Double
    Private mIndMese100 As Integer
    Private mFrsiMax100 As Double, mResMin100 As Double
    ''' <summary>
    ''' Pulls a temperature from the inside value toward the climate outdoor value: 0 keeps the
    ''' inside value, 1 gives the outdoor one.
    ''' </summary>
    Private mBtr As Double
    Private mTipoAmbNrisc As Byte
    ''' <summary>
    ''' 1 means the inner temperature is reduced toward outdoors by mBtr after it is found.
    ''' </summary>
    Private mBsupI As Byte = 0
    ''' <summary>
    ''' Kind of outer side as CalcTemp handles it: 0 mirrors the inside, 1 reduced by Btr, 2 ground,
    ''' 3 veranda, 4 outdoors.
    ''' </summary>
    Private mBsupE As Byte = 4
    ''' <summary>
    ''' Only matters with mBsupE 4: 0 lowers the outdoor temperature by 2 degrees and recomputes
    ''' outdoor pressure from the climate's relative humidity.
    ''' </summary>
    Private mOrient As Integer = 1
    ''' <summary>
    ''' Its Terra.Lambda feeds the ground case, its Bvesp follows BsupE, and it is loaded and saved
    ''' only for ground or veranda sides.
    ''' </summary>
    Public controTerra As ClsTerra = New ClsTerra(0)
    Public Function Clone() As ClsCondSup
        ' Each property setter below triggers a full recomputation, and the last one runs with the
        ' copied ground object. TipoAmbNrisc is set after Btr, so when it is in range the table
        ' value replaces the copied Btr.
        Dim c As ClsCondSup = New ClsCondSup(mClima)
        With c
            'variabili private
            .Bcc = mBcc
            .TipoCalcSup = mTipoCalcSup
            .IndClass = mIndClass
            .Tint = mTint
            .PhiI = mPhiI
            .G = mG
            .Vol = mVol
            .Nconst = mNconst
            .RicAria = mRicAria
            .RicAria0 = mRicAria0
            .RicAria1 = mRicAria1
            .BsupI = mBsupI
            .BsupE = mBsupE
            .Orient = mOrient
            .Up = mUp
            .Btr = mBtr
            .TipoAmbNrisc = mTipoAmbNrisc
            'clones
            .controTerra = controTerra.Clone()
            .CalcFattTemp()
        End With
        Return c
    End Function
    Private mUp As Double
    ''' <summary>
    ''' Weight of Ti against the ground temperature when the outer side is ground; each set
    ''' recomputes everything.
    ''' </summary>
    Public Property Up() As Double
        Get
            Return mUp
        End Get
        Set(ByVal value As Double)
            mUp = value
            CalcFattTemp()
        End Set
    End Property
    Public Property TipoAmbNrisc As Byte
        Get
            Return mTipoAmbNrisc
        End Get
        Set(value As Byte)
            mTipoAmbNrisc = value
            ' Values 1 to aBtr.Length pick table entry value - 1, e.g. 2 takes aBtr(1), and
            ' setting Btr recomputes; 0 or larger values keep the current Btr.
            If mTipoAmbNrisc > 0 And mTipoAmbNrisc < ZenvozoCostanti.aBtr.Length + 1 Then
                Btr = ZenvozoCostanti.aBtr(mTipoAmbNrisc - 1)
            End If
        End Set
    End Property
    Public Property Btr As Double
        Get
            Return mBtr
        End Get
        Set(value As Double)
            mBtr = value
            CalcFattTemp()
        End Set
    End Property
    Public Property BsupI As Byte
        Get
            Return mBsupI
        End Get
        Set(ByVal value As Byte)
            mBsupI = value
            CalcFattTemp()
        End Set
    End Property
    Public Property BsupE As Byte
        Get
            Return mBsupE
        End Get
        Set(ByVal value As Byte)
            mBsupE = value
            ' Bvesp on the ground object is 1 only for a veranda, and it is set before the
            ' recomputation so that it reflects the new side.
            If mBsupE = 3 Then
                controTerra.Bvesp = 1
            Else
                controTerra.Bvesp = 0
            End If
            CalcFattTemp()
        End Set
    End Property
    Public Property Orient As Integer
        Get
            Return mOrient
        End Get
        Set(ByVal value As Integer)
            mOrient = value
            CalcFattTemp()
        End Set
    End Property
    Public Property Tint As Double
        Get
            Return mTint
        End Get
        Set(ByVal Value As Double)
            mTint = Value
            CalcFattTemp()
        End Set
    End Property
    Public Property IndClass As Byte
        Get
            Return mIndClass
        End Get
        Set(ByVal Value As Byte)
            mIndClass = Value
            ' Each class fixes the pressure excess range used in mode 0; any other value gives 0
            ' and 0, so mode 0 then adds no excess.
            Select Case mIndClass
                Case 1
                    mDpMin = 100
                    mDpMax = 270
                Case 2
                    mDpMin = 100
                    mDpMax = 640
                Case 3
                    mDpMin = 100
                    mDpMax = 810
                Case 4
                    mDpMin = 100
                    mDpMax = 1080
                Case 5
                    mDpMin = 200
                    mDpMax = 1360
                Case Else
                    mDpMin = 0
                    mDpMax = 0
            End Select
            CalcFattTemp()
        End Set
    End Property
    Public Property G As Double
        Get
            Return mG
        End Get
        Set(ByVal Value As Double)
            mG = Value
            CalcFattTemp()
        End Set
    End Property
    Public Property RicAria As Double
        Get
            Return mRicAria
        End Get
        Set(ByVal Value As Double)
            mRicAria = Value
            CalcFattTemp()
        End Set
    End Property
    Public Property TipoCalcSup As Byte
        Get
            Return mTipoCalcSup
        End Get
        Set(ByVal Value As Byte)
            mTipoCalcSup = Value
            CalcFattTemp()
        End Set
    End Property
    Public Property Vol As Double
        Get
            Return mVol
        End Get
        Set(ByVal Value As Double)
            mVol = Value
            CalcFattTemp()
        End Set
    End Property
    Public Property PhiI As Double
        Get
            Return mPhiI
        End Get
        Set(ByVal Value As Double)
            mPhiI = Value
            CalcFattTemp()
        End Set
    End Property
    ''' <summary>
    ''' With Nothing, mClima stays unset and CalcFattTemp returns at once, so every month array
    ''' stays at zero.
    ''' </summary>
    Public Sub New(ByRef cli As ClsClima)
        If cli IsNot Nothing Then mClima = cli
    End Sub
    ReadOnly Property FrsiMax80() As Double
        Get
            Return mFrsiMax80
        End Get
    End Property
    ReadOnly Property FrsiMax100() As Double
        Get
            Return mFrsiMax100
        End Get
    End Property
    ReadOnly Property IndMese80() As Integer
        Get
            Return mIndMese80
        End Get
    End Property
    ReadOnly Property IndMese100() As Integer
        Get
            Return mIndMese100
        End Get
    End Property
    ReadOnly Property ResMin80() As Double
        Get
            Return mResMin80
        End Get
    End Property
    ReadOnly Property ResMin100() As Double
        Get
            Return mResMin100
        End Get
    End Property
    ''' <summary>
    ''' Default property, so obj(j) returns Pi for month j; valid months are 1 to 12.
    ''' </summary>
    Default ReadOnly Property Pi(ByVal Index As Integer) As Double
        Get
            Return mPi(Index)
        End Get
    End Property
    Public ReadOnly Property Pe(ByVal Index As Integer) As Double
        Get
            Return mPe(Index)
        End Get
    End Property
    'aggiunto 04/07/2012 vedi bug mancanza umidita pareti nel mese di Luglio
    Public ReadOnly Property URi(ByVal Index As Integer) As Double
        Get
            Return mURi(Index)
        End Get
    End Property
    Public ReadOnly Property URe(ByVal Index As Integer) As Double
        Get
            Return mURe(Index)
        End Get
    End Property
    Public ReadOnly Property Psat80(ByVal Index As Integer) As Double
        Get
            Return mPsat80(Index)
        End Get
    End Property
    Public ReadOnly Property Ti(ByVal Index As Integer) As Double
        Get
            Return mTi(Index)
        End Get
    End Property
    Public ReadOnly Property Te(ByVal Index As Integer) As Double
        Get
            Return mTe(Index)
        End Get
    End Property
    Public Property Bcc As Byte
        Get
            Return mBcc
        End Get
        Set(value As Byte)
            mBcc = value
            CalcFattTemp()
        End Set
    End Property
    Public ReadOnly Property TsupMin80(ByVal Index As Integer) As Double
        Get
            Return mTsupMin80(Index)
        End Get
    End Property
    Public ReadOnly Property TsupMin100(ByVal Index As Integer) As Double
        Get
            Return mTsupMin100(Index)
        End Get
    End Property
    ''' <summary>
    ''' Holds 1000 or -1000 for a month where inside and outside temperatures are equal.
    ''' </summary>
    ReadOnly Property FattTemp80(ByVal Index As Integer) As Double
        Get
            Return mFattTemp80(Index)
        End Get
    End Property
    ReadOnly Property FattTemp100(ByVal Index As Integer) As Double
        Get
            Return mFattTemp100(Index)
        End Get
    End Property
    ReadOnly Property DpMin() As Double
        Get
            Return mDpMin
        End Get
    End Property
    ReadOnly Property DpMax() As Double
        Get
            Return mDpMax
        End Get
    End Property
    Private Sub CalcTemp()
        Dim j As Integer
        ' With TipoCalcSup = 1, Ti is the larger of Tint and the climate's Te. In every other mode,
        ' heated months get 20 and other months get the outdoor temperature, but never less than 18.
        If mTipoCalcSup = 1 Then
            'il caso che prevede temperatura interna nota
            'La temperatura superficiale non puo essere minore della temperatura interna
            For j = 1 To 12
                If mTint > mClima.Te(j) Then
                    mTi(j) = mTint
                Else
                    mTi(j) = mClima.Te(j)
                End If
            Next j
        Else
            'Il caso che prevde la determinaz della temperat
            'La temperatura interna dipende dalla temperatura esterna in base alla stagione
            For j = 1 To 12
                If mClima.Risc(j) > 0 Then
                    mTi(j) = 20
                Else
                    If mClima.Te(j) < 18 Then
                        mTi(j) = 18
                    Else
                        mTi(j) = mClima.Te(j)
                    End If
                End If
            Next j
        End If
        ' Applied after either mode: Ti = Te + (1 - Btr)(Ti - Te). Example: Te 5, Ti 20, Btr 0.4
        ' gives 5 + 0.6 * 15 = 14.
        If mBsupI = 1 Then
            For j = 1 To 12
                mTi(j) = mClima.Te(j) + (1 - mBtr) * (mTi(j) - mClima.Te(j))
            Next
        End If
        Select Case mBsupE
            Case 0 ' amb esterno non riscaldato
                For j = 1 To 12
                    ' Outer side takes the inner temperature, so Ti - Te is 0 every month and
                    ' CalcFattTemp falls back to its ±1000 markers.
                    mTe(j) = mTi(j)
                Next j
            Case 1 ' ambiente riscaldato
                For j = 1 To 12
                    ' Same reduction as the inner side, applied to the Ti already computed above.
                    mTe(j) = mClima.Te(j) + (1 - mBtr) * (mTi(j) - mClima.Te(j))
                Next j
            Case 2 'in contatto con il terreno
                Dim Tmese(12) As Double
                Dim Lambda As Double
                ' Each month's ground temperature averages the annual mean Tme with the previous
                ' month's outdoor temperature; January uses December.
                Tmese(1) = (mClima.Tme + mClima.Te(12)) / 2
                For j = 2 To 12
                    Tmese(j) = (mClima.Tme + mClima.Te(j - 1)) / 2
                Next j
                ' Half the ground conductivity weighs against Up. Example: Up 0.5 and Lambda 2
                ' give weight 1, so Ti 20 and Tmese 8 give (10 + 8) / 1.5 = 12.
                Lambda = controTerra.Terra.Lambda / 2
                For j = 1 To 12
                    ' When the two weights sum to 0, the ground value is used alone instead of
                    ' dividing by zero.
                    If mUp + Lambda = 0 Then
                        mTe(j) = Tmese(j)
                    Else
                        mTe(j) = (mTi(j) * mUp + Tmese(j) * Lambda) / (mUp + Lambda)
                    End If
                Next j

            Case 3 'veranda
                For j = 1 To 12
                    mTe(j) = mClima.Te(j)
                Next j
            Case 4 'ambiente esterno
                ' The lowered temperature is also the one CalcPress uses to recompute the outdoor
                ' pressure for this orientation.
                If mOrient = 0 Then
                    For j = 1 To 12
                        mTe(j) = mClima.Te(j) - 2
                    Next j
                Else
                    For j = 1 To 12
                        mTe(j) = mClima.Te(j)
                    Next j
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Needs mTi and mTe from CalcTemp. Outer pressure starts from the climate. For ground it
    ''' becomes saturation pressure at the ground temperature. Outdoors with orient 0 it becomes
    ''' climate Urel times saturation pressure at the lowered temperature.
    ''' </summary>
    Private Sub CalcPress()
        Dim j As Integer
        Dim DeltaP As Double, PressI As Double
        For j = 1 To 12
            mPe(j) = mClima.Press(j)
        Next j
        If mBsupE = 2 Then
            For j = 1 To 12
                mPe(j) = PressSat(mTe(j), 0)
            Next j
        ElseIf mBsupE = 4 And mOrient = 0 Then
            For j = 1 To 12
                mPe(j) = mClima.Urel(j) * PressSat(mTe(j), 0)
            Next j
        End If
        Select Case mTipoCalcSup
            Case 0
                Dim tTe As Double, tPe As Double
                For j = 1 To 12
                    tTe = mTe(j)
                    tPe = mPe(j)
                    ' For ground contact the excess is based on the climate outdoor temperature
                    ' and pressure, not on the ground values held in mTe and mPe.
                    If mBsupE = 2 Then
                        tTe = mClima.Te(j)
                        tPe = mClima.Press(j)
                    End If
                    ' Excess falls linearly from DpMax at 0 °C or below to DpMin at 20 °C or
                    ' above. Example, class 3 at 10 °C: 100 + 710 * 10 / 20 = 455.
                    If tTe > 0 Then
                        If tTe > 20 Then
                            DeltaP = mDpMin
                        Else
                            DeltaP = mDpMin + (mDpMax - mDpMin) * (20 - tTe) / 20
                        End If
                    Else
                        DeltaP = mDpMax
                    End If
                    mPi(j) = tPe + DeltaP
                Next j
            Case 1
                For j = 1 To 12
                    ' Saturation pressure at Ti scaled by PhiI as a percentage, 65/100 by default.
                    PressI = PressSat(mTi(j), 0)
                    mPi(j) = PressI * mPhiI / 100
                Next j
            Case 2
                Dim uRic As Double = mRicAria, tTe As Double, tPe As Double
                For j = 1 To 12
                    tTe = mTe(j)
                    tPe = mPe(j)
                    If mBsupE = 2 Then
                        tTe = mClima.Te(j)
                        tPe = mClima.Press(j)
                    End If
                    ' With Nconst 0 the rate follows the outside temperature, e.g. 0.2 + 0.04 * 5
                    ' = 0.4 at 5 °C.
                    If mNconst = 0 Then
                        uRic = mRicAria0 + mRicAria1 * tTe
                    End If
                    ' Uses the mean of Ti and outside temperature plus 273. Example: Ti 20,
                    ' outside 0, G 0.25, rate 0.3, Vol 100 gives 462 * 283 * 0.25 / 30 ≈ 1089.6. A
                    ' product of rate and volume that is not positive adds no excess.
                    If uRic * mVol > 0 Then
                        DeltaP = 462 * ((mTi(j) + tTe) / 2 + 273) * mG / (uRic * mVol)
                    Else
                        DeltaP = 0
                    End If
                    mPi(j) = tPe + DeltaP
                Next
        End Select
        ' Runs after Pi is known, so the outer side also takes the inner pressure, matching the
        ' temperature copy in CalcTemp.
        If mBsupE = 0 Then
            'in caso di amb esterno non riscaldato
            For j = 1 To 12
                mPe(j) = mPi(j)
            Next j
        End If
    End Sub
    ''' <summary>
    ''' Relative humidity as a fraction on each side: pressure over saturation pressure at that
    ''' side's temperature, capped at 1.
    ''' </summary>
    Private Sub CalcUr()
        Dim j As Integer
        For j = 1 To 12
            mURi(j) = mPi(j) / PressSat(mTi(j), 0)
            If mURi(j) > 1 Then
                mURi(j) = 1
            End If
            mURe(j) = mPe(j) / PressSat(mTe(j), 0)
            If mURe(j) > 1 Then
                mURe(j) = 1
            End If
        Next
    End Sub
    Public Property Nconst As Byte
        Get
            Return mNconst
        End Get
        Set(ByVal value As Byte)
            mNconst = value
            CalcFattTemp()
        End Set
    End Property
    Public Property RicAria0 As Double
        Get
            Return mRicAria0
        End Get
        Set(ByVal value As Double)
            mRicAria0 = value
            CalcFattTemp()
        End Set
    End Property
    Public Property RicAria1 As Double
        Get
            Return mRicAria1
        End Get
        Set(ByVal value As Double)
            mRicAria1 = value
            CalcFattTemp()
        End Set
    End Property
    ''' <summary>
    ''' Central recomputation behind every setter; the three calls must stay in this order because
    ''' each reads arrays the previous one fills.
    ''' </summary>
    Private Sub CalcFattTemp()
        Dim j As Integer
        If mClima Is Nothing Then Exit Sub
        CalcTemp()
        CalcPress()
        CalcUr()
        'calcolo fattore temperatura e classe di umidità relativa
        'al 80% e al 100%
        'Gli 80/100 sopoprtati dalla parete rappresentano
        'la soffittenza della temperatura dell'aria propria dell'aria dovuto alla
        'diffusione del vapore allinterno della parete e
        'l'unformità della superficie
        For j = 1 To 12
            'calcolo della pressione di saturazione dell'aria in corrisp della
            'temperatura superficiale dei muri considerando un rapp sup interna con
            ' temperatura ambiente che finisce col produrre 80% di umidità
            mPsat80(j) = mPi(j) / 0.8
            ' With Bcc 1 the fixed surface temperatures are used instead of the ones derived from
            ' Pi.
            If mBcc = 1 Then
                mTsupMin80(j) = 17
                mTsupMin100(j) = 12.6
            Else
                ' Psat80 = Pi / 0.8 is the saturation pressure at which indoor vapour would reach
                ' 80%. Inverting it gives the surface temperature where that happens, and
                ' inverting Pi gives the 100% one.
                mTsupMin80(j) = InvPressSat(mPsat80(j))
                mTsupMin100(j) = InvPressSat(mPi(j))
            End If
            'calcolo del rapp medio Temp
            If mTi(j) - mTe(j) = 0 Then
                'se le temperatura interna ed estern
                'sono eguali la differenza e zero quindi l
                'appross al comportamento reale della grandezza 0/0
                'Temp sup sempre maggiore della temperatura interna
                If mTsupMin80(j) > mTi(j) Then
                    mFattTemp80(j) = 1000
                Else
                    'Rapporto sempre minore zero
                    mFattTemp80(j) = -1000
                End If
                If mTsupMin100(j) > mTi(j) Then
                    mFattTemp100(j) = 1000
                Else
                    'Rapporto sempre minore zero
                    mFattTemp100(j) = -1000
                End If
            Else
                ' Temperature factor (Tsup - Te) / (Ti - Te). Example: Ti 20, Te 0 and Tsup80 12
                ' give 0.6.
                mFattTemp80(j) = (mTsupMin80(j) - mTe(j)) / (mTi(j) - mTe(j))
                mFattTemp100(j) = (mTsupMin100(j) - mTe(j)) / (mTi(j) - mTe(j))
            End If
        Next j
        'calcolo rapp min medio al 80% dei mesi classificati come freddi
        'ricerca dei max dei valori di SRmi compresi fra 0 e 1 al 80/100 %
        'La procedura precedente è stata estesa al caso del valore sup e
        'al caso 100% risultante uguale al valore di pressione minima
        mFrsiMax80 = 0
        mFrsiMax100 = 0
        mIndMese80 = 0
        mIndMese100 = 0
        For j = 1 To 12
            If mFattTemp80(j) > -1000 And mFattTemp80(j) < 1 Then
                If mFrsiMax80 < mFattTemp80(j) Then
                    mFrsiMax80 = mFattTemp80(j)
                    mIndMese80 = j
                End If
            End If
            If mFattTemp100(j) > -1000 And mFattTemp100(j) < 1 Then
                If mFrsiMax100 < mFattTemp100(j) Then
                    mFrsiMax100 = mFattTemp100(j)
                    mIndMese100 = j
                End If
            End If
        Next
        ' Example: FrsiMax 0.6 gives 0.25 / 0.4 = 0.625. Admitted factors stay below 1, so the
        ' divisor is always positive.
        mResMin80 = mResInt / (1 - mFrsiMax80)
        mResMin100 = mResInt / (1 - mFrsiMax100)
    End Sub
    ''' <summary>
    ''' ID 0 queries the whole table and uses its first row; otherwise the row with IDpar = ID. If
    ''' the query fails the object is left unchanged.
    ''' </summary>
    Public Sub Apri(ByRef cnn As SQLiteConnection, Optional ByVal ID As Integer = 0)
        Dim strSQL As String
        If ID = 0 Then
            strSQL = "SELECT * FROM condInt"
        Else
            strSQL = "SELECT * FROM condInt WHERE IDpar = " & ID
        End If
        Dim cmd As New SQLiteCommand(strSQL, cnn)
        Dim rsDati As SQLiteDataReader
        Try
            rsDati = cmd.ExecuteReader()
        Catch ex As Exception
            Exit Sub
        End Try
        rsDati.Read()
        Try
            ' Fields are written directly, without setters, so nothing is recomputed until
            ' IndClass below. A failing column ends this block: fields already read keep their new
            ' values and the rest keep their old ones.
            bDefault = CByte(rsDati.Item("bDefault"))
            mTipoCalcSup = CType(rsDati.Item("tipoCondInt"), Byte)
            mIndClass = CType(rsDati.Item("indClass"), Byte)
            mTint = CType(rsDati.Item("Tint"), Double)
            mPhiI = CType(rsDati.Item("PhiI"), Double)
            mG = CType(rsDati.Item("prodVap"), Double)
            mVol = CType(rsDati.Item("vol"), Double)
            mNconst = CByte(rsDati.Item("nCost"))
            mRicAria = CType(rsDati.Item("ricAria"), Double)
            mRicAria0 = CType(rsDati.Item("ricAria0"), Double)
            mRicAria1 = CType(rsDati.Item("ricAria1"), Double)
            ' Written directly, so the stored btr is kept instead of the table value for this
            ' type.
            mTipoAmbNrisc = CByte(rsDati.Item("tipoAmbNrisc"))
            mBtr = CType(rsDati.Item("btr"), Double)
        Catch ex As Exception
        End Try
        Try
            ' A missing Bcc keeps the current value, while missing bSupE and bSupI fall back to 4
            ' and 0.
            mBcc = CByte(rsDati.Item("Bcc"))
        Catch ex As Exception
            'default su baxtm di sicurezza
        End Try
        Try
            mBsupE = CByte(rsDati.Item("bSupE"))
        Catch ex As Exception
            mBsupE = 4 ' default su baxtm di sicurezza
        End Try
        Try
            mBsupI = CByte(rsDati.Item("bSupI"))
        Catch ex As Exception
            mBsupI = 0 ' default su baxtm di sicurezza
        End Try
        rsDati.Close()
        ' Through the setter, so the class's vapour pressure bounds follow the loaded class; it runs
        ' CalcFattTemp.
        IndClass = mIndClass
        ' Ground data is read only for ground contact or veranda sides.
        If mBsupE = 2 Or mBsupE = 3 Then controTerra.Apri(cnn, ID, 0)
    End Sub
    ''' <summary>
    ''' Same loading sequence as the SQLite overload, using OleDb objects.
    ''' </summary>
    Public Sub Apri(ByRef cnn As OleDbConnection, Optional ByVal ID As Integer = 0)
        Dim strSQL As String
        If ID = 0 Then
            strSQL = "SELECT * FROM condInt"
        Else
            strSQL = "SELECT * FROM condInt WHERE IDpar=" & ID
        End If
        Dim cmd As OleDbCommand = New OleDbCommand(strSQL, cnn)
        Dim rsDati As OleDbDataReader
        Try
            rsDati = cmd.ExecuteReader()
        Catch ex As Exception
            Exit Sub
        End Try
        rsDati.Read()
        Try
            bDefault = CByte(rsDati.Item("bDefault"))
            mTipoCalcSup = CType(rsDati.Item("tipoCondInt"), Byte)
            mIndClass = CType(rsDati.Item("indClass"), Byte)
            mTint = CType(rsDati.Item("Tint"), Double)
            mPhiI = CType(rsDati.Item("PhiI"), Double)
            mG = CType(rsDati.Item("prodVap"), Double)
            mVol = CType(rsDati.Item("vol"), Double)
            mNconst = CByte(rsDati.Item("nCost"))
            mRicAria = CType(rsDati.Item("ricAria"), Double)
            mRicAria0 = CType(rsDati.Item("ricAria0"), Double)
            mRicAria1 = CType(rsDati.Item("ricAria1"), Double)
            mTipoAmbNrisc = CByte(rsDati.Item("tipoAmbNrisc"))
            mBtr = CType(rsDati.Item("btr"), Double)
        Catch ex As Exception
            Exit Try
        End Try
        Try
            mBcc = CByte(rsDati.Item("Bcc"))
        Catch ex As Exception
            'default su baxtm di sicurezza
        End Try
        Try
            mBsupE = CByte(rsDati.Item("bSupE"))
        Catch ex As Exception
            mBsupE = 4 ' default su baxtm di sicurezza
        End Try
        Try
            mBsupI = CByte(rsDati.Item("bSupI"))
        Catch ex As Exception
            mBsupI = 0 ' default su baxtm di sicurezza
        End Try
        rsDati.Close()
        IndClass = mIndClass
        If mBsupE = 2 Or mBsupE = 3 Then controTerra.Apri(cnn, ID, 0)
    End Sub
    ''' <summary>
    ''' Replaces the row for ID by deleting, inserting the core inputs, then updating later columns.
    ''' If the delete fails the table is created, and it has no bSupE or bSupI columns.
    ''' </summary>
    Public Sub Salva(ByRef cnn As SQLiteConnection, ByVal ID As Integer)
        Dim cmd As New SQLiteCommand("DELETE FROM condInt WHERE IDpar = " & ID, cnn)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            CreaTabella(cnn)
        End Try
        ' Doubles pass through VirgPunto before being concatenated; byte codes are written as they
        ' are.
        cmd.CommandText = "INSERT INTO condInt (IDpar,bDefault, tipoCondInt, indClass, Tint, PhiI, prodVap, vol, nCost, ricAria, ricAria0, ricAria1) " &
            "VALUES (" & ID & "," & bDefault & ", " & CStr(mTipoCalcSup) & ", " & CStr(mIndClass) & ", " & VirgPunto(mTint.ToString) & ", " &
            VirgPunto(mPhiI.ToString()) & ", " & VirgPunto(mG.ToString()) & ", " &
            VirgPunto(mVol.ToString()) & ", " & CStr(mNconst) & ", " & VirgPunto(mRicAria.ToString) & ", " & VirgPunto(mRicAria0.ToString) & ", " & VirgPunto(mRicAria1.ToString) & ")"
        cmd.ExecuteNonQuery()
        ' tipoAmbNrisc and btr are written by a separate update on the row just inserted.
        cmd.CommandText = "UPDATE condInt SET tipoAmbNrisc=" & mTipoAmbNrisc & ",btr=" & VirgPunto(mBtr.ToString()) & " WHERE IDpar=" & ID
        cmd.ExecuteNonQuery()
        Try
            cmd.CommandText = "UPDATE condInt SET bSupE=" & mBsupE & ",bSupI=" & mBsupI & " WHERE IDpar=" & ID
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' When the update fails the two columns are added, every existing row gets 4 and 0,
            ' and this row's values are written again.
            cmd.CommandText = "ALTER TABLE condInt ADD bSupE TINYINT DEFAULT 4"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE condInt ADD bSupI TINYINT DEFAULT 0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE condInt SET bSupE=4,bSupI=0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE condInt SET bSupE=" & mBsupE & ",bSupI=" & mBsupI & " WHERE IDpar=" & ID
            cmd.ExecuteNonQuery()
        End Try
        Try
            cmd.CommandText = "UPDATE condInt SET Bcc=" & mBcc & " WHERE IDpar=" & ID
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' Same recovery for Bcc: add the column, set 0 on all rows, then write this row's
            ' value.
            cmd.CommandText = "ALTER TABLE condInt ADD Bcc TINYINT DEFAULT 0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE condInt SET Bcc = 0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE condInt SET Bcc = " & mBcc & " WHERE IDpar=" & ID
            cmd.ExecuteNonQuery()
        End Try
        ' Ground data is saved only for ground or veranda sides; the last argument is 1 here and 0
        ' in the OleDb overload.
        If mBsupE = 2 Or mBsupE = 3 Then controTerra.Salva(cnn, ID, 1)
    End Sub
    ''' <summary>
    ''' Same sequence as the SQLite overload, with OleDb commands; the Bcc column added on recovery
    ''' is typed BYTE here.
    ''' </summary>
    Public Sub Salva(ByRef cnn As OleDbConnection, ByVal ID As Integer)
        Dim cmd As New OleDbCommand("DELETE FROM condInt WHERE IDpar=" & ID, cnn)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            CreaTabella(cnn)
        End Try
        cmd.CommandText = "INSERT INTO condInt (IDpar,bDefault, tipoCondInt, indClass, Tint, PhiI, prodVap, vol, nCost, ricAria, ricAria0, ricAria1) " &
            "VALUES (" & ID & "," & bDefault & ", " & CStr(mTipoCalcSup) & ", " & CStr(mIndClass) & ", " & VirgPunto(mTint.ToString()) & ", " &
            VirgPunto(mPhiI.ToString()) & ", " & VirgPunto(mG.ToString()) & ", " &
            VirgPunto(mVol.ToString()) & ", " & CStr(mNconst) & ", " & VirgPunto(mRicAria.ToString) & ", " & VirgPunto(mRicAria0.ToString) & ", " & VirgPunto(mRicAria1.ToString) & ")"
        cmd.ExecuteNonQuery()
        cmd.CommandText = "UPDATE condInt SET tipoAmbNrisc=" & mTipoAmbNrisc & ",btr=" & VirgPunto(mBtr.ToString()) & " WHERE IDpar=" & ID
        cmd.ExecuteNonQuery()
        Try
            cmd.CommandText = "UPDATE condInt SET bSupE=" & mBsupE & ",bSupI=" & mBsupI & " WHERE IDpar=" & ID
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            cmd.CommandText = "ALTER TABLE condInt ADD bSupE TINYINT DEFAULT 4"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE condInt ADD bSupI TINYINT DEFAULT 0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE condInt SET bSupE=4, bSupI=0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE condInt SET bSupE=" & mBsupE & ",bSupI=" & mBsupI & " WHERE IDpar=" & ID
            cmd.ExecuteNonQuery()
        End Try
        Try
            cmd.CommandText = "UPDATE condInt SET Bcc=" & mBcc & " WHERE IDpar=" & ID
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            cmd.CommandText = "ALTER TABLE condInt ADD Bcc BYTE DEFAULT 0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE condInt SET Bcc=0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE condInt SET Bcc=" & mBcc & " WHERE IDpar=" & ID
            cmd.ExecuteNonQuery()
        End Try
        If mBsupE = 2 Or mBsupE = 3 Then controTerra.Salva(cnn, ID, 0)
    End Sub
    ''' <summary>
    ''' Creates condint with the default inputs; bSupE and bSupI are absent and are added by Salva
    ''' on its first failed update.
    ''' </summary>
    Private Sub CreaTabella(ByRef cnn As SQLiteConnection)
        Dim strSQL As String
        strSQL = "CREATE TABLE condint (
        IDpar INTEGER DEFAULT 0,
        Bcc BYTE DEFAULT 0,
        bDefault TINYINT DEFAULT 1,
        tipoCondInt TINYINT DEFAULT 0,
        IndClass TINYINT DEFAULT 3,
        Tint DOUBLE DEFAULT 20,
        PhiI DOUBLE DEFAULT 65,
        prodVap DOUBLE DEFAULT 0.25,
        Vol DOUBLE DEFAULT 0,
        nCost TINYINT DEFAULT 1,
        RicAria DOUBLE DEFAULT 0.3,
        RicAria0 DOUBLE DEFAULT 0.2,
        RicAria1 DOUBLE DEFAULT 0.04,
        TipoAmbNrisc TINYINT DEFAULT 0,
        btr DOUBLE DEFAULT 1)"
        Dim cmd As New SQLiteCommand(strSQL, cnn)
        cmd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' OleDb form of the same table, using BYTE instead of TINYINT for the small codes.
    ''' </summary>
    Private Sub CreaTabella(ByRef cnn As OleDbConnection)
        Dim strSQL As String
        strSQL = "CREATE TABLE condint (
        IDpar INTEGER DEFAULT 0,
        Bcc BYTE DEFAULT 0,
        bDefault BYTE DEFAULT 1,
        tipoCondInt BYTE DEFAULT 0,
        indClass BYTE DEFAULT 3,
        Tint DOUBLE DEFAULT 20,
        PhiI DOUBLE DEFAULT 65,
        prodVap DOUBLE DEFAULT 0.25,
        vol DOUBLE DEFAULT 0,
        nCost BYTE DEFAULT 1,
        ricAria DOUBLE DEFAULT 0.3,
        ricAria0 DOUBLE DEFAULT 0.2,
        ricAria1 DOUBLE DEFAULT 0.04,
        tipoAmbNrisc BYTE DEFAULT 0,
        btr DOUBLE DEFAULT 1)"
        Dim cmd As New OleDbCommand(strSQL, cnn)
        cmd.ExecuteNonQuery()
    End Sub
End Class
