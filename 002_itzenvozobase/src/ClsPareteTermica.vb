' Models a layered wall for thermal calculations: from its list of materials it derives surface
' mass, thermal resistance and transmittance U, a parallel second set of …Est resistances, areal
' heat capacity and the ParInerz inertia parameters. CalcRs sets the surface resistances from
' orientation and the bInt flag and then calls CalcU. CalcF passes mU, mUest and the surface
' resistances to ParInerz, so it must run after CalcU. The setters for Rsi, Rse and RseEst rerun
' both CalcU and CalcF, while Bint and Orient rerun only CalcRs. The Apri overloads load from
' SQLite, OleDb or an open reader, recompute from the layers and fall back to stored columns; the
' Salva overloads write the results back and add missing columns as needed.
Imports OleDb
Imports System.Data.SQLite

Public Class ClsPareteTermica
    Inherits ClsPareteBase
    Protected mMassaSupInt As Double    'Massa superficiale interna
    Protected mU As Double
    ''' <summary>
    ''' Total resistance kept as 1/U; CalcU rebuilds it from the layers, and the U setter updates it
    ''' only for positive U.
    ''' </summary>
    Protected mRes As Double
    ''' <summary>
    ''' Sum over every layer of 0.001·C·Rho·Spess, reset and rebuilt by CalcU.
    ''' </summary>
    Protected mChi As Double
    Protected mYie As Double
    Protected mChiInt As Double 'Capacità termica areica interna
    Protected mChiEst As Double
    ''' <summary>
    ''' Second-piece transmittance, 1/mResEst, built in the same pass as mU but from the …Est
    ''' surface resistances and each gap's ResEst.
    ''' </summary>
    Protected mUest As Double
    Protected mResEst As Double
    Protected mRsi As Double = 0.13    'Resistenza termica superficiale interna
    Protected mRse As Double = 0.04    'Resistenza termica superficiale esterna
    Protected mRsiEst As Double = 0.125     'Resistenza termica superficiale interna per secondo pezzo
    Protected mRseEst As Double = 0.074    'Resistenza termica superficiale esterna per secondo pezzo
    ''' <summary>
    ''' When 1, CalcRs copies the interior surface resistances onto the Rse side; 0 gives the
    ''' exterior defaults.
    ''' </summary>
    Protected mBint As Byte
    Protected mBvent As Byte        'numero del materiale prima del quale è presente intercapedine ventilata (0 se non ve ne sono)
    ''' <summary>
    ''' Filled by CalcU as the summed thickness of the ventilated layer and every layer ahead of it
    ''' in the list.
    ''' </summary>
    Protected mSpessFuoriInterc As Double   'Spessore degli strati prima dell'interc. vent.
    Public ParInerz As New ClsParamInerz
    Public SupEst As New ClsSupEsterna
    '
    Public Function Clone() As ClsPareteTermica
        ' The order of assignments matters. Orient is set while the copy has no layers, so its
        ' CalcRs skips CalcU. Bint is set before Rse and Rsi because its CalcRs resets both from
        ' orientation; the explicit copies then override them. RseEst and RsiEst come only from
        ' CalcRs. U, Yie and ChiInt are copied last, so the source values replace the ones just
        ' recomputed.
        Dim Mat As New ClsPareteTermica
        Mat.descr = descr
        Mat.Orient = mOrient
        'materiali
        For Each Mat1 In materiali
            Dim Mat1Clone As ClsMateriale = Mat1.Clone
            Mat.materiali.Add(Mat1Clone)
        Next
        If materiali.Any Then Mat.CalcMassaSup()
        Mat.Spess = mSpess
        Mat.MassaSup = mMassaSup
        Mat.Area = mArea
        If materiali.Any Then Mat.CalcU()
        Mat.Bint = mBint
        Mat.Rse = mRse
        Mat.Rsi = mRsi
        Mat.U = mU
        Mat.Yie = mYie
        Mat.ChiInt = mChiInt
        Mat.SupEst = SupEst.Clone
        Return Mat
    End Function
    Public ReadOnly Property Bvent As Byte
        Get
            Return mBvent
        End Get
    End Property
    Public ReadOnly Property MassaSupInt As Double
        Get
            Return mMassaSupInt
        End Get
    End Property
    Public ReadOnly Property SpessFuoriInterc As Double
        Get
            Return mSpessFuoriInterc
        End Get
    End Property
    Public Property Yie As Double
        Get
            Return mYie
        End Get
        Set(ByVal value As Double)
            mYie = value
        End Set
    End Property

    Public Property ChiInt As Double
        Get
            Return mChiInt
        End Get
        Set(ByVal value As Double)
            mChiInt = value
        End Set
    End Property

    Public Property ChiEst As Double
        Get
            Return mChiEst
        End Get
        Set(ByVal value As Double)
            mChiEst = value
        End Set
    End Property

    Public Overridable Property Chi As Double
        Get
            Return mChi
        End Get
        Set(ByVal value As Double)
            mChi = value
        End Set
    End Property

    Public Overridable Property U As Double
        Get
            Return mU
        End Get
        Set(ByVal value As Double)
            mU = value
            ' Zero or negative U leaves mRes at its previous value instead of dividing by zero.
            If mU > 0 Then mRes = 1 / mU
        End Set
    End Property
    Public ReadOnly Property Res As Double
        Get
            Return mRes
        End Get
    End Property

    Public Property Rsi As Double
        Get
            Return mRsi
        End Get
        Set(ByVal value As Double)
            mRsi = value
            ' A new surface resistance changes U and therefore the inertia parameters, so both are
            ' recomputed; CalcU restarts its totals from mRse + mRsi.
            CalcU()
            CalcF()
        End Set
    End Property
    Public Overridable Property Rse As Double
        Get
            Return mRse
        End Get
        Set(ByVal value As Double)
            mRse = value
            CalcU()
            CalcF()
        End Set
    End Property
    Public Property RseEst As Double
        Get
            Return mRseEst
        End Get
        Set(ByVal value As Double)
            mRseEst = value
            CalcU()
            CalcF()
        End Set
    End Property
    Public ReadOnly Property RsiEst As Double
        Get
            Return mRsiEst
        End Get
    End Property
    Public ReadOnly Property Uest As Double
        Get
            Return mUest
        End Get
    End Property
    Public Overridable Property Bint As Byte
        Get
            Return mBint
        End Get
        Set(ByVal value As Byte)
            mBint = value
            ' Only the surface resistances and U are refreshed here. Yie, ChiInt and ChiEst keep
            ' their old values until CalcF runs.
            CalcRs()
        End Set
    End Property
    ''' <summary>
    ''' Shadows the base Orient, so assignments made through this type also recompute the surface
    ''' resistances.
    ''' </summary>
    Public Shadows Property Orient As Integer
        Get
            Return mOrient
        End Get
        Set(ByVal value As Integer)
            mOrient = value
            CalcRs()
        End Set
    End Property
    Public Sub CalcTot()        'calcola massa superficiale e U
        CalcMassaSup()
        CalcU()
    End Sub
    Public Overrides Sub CalcMassaSup()         'Calcola massa superficiale e massa superficiale interna
        MyBase.CalcMassaSup()
        mMassaSupInt = 0
        Dim n As Integer = materiali.Count
        For i As Integer = 1 To n
            Dim mat As ClsMateriale = materiali(i - 1)
            ' Layers of category INT or VPT are left out of the interior surface mass; every other
            ' layer's MassaSup counts.
            If Not (mat.cat = "INT" Or mat.cat = "VPT") Then mMassaSupInt += mat.MassaSup
        Next
    End Sub
    ''' <summary>
    ''' Each call fills its own set of ParInerz (summer, then winter), so the report reads both.
    ''' Yie comes from the second-piece resistances, ChiInt and ChiEst from the main ones.
    ''' </summary>
    Public Overridable Sub CalcF()
        ' Yie is read right after the flag-1 pass, and ChiInt and ChiEst after the flag-0 pass.
        ' Both passes need mU and mUest from an earlier CalcU.
        ParInerz.CalcF(materiali, mUest, mRsiEst, mRseEst, 1)
        mYie = ParInerz.YieEst
        ParInerz.CalcF(materiali, mU, mRsi, mRse, 0)
        mChiInt = ParInerz.ChiInt
        mChiEst = ParInerz.ChiEst
    End Sub
    Public Function CalcRs(ByVal bInt As Byte, ByVal eps As Double, ByVal Tm As Double, Optional ByVal vv As Double = 0) As Double 'calcolo resistenza superficiale (vv è velocita del vento in m/s)
        ' The radiative part grows with the cube of Tm measured from ZenvozoCostanti.zeroAss and
        ' is scaled by the emissivity eps.
        Dim hr As Double = eps * 4 * ZenvozoCostanti.sigma * (Tm - ZenvozoCostanti.zeroAss) ^ 3 'conduttanza unitaria radiativa
        Dim hc As Double                                   'conduttanza unitaria convettiva
        If bInt = 0 Then 'esterno
            ' Exterior face: the convective part rises linearly with wind speed; vv = 0 gives 4
            ' and vv = 4 gives 20.
            hc = 4 + 4 * vv
        Else
            ' Interior face: orientation selects the convective part, -1 lowest at 0.7 and 0
            ' highest at 5.
            Select Case mOrient
                Case -1 'orizz.
                    hc = 0.7
                Case 0
                    hc = 5
                Case Else 'verticale o inclinata
                    hc = 2.5
            End Select
        End If
        ' Returns the reciprocal of the summed conductances and sets no field, unlike the
        ' parameterless CalcRs.
        Dim Rs As Double = 1 / (hr + hc)
        Return Rs
    End Function
    Protected Sub CalcRs()           'calcola Rsi e Rse in funz. orientamento
        ' Rsi and RsiEst depend only on orientation. Case -2 also fixes Rse and RseEst here; other
        ' orientations take Rse from bInt below.
        Select Case mOrient
            Case 0
                mRsi = 0.1
                mRsiEst = 0.161
            Case -1
                mRsi = 0.17
                mRsiEst = 0.095
            Case -2
                mRsi = 0.1
                mRsiEst = 0.161
                mRse = 0.17
                mRseEst = 0.095
            Case Else
                mRsi = 0.13
                mRsiEst = 0.125
        End Select
        ' For example, orientation -1 with bInt = 1 gives Rse = Rsi = 0.17. Orientations below -2
        ' take Case Else for Rsi but leave Rse untouched.
        If mOrient > -2 Then
            If mBint = 1 Then
                mRse = mRsi
                mRseEst = mRsiEst
            Else
                mRse = 0.04
                mRseEst = 0.074
            End If
        End If
        ' With no layers mU stays at whatever was loaded or copied.
        If materiali.Any Then CalcU()
    End Sub
    ''' <summary>
    ''' Calcola trasmittanza termica U della stratigrafia considerando eventuali strati ventilati (mBvent>0)
    ''' </summary>
    Public Overridable Sub CalcU()
        ' Walks the layers in list order starting from the Rse side. resS and resSest hold the
        ' resistance outward of the current layer and feed CalcIntDebVent, while mRes and mResEst
        ' collect the totals. Example: Rse 0.04 + Rsi 0.13 plus layers of 0.5 and 1.33 gives mRes
        ' 2.0 and U 0.5.
        Dim Mat As ClsMateriale
        Dim resS As Double = mRse  'resist.termica verso esterno
        Dim resSest As Double = mRseEst 'resist.termica est
        ' Cleared on each run so an earlier vent index does not linger. With several ventilated
        ' gaps, the last one wins.
        mBvent = 0                  'se esiste intercapedine ventilata indica lo strato prima del quale si trova
        mChi = 0
        mRes = mRse + mRsi
        mResEst = mRseEst + mRsiEst
        For i As Integer = 1 To materiali.Count
            Mat = materiali(i - 1)
            ' TRN layers are left out of mRes, but since they are not gaps they still add Res to
            ' mResEst in the Else branch.
            If Not Mat.cat = "TRN" Then mRes += Mat.Res
            mChi += 0.001 * Mat.C * Mat.Rho * Mat.Spess
            If Mat.cat = "INA" Or Mat.cat = "LZR" Then        'intercapedine
                ' A Vent = 1 gap is reclassified by areaVent, and the change is written back to
                ' the material, so later runs see the new value. Under 500 means unventilated,
                ' over 1500 fully ventilated, and 500 to 1500 stays interpolated.
                If Mat.Vent = 1 Then
                    If Mat.areaVent < 500 Then Mat.Vent = 0
                    If Mat.areaVent > 1500 Then Mat.Vent = 2
                End If
                Select Case Mat.Vent
                    Case 0
                        ' Unventilated gap: mRes already has its Res, and the second piece takes
                        ' the gap's own ResEst.
                        mResEst += Mat.ResEst
                    Case 1              'apertura variabile fra 500 e 1500 cmq per m2 di parete
                        ' A True result means the first estimate fell below zero; both totals are
                        ' then replaced outright by the gap's values. Otherwise the Res already
                        ' added is swapped for resDebVent.
                        If CalcIntDebVent(resS, resSest, Mat) Then mBvent = i
                        If mBvent = i Then
                            mRes = Mat.resDebVent
                            mResEst = Mat.resDebVentEst
                        ElseIf mBvent < i Then
                            mRes += Mat.resDebVent - Mat.Res
                            mResEst += Mat.resDebVentEst
                        End If
                    Case 2              'strato ventilato
                        ' Fully ventilated gap: everything outward of it, Rse included, is
                        ' dropped. The totals restart from the interior surface resistance plus
                        ' the gap, and resS restarts from the gap.
                        mBvent = i
                        mRes = mRsi + Mat.Res
                        mResEst = mRsiEst + Mat.ResEst
                        resS = Mat.Res
                        resSest = Mat.ResEst
                End Select
            Else
                mResEst += Mat.Res
            End If
            ' Skipped only for a layer that has just become the vent layer. Gaps add ResEst to the
            ' second-piece sum, and other layers add Res.
            If mBvent < i Then
                resS += Mat.Res
                If Mat.cat = "INA" Or Mat.cat = "LZR" Then
                    resSest += Mat.ResEst
                Else
                    resSest += Mat.Res
                End If
            End If
        Next
        ' Zero total resistance gives U = 0 rather than a division by zero.
        If mRes = 0 Then
            mU = 0
        Else
            mU = 1 / mRes
        End If
        If mResEst = 0 Then
            mUest = 0
        Else
            mUest = 1 / mResEst
        End If
        mSpessFuoriInterc = 0       'Determina spessore degli strati prima dell'interc.vent.
        ' Runs over 0-based indices 0 to mBvent-1, so the ventilated layer itself is included. For
        ' example, mBvent = 3 sums materiali(0) to materiali(2), and mBvent = 0 sums nothing.
        For i As Integer = 0 To mBvent - 1
            mSpessFuoriInterc += materiali(i).Spess
        Next
    End Sub
    ''' <summary>
    ''' Interpolates a partly ventilated gap's resistance on areaVent between 500 and 1500 and
    ''' writes resDebVent, resDebVentEst and Lambda into the material. Returns True when the first
    ''' estimate needed the fallback formula.
    ''' </summary>
    Protected Function CalcIntDebVent(ByVal resS As Double, ByVal resSest As Double, ByRef mat As ClsMateriale) As Boolean           'determina le resistenze dell'intercapedine ventilata
        Dim bSopraSuolo As Boolean = False
        Dim resCalc As Double                      'resistenza termica interc.vent
        Dim resIntercInt As Double = mat.ResInterc(10, mOrient, 0)
        Dim resIntercExt As Double = mat.ResInterc(10, mOrient, 2)
        ' The weight is w = (1500 - areaVent)/1000. At areaVent 1000 this gives 0.5·resIntercInt +
        ' 0.5·resIntercExt - 0.5·resS; at 500 just resIntercInt; at 1500, resIntercExt - resS.
        resCalc = resS * ((1500 - mat.areaVent) / 1000 - 1) + resIntercInt * (1500 - mat.areaVent) / 1000 + resIntercExt * (mat.areaVent - 500) / 1000
        ' When subtracting the outward resistance makes the result negative, the -1 term is
        ' dropped so resS is added with weight w, and the result is flagged.
        If resCalc < 0 Then
            resCalc = resS * (1500 - mat.areaVent) / 1000 + resIntercInt * (1500 - mat.areaVent) / 1000 + resIntercExt * (mat.areaVent - 500) / 1000
            bSopraSuolo = True
        End If
        mat.resDebVent = resCalc
        ' Lambda is rewritten so that Spess/Lambda equals the new resistance. A non-positive
        ' result leaves Lambda unchanged.
        If mat.resDebVent > 0 Then mat.Lambda = mat.Spess / mat.resDebVent
        Dim i As Integer = mOrient                 'calcolo per secondo pezzo
        ' For the second piece, orientations 0 and -1 swap and -2 becomes 1; positive values are
        ' kept.
        If i < 1 Then i = -1 - mOrient
        resIntercInt = mat.ResInterc(27, i, 0)
        resIntercExt = mat.ResInterc(27, i, 2)
        resCalc = resSest * ((1500 - mat.areaVent) / 1000 - 1) + resIntercInt * (1500 - mat.areaVent) / 1000 + resIntercExt * (mat.areaVent - 500) / 1000
        ' Same fallback as above, but it does not affect the returned flag.
        If resCalc < 0 Then resCalc = resSest * (1500 - mat.areaVent) / 1000 + resIntercInt * (1500 - mat.areaVent) / 1000 + resIntercExt * (mat.areaVent - 500) / 1000
        mat.resDebVentEst = resCalc
        Return bSopraSuolo
    End Function
    ''' <summary>
    ''' Surface resistances always come from CalcRs here. Stored U, Yie and Chi are used only when
    ''' there are no layers or the computed value is zero.
    ''' </summary>
    Public Overrides Sub Apri(ByRef cnn As SQLiteConnection, ByVal tabella As String, ByVal tabellaMat As String, ByVal IDtab As String, ByVal ID As Integer, ByVal IDtab1 As String, ByVal ID1 As Integer, ByVal cat As String)
        MyBase.Apri(cnn, tabella, tabellaMat, IDtab, ID, IDtab1, ID1, cat)
        Dim str As String = "SELECT * FROM " & tabella & " WHERE " & IDtab & "=" & ID
        If cat <> "" Then str &= " AND cat=@cat"
        Dim cmd As New SQLiteCommand(str, cnn)
        If cat <> "" Then cmd.Parameters.AddWithValue("@cat", cat)
        Dim DR As SQLiteDataReader = cmd.ExecuteReader
        DR.Read()
        Try
            mBint = DR("bInt")
        Catch ex As Exception
            ' If bInt is missing, a bSupE below 2 becomes 1 and anything else 0. If neither column
            ' can be read, mBint is 0.
            Try
                Dim tipo As Byte = DR("bSupE")
                If tipo < 2 Then mBint = 1 Else mBint = 0
            Catch exx As Exception
                mBint = 0
            End Try
        End Try
        ' CalcRs sets the surface resistances, CalcU makes sure mU and mUest exist, and CalcF
        ' needs both, so this order is required.
        CalcRs()
        CalcU()
        CalcF()
        If Not materiali.Any Or mU = 0 Then
            Try
                mU = DR("U")
            Catch ex As Exception
            End Try
        End If
        If Not materiali.Any Or mYie = 0 Then
            Try
                mYie = DR("Yie")
            Catch ex As Exception
                Try
                    ' YieC is tried only when Yie is absent. If both fail, mYie keeps its computed
                    ' value.
                    mYie = DR("YieC")
                Catch
                End Try
            End Try
        End If
        If Not materiali.Any Or mChi = 0 Then
            Try
                mChi = DR("Chi")
            Catch ex As Exception
            End Try
        End If
        DR.Close()
        SupEst.Apri(cnn, tabella, IDtab, ID)
    End Sub
    ''' <summary>
    ''' Stored U, Yie, Chi and bInt are read first. They stay final only without layers, because
    ''' CalcU and CalcF overwrite them when layers exist.
    ''' </summary>
    Public Overrides Sub Apri(ByRef cnn As OleDbConnection, ByVal tabella As String, ByVal tabellaMat As String, ByVal IDtab As String, ByVal ID As Integer, ByVal IDtab1 As String, ByVal ID1 As Integer, ByVal ct As String)
        MyBase.Apri(cnn, tabella, tabellaMat, IDtab, ID, IDtab1, ID1, ct)
        Dim str As String = "SELECT * FROM " & tabella & " WHERE " & IDtab & "=" & ID
        ' OleDb binds parameters by position, so the ? takes the first added parameter whatever
        ' its name.
        If ct <> "" Then str &= " AND cat=?"
        Dim cmd As New OleDbCommand(str, cnn)
        If ct <> "" Then cmd.Parameters.AddWithValue("@cat", ct)
        Dim DR As OleDbDataReader = cmd.ExecuteReader
        DR.Read()
        Try
            mU = DR("U")
        Catch ex As Exception
        End Try
        Try
            mYie = DR("Yie")
        Catch ex As Exception
            mYie = 0
        End Try
        Try
            mChi = DR("Chi")
        Catch ex As Exception
            mChi = 0
        End Try
        Try
            mBint = DR("bInt")
        Catch ex As Exception
            mBint = 0
        End Try
        Try
            ' If either column is missing, CalcRs derives both from orientation and bInt,
            ' overwriting an Rse already read. When both load, RseEst and RsiEst are left as they
            ' were.
            mRse = DR("Rse")
            mRsi = DR("Rsi")
        Catch ex As Exception
            CalcRs()
        End Try
        If materiali.Any Then CalcU()
        If materiali.Any Then CalcF()
        DR.Close()
        cmd.Dispose()
        SupEst.Apri(cnn, tabella, IDtab, ID)
    End Sub
    ''' <summary>
    ''' Reads from a row the caller has already positioned. CalcRs always runs, so with layers the
    ''' stored U and Chi are replaced by CalcU and Yie by CalcF.
    ''' </summary>
    Public Overrides Sub Apri(ByVal DR As System.Data.IDataReader)
        MyBase.Apri(DR)
        Try
            mU = DR("U")
        Catch ex As Exception
        End Try
        Try
            mYie = DR("Yie")
        Catch ex As Exception
            mYie = 0
        End Try
        Try
            mChi = DR("Chi")
        Catch ex As Exception
            mChi = 0
        End Try
        Try
            mBint = DR("bInt")
        Catch ex As Exception
            mBint = 0
        End Try
        CalcRs()
        If materiali.Any Then CalcF()
    End Sub
    ''' <summary>
    ''' Each value gets its own UPDATE. A failure is taken to mean the column is missing, so the
    ''' column is added, set to 0 in every row, and then written for this row. Values go through
    ''' ZenvozoUtil.VirgPunto on their ToString text before being placed in the SQL.
    ''' </summary>
    Public Overrides Sub Salva(ByRef cnn As OleDbConnection, ByVal tabella As String, ByVal tabellaMat As String, ByVal IDtab As String, ByVal ID As Integer, ByVal IDtab1 As String, ByVal ID1 As Integer)
        MyBase.Salva(cnn, tabella, tabellaMat, IDtab, ID, IDtab1, ID1)
        Dim cmd As New OleDb.OleDbCommand("", cnn)
        Try
            cmd.CommandText = "UPDATE " & tabella & " SET U=" & ZenvozoUtil.VirgPunto(mU.ToString) & " WHERE " & IDtab & "=" & ID
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            cmd.CommandText = "ALTER TABLE " & tabella & " ADD U DOUBLE DEFAULT 0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE " & tabella & " SET U=0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE " & tabella & " SET U=" & ZenvozoUtil.VirgPunto(mU.ToString) & " WHERE " & IDtab & "=" & ID
            cmd.ExecuteNonQuery()
        End Try
        '
        Try
            cmd.CommandText = "UPDATE " & tabella & " SET Yie=" & ZenvozoUtil.VirgPunto(mYie.ToString) & " WHERE " & IDtab & "=" & ID
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' Only the Yie fallback swallows its own errors; for the other columns a failing ALTER
            ' or UPDATE reaches the caller.
            Try
                cmd.CommandText = "ALTER TABLE " & tabella & " ADD Yie DOUBLE DEFAULT 0"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE " & tabella & " SET Yie=0"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE " & tabella & " SET Yie=" & ZenvozoUtil.VirgPunto(mYie.ToString) & " WHERE " & IDtab & "=" & ID
                cmd.ExecuteNonQuery()
            Catch
            End Try
        End Try
        '
        Try
            cmd.CommandText = "UPDATE " & tabella & " SET Chi=" & ZenvozoUtil.VirgPunto(mChi.ToString) & " WHERE " & IDtab & "=" & ID
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            cmd.CommandText = "ALTER TABLE " & tabella & " ADD Chi DOUBLE DEFAULT 0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE " & tabella & " SET Chi=0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE " & tabella & " SET Chi=" & ZenvozoUtil.VirgPunto(mChi.ToString) & " WHERE " & IDtab & "=" & ID
            cmd.ExecuteNonQuery()
        End Try
        '
        Try
            cmd.CommandText = "UPDATE " & tabella & " SET bInt=" & mBint & " WHERE " & IDtab & "=" & ID
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            cmd.CommandText = "ALTER TABLE " & tabella & " ADD bInt TINYINT DEFAULT 0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE " & tabella & " SET bInt=0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE " & tabella & " SET bInt=" & mBint & " WHERE " & IDtab & "=" & ID
            cmd.ExecuteNonQuery()
        End Try
        Try
            cmd.CommandText = "UPDATE " & tabella & " SET Rse=" & ZenvozoUtil.VirgPunto(mRse.ToString) & ", Rsi=" & ZenvozoUtil.VirgPunto(mRsi.ToString) & " WHERE " & IDtab & "=" & ID
            cmd.ExecuteNonQuery()
        Catch
            ' New Rse and Rsi columns are seeded with 0.04 and 0.13, the same values the fields
            ' start with.
            cmd.CommandText = "ALTER TABLE " & tabella & " ADD Rse DOUBLE DEFAULT 0.04"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "ALTER TABLE " & tabella & " ADD Rsi DOUBLE DEFAULT 0.13"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE " & tabella & " SET Rse = 0.04, Rsi = 0.13"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE " & tabella & " SET Rse=" & ZenvozoUtil.VirgPunto(mRse.ToString) & ", Rsi=" & ZenvozoUtil.VirgPunto(mRsi.ToString) & " WHERE " & IDtab & "=" & ID
            cmd.ExecuteNonQuery()
        End Try
        SupEst.Salva(cnn, tabella, IDtab, ID, 1)
    End Sub
    ''' <summary>
    ''' Same column-by-column write as the OleDb overload, but Rse and Rsi are not stored, which
    ''' matches the SQLite Apri that always derives them through CalcRs.
    ''' </summary>
    Public Overrides Sub Salva(ByRef cnn As SQLiteConnection, ByVal tabella As String, ByVal tabellaMat As String, ByVal IDtab As String, ByVal ID As Integer, ByVal IDtab1 As String, ByVal ID1 As Integer)
        MyBase.Salva(cnn, tabella, tabellaMat, IDtab, ID, IDtab1, ID1)
        Dim cmd As New SQLiteCommand(cnn)
        Try
            cmd.CommandText = "UPDATE " & tabella & " SET U=" & ZenvozoUtil.VirgPunto(mU.ToString) & " WHERE " & IDtab & "=" & ID
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            cmd.CommandText = "ALTER TABLE " & tabella & " ADD U DOUBLE DEFAULT 0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE " & tabella & " SET U=0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE " & tabella & " SET U=" & ZenvozoUtil.VirgPunto(mU.ToString) & " WHERE " & IDtab & "=" & ID
            cmd.ExecuteNonQuery()
        End Try
        '
        Try
            cmd.CommandText = "UPDATE " & tabella & " SET Yie=" & ZenvozoUtil.VirgPunto(mYie.ToString) & " WHERE " & IDtab & "=" & ID
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Try
                cmd.CommandText = "ALTER TABLE " & tabella & " ADD Yie DOUBLE DEFAULT 0"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE " & tabella & " SET Yie=0"
                cmd.ExecuteNonQuery()
                cmd.CommandText = "UPDATE " & tabella & " SET Yie=" & ZenvozoUtil.VirgPunto(mYie.ToString) & " WHERE " & IDtab & "=" & ID
                cmd.ExecuteNonQuery()
            Catch
            End Try
        End Try
        '
        Try
            cmd.CommandText = "UPDATE " & tabella & " SET Chi=" & ZenvozoUtil.VirgPunto(mChi.ToString) & " WHERE " & IDtab & "=" & ID
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            cmd.CommandText = "ALTER TABLE " & tabella & " ADD Chi DOUBLE DEFAULT 0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE " & tabella & " SET Chi=0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE " & tabella & " SET Chi=" & ZenvozoUtil.VirgPunto(mChi.ToString) & " WHERE " & IDtab & "=" & ID
            cmd.ExecuteNonQuery()
        End Try
        '
        Try
            cmd.CommandText = "UPDATE " & tabella & " SET bInt=" & mBint & " WHERE " & IDtab & "=" & ID
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            cmd.CommandText = "ALTER TABLE " & tabella & " ADD bInt TINYINT DEFAULT 0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE " & tabella & " SET bInt=0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE " & tabella & " SET bInt=" & mBint & " WHERE " & IDtab & "=" & ID
            cmd.ExecuteNonQuery()
        End Try
        SupEst.Salva(cnn, tabella, IDtab, ID, 1)
    End Sub
End Class
