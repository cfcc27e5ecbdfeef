' Holds the thermal properties of one material layer and keeps its derived values in step with
' them. The setters of the constructive parameters (Spess, Lambda, Rho, C, Orient, EpsEst, EpsInt,
' Vent) recompute the values that depend on them through ModSpess, ResInterc, CalcMatr and CalcNd:
' resistance, surface mass, heat capacity, node count and the complex periodic transfer matrices.
' The categories "INA" and "LZR" take their resistance from ResInterc, which combines a radiative
' and a convective coefficient, instead of thickness over conductivity. Apri loads a row from a
' SQLite or OleDb materiali table by driving those same setters, so cat must be known before the
' numeric fields are read. Salva writes the object back and adds missing optional columns as it
' goes, while the sdvar table holds the ur/sd curve that SdVar reads when Mu is -1.
Imports System.Data.SQLite

Public Class ClsMateriale
    Public cat As String = ""
    Public descr As String = ""
    Public descrMulti As String = ""
    Public pdfscheda As String = ""
    ''' <summary>
    ''' Set to 1 by Salva when azienda was empty and is replaced with "UTE".
    ''' </summary>
    Public bUte As Byte
    Public azienda As String
    '------------------------------------------------------------------------------------------
    'attributi getset
    Protected mSpess As Double  'm
    Protected mB As Double  'm       
    Protected mMassaSup As Double 'kg/m2
    ''' <summary>
    ''' Spess/Lambda for ordinary materials, or the ResInterc result at 10 for the "INA"/"LZR"
    ''' categories, where CalcMatr reads it.
    ''' </summary>
    Dim mRes As Double 'm2.°C/W
    Dim mSpEq As Double 'm
    Protected mLambda As Double ' W/m.°C
    Protected mRho As Double   'kg/m3
    Protected mMu As Double, mC As Double ' J/kg.°C

    Dim mDiff As Double ' m2/s
    Dim mChi As Double  ' kJ/m2.°C
    ''' <summary>
    ''' Set by CalcNd; 0 when the thickness is zero.
    ''' </summary>
    Dim mNd As Integer
    Dim P As Double
    ''' <summary>
    ''' Also exposed read-only through Matr; CalcMatr overwrites its four complex entries in place
    ''' and never replaces the object.
    ''' </summary>
    Public mMatr As New ClsMatrCompl   ' matrice di calcolo
    ''' <summary>
    ''' Filled only for the "INA"/"LZR" categories, from mResEst or resDebVentEst.
    ''' </summary>
    Dim mMatrEst As New ClsMatrCompl
    ''' <summary>
    ''' Passed to ResInterc as fl, where only 0, 1 and -1 select a coefficient.
    ''' </summary>
    Protected mOrient As Int32 = 1
    Protected mVent As Byte
    Protected mEpsEst As Double = 0.9, mEpsInt As Double = 0.9
    Dim mColore As System.Drawing.Color = Drawing.Color.White
    Const rho_a = 1.139
    Const c_a As Double = 1008
    ''' <summary>
    ''' Period in seconds (one day) used by CalcMatr.
    ''' </summary>
    Const periodo As Long = 86400
    Protected mRigDin As Double, mRigDin2 As Double
    Public tipoIso As Byte
    ''' <summary>
    ''' Parallel arrays of equal length; SdVar needs ur ascending, which ApriSdVar ensures by
    ''' ordering its query. Clone copies them and Salva stores them only when Mu is -1.
    ''' </summary>
    Public ur() As Double, sd() As Double
    Public areaVent As Double
    Dim mResEst As Double
    ''' <summary>
    ''' CalcMatr uses these in place of mRes and mResEst when Vent is 1, for the internal and
    ''' external matrix respectively.
    ''' </summary>
    Public resDebVent, resDebVentEst As Double
    Public CarDina As New ClsCarDinaMat
    Public ID, nX, nY As Integer
    Public deltaX, deltaY As Double
    Dim mTcp() As Double, mCp() As Double, mCpDec() As Double, mDimVett As Integer

    '{ m mtd privati
    Private Sub CalcNd()
        Dim soglia As Double
        soglia = 0.5
        If mSpess = 0 Then
            mNd = 0
            Exit Sub
        ElseIf mRho * mC * mLambda = 0 Then
            mNd = 1
            Exit Sub
        ElseIf mRho * mC * mSpess = 0 Then
            Exit Sub
        End If
        Dim tmp As Double
        tmp = 3600 * mLambda / (mRho * mC * mSpess * mSpess)
        If tmp < 0 Then Exit Sub
        mNd = CInt(Math.Sqrt(soglia / tmp + 0.999999))
        If mNd < 1 Then mNd = 1
    End Sub
    '} 
    Public Sub Annulla()
        Me.cat = ""
        Me.descr = ""
        mLambda = 0
        mRes = 0
        mMu = 1
        mColore = Drawing.Color.White
    End Sub
    ''' <summary>
    ''' Setting RigDin2 also sets RigDin to RigDin2/Spess when both are positive; for example, 10
    ''' over 0.02 gives 500. Otherwise RigDin is left as it was.
    ''' </summary>
    Public Property RigDin2() As Double
        Get
            Return mRigDin2
        End Get
        Set(ByVal value As Double)
            mRigDin2 = value
            If mSpess > 0 And mRigDin2 > 0 Then
                mRigDin = mRigDin2 / mSpess
            End If
        End Set
    End Property
    ''' <summary>
    ''' Returns sd(0) below the first point, a ZenvozoUtil.Interp value between the two ends of the
    ''' interval that contains urel, and the last sd at or beyond the last point. With no curve
    ''' loaded it returns 0. Because 0 also marks "not found", an interpolated result of exactly 0
    ''' is replaced by the last sd too.
    ''' </summary>
    Public Function SdVar(ByVal urel As Double) As Double
        Dim i
        SdVar = 0
        If ur Is Nothing Then Exit Function
        If urel < ur(0) Then
            SdVar = sd(0)
        Else
            For i = 1 To ur.GetLength(0) - 1
                ' Intervals are half-open, so when ur is strictly ascending each urel falls in at
                ' most one interval.
                If urel >= ur(i - 1) And urel < ur(i) Then
                    SdVar = ZenvozoUtil.Interp(urel, ur(i - 1), ur(i), sd(i - 1), sd(i))
                End If
            Next
            If SdVar = 0 Then SdVar = sd(ur.GetLength(0) - 1)
        End If
    End Function
    Public ReadOnly Property ResEst As Double
        Get
            Return mResEst
        End Get
    End Property
    ''' <summary>
    ''' Default property: indexing the object itself reads or writes mTcp.
    ''' </summary>
    Default Public Property Tcp(ByVal Index As Integer) As Double
        Get
            Return mTcp(Index)
        End Get
        Set(ByVal value As Double)
            mTcp(Index) = value
        End Set
    End Property
    Public Property Cp(ByVal Index As Integer) As Double
        Get
            Return mCp(Index)
        End Get
        Set(ByVal value As Double)
            mCp(Index) = value
        End Set
    End Property
    Public Property CpDec(ByVal Index As Integer) As Double
        Get
            Return mCpDec(Index)
        End Get
        Set(ByVal value As Double)
            mCpDec(Index) = value
        End Set
    End Property
    Public ReadOnly Property DimVett As Integer
        Get
            Return mDimVett
        End Get
    End Property
    ''' <summary>
    ''' Builds the copy through the public setters, so the new object recomputes its own derived
    ''' values. Order matters. cat goes first because later setters branch on it. For the
    ''' "INA"/"LZR" categories the Lambda setter overwrites mRes with Spess/Lambda, and the later
    ''' Orient, EpsEst, EpsInt and Vent setters restore it from ResInterc. RigDin2 follows RigDin
    ''' and may replace it with RigDin2/Spess. azienda, CarDina, nX, nY, deltaX and deltaY keep the
    ''' new object's defaults.
    ''' </summary>
    Public Function Clone() As ClsMateriale
        Clone = New ClsMateriale
        With Clone
            .cat = cat
            .descr = descr
            .descrMulti = descrMulti
            .pdfscheda = pdfscheda
            .resDebVent = resDebVent
            .resDebVentEst = resDebVentEst
            .Spess = mSpess
            .B = mB
            .Lambda = mLambda
            .Rho = mRho
            .C = mC
            .Mu = mMu
            .Orient = mOrient
            .EpsEst = mEpsEst
            .EpsInt = mEpsInt
            .Vent = mVent
            .areaVent = areaVent
            .bUte = bUte
            .RigDin = mRigDin
            .RigDin2 = mRigDin2
            .tipoIso = tipoIso
            .ID = ID
            .Colore = mColore
            ' The curve is copied element by element and only when Mu is -1, so the clone never
            ' shares the source arrays.
            If mMu = -1 Then
                If Not ur Is Nothing Then
                    ReDim .ur(ur.GetLength(0) - 1)
                    ReDim .sd(ur.GetLength(0) - 1)
                    For i = 0 To ur.GetLength(0) - 1
                        .ur(i) = ur(i)
                        .sd(i) = sd(i)
                    Next
                End If
            End If
        End With
    End Function

    ''' <summary>
    ''' An empty cat forces white. Otherwise an all-zero colour (such as Color.Empty) or white is
    ''' replaced by the category colour from ZenvozoGraf.Colore, so a non-empty category keeps white
    ''' only if that call returns it.
    ''' </summary>
    Public Property Colore() As System.Drawing.Color
        Get
            Return mColore
        End Get
        Set(ByVal Value As System.Drawing.Color)
            mColore = Value
            If cat = "" Then
                mColore = Drawing.Color.White
                Exit Property
            End If
            If (mColore.A = 0 And mColore.B = 0 And mColore.G = 0 And mColore.R = 0) Or mColore = Drawing.Color.White Then
                mColore = ZenvozoGraf.Colore(cat)
            End If
        End Set
    End Property
    Public ReadOnly Property Matr() As ClsMatrCompl
        Get
            Return mMatr
        End Get
    End Property
    Public ReadOnly Property MatrEst() As ClsMatrCompl
        Get
            Return mMatrEst
        End Get
    End Property
    '{ MATRICE DI CALCOLO
    Private Sub CalcMatr()
        If cat = "INA" Or cat = "LZR" Then
            mMatr.Z11.Re = 1
            mMatr.Z11.Im = 0
            If mVent = 1 Then
                mMatr.Z12.Re = -resDebVent
            Else
                mMatr.Z12.Re = -mRes
            End If
            mMatr.Z12.Im = 0
            mMatr.Z21.Re = 0
            mMatr.Z21.Im = 0
            mMatr.Z22.Re = 1
            mMatr.Z22.Im = 0

            mMatrEst.Z11.Re = 1
            mMatrEst.Z11.Im = 0
            If mVent = 1 Then
                mMatrEst.Z12.Re = -resDebVentEst
            Else
                mMatrEst.Z12.Re = -mResEst
            End If
            mMatrEst.Z12.Im = 0
            mMatrEst.Z21.Re = 0
            mMatrEst.Z21.Im = 0
            mMatrEst.Z22.Re = 1
            mMatrEst.Z22.Im = 0
            Exit Sub
        End If
        ' If any of λ, d, c or ρ is zero the matrix keeps its previous entries, so a material
        ' whose properties are assigned one at a time gets a matrix only once all four are set.
        If mLambda = 0 Or mSpess = 0 Or mC = 0 Or mRho = 0 Then
            Exit Sub
        End If
        mDiff = mLambda / (mRho * mC)
        ' P is the thickness divided by the periodic penetration depth sqrt(λ·T/(π·ρ·c)). Example:
        ' λ=1, ρ=2000, c=1000, d=0.2 gives sqrt(π·80000/86400) ≈ 1.71.
        P = Math.Sqrt(Math.PI * mSpess * mSpess * mRho * mC / (periodo * mLambda))
        ' The entries are the homogeneous-layer expressions in cosh/sinh and cos/sin of P, with
        ' negative signs on Z12 and Z21. Z22 equals Z11 because the layer is symmetric.
        mMatr.Z11.Re = Math.Cos(P) * Ch(P)
        mMatr.Z11.Im = Math.Sin(P) * Sh(P)
        mMatr.Z12.Re = (-mSpess * (Ch(P) * Math.Sin(P) + Sh(P) * Math.Cos(P)) / (2 * P * mLambda))
        mMatr.Z12.Im = (-mSpess * (Ch(P) * Math.Sin(P) - Sh(P) * Math.Cos(P)) / (2 * P * mLambda))
        mMatr.Z21.Re = (-mLambda * P * (Sh(P) * Math.Cos(P) - Ch(P) * Math.Sin(P)) / mSpess)
        mMatr.Z21.Im = (-mLambda * P * (Sh(P) * Math.Cos(P) + Ch(P) * Math.Sin(P)) / mSpess)
        mMatr.Z22.Re = mMatr.Z11.Re
        mMatr.Z22.Im = mMatr.Z11.Im
    End Sub
    '} 
    '{ funzioni trascendenti complesse iperboliche
    Private Function Ch(ByVal x As Double) As Double
        Ch = (Math.Exp(x) + Math.Exp(-x)) / 2
    End Function
    Private Function Sh(ByVal x As Double) As Double
        Sh = (Math.Exp(x) - Math.Exp(-x)) / 2
    End Function
    '} 
    Public Property Mu As Double
        Get
            Return mMu
        End Get
        Set(ByVal Value As Double)
            mMu = Value
            mSpEq = mMu * mSpess
        End Set
    End Property
    Public ReadOnly Property Diff() As Double
        Get
            Return mDiff
        End Get
    End Property
    '{  resistenza termica singola di intercapedine
    Public Function ResInterc(ByVal T As Double, ByVal fl As Int32, ByVal v As Byte) As Double
        Dim Epsilon As Double = 1
        Dim h, tmp, ReCor, e1 As Double

        ' Epsilon stays 1 unless B is positive; for example, d=0.05 and B=0.5 give 2/(1+√1.01−0.1)
        ' ≈ 1.05.
        If mB > 0 Then Epsilon = 2 / (1 + Math.Sqrt(1 + (mSpess) ^ 2 / mB ^ 2) - mSpess / mB)
        h = 4 * ZenvozoCostanti.sigma * (T + 273) ^ 3 / (1 / mEpsEst + 1 / mEpsInt - 2 + Epsilon)

        If mSpess = 0 Then
            tmp = 0
        Else
            tmp = 0.025 / mSpess
        End If
        ' fl 0 and 1 use the fixed floors 1.95 and 1.25, and fl -1 uses 0.12·d^-0.44; any other fl
        ' leaves e1 at 0, so hc is just 0.025/d. Example: fl=1, d=0.05 gives 0.5, which is below
        ' 1.25, so hc=1.25. With d=0 and fl=-1, Log gives -infinity, e1 becomes infinite and R
        ' becomes 0.
        Select Case fl
            Case Is = 0
                e1 = 1.95
            Case Is = 1
                e1 = 1.25
            Case Is = -1
                e1 = 0.12 * Math.Exp(-0.44 * Math.Log(mSpess))
        End Select
        If tmp < e1 Then tmp = e1
        ' v=2 replaces both terms. hr uses only εi with no denominator, and hc becomes 5, 2.5 or
        ' 0.7 for fl 0, 1 or -1; any other fl keeps the hc computed above.
        If v = 2 Then
            h = mEpsInt * 4 * ZenvozoCostanti.sigma * (T + 273) ^ 3
            Select Case fl
                Case Is = 0
                    tmp = 5
                Case Is = 1
                    tmp = 2.5
                Case Is = -1
                    tmp = 0.7
            End Select
        End If
        ReCor = 1 / (tmp + h)
        If ReCor > 0 And T < 15 Then mLambda = mSpess / ReCor
        Return ReCor
    End Function
    '}

    Public Sub New()
    End Sub
    ''' <summary>
    ''' ModSpess must run before CalcMatr, because for "INA"/"LZR" CalcMatr reads the mRes and
    ''' mResEst that ModSpess has just recomputed.
    ''' </summary>
    Public Property Spess() As Double
        Get
            Return mSpess
        End Get
        Set(ByVal Value As Double)
            mSpess = Value
            ModSpess()
            CalcMatr()
            CalcNd()
        End Set
    End Property
    ''' <summary>
    ''' Recomputes mRes through ResInterc at 10 with v fixed at 0, whatever cat and Vent are, so
    ''' mLambda is rewritten as well whenever the result is positive.
    ''' </summary>
    Public Property B() As Double
        Get
            Return mB
        End Get
        Set(ByVal Value As Double)
            mB = Value
            mRes = ResInterc(10, mOrient, 0)
        End Set
    End Property

    '{ modifica spessore MALEDETTO
    Protected Sub ModSpess()
        mMassaSup = mRho * mSpess
        mSpEq = mMu * mSpess
        mChi = mRho * mC * mSpess / 1000
        If cat = "INA" Or cat = "LZR" Then
            Dim tmpI As Int32
            tmpI = mOrient
            ' Mirrors the orientation for the external resistance: 0 becomes -1, -1 becomes 0, -2
            ' becomes 1, and 1 or above is passed unchanged.
            If tmpI < 1 Then tmpI = -1 - mOrient
            mResEst = ResInterc(27, tmpI, mVent)
            mRes = ResInterc(10, mOrient, mVent)
            Exit Sub
        End If
        If mLambda > 0 Then
            mRes = mSpess / mLambda
        End If
        If mSpess > 0 And mRigDin2 > 0 Then mRigDin = mRigDin2 / mSpess
    End Sub
    '} mod spess MALEDETTO

    Public Overridable Property Lambda() As Double
        Get
            Return mLambda
        End Get
        Set(ByVal Value As Double)
            mLambda = Value
            If mLambda > 0 Then
                mRes = mSpess / mLambda
                CalcMatr()
            Else
                mRes = 0
            End If
            CalcNd()
        End Set
    End Property
    ''' <summary>
    ''' Updates surface mass and Chi from the current thickness and specific heat, then the matrix
    ''' and node count. Later Spess or C assignments repeat these updates, so assignment order only
    ''' affects intermediate states.
    ''' </summary>
    Public Property Rho() As Double
        Get
            Return mRho
        End Get
        Set(ByVal Value As Double)
            mRho = Value
            '{ questa parte deve essere inserita nelle proprieta che contengono parametri costruttivi
            mMassaSup = mRho * mSpess
            mChi = mRho * mC * mSpess / 1000
            CalcMatr()
            CalcNd()
        End Set
    End Property
    ''' <summary>
    ''' Leaves MassaSup alone, since it depends only on ρ and d.
    ''' </summary>
    Public Property C() As Double
        Get
            Return mC
        End Get
        Set(ByVal Value As Double)
            mC = Value
            '{ questa parte deve essere inserita nelle proprieta che contengono parametri costruttivi
            mChi = mRho * mC * mSpess / 1000
            CalcMatr()
            CalcNd()
        End Set
    End Property
    ''' <summary>
    ''' For "INA"/"LZR" the emissivities feed both resistances, so those are recomputed before the
    ''' matrix; EpsInt, Vent and Orient repeat the same block.
    ''' </summary>
    Public Property EpsEst As Double
        Get
            Return mEpsEst
        End Get
        Set(ByVal Value As Double)
            mEpsEst = Value
            If cat = "INA" Or cat = "LZR" Then
                Dim tmpI As Int32
                tmpI = mOrient
                If tmpI < 1 Then tmpI = -1 - mOrient
                mResEst = ResInterc(27, tmpI, mVent)
                mRes = ResInterc(10, mOrient, mVent)
            End If
            CalcMatr()
        End Set
    End Property
    Public Property EpsInt As Double
        Get
            Return mEpsInt
        End Get
        Set(ByVal Value As Double)
            mEpsInt = Value
            If cat = "INA" Or cat = "LZR" Then
                Dim tmpI As Int32
                tmpI = mOrient
                If tmpI < 1 Then tmpI = -1 - mOrient
                mResEst = ResInterc(27, tmpI, mVent)
                mRes = ResInterc(10, mOrient, mVent)
            End If
            CalcMatr()
        End Set
    End Property
    ''' <summary>
    ''' Vent 1 makes CalcMatr use resDebVent/resDebVentEst, and Vent 2 sends ResInterc into its
    ''' fixed-coefficient branch.
    ''' </summary>
    Public Property Vent As Byte
        Get
            Return mVent
        End Get
        Set(ByVal Value As Byte)
            mVent = Value
            If cat = "INA" Or cat = "LZR" Then
                Dim tmpI As Int32
                tmpI = mOrient
                If tmpI < 1 Then tmpI = -1 - mOrient
                mResEst = ResInterc(27, tmpI, mVent)
                mRes = ResInterc(10, mOrient, mVent)
            End If
            CalcMatr()
        End Set
    End Property
    Public Property Orient() As Int32
        Get
            Return mOrient
        End Get
        Set(ByVal Value As Int32)
            mOrient = Value
            '{ aggiornamento intercapedine
            If cat = "INA" Or cat = "LZR" Then
                Dim tmpI As Int32
                tmpI = mOrient
                If tmpI < 1 Then tmpI = -1 - mOrient
                mResEst = ResInterc(27, tmpI, mVent)
                mRes = ResInterc(10, mOrient, mVent)
            End If
            CalcMatr()
        End Set
    End Property
    ''' <summary>
    ''' Stores the value with no further effect; the next Spess or Rho assignment overwrites it with
    ''' ρ·d.
    ''' </summary>
    Public Property MassaSup() As Double
        Get
            Return mMassaSup
        End Get
        Set(ByVal Value As Double)
            mMassaSup = Value
        End Set
    End Property
    Public ReadOnly Property Nd() As Int32
        Get
            Return mNd
        End Get
    End Property
    Public ReadOnly Property Res() As Double
        ' m2.°C/W
        Get
            Return mRes
        End Get
    End Property
    Public ReadOnly Property SpEq() As Double
        Get
            Return mSpEq
        End Get
    End Property
    Public ReadOnly Property Chi() As Double
        Get
            Return mChi
        End Get
    End Property
    Public Overridable Property RigDin() As Double
        Get
            Return mRigDin
        End Get
        Set(ByVal value As Double)
            mRigDin = value
        End Set
    End Property
    ''' <summary>
    ''' Selects the row with the current cat and this ID among rows with nr at or below 0, filtered
    ''' by azienda only when that is set, then fills the object through Apri(IDataReader). cat must
    ''' be assigned before the call, and a matching row is expected to exist.
    ''' </summary>
    Public Sub Apri(ByRef cnn As SQLiteConnection, ByVal ID As Integer)
        Dim sql As String
        sql = "SELECT * FROM materiali WHERE cat=@cat AND ID=" & ID & " AND nr<=0"
        If azienda <> "" Then sql &= " AND azienda=@azienda"
        Dim cmd As New System.Data.SQLite.SQLiteCommand(sql, cnn)
        cmd.Parameters.AddWithValue("@cat", If(cat, ""))
        If azienda <> "" Then cmd.Parameters.AddWithValue("@azienda", azienda)
        Dim DR As SQLiteDataReader
        DR = cmd.ExecuteReader
        DR.Read()
        Apri(DR)
        DR.Close()
    End Sub
    ''' <summary>
    ''' Works like the SQLite overload but filters by norma instead of nr and azienda; the two
    ''' positional ? parameters are bound in the order cat, norma.
    ''' </summary>
    Public Sub Apri(ByRef cnn As OleDb.OleDbConnection, ByVal ID As Integer, ByVal norma As String)
        Dim cmd As New OleDb.OleDbCommand("SELECT * FROM materiali WHERE cat=? AND norma=? AND ID=" & ID, cnn)
        cmd.Parameters.AddWithValue("?", If(cat, ""))
        cmd.Parameters.AddWithValue("?", If(norma, ""))
        Dim DR As OleDb.OleDbDataReader
        DR = cmd.ExecuteReader
        DR.Read()
        Apri(DR)
        DR.Close()
    End Sub
    ''' <summary>
    ''' Assigns cat first so that the later setters branch correctly. C is multiplied by CalToJ, the
    ''' inverse of the division in Salva. When an optional column is missing, azienda keeps its
    ''' value, spess and rigDin become 0, and the emissivities keep their current values.
    ''' </summary>
    Public Sub Apri(ByVal DR As System.Data.IDataReader)
        Me.cat = DR("cat").ToString
        Me.descr = DR("descr").ToString
        Try
            Me.azienda = DR("azienda").ToString
        Catch ex As Exception
        End Try
        Try
            Spess = DR("spess")
        Catch ex As Exception
            Spess = 0
        End Try
        Me.Rho = DR("rho")
        Me.C = DR("C") * ZenvozoCostanti.CalToJ
        Me.Mu = DR("mu")
        ' For "INA" Lambda is not read. Vent comes from the description ("fortemente" gives 2,
        ' "debolmente" gives 1), and the setters derive the resistances and mLambda through
        ' ResInterc. If epsE is missing, epsI is skipped too.
        If cat = "INA" Then
            If descr Like "*fortemente*" Then
                Vent = 2
            ElseIf descr Like "*debolmente*" Then
                Vent = 1
            Else
                Vent = 0
            End If
            Try
                EpsEst = DR("epsE")
                EpsInt = DR("epsI")
            Catch ex As Exception

            End Try
        Else
            Lambda = DR("lambda")
        End If
        Try
            RigDin = DR("rigDin")
        Catch ex As Exception
            RigDin = 0
        End Try
    End Sub
    '' carica curva sd(ur)
    Public Sub ApriSdVar(ByVal ID As Integer, ByRef cnn As SQLiteConnection)
        Dim sql As String
        Dim i As Integer
        sql = "SELECT * FROM sdvar WHERE IDmat=" & ID & " ORDER BY ur"
        Dim cmd As New System.Data.SQLite.SQLiteCommand(sql, cnn)
        Dim dr As SQLiteDataReader
        Try
            dr = cmd.ExecuteReader
        Catch ex As Exception
            Exit Sub
        End Try
        Do While dr.Read
            ReDim Preserve ur(i), sd(i)
            ur(i) = dr("ur")
            sd(i) = dr("sd")
            i += 1
        Loop
        dr.Close()
    End Sub
    ''' <summary>
    ''' OleDb counterpart of the overload above, with the same steps and results.
    ''' </summary>
    Public Sub ApriSdVar(ByVal ID As Integer, ByRef cnn As OleDb.OleDbConnection)
        Dim sql As String
        Dim i As Integer
        sql = "SELECT * FROM sdvar WHERE IDmat=" & ID & " ORDER BY ur"
        Dim cmd As New OleDb.OleDbCommand(sql, cnn)
        Dim dr As OleDb.OleDbDataReader
        Try
            dr = cmd.ExecuteReader
        Catch ex As Exception
            Exit Sub
        End Try
        Do While dr.Read
            ReDim Preserve ur(i), sd(i)
            ur(i) = dr("ur")
            sd(i) = dr("sd")
            i += 1
        Loop
        dr.Close()
    End Sub
    ''' <summary>
    ''' A row with the same cat and descr triggers a Yes/No prompt. No abandons the save; Yes reuses
    ''' that row's ID and deletes every row with that cat and ID before inserting. Otherwise the ID
    ''' becomes MAX(ID)+1, or 1 when that expression throws. The IDmat argument is overwritten in
    ''' both branches.
    ''' </summary>
    Public Sub Salva(ByRef cnn As System.Data.SQLite.SQLiteConnection, ByVal IDmat As Integer, Optional ByVal nr As Integer = 0)
        Dim cmd As SQLiteCommand
        Dim dr As SQLiteDataReader
        cmd = New SQLiteCommand("SELECT * FROM materiali WHERE cat=@cat AND descr='" & ZenvozoUtil.Apo2(descr) & "'", cnn)
        cmd.Parameters.AddWithValue("@cat", If(cat, ""))
        dr = cmd.ExecuteReader
        If dr.HasRows Then
            Dim r As MsgBoxResult = MsgBox("Materiale presente in archivio. Sovrascrivere?", MsgBoxStyle.YesNo, "Salva")
            If r = MsgBoxResult.No Then
                dr.Close()
                Exit Sub
            End If
            dr.Read()
            IDmat = dr("ID") 'riutilizza lo stesso codice ID
            dr.Close()
            cmd.CommandText = "DELETE FROM materiali WHERE cat=@cat AND ID=" & IDmat
            cmd.ExecuteNonQuery()
        Else
            dr.Close()
            cmd.CommandText = "SELECT MAX(ID) FROM materiali"
            Try
                IDmat = cmd.ExecuteScalar() + 1
            Catch ex As Exception
                IDmat = 1
            End Try
        End If
        ' The replacement "UTE" and bUte=1 are written onto this object itself, before the azienda
        ' column is updated.
        If azienda = "" Then
            bUte = 1
            azienda = "UTE"
        End If
        Try
            ' Inserts only the base columns, with C divided by CalToJ so that Apri's
            ' multiplication restores it. If the table is missing it is created and the same
            ' insert runs again.
            cmd.CommandText = "INSERT INTO materiali (ID,cat,descr,spess,rho,lambda,mu,C) VALUES (" & IDmat & ",@cat, '" & ZenvozoUtil.Apo2(descr) & "'," & ZenvozoUtil.VirgPunto(Spess.ToString) & "," & ZenvozoUtil.VirgPunto(Rho.ToString) & "," & ZenvozoUtil.VirgPunto(Lambda.ToString) & "," & ZenvozoUtil.VirgPunto(Mu.ToString) & "," & ZenvozoUtil.VirgPunto((C / ZenvozoCostanti.CalToJ).ToString) & ")"
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            If ex.Message Like "*no such table*" Then
                ZenvozoIO.CreaTabMateriali(cnn)
                cmd.ExecuteNonQuery()
            Else
                Throw
            End If
        End Try
        ' Each optional column follows one pattern: try the UPDATE, and on failure add the column
        ' with a default, reset every row to that default, then retry. Only the azienda retry
        ' swallows its errors; failures in the other retries propagate.
        If Not String.IsNullOrEmpty(azienda) Then
            Try
                cmd.CommandText = "UPDATE materiali SET azienda='" & ZenvozoUtil.Apo2(azienda) & "' WHERE ID=" & IDmat & " AND cat=@cat"
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                Try
                    cmd.CommandText = "ALTER TABLE materiali ADD azienda VARCHAR(255) DEFAULT 'UTE'"
                    cmd.ExecuteNonQuery()
                    cmd.CommandText = "UPDATE materiali SET azienda='UTE' WHERE ID=" & IDmat & " AND cat=@cat"
                    cmd.ExecuteNonQuery()
                    cmd.CommandText = "UPDATE materiali SET azienda='" & ZenvozoUtil.Apo2(azienda) & "' WHERE ID=" & IDmat & " AND cat=@cat"
                    cmd.ExecuteNonQuery()
                Catch ex1 As Exception
                End Try
            End Try
        End If
        ' Only rows still at nr 0 for this cat and ID are changed, so after the earlier delete
        ' that means just the inserted row. Apri reads only rows with nr at or below 0.
        If nr <> 0 Then
            Try
                cmd.CommandText = "UPDATE materiali SET nr=" & nr & " WHERE ID=" & IDmat & " AND cat=@cat AND nr=0"
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                cmd.CommandText = "ALTER TABLE materiali ADD nr INTEGER DEFAULT 0"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE materiali SET nr=0"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE materiali SET nr=" & nr & " WHERE ID=" & IDmat & " AND cat=@cat"
                cmd.ExecuteNonQuery()
            End Try
        End If

        ' Emissivities are written only for "INA", matching Apri, which reads them only for that
        ' category.
        If Me.cat = "INA" Then
            Try
                cmd.CommandText = "UPDATE materiali SET epsE=" & ZenvozoUtil.VirgPunto(EpsEst.ToString) & ", epsI=" & ZenvozoUtil.VirgPunto(EpsInt.ToString) & " WHERE ID=" & IDmat & " AND cat=@cat AND nr=" & nr
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                cmd.CommandText = "ALTER TABLE materiali ADD epsE DOUBLE DEFAULT 0.9"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "ALTER TABLE materiali ADD epsI DOUBLE DEFAULT 0.9"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE materiali SET epsE=0.9, epsI=0.9"
                cmd.ExecuteNonQuery()

                cmd.CommandText = "UPDATE materiali SET epsE=" & ZenvozoUtil.VirgPunto(EpsEst.ToString) & ", epsI=" & ZenvozoUtil.VirgPunto(EpsInt.ToString) & " WHERE ID=" & IDmat & " AND cat=@cat AND nr=" & nr
                cmd.ExecuteNonQuery()
            End Try
        End If
        ' CarDina.Salva runs only when nr is 0 and LambdaD or Fw is positive.
        If nr = 0 And (CarDina.LambdaD > 0 Or CarDina.Fw > 0) Then
            CarDina.Salva(cnn, cat, 0, IDmat)
        End If
        Try
            cmd.CommandText = "UPDATE materiali SET rigDin=" & ZenvozoUtil.VirgPunto(RigDin.ToString) & " WHERE ID=" & IDmat & " AND cat=@cat"
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            cmd.CommandText = "ALTER TABLE materiali ADD rigDin DOUBLE DEFAULT 0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE materiali SET rigDin=0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE materiali SET rigDin=" & ZenvozoUtil.VirgPunto(RigDin.ToString) & " WHERE ID=" & IDmat & " AND cat=@cat"
            cmd.ExecuteNonQuery()
        End Try
        '} aggiornato
        If Mu = -1 Then
            SalvaMuVar(cnn, IDmat)
        End If
    End Sub
    ''' <summary>
    ''' OleDb version of the method above with the same steps; every statement goes through
    ''' ImpostaSql so that the positional cat parameter is rebound for each command text.
    ''' </summary>
    Public Sub Salva(ByRef cnn As OleDb.OleDbConnection, ByVal IDmat As Integer, Optional ByVal nr As Integer = 0)
        Dim cmd As OleDb.OleDbCommand
        Dim dr As OleDb.OleDbDataReader
        cmd = New OleDb.OleDbCommand("SELECT * FROM materiali WHERE cat=? AND descr='" & ZenvozoUtil.Apo2(descr) & "'", cnn)
        cmd.Parameters.AddWithValue("?", If(cat, ""))
        dr = cmd.ExecuteReader
        If dr.HasRows Then
            Dim r As MsgBoxResult = MsgBox("Materiale presente in archivio. Sovrascrivere?", MsgBoxStyle.YesNo, "Salva")
            If r = MsgBoxResult.No Then
                dr.Close()
                Exit Sub
            End If
            dr.Read()
            IDmat = dr("ID") 'riutilizza lo stesso codice ID
            dr.Close()
            ImpostaSql(cmd, "DELETE FROM materiali WHERE cat=? AND ID=" & IDmat, True)
            cmd.ExecuteNonQuery()
        Else
            dr.Close()
            ImpostaSql(cmd, "SELECT MAX(ID) FROM materiali", False)
            Try
                IDmat = cmd.ExecuteScalar() + 1
            Catch ex As Exception
                IDmat = 1
            End Try
        End If
        If azienda = "" Then
            bUte = 1
            azienda = "UTE"
        End If
        Try
            ImpostaSql(cmd, "INSERT INTO materiali (ID,cat,descr,spess,rho,lambda,mu,C) VALUES (" & IDmat & ",?, '" & ZenvozoUtil.Apo2(descr) & "'," & ZenvozoUtil.VirgPunto(Spess.ToString) & "," & ZenvozoUtil.VirgPunto(Rho.ToString) & "," & ZenvozoUtil.VirgPunto(Lambda.ToString) & "," & ZenvozoUtil.VirgPunto(Mu.ToString) & "," & ZenvozoUtil.VirgPunto((C / ZenvozoCostanti.CalToJ).ToString) & ")", True)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            If ex.Message Like "*no such table*" Then
                ZenvozoIO.CreaTabMateriali(cnn)
                cmd.ExecuteNonQuery()
            Else
                Throw
            End If
        End Try
        If Not String.IsNullOrEmpty(azienda) Then
            Try
                ImpostaSql(cmd, "UPDATE materiali SET azienda='" & ZenvozoUtil.Apo2(azienda) & "' WHERE ID=" & IDmat & " AND cat=?", True)
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                Try
                    ImpostaSql(cmd, "ALTER TABLE materiali ADD azienda VARCHAR(255) DEFAULT 'UTE'", False)
                    cmd.ExecuteNonQuery()
                    ImpostaSql(cmd, "UPDATE materiali SET azienda='UTE' WHERE ID=" & IDmat & " AND cat=?", True)
                    cmd.ExecuteNonQuery()
                    ImpostaSql(cmd, "UPDATE materiali SET azienda='" & ZenvozoUtil.Apo2(azienda) & "' WHERE ID=" & IDmat & " AND cat=?", True)
                    cmd.ExecuteNonQuery()
                Catch ex1 As Exception
                End Try
            End Try
        End If
        If nr <> 0 Then
            Try
                ImpostaSql(cmd, "UPDATE materiali SET nr=" & nr & " WHERE ID=" & IDmat & " AND cat=? AND nr=0", True)
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                ImpostaSql(cmd, "ALTER TABLE materiali ADD nr INTEGER DEFAULT 0", False)
                cmd.ExecuteNonQuery()
                ImpostaSql(cmd, "UPDATE materiali SET nr=0", False)
                cmd.ExecuteNonQuery()
                ImpostaSql(cmd, "UPDATE materiali SET nr=" & nr & " WHERE ID=" & IDmat & " AND cat=?", True)
                cmd.ExecuteNonQuery()
            End Try
        End If

        If Me.cat = "INA" Then
            Try
                ImpostaSql(cmd, "UPDATE materiali SET epsE=" & ZenvozoUtil.VirgPunto(EpsEst.ToString) & ", epsI=" & ZenvozoUtil.VirgPunto(EpsInt.ToString) & " WHERE ID=" & IDmat & " AND cat=? AND nr=" & nr, True)
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                ImpostaSql(cmd, "ALTER TABLE materiali ADD epsE DOUBLE DEFAULT 0.9", False)
                cmd.ExecuteNonQuery()
                ImpostaSql(cmd, "ALTER TABLE materiali ADD epsI DOUBLE DEFAULT 0.9", False)
                cmd.ExecuteNonQuery()
                ImpostaSql(cmd, "UPDATE materiali SET epsE=0.9, epsI=0.9", False)
                cmd.ExecuteNonQuery()

                ImpostaSql(cmd, "UPDATE materiali SET epsE=" & ZenvozoUtil.VirgPunto(EpsEst.ToString) & ", epsI=" & ZenvozoUtil.VirgPunto(EpsInt.ToString) & " WHERE ID=" & IDmat & " AND cat=? AND nr=" & nr, True)
                cmd.ExecuteNonQuery()
            End Try
        End If
        If nr = 0 And (CarDina.LambdaD > 0 Or CarDina.Fw > 0) Then
            CarDina.Salva(cnn, cat, 0, IDmat)
        End If
        Try
            ImpostaSql(cmd, "UPDATE materiali SET rigDin=" & ZenvozoUtil.VirgPunto(RigDin.ToString) & " WHERE ID=" & IDmat & " AND cat=?", True)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ImpostaSql(cmd, "ALTER TABLE materiali ADD rigDin DOUBLE DEFAULT 0", False)
            cmd.ExecuteNonQuery()
            ImpostaSql(cmd, "UPDATE materiali SET rigDin=0", False)
            cmd.ExecuteNonQuery()
            ImpostaSql(cmd, "UPDATE materiali SET rigDin=" & ZenvozoUtil.VirgPunto(RigDin.ToString) & " WHERE ID=" & IDmat & " AND cat=?", True)
            cmd.ExecuteNonQuery()
        End Try
        '} aggiornato
        If Mu = -1 Then
            SalvaMuVar(cnn, IDmat)
        End If
    End Sub

    ''' <summary>
    ''' OleDb binds parameters by position, so the collection is cleared for each new text. The cat
    ''' value is added back only when the statement contains its single ? placeholder.
    ''' </summary>
    Private Sub ImpostaSql(ByVal cmd As OleDb.OleDbCommand, ByVal sql As String, ByVal conCat As Boolean)
        cmd.Parameters.Clear()
        cmd.CommandText = sql
        If conCat Then cmd.Parameters.AddWithValue("?", If(cat, ""))
    End Sub


    ''' <summary>
    ''' Replaces the stored curve: deletes the existing sdvar rows for ID, creating the table if it
    ''' is missing, then inserts one row per ur/sd pair. A failing insert, or ur being Nothing, ends
    ''' the loop silently and leaves the remaining pairs unsaved.
    ''' </summary>
    Private Sub SalvaMuVar(ByRef cnn As System.Data.SQLite.SQLiteConnection, ByVal ID As Integer)
        Dim cmd As New System.Data.SQLite.SQLiteCommand(cnn)
        Try
            cmd.CommandText = "DELETE FROM sdvar WHERE IDmat=" & ID
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            If ex.Message Like "*no such table*" Then
                ZenvozoIO.CreaTabSdVar(cnn)
            End If
        End Try
        Try
            For i = 0 To ur.Length - 1
                cmd.CommandText = "INSERT INTO sdvar (IDmat,ur,sd) VALUES (" & ID & "," & ZenvozoUtil.VirgPunto(ur(i).ToString) & "," & ZenvozoUtil.VirgPunto(sd(i).ToString) & ")"
                cmd.ExecuteNonQuery()
            Next

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' OleDb counterpart with the same steps and error handling.
    ''' </summary>
    Private Sub SalvaMuVar(ByRef cnn As OleDb.OleDbConnection, ByVal ID As Integer)
        Dim cmd As New OleDb.OleDbCommand("", cnn)
        Try
            cmd.CommandText = "DELETE FROM sdvar WHERE IDmat=" & ID
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            If ex.Message Like "*no such table*" Then
                ZenvozoIO.CreaTabSdVar(cnn)
            End If
        End Try
        Try
            For i = 0 To ur.Length - 1
                cmd.CommandText = "INSERT INTO sdvar (IDmat,ur,sd) VALUES (" & ID & "," & ZenvozoUtil.VirgPunto(ur(i).ToString) & "," & ZenvozoUtil.VirgPunto(sd(i).ToString) & ")"
                cmd.ExecuteNonQuery()
            Next

        Catch ex As Exception
        End Try
    End Sub
End Class
