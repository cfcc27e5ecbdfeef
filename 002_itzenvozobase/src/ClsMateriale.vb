''' <summary>
''' Holds two model classes: a resizable grid of materials, and a set of shading factors for nine
''' orientations and twelve months. ClsNodo keeps a (M+5)×(N+5) array of ClsMateriale. Whenever M or
''' N changes, it rebuilds the array so that the leading rows or columns and the trailing block of
''' five rows or columns survive. ClsOmbre stores the angle, L and H of three obstacle types per
''' orientation, loads and saves them through SQLite or OleDb, and calls CalcOmbre to interpolate
''' the monthly and D factors from the ClsClima tables. CalcFshGl and CalcFshGlRif combine the
''' fshwith values read in the constructor with a caller-supplied reduction.
''' </summary>
Public Class ClsNodo
    ''' <summary>
    ''' Indexed 0..M+4 by 0..N+4. The last five indices of each dimension form a trailing block that
    ''' M and N re-anchor at the new end on every resize.
    ''' </summary>
    Public mat(,) As ClsMateriale
    Private mM As Int32
    Private mN As Int32
    ''' <summary>
    ''' Setting M first does nothing while the new node's N is still 0. Setting N then fills mat
    ''' with fresh ClsMateriale objects, and the loop below replaces them with clones. If either
    ''' size is 0, no grid is created and the clone keeps mat as Nothing.
    ''' </summary>
    Public Function Clone() As ClsNodo
        Dim c As New ClsNodo
        c.M = mM
        c.N = mN
        If c.mat IsNot Nothing Then
            For i = 0 To mM + 4
                For j = 0 To mN + 4
                    c.mat(i, j) = mat(i, j).Clone
                Next
            Next
        End If
        Return c
    End Function
    Public Property M As Int32
        Get
            Return mM
        End Get
        Set(value As Int32)
            'verifico se è aumentato o dimnuito
            Dim mMvecc As Int32 = mM
            mM = value
            ' When either dimension is 0 the array is left untouched; only the stored size
            ' changes.
            If (mM * mN) > 0 Then
                Dim tm As ClsMateriale(,)
                If mat Is Nothing Then
                    ReDim mat(M + 4, mN + 4)
                    For i = 0 To mM + 4
                        For j = 0 To mN + 4
                            mat(i, j) = New ClsMateriale
                        Next
                    Next
                Else
                    ' Makes a full snapshot of the old grid, because the ReDim below discards
                    ' every existing element.
                    ReDim tm(mMvecc + 4, mN + 4)
                    Dim riga As Int32
                    Dim col As Int32
                    For riga = 0 To mMvecc + 4
                        For col = 0 To mN + 4
                            tm(riga, col) = mat(riga, col).Clone
                        Next
                    Next
                    ReDim mat(mM + 4, mN + 4)
                    ' Copies the leading rows that fit in both sizes.
                    For i = 0 To Math.Min(mMvecc, mM) - 1
                        For j = 0 To mN + 4
                            mat(i, j) = tm(i, j).Clone
                        Next
                    Next
                    ' Example of growth from M=3 to M=5: rows 0..2 are copied, rows 3..4 get new
                    ' materials, and rows 5..9 take old rows 3..7, so the trailing five rows move
                    ' down by 2.
                    If mM > mMvecc Then
                        For i = mMvecc To mM - 1
                            For j = 0 To mN + 4
                                mat(i, j) = New ClsMateriale
                            Next
                        Next
                        For i = mM To mM + 4
                            For j = 0 To mN + 4
                                mat(i, j) = tm(i - (mM - mMvecc), j).Clone
                            Next
                        Next
                    Else
                        'tengo i primi mM materiali
                        For i = mM To mM + 4
                            ' Example of shrinking from M=5 to M=3: rows 0..2 are copied and rows
                            ' 3..7 take old rows 5..9. Old rows 3..4 are dropped.
                            For j = 0 To mN + 4
                                mat(i, j) = tm(i + (mMvecc - mM), j).Clone
                            Next
                        Next
                    End If

                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same scheme as M, applied to columns. Leading columns are kept, and the trailing five
    ''' columns are re-placed after the new last column.
    ''' </summary>
    Public Property N As Int32
        Get
            Return mN
        End Get
        Set(value As Int32)
            'verifico se è aumentato o dimnuito
            Dim mNvecc As Int32 = mN
            mN = value
            If (mM * mN) > 0 Then
                Dim tm As ClsMateriale(,)
                If mat Is Nothing Then
                    ReDim mat(mM + 4, mN + 4)
                    For i = 0 To mM + 4
                        For j = 0 To mN + 4
                            mat(i, j) = New ClsMateriale
                        Next
                    Next
                Else
                    ' Snapshot of every row over the old column width, taken so that the trailing
                    ' columns can be moved after the resize.
                    ReDim tm(mM + 4, mNvecc + 4)
                    Dim riga As Int32
                    Dim col As Int32
                    For riga = 0 To mM + 4
                        For col = 0 To mNvecc + 4
                            tm(riga, col) = mat(riga, col).Clone
                        Next
                    Next
                    ' Preserve is allowed here because only the last dimension changes. When
                    ' shrinking it truncates, and the loop below rewrites the tail columns from
                    ' tm.
                    ReDim Preserve mat(mM + 4, mN + 4)
                    For i = 0 To mM + 4
                        ' Example of growth from N=4 to N=6: columns 4..5 are new and columns
                        ' 6..10 take old columns 4..8. Example of shrinking from N=4 to N=2:
                        ' columns 2..6 take old columns 4..8.
                        If mN > mNvecc Then
                            For j = mNvecc To mN - 1
                                mat(i, j) = New ClsMateriale
                            Next
                            For j = mN To mN + 4
                                mat(i, j) = tm(i, j - (mN - mNvecc)).Clone
                            Next
                        Else
                            'tengo i primi mN materiali
                            For j = mN To mN + 4
                                mat(i, j) = tm(i, j + (mNvecc - mN)).Clone
                            Next
                        End If
                    Next
                End If
            End If
        End Set
    End Property

End Class

''' <summary>
''' Each orientation index 0..8 and month index 1..12 has its own factor. Month column 0 of the
''' monthly arrays is never filled.
''' </summary>
Public Class ClsOmbre
    Private mFhor(8, 12) As Double 'sovrapposizione dovuta a ostacolo orizz
    Private mFov(8, 12) As Double 'sovrapposizione dovuta a ostacolo ovvio
    Private mFfin(8, 12) As Double 'sovrapposizione dovuta a ostacolo finestra
    Private mFsh(8, 12) As Double 'sovrapposizione combinata
    ''' <summary>
    ''' Yearly value per orientation: the monthly combined factor weighted by GiorniMese and divided
    ''' by 365.
    ''' </summary>
    Private mFshAnno(8) As Double
    ''' <summary>
    ''' The D arrays hold one factor per orientation, interpolated from the ClsClima D tables.
    ''' </summary>
    Private mFhorD(8) As Double
    Private mFovD(8) As Double
    Private mFfinD(8) As Double
    Private mFshD(8) As Double
    ''' <summary>
    ''' First index is the obstacle type: 0 for Fhor, 1 for Fov, 2 for Ffin. Second index is the
    ''' orientation.
    ''' </summary>
    Private mAng(2, 8) As Double
    Private mH(2, 8) As Double
    Private mL(2, 8) As Double
    Private mFshWith(8, 12) As Double 'sovrapposizione con la tenda (senza Fc di inclinazione)
    Private mFshGl(8, 12) As Double 'sovrapposizione con la tenda per il calcolo del cooling load 
    Private mFshGlRif(8, 12) As Double 'sovrapposizione con la tenda per il calcolo del cooling load riferimento_(grubb)
    '-----------------------------------------------------------------------------------------
    Private mClima As ClsClima
    ''' <summary>
    ''' Selects the table and key: 1 uses finOrient/IDfin, and any other value uses parOrient/IDpar.
    ''' </summary>
    Private mBtrasp As Byte
    ''' <summary>
    ''' Reads every orientation row for the given ID. If the query fails, the current values are
    ''' left as they are and the method returns without reporting an error.
    ''' </summary>
    Public Sub Apri(ByRef cnn As SQLite.SQLiteConnection, ByVal ID As Integer)
        Dim strRicerca As String
        Dim strCampoID As String
        If mBtrasp = 1 Then
            strRicerca = "finOrient" : strCampoID = "IDfin"
        Else
            strRicerca = "parOrient" : strCampoID = "IDpar"
        End If
        Dim cmd As New SQLite.SQLiteCommand("SELECT * FROM " & strRicerca & " WHERE " & strCampoID & "=" & ID & " ORDER BY orient", cnn)
        Dim dr As SQLite.SQLiteDataReader
        Try
            dr = cmd.ExecuteReader
        Catch ex As Exception
            cmd.Dispose()
            Exit Sub
        End Try
        Dim indOr, i As Integer
        While dr.Read
            indOr = dr("orient")
            ' Each L/H column is read inside its own Try, so a table lacking those columns keeps
            ' the current L and H values.
            For i = 0 To 2
                Try
                    mL(i, indOr) = dr("L" & i)
                    mH(i, indOr) = dr("H" & i)
                Catch ex As Exception

                End Try
            Next
            ' The stored angles are written straight into the field and take precedence over any
            ' angle that L and H would give. The L and H fields above are also set without going
            ' through their properties.
            mAng(0, indOr) = dr("angOstrEst")
            mAng(1, indOr) = dr("angAggOrizz")
            mAng(2, indOr) = dr("angAggVert")
        End While
        dr.Close()
        cmd.Dispose()
        ' Recomputes all 27 type and orientation combinations after reading, including
        ' orientations that had no row.
        For i = 0 To 2
            For j = 0 To 8
                CalcOmbre(i, j)
            Next
        Next

    End Sub
    ''' <summary>
    ''' Unlike the SQLite overload, this version does not catch a failing query. It recomputes only
    ''' the orientations actually read, one row at a time.
    ''' </summary>
    Public Sub Apri(ByRef cnn As OleDb.OleDbConnection, ByVal ID As Integer)
        Dim strRicerca As String
        Dim strCampoID As String
        If mBtrasp = 1 Then
            strRicerca = "finOrient" : strCampoID = "IDfin"
        Else
            strRicerca = "parOrient" : strCampoID = "IDpar"
        End If
        Dim cmd As New OleDb.OleDbCommand("SELECT * FROM " & strRicerca & " WHERE " & strCampoID & "=" & ID & " ORDER BY orient", cnn)
        Dim dr As OleDb.OleDbDataReader
        dr = cmd.ExecuteReader
        Dim indOr, i As Integer
        While dr.Read
            indOr = dr("orient")
            For i = 0 To 2
                Try
                    mL(i, indOr) = dr("L" & i)
                    mH(i, indOr) = dr("H" & i)
                Catch ex As Exception

                End Try
            Next
            mAng(0, indOr) = dr("angOstrEst")
            mAng(1, indOr) = dr("angAggOrizz")
            mAng(2, indOr) = dr("angAggVert")
            For i = 0 To 2
                CalcOmbre(i, indOr)
            Next
        End While
        dr.Close()
        cmd.Dispose()

    End Sub
    ''' <summary>
    ''' Salva su access gli ostacoli Orizz, Ovexo, Ofin relativi alla coppia (parete,orientamento) indicato
    ''' </summary>
    ''' <param name="cnn">Connessione ad access</param>
    ''' <param name="ID">=IDpar indica la parete, =IDfin indica lafinestra a cui si riferisce l'ombreggiatura </param>
    ''' <param name="IDor">Indica l'orientamento</param>
    ''' <remarks></remarks>
    Public Sub Salva(ByRef cnn As OleDb.OleDbConnection, ByVal ID As Integer, ByVal IDor As Integer)
        ' Replaces the single row for the (ID, orientation) pair by deleting it and then inserting
        ' it again.
        Dim strRicerca As String
        Dim strCampoID As String
        If mBtrasp = 1 Then
            strRicerca = "finOrient" : strCampoID = "IDfin"
        Else
            strRicerca = "parOrient" : strCampoID = "IDpar"
        End If
        ' A failure here is treated as a missing table. CreaTabella is tried and its own failure
        ' is ignored.
        Dim cmd As New OleDb.OleDbCommand("DELETE FROM " & strRicerca & " WHERE " & strCampoID & "=" & ID & " AND orient=" & IDor, cnn)
        Dim i As Integer
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            'bisogna creare le tabelle degli ostacoli
            Try
                Me.CreaTabella(cnn)
            Catch
            End Try
        End Try
        ' Only the key and the three angles are inserted. Numbers pass through VirgPunto before
        ' being concatenated into the SQL.
        cmd.CommandText = "INSERT INTO " & strRicerca & " (" &
                            strCampoID & ",orient,angOstrEst,angAggOrizz,angAggVert) VALUES (" &
                            ID & "," & IDor & "," &
                            VirgPunto(mAng(0, IDor).ToString) & "," &
                            VirgPunto(mAng(1, IDor).ToString) & "," &
                            VirgPunto(mAng(2, IDor).ToString) & ")"
        cmd.ExecuteNonQuery()
        ' L and H are written by a separate UPDATE. If it fails, the row keeps the defaults for
        ' those columns and the method ends quietly.
        Try
            cmd.CommandText = "UPDATE " & strRicerca & " SET "
            For i = 0 To 2
                cmd.CommandText &= "L" & i & "=" & VirgPunto(mL(i, IDor).ToString) & ", " & "H" & i & "=" & VirgPunto(mH(i, IDor).ToString)
                If i < 2 Then cmd.CommandText &= ", "
            Next
            cmd.CommandText &= " WHERE " & strCampoID & "=" & ID & " AND orient=" & IDor
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Salva su SQLite gli ostacoli Orizz, Ovexo, Ofin della parete o finestra indicata, per tutti gli orientamenti
    ''' </summary>
    ''' <param name="cnn">Connessione SQLite</param>
    ''' <param name="ID">=IDpar indica la parete, =IDfin indica lafinestra a cui si riferisce l'ombreggiatura </param>
    ''' <remarks></remarks>
    Public Sub Salva(ByRef cnn As SQLite.SQLiteConnection, ByVal ID As Integer)
        ' Deletes every orientation row for the ID and then writes all nine, so the table always
        ' mirrors the whole in-memory state.
        Dim strRicerca As String
        Dim strCampoID As String
        If mBtrasp = 1 Then
            strRicerca = "finOrient" : strCampoID = "IDfin"
        Else
            strRicerca = "parOrient" : strCampoID = "IDpar"
        End If
        Dim cmd As New SQLite.SQLiteCommand("DELETE FROM " & strRicerca & " WHERE " & strCampoID & "=" & ID, cnn)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            'bisogna creare le tabelle degli ostacoli
            Try
                Me.CreaTabella(cnn)
            Catch
            End Try
        End Try
        ' A failing INSERT is not caught. A failing UPDATE only skips to the next orientation.
        For indOr = 0 To 8
            cmd.CommandText = "INSERT INTO " & strRicerca & " (" &
                            strCampoID & ",orient,angOstrEst,angAggOrizz,angAggVert) VALUES (" &
                            ID & "," & indOr & "," &
                            VirgPunto(mAng(0, indOr).ToString) & "," &
                            VirgPunto(mAng(1, indOr).ToString) & "," &
                            VirgPunto(mAng(2, indOr).ToString) & ")"
            cmd.ExecuteNonQuery()
            Try
                cmd.CommandText = "UPDATE " & strRicerca & " SET "
                For i = 0 To 2
                    cmd.CommandText &= "L" & i & "=" & VirgPunto(mL(i, indOr).ToString) & ", " & "H" & i & "=" & VirgPunto(mH(i, indOr).ToString)
                    If i < 2 Then cmd.CommandText &= ", "
                Next
                cmd.CommandText &= " WHERE " & strCampoID & "=" & ID & " AND orient=" & indOr
                cmd.ExecuteNonQuery()
            Catch ex As Exception
                Continue For
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Creates the orientation table with every numeric column defaulting to 0.
    ''' </summary>
    Private Sub CreaTabella(ByRef cnn As SQLite.SQLiteConnection)
        Dim cmdTxt As String
        If mBtrasp = 1 Then
            cmdTxt = "CREATE TABLE 'finOrient' ("
            cmdTxt &= "'IDfin' INT DEFAULT 0,"
        Else
            cmdTxt = "CREATE TABLE 'parOrient' ("
            cmdTxt &= "'IDpar' INT DEFAULT 0,"
        End If
        cmdTxt &= "'orient' INT DEFAULT 0,"
        'Il seguente è introdotto dalla versione 7.60 parteDauStage
        If mBtrasp = 1 Then
            ' Windows get an extra integer column nr and walls an area column. Neither is read or
            ' written elsewhere in this class.
            cmdTxt &= "'nr' INTEGER DEFAULT 0,"
        Else
            cmdTxt &= "'area'" & vbTab & "DOUBLE DEFAULT 0,"  'parametetro di stage
        End If
        cmdTxt &= "'angOstrEst' DOUBLE DEFAULT 0,"
        cmdTxt &= "'angAggOrizz' DOUBLE DEFAULT 0,"
        cmdTxt &= "'angAggVert' DOUBLE DEFAULT 0,"
        cmdTxt &= "'L0' DOUBLE DEFAULT 0,"
        cmdTxt &= "'L1' DOUBLE DEFAULT 0,"
        cmdTxt &= "'L2' DOUBLE DEFAULT 0,"
        cmdTxt &= "'H0' DOUBLE DEFAULT 0,"
        cmdTxt &= "'H1' DOUBLE DEFAULT 0,"
        cmdTxt &= "'H2' DOUBLE DEFAULT 0)"
        Dim cmd As New SQLite.SQLiteCommand(cmdTxt, cnn)
        cmd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' Same schema as the SQLite overload, built with unquoted names for OleDb.
    ''' </summary>
    Private Sub CreaTabella(ByRef cnn As OleDb.OleDbConnection)
        Dim cmdTxt As String
        If mBtrasp = 1 Then
            cmdTxt = "CREATE TABLE finOrient (
            IDfin INTEGER DEFAULT 0,"
        Else
            cmdTxt = "CREATE TABLE parOrient (
            IDpar INTEGER DEFAULT 0,"
        End If
        cmdTxt &= "orient INTEGER DEFAULT 0,"
        'Il seguente è introdotto dalla versione 7.60 parteDauStage
        If mBtrasp = 1 Then
            cmdTxt &= "nr INTEGER DEFAULT 0,"
        Else
            cmdTxt &= "area DOUBLE DEFAULT 0,"  'parametetro di stage
        End If
        cmdTxt &= "angOstrEst DOUBLE DEFAULT 0,
        angAggOrizz DOUBLE DEFAULT 0,
        angAggVert DOUBLE DEFAULT 0,
        L0 DOUBLE DEFAULT 0,
        L1 DOUBLE DEFAULT 0,
        L2 DOUBLE DEFAULT 0,
        H0 DOUBLE DEFAULT 0,
        H1 DOUBLE DEFAULT 0,
        H2 DOUBLE DEFAULT 0)"
        Dim cmd As New OleDb.OleDbCommand(cmdTxt, cnn)
        cmd.ExecuteNonQuery()
    End Sub
    ''' <summary>
    ''' The clone is built with the same ClsClima and table selector, so its constructor opens the
    ''' climate database again. Values are set through the properties: L and H recompute an angle,
    ''' then Ang restores the source angle and calls CalcOmbre. The factors are therefore
    ''' recalculated rather than copied.
    ''' </summary>
    Public Function Clone() As ClsOmbre
        Dim c As New ClsOmbre(mClima, mBtrasp)
        For i = 0 To 2
            For j = 0 To 8
                c.L(i, j) = L(i, j)
                c.H(i, j) = H(i, j)
                c.Ang(i, j) = Ang(i, j)
            Next
        Next
        Return c
    End Function
    ''' <summary>
    ''' Default indexer giving the combined D factor for an orientation.
    ''' </summary>
    Default Public ReadOnly Property FshD(indOrient As Int32) As Double
        Get
            Return mFshD(indOrient)
        End Get
    End Property
    ''' <summary>
    ''' Setting L, or H below, recomputes the angle as atan(H/L) in degrees. This happens only when
    ''' L is positive; otherwise the stored angle is kept. Example: H=1 and L=1 give 45°.
    ''' </summary>
    Public Property L(indTipo As Int32, indOrient As Int32) As Double
        Get
            Return mL(indTipo, indOrient)
        End Get
        Set(value As Double)
            mL(indTipo, indOrient) = value
            If mL(indTipo, indOrient) > 0 Then
                mAng(indTipo, indOrient) = 180 * Math.Atan(mH(indTipo, indOrient) / mL(indTipo, indOrient)) / Math.PI
                CalcOmbre(indTipo, indOrient)
            End If
        End Set
    End Property
    Public Property H(indTipo As Int32, indOrient As Int32) As Double
        Get
            Return mH(indTipo, indOrient)
        End Get
        Set(value As Double)
            mH(indTipo, indOrient) = value
            If mL(indTipo, indOrient) > 0 Then
                mAng(indTipo, indOrient) = 180 * Math.Atan(mH(indTipo, indOrient) / mL(indTipo, indOrient)) / Math.PI
                CalcOmbre(indTipo, indOrient)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Sets the angle directly without touching L or H, then refreshes the factors.
    ''' </summary>
    Public Property Ang(indTipo As Int32, indOrient As Int32) As Double
        Get
            Return mAng(indTipo, indOrient)
        End Get
        Set(value As Double)
            mAng(indTipo, indOrient) = value
            CalcOmbre(indTipo, indOrient)
        End Set
    End Property
    ''' <summary>
    ''' Finds the tabulated angle band that contains the obstacle angle. It passes Interp the angle,
    ''' the band limits and the ClsClima values at indAng-1 and indAng, for each month and for the D
    ''' value. It then rebuilds the combined factors. With no climate set, all factors stay at their
    ''' previous values.
    ''' </summary>
    Public Sub CalcOmbre(indTipo As Int32, indOrient As Int32)
        If mClima Is Nothing Then Exit Sub
        'Estremi degli intervalli angolari
        Dim a As Int32
        Dim b As Int32
        'indice sull'asse degli angoli
        Dim indAng As Int32
        If indTipo = 0 Then
            ' Cases are tested in order, so a boundary such as 10 falls into the lower band.
            ' Negative angles and angles above 30 both land in Case Else. Example: 25° gives a=20,
            ' b=30 and table columns 2 and 3.
            Select Case mAng(indTipo, indOrient)
                Case 0 To 10
                    a = 0
                    b = 10
                    indAng = 1
                Case 10 To 20
                    a = 10
                    b = 20
                    indAng = 2
                Case 20 To 30
                    a = 20
                    b = 30
                    indAng = 3
                Case Else
                    a = 30
                    b = 40
                    indAng = 4
            End Select
        Else
            ' Overhang and fin bands are wider. Example: 37° gives a=30, b=45 and table columns 1
            ' and 2.
            Select Case mAng(indTipo, indOrient)
                Case 0 To 30
                    a = 0
                    b = 30
                    indAng = 1
                Case 30 To 45
                    a = 30
                    b = 45
                    indAng = 2
                Case Else
                    a = 45
                    b = 60
                    indAng = 3
            End Select
        End If
        Select Case indTipo
            Case 0
                For m = 1 To 12
                    mFhor(indOrient, m) = Interp(mAng(indTipo, indOrient), a, b, mClima.Fhor(m, indOrient, indAng - 1), mClima.Fhor(m, indOrient, indAng))
                    ' Negative monthly results are clamped to 0, but a negative D result below is
                    ' replaced by 1.
                    If mFhor(indOrient, m) < 0 Then mFhor(indOrient, m) = 0
                Next
                mFhorD(indOrient) = Interp(mAng(indTipo, indOrient), a, b, mClima.FhorD(indAng - 1), mClima.FhorD(indAng))
                If mFhorD(indOrient) < 0 Then mFhorD(indOrient) = 1
            Case 1
                For m = 1 To 12
                    mFov(indOrient, m) = Interp(mAng(indTipo, indOrient), a, b, mClima.Fov(m, indOrient, indAng - 1), mClima.Fov(m, indOrient, indAng))
                    If mFov(indOrient, m) < 0 Then mFov(indOrient, m) = 0
                Next
                mFovD(indOrient) = Interp(mAng(indTipo, indOrient), a, b, mClima.FovD(indAng - 1), mClima.FovD(indAng))
                If mFovD(indOrient) < 0 Then mFovD(indOrient) = 1
            Case 2
                For m = 1 To 12
                    mFfin(indOrient, m) = Interp(mAng(indTipo, indOrient), a, b, mClima.Ffin(m, indOrient, indAng - 1), mClima.Ffin(m, indOrient, indAng))
                    If mFfin(indOrient, m) < 0 Then mFfin(indOrient, m) = 0
                Next
                mFfinD(indOrient) = Interp(mAng(indTipo, indOrient), a, b, mClima.FfinD(indAng - 1), mClima.FfinD(indAng))
                If mFfinD(indOrient) < 0 Then mFfinD(indOrient) = 1
        End Select
        ' Only the orientation just recalculated is updated. The other two types keep their last
        ' computed values for the product.
        mFshAnno(indOrient) = 0
        For m = 1 To 12
            ' Horizon shading multiplies the smaller of the two other factors. Example: Fhor=0.9,
            ' Fov=0.8 and Ffin=0.7 give 0.9×0.7=0.63.
            mFsh(indOrient, m) = mFhor(indOrient, m) * Math.Min(mFov(indOrient, m), mFfin(indOrient, m))
            mFshAnno(indOrient) += mFsh(indOrient, m) * GiorniMese(m)
        Next
        mFshAnno(indOrient) /= 365
        mFshD(indOrient) = mFhorD(indOrient) * Math.Min(mFovD(indOrient), mFfinD(indOrient))
    End Sub
    ''' <summary>
    ''' Returns the monthly horizon factor, which is 1 until CalcOmbre changes it.
    ''' </summary>
    Public ReadOnly Property Fhor(indOrient As Int32, IndMese As Int32) As Double
        Get
            Return mFhor(indOrient, IndMese)
        End Get
    End Property
    Public ReadOnly Property Fov(indOrient As Int32, IndMese As Int32) As Double
        Get
            Return mFov(indOrient, IndMese)
        End Get
    End Property
    Public ReadOnly Property Ffin(indOrient As Int32, IndMese As Int32) As Double
        Get
            Return mFfin(indOrient, IndMese)
        End Get
    End Property
    Public ReadOnly Property Fsh(indOrient As Int32, IndMese As Int32) As Double
        Get
            Return mFsh(indOrient, IndMese)
        End Get
    End Property
    Public ReadOnly Property FshAnno(indOrient As Int32) As Double
        Get
            Return mFshAnno(indOrient)
        End Get
    End Property
    ''' <summary>
    ''' Stays 1 until CalcFshGl runs. FshGlRif is never initialised here, so it reads 0 until
    ''' CalcFshGlRif runs.
    ''' </summary>
    Public ReadOnly Property FshGl(indOrient As Int32, IndMese As Int32) As Double
        Get
            Return mFshGl(indOrient, IndMese)
        End Get
    End Property
    Public ReadOnly Property FshGlRif(indOrient As Int32, IndMese As Int32) As Double
        Get
            Return mFshGlRif(indOrient, IndMese)
        End Get
    End Property
    Public ReadOnly Property Clima As ClsClima
        Get
            Return mClima
        End Get
    End Property
    ''' <summary>
    ''' Every monthly and D factor starts at 1, which means no reduction. Each obstacle starts with
    ''' L=1, H=0 and an angle of 0.
    ''' </summary>
    Public Sub New(ByRef cli As ClsClima, bt As Byte)
        mClima = cli
        mBtrasp = bt
        For i = 0 To 8
            For j = 1 To 12
                mFhor(i, j) = 1
                mFov(i, j) = 1
                mFfin(i, j) = 1
                mFsh(i, j) = 1
                'accessori sovrapposizione con la tenda
                mFshWith(i, j) = 1
                mFshGl(i, j) = 1
            Next
            mFhorD(i) = 1
            mFovD(i) = 1
            mFfinD(i) = 1
            mFshD(i) = 1
        Next
        For i = 0 To 2
            For j = 0 To 8
                mL(i, j) = 1
                mH(i, j) = 0
            Next
        Next
        'oggetti per ottimizzare l'utilizzo delle tende
        Dim cnStr As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & percorsoAppl & "\DATI\datiClimatici.mdb;Jet OLEDB:Database Password=" & psswd & ";"
        ' The connection string is built from percorsoAppl and psswd. Opening happens outside the
        ' Try, so a missing database stops construction.
        Dim cn As New OleDb.OleDbConnection(cnStr)
        cn.Open()
        Dim cmd As New OleDb.OleDbCommand("SELECT * FROM fshwith ORDER BY mese", cn)
        Dim dr As OleDb.OleDbDataReader
        Dim indMese As Integer
        Try
            dr = cmd.ExecuteReader
            indMese = 0
            ' Rows are taken in order of mese, and each row advances the month by one, so the
            ' first row fills month 1.
            While dr.Read
                indMese += 1
                For j = 1 To 8
                    ' Columns 1..8 of the row map to orientations 1..8. Orientation 0 keeps its
                    ' initial 1.
                    mFshWith(j, indMese) = dr(j)
                Next
            End While
            dr.Close()
        Catch ex As Exception

        End Try
        cn.Close()
        cn.Dispose()
    End Sub

    ''' <summary>
    ''' Blends shaded and unshaded parts: 1 − w + rid·w. Example: w=0.6 and rid=0.3 give 0.58. The
    ''' result is 1 when w=0 or rid=1.
    ''' </summary>
    Public Sub CalcFshGl(rid As Double, indOr As Int32, indMese As Int32)
        mFshGl(indOr, indMese) = 1 - mFshWith(indOr, indMese) + rid * mFshWith(indOr, indMese)
    End Sub
    ''' <summary>
    ''' Same formula as CalcFshGl, stored in a separate array so that the reference result does not
    ''' overwrite the current one.
    ''' </summary>
    Public Sub CalcFshGlRif(rid As Double, indOr As Int32, indMese As Int32)
        mFshGlRif(indOr, indMese) = 1 - mFshWith(indOr, indMese) + rid * mFshWith(indOr, indMese)
    End Sub
End Class
