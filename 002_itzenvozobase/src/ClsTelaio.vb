''' <summary>
''' Holds the thermal data of one frame: a material index, a subtype, a data mode, a thickness, a
''' total area, four partial areas and a transmittance U. Setting the material, subtype or data mode
''' reruns CalcU. CalcU picks U from fixed tables or from quadratic-in-thickness formulas. The
''' coefficients of those formulas are fitted once, in the constructor, by CalcBeta. Values are
''' stored in and read back from a finTelai table keyed by IDfin, through either OleDb or SQLite.
''' The Apri methods fill the fields directly, so a loaded U is kept as stored and not recomputed.
''' </summary>
Public Class ClsTelaio
    Public descr As String = ""
    ''' <summary>
    ''' mArea is the total area; mAfi, mAfe, mAfdi and mAfde are the areas CalcUmet uses to scale
    ''' the two resistances; mU is the current result.
    ''' </summary>
    Private mArea, mAfi, mAfe, mAfdi, mAfde, mU As Double
    ''' <summary>
    ''' mRsi and mRse are fixed at 0.13 and 0.04 by the constructor and are summed with the air term
    ''' in CalcUmet.
    ''' </summary>
    Private mRsi As Double
    Private mRse As Double
    ''' <summary>
    ''' Rows 1 to 3 hold constant, linear and quadratic coefficients from CalcBeta: row 1 for
    ''' material 4, row 2 for material 5, row 3 for the metal air term. Row 0 is never filled.
    ''' </summary>
    Private be(3, 2) As Double
    ''' <summary>
    ''' Entries 1 to 7 are set in the constructor; entry 0 stays Nothing, so material 0 has no name.
    ''' </summary>
    Private nomiMat(7) As String
    Public nomeMat As String

    Private mIndMat, mTipoMat As Byte
    Private mSpess As Double
    ''' <summary>
    ''' A value of 2 sends CalcU down the formula path; any other value uses the lookup tables.
    ''' </summary>
    Private mTipoDato As Byte


#Region "SQL"
    Public Sub Salva(ByRef cnn As OleDb.OleDbConnection, ByVal ID As Integer)
        ' Save works as delete-then-insert, so a record always ends up as exactly one fresh row
        ' per ID, built column by column.
        Dim cmd As New OleDb.OleDbCommand("DELETE FROM finTelai WHERE IDfin=" & ID, cnn)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ' Any failure of the delete is treated as a missing table; if the table exists and the
            ' delete fails for another reason, CREATE TABLE will also throw.
            Call CreaTabella(cnn)
        End Try
        ' The insert creates a row of column defaults, and the updates below fill it.
        cmd.CommandText = "INSERT INTO finTelai (IDfin) VALUES (" & ID & ")"
        cmd.ExecuteNonQuery()
        cmd.CommandText = "UPDATE finTelai SET descr=? WHERE IDfin=" & ID
        cmd.Parameters.AddWithValue("@descr", If(descr, ""))
        cmd.ExecuteNonQuery()
        ' The positional parameter must be cleared, or it would stay bound to the later commands
        ' that have no placeholder.
        cmd.Parameters.Clear()
        ' Numbers are concatenated into the SQL text after passing through VirgPunto. The byte
        ' fields are appended as plain integers.
        cmd.CommandText = "UPDATE finTelai SET mat=" & mIndMat & ", spess=" & VirgPunto(mSpess.ToString) _
            & ", AprE=" & VirgPunto(mAfe.ToString) & ", AprI=" & VirgPunto(mAfi.ToString) _
            & ", AsvE=" & VirgPunto(mAfde.ToString) & ", AsvI = " & VirgPunto(mAfdi.ToString) _
            & ", Af=" & VirgPunto(mArea.ToString) & ", Uf=" & VirgPunto(mU.ToString) & " WHERE IDfin=" & ID ' scrive arrotondato ???
        cmd.ExecuteNonQuery()
        cmd.CommandText = "UPDATE finTelai SET tipoMat=" & mTipoMat & " WHERE IDfin=" & ID
        cmd.ExecuteNonQuery()
        cmd.CommandText = "UPDATE finTelai SET tipoDato=" & mTipoDato & " WHERE IDfin=" & ID
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Unlike the OleDb version, this one adds descr, tipoMat and tipoDato to an older table on the
    ''' fly when their update fails, then retries.
    ''' </summary>
    Public Sub Salva(ByRef cnn As SQLite.SQLiteConnection, ByVal ID As Integer)
        Dim cmd As New SQLite.SQLiteCommand("DELETE FROM finTelai WHERE IDfin=" & ID, cnn)
        Try
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            Call CreaTabella(cnn)
        End Try
        cmd.CommandText = "INSERT INTO finTelai (IDfin) VALUES (" & ID & ")"
        cmd.ExecuteNonQuery()
        Try
            cmd.CommandText = "UPDATE finTelai SET descr=@descr WHERE IDfin=" & ID
            cmd.Parameters.AddWithValue("@descr", If(descr, ""))
            cmd.ExecuteNonQuery()
        Catch
            ' The failed command still holds @descr, so it is cleared before the ALTER and added
            ' again for the retry.
            cmd.Parameters.Clear()
            cmd.CommandText = "ALTER TABLE finTelai ADD descr TEXT"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE finTelai SET descr=@descr WHERE IDfin=" & ID
            cmd.Parameters.AddWithValue("@descr", If(descr, ""))
            cmd.ExecuteNonQuery()
        End Try
        cmd.Parameters.Clear()
        cmd.CommandText = "UPDATE finTelai SET mat=" & mIndMat & ", spess=" & VirgPunto(mSpess.ToString) _
            & ", AprE=" & VirgPunto(mAfe.ToString) & ", AprI=" & VirgPunto(mAfi.ToString) _
            & ", AsvE=" & VirgPunto(mAfde.ToString) & ", AsvI=" & VirgPunto(mAfdi.ToString) _
            & ", Af=" & VirgPunto(mArea.ToString) & ", Uf=" & VirgPunto(mU.ToString) & " WHERE IDfin=" & ID ' scrive arrotondato ???
        cmd.ExecuteNonQuery()
        Try
            cmd.CommandText = "UPDATE finTelai SET tipoMat=" & mTipoMat & " WHERE IDfin=" & ID
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            cmd.CommandText = "ALTER TABLE finTelai ADD tipoMat TINYINT DEFAULT 0"
            cmd.ExecuteNonQuery()
            ' Rows that existed before the column was added get 0 first; only then does the saved
            ' row get its real value.
            cmd.CommandText = "UPDATE finTelai SET tipoMat=0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE finTelai SET tipoMat=" & mTipoMat & " WHERE IDfin=" & ID
            cmd.ExecuteNonQuery()
        End Try
        Try
            cmd.CommandText = "UPDATE finTelai SET tipoDato=" & mTipoDato & " WHERE IDfin=" & ID
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            cmd.CommandText = "ALTER TABLE finTelai ADD tipoDato TINYINT DEFAULT 0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE finTelai SET tipoDato=0"
            cmd.ExecuteNonQuery()
            cmd.CommandText = "UPDATE finTelai SET tipoDato=" & mTipoDato & " WHERE IDfin=" & ID
            cmd.ExecuteNonQuery()
        End Try
    End Sub

    ''' <summary>
    ''' Reads from a reader already positioned on a row. descr, tipoMat and tipoDato are optional:
    ''' if a column is missing, the field keeps its previous value. Every other column must be
    ''' present.
    ''' </summary>
    Public Sub Apri(ByRef DR As OleDb.OleDbDataReader)
        Try
            descr = DR("descr").ToString
        Catch
        End Try
        ' No setter is used here, so CalcU does not run and mU comes straight from Uf.
        mIndMat = DR("mat")
        ' An index above 7 throws here; 0 leaves nomeMat as Nothing.
        nomeMat = nomiMat(mIndMat)
        Try
            mTipoMat = DR("tipoMat")
        Catch ex As Exception
        End Try
        Try
            mTipoDato = DR("tipoDato")
        Catch ex As Exception
        End Try
        mSpess = DR("spess")
        mArea = DR("Af")
        mAfe = DR("AprE")
        mAfi = DR("AprI")
        mAfde = DR("AsvE")
        mAfdi = DR("AsvI")
        mU = DR("Uf")
    End Sub


    ''' <summary>
    ''' Selects the row for ID and loads it the same way as the reader overload. The reader is
    ''' closed on both paths.
    ''' </summary>
    Public Sub Apri(ByRef cnn As OleDb.OleDbConnection, ByVal ID As Integer)
        Dim cmd As New OleDb.OleDbCommand("SELECT * FROM finTelai WHERE IDfin=" & ID, cnn)
        Dim dr As OleDb.OleDbDataReader = cmd.ExecuteReader
        ' With no matching row, every field keeps its current value.
        If dr.HasRows Then
            dr.Read()
            Try
                descr = dr("descr").ToString
            Catch
            End Try
            mIndMat = dr("mat")
            nomeMat = nomiMat(mIndMat)
            Try
                mTipoMat = dr("tipoMat")
            Catch ex As Exception
            End Try
            Try
                mTipoDato = dr("tipoDato")
            Catch ex As Exception
            End Try
            mSpess = dr("spess")
            mArea = dr("Af")
            mAfe = dr("AprE")
            mAfi = dr("AprI")
            mAfde = dr("AsvE")
            mAfdi = dr("AsvI")
            mU = dr("Uf")
        End If
        dr.Close()
        cmd.Dispose()
    End Sub


    Public Sub Apri(ByRef cnn As SQLite.SQLiteConnection, ByVal ID As Integer)
        Dim cmd As New SQLite.SQLiteCommand("SELECT * FROM finTelai WHERE IDfin=" & ID, cnn)
        Dim dr As SQLite.SQLiteDataReader = cmd.ExecuteReader
        If dr.HasRows Then
            dr.Read()
            Try
                descr = dr("descr").ToString
            Catch
            End Try
            mIndMat = dr("mat")
            nomeMat = nomiMat(mIndMat)
            Try
                mTipoMat = dr("tipoMat")
            Catch ex As Exception
            End Try
            Try
                mTipoDato = dr("tipoDato")
            Catch ex As Exception
            End Try
            mSpess = dr("spess")
            mArea = dr("Af")
            mAfe = dr("AprE")
            mAfi = dr("AprI")
            mAfde = dr("AsvE")
            mAfdi = dr("AsvI")
            mU = dr("Uf")
        End If
        dr.Close()
        cmd.Dispose()
    End Sub

    Private Sub CreaTabella(ByRef cnn As OleDb.OleDbConnection)
        Dim sql As String = "CREATE TABLE finTelai (
        IDfin INTEGER DEFAULT 0, 
        descr TEXT, 
        TipoDato BYTE DEFAULT 0,    
        mat BYTE DEFAULT 0, 
        TipoMat BYTE DEFAULT 0, 
        spess DOUBLE DEFAULT 0, 
        AprE DOUBLE DEFAULT 0, 
        AprI DOUBLE DEFAULT 0, 
        AsvE DOUBLE DEFAULT 0, 
        AsvI DOUBLE DEFAULT 0, 
        Af DOUBLE DEFAULT 0, 
        Uf DOUBLE DEFAULT 0)"
        Dim cmd As New OleDb.OleDbCommand(sql, cnn)
        cmd.ExecuteNonQuery()
    End Sub

    Private Sub CreaTabella(ByRef cnn As SQLite.SQLiteConnection)
        Dim sql As String = "CREATE TABLE finTelai (
        IDfin INTEGER DEFAULT 0, 
        descr TEXT, 
        TipoDato BYTE DEFAULT 0,    
        mat BYTE DEFAULT 0, 
        TipoMat BYTE DEFAULT 0, 
        spess DOUBLE DEFAULT 0, 
        AprE DOUBLE DEFAULT 0, 
        AprI DOUBLE DEFAULT 0, 
        AsvE DOUBLE DEFAULT 0, 
        AsvI DOUBLE DEFAULT 0, 
        Af DOUBLE DEFAULT 0, 
        Uf DOUBLE DEFAULT 0)"
        Dim cmd As New SQLite.SQLiteCommand(sql, cnn)
        cmd.ExecuteNonQuery()
    End Sub
#End Region

#Region "clone"
    ''' <summary>
    ''' Copies through the property setters, so recalculations fire along the way. The order keeps
    ''' the result equal to the source. IndMat comes after TipoDato, so CalcU sees the real
    ''' material. Spess restores any thickness CalcU zeroed for material 6. Area fills the four zero
    ''' partial areas, and the next four setters then overwrite them.
    ''' </summary>
    Public Function Clone() As ClsTelaio
        Dim tel As New ClsTelaio
        With tel
            .descr = descr
            .TipoDato = mTipoDato
            .IndMat = mIndMat
            .TipoMat = mTipoMat
            .Spess = mSpess
            .Area = mArea
            .Afe = mAfe
            .Afi = mAfi
            .Afde = mAfde
            .Afdi = mAfdi
            ' U is set last because the setters above may have recomputed it; this puts back the
            ' source's value exactly.
            .U = mU
        End With
        Clone = tel
    End Function
#End Region


#Region "Proprieta"

    Public Property TipoMat As Byte
        Get
            Return mTipoMat
        End Get
        Set(value As Byte)
            mTipoMat = value
            ' Changing the subtype recomputes U at once, which discards any U that was assigned by
            ' hand.
            Call CalcU()
        End Set
    End Property

    Public Property U As Double
        Get
            Return mU
        End Get
        Set(value As Double)
            ' Only stores the value; CalcUleg and CalcUmet also write their result through this
            ' setter.
            mU = value
        End Set
    End Property
    Public Property IndMat As Byte
        Get
            Return mIndMat
        End Get
        Set(value As Byte)
            mIndMat = value
            ' Updates the display name and recomputes U; an index above 7 throws before mIndMat's
            ' name is set.
            nomeMat = nomiMat(mIndMat)
            Call CalcU()
        End Set
    End Property
    Public ReadOnly Property Nome As String
        Get
            Return nomeMat
        End Get
    End Property

    Public Property Spess As Double
        Get
            Return mSpess
        End Get
        Set(value As Double)
            mSpess = value
            ' Only materials 4, 5 and 7 depend on thickness here, whatever mTipoDato is; material
            ' 6 is not recomputed.
            Select Case mIndMat
                Case 4, 5 : Call CalcUleg()
                Case 7 : Call CalcUmet()
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Evaluates the fitted quadratic b0 + b1·s + b2·s² for the wood rows; for example, s = 0.07
    ''' gives be(r,0) + 0.07·be(r,1) + 0.0049·be(r,2). Other materials leave U unchanged.
    ''' </summary>
    Private Sub CalcUleg()
        Select Case mIndMat
            Case Is = 4
                U = be(1, 0) + be(1, 1) * mSpess + be(1, 2) * mSpess * mSpess
            Case Is = 5
                U = be(2, 0) + be(2, 1) * mSpess + be(2, 2) * mSpess * mSpess
        End Select
    End Sub

    Public Property Area As Double
        Get
            Return mArea
        End Get
        Set(value As Double)
            mArea = value
            ' A partial area is filled from the total only while it is still zero, so partial
            ' areas set earlier are kept.
            If mAfe = 0 Then mAfe = mArea
            If mAfi = 0 Then mAfi = mArea
            If mAfde = 0 Then mAfde = mArea
            If mAfdi = 0 Then mAfdi = mArea
        End Set
    End Property
    Public Property Afe As Double
        Get
            Return mAfe
        End Get
        Set(value As Double)
            ' Every area setter reruns the metal formula for metal frames, whatever mTipoDato is.
            mAfe = value
            If mIndMat = 6 OrElse mIndMat = 7 Then Call CalcUmet()
        End Set
    End Property
    Public Property Afi As Double
        Get
            Return mAfi
        End Get
        Set(value As Double)
            mAfi = value
            If mIndMat = 6 OrElse mIndMat = 7 Then Call CalcUmet()
        End Set
    End Property
    Public Property Afde As Double
        Get
            Return mAfde
        End Get
        Set(value As Double)
            mAfde = value
            If mIndMat = 6 OrElse mIndMat = 7 Then Call CalcUmet()
        End Set
    End Property
    Public Property Afdi As Double
        Get
            Return mAfdi
        End Get
        Set(value As Double)
            mAfdi = value
            If mIndMat = 6 OrElse mIndMat = 7 Then Call CalcUmet()
        End Set
    End Property

    Public Property TipoDato As Byte
        Get
            Return mTipoDato
        End Get
        Set(value As Byte)
            mTipoDato = value
            Call CalcU()
        End Set
    End Property

    ''' <summary>
    ''' U is reset to 0 first, so any material or subtype the tables do not cover ends with U = 0.
    ''' </summary>
    Private Sub CalcU()
        mU = 0
        If mTipoDato = 2 Then
            Select Case mIndMat
                Case Is = 1 : mU = 2.8     'espanso
                Case Is = 2 : mU = 2.2     'pannello
                Case Is = 3 : mU = 2          ' vetroresina
                Case 4, 5 : Call CalcUleg()
                ' Material 6 in formula mode is evaluated with zero thickness, and the stored
                ' thickness is overwritten with 0.
                Case Is = 6 : mSpess = 0 : Call CalcUmet()
                Case Is = 7 : Call CalcUmet()
            End Select
            Exit Sub
        End If
        ' Table path: for example, material 4 with subtype 3 gives 1.9, and material 6 always
        ' gives 7 whatever the subtype.
        Select Case mIndMat
            Case Is = 1 : mU = 2.8 ' espanso
            Case 2, 3
                Select Case mTipoMat
                    Case Is = 1 : mU = 2.2    ' PVC 3C senza lamierino
                    Case Is = 2 : mU = 2    ' PVC 3C con lamierino interno
                    Case Is = 3 : mU = 1.2    ' PVC 2C senza lamierino
                    Case Is = 4 : mU = 1    ' PVC 2C con lamierino interno
                    Case Else : mU = 0
                End Select
            Case 4 ' legno duro
                Select Case mTipoMat
                    Case Is = 1 : mU = 2.2    ' traverso 7 ripetuto in 5
                    Case Is = 2 : mU = 2    ' traverso 6 ripetuto in 5
                    Case Is = 3 : mU = 1.9    ' traverso 5 ripetuto in 5
                    Case Is = 4 : mU = 1.6    ' traverso 4 ripetuto in 5
                    Case Else : mU = 0
                End Select
            Case 5 ' legno tenero (se non e` duro e` tenero)
                Select Case mTipoMat
                    Case Is = 1 : mU = 2     ' traverso 7 ripetuto in 5
                    Case Is = 2 : mU = 1.8    ' traverso 6 ripetuto in 5
                    Case Is = 3 : mU = 1.6    ' traverso 5 ripetuto in 5
                    Case Is = 4 : mU = 1.3    ' traverso 4 ripetuto in 5
                    Case Else : mU = 0
                End Select
            Case 6 ' ferro
                mU = 7
            Case 7 ' ferro TT
                Select Case mTipoMat
                    Case Is = 1 : mU = 2.8
                    Case Is = 2 : mU = 2.5
                    Case Is = 3 : mU = 2.2
                    Case Is = 4 : mU = 1.6
                    Case Is = 5 : mU = 1.1
                    Case Else : mU = 0
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Adds up an inner term, an air term from the fitted thickness curve and an outer term, then
    ''' inverts the sum. Each outer term is scaled by a ratio of areas.
    ''' </summary>
    Private Sub CalcUmet()
        Dim U_aria As Double
        Dim Rsi1, Rse1 As Double
        U_aria = be(3, 0) + be(3, 1) * mSpess + be(3, 2) * mSpess * mSpess

        ' A zero denominator area falls back to the unscaled resistance instead of dividing by
        ' zero.
        If mAfdi = 0 Then
            Rsi1 = mRsi
        Else
            Rsi1 = mRsi * mAfi / mAfdi
        End If
        If mAfde = 0 Then
            Rse1 = mRse
        Else
            Rse1 = mRse * mAfe / mAfde
        End If
        ' For example, with mAfi = 1.2 and mAfdi = 1.0, Rsi1 = 0.13 × 1.2 = 0.156. With equal
        ' outer areas Rse1 = 0.04, so with a zero air term U = 1/0.196 ≈ 5.10.
        U = 1 / (Rsi1 + U_aria + Rse1)
    End Sub

#End Region

#Region "new"

    ''' <summary>
    ''' Names and resistances must be set before CalcBeta, and CalcBeta must run before any setter
    ''' that reaches CalcUleg or CalcUmet.
    ''' </summary>
    Public Sub New()
        nomiMat(1) = "Poliuretano"
        nomiMat(2) = "PVC con due camere"
        nomiMat(3) = "PVC con tre camere"
        nomiMat(4) = "Legno duro"
        nomiMat(5) = "Legno tenero"
        nomiMat(6) = "Metallo senza taglio termico"
        nomiMat(7) = "Metallo con taglio termico"
        mRsi = 0.13
        mRse = 0.04
        Call CalcBeta()
    End Sub

    ''' <summary>
    ''' Fits three quadratics by calling Regr with a data vector, a design matrix and an output
    ''' array, and copies b(1..3) into a row of be.
    ''' </summary>
    Private Sub CalcBeta()
        'calcolo coefficienti regressioni per calcolo U da spessore
        'poli e pvc
        'legno 4 e 5, spessore hardcoded 7 6 4 3
        Dim b(3) As Double    ' coef regr
        Dim n As Integer = 15
        ' Arrays run from 0 to n, and index 0 is never used, so the 15 data points sit in entries
        ' 1 to 15.
        Dim t(n), ul(n), ut(n) As Double
        Dim v(n, 3) As Double
        ' spessori (in m)
        t(1) = 0.03 : t(2) = 0.04 : t(3) = 0.05 : t(4) = 0.06 : t(5) = 0.07 : t(6) = 0.08 : t(7) = 0.09
        t(8) = 0.1 : t(9) = 0.11 : t(10) = 0.12 : t(11) = 0.13 : t(12) = 0.14 : t(13) = 0.15 : t(14) = 0.16 : t(15) = 0.17
        ' valori di U vs spess
        ul(1) = 2.32 : ul(2) = 2.159 : ul(3) = 2.021 : ul(4) = 1.894 : ul(5) = 1.777 : ul(6) = 1.667 : ul(7) = 1.568
        ul(8) = 1.475 : ul(9) = 1.39 : ul(10) = 1.309 : ul(11) = 1.234 : ul(12) = 1.166 : ul(13) = 1.103
        ul(14) = 1.045 : ul(15) = 1
        ' trasversale 5 ripetuto in 5
        ut(1) = 2.708 : ut(2) = 2.531 : ut(3) = 2.375 : ut(4) = 2.23 : ut(5) = 2.095 : ut(6) = 1.97 : ut(7) = 1.853
        ut(8) = 1.746 : ut(9) = 1.646 : ut(10) = 1.551 : ut(11) = 1.464 : ut(12) = 1.384 : ut(13) = 1.314
        ut(14) = 1.247 : ut(15) = 1.2
        ' calcola coeff beta regressione.  Xu(n, 4)
        For i As Integer = 1 To n
            ' Each design row is (1, t, t²), so the fitted coefficients come out in constant,
            ' linear, quadratic order.
            v(i, 1) = 1 : v(i, 2) = t(i) : v(i, 3) = t(i) * t(i)
        Next
        ' The ut curve goes into row 1, used for material 4; the ul curve goes into row 2, used
        ' for material 5.
        Regr(ut, v, b)
        For j As Integer = 0 To 2
            be(1, j) = b(j + 1)
        Next
        Regr(ul, v, b)
        For j As Integer = 0 To 2
            be(2, j) = b(j + 1)
        Next
        'alluminio
        n = 10
        ' ReDim without Preserve clears the arrays, so the 10 air points do not mix with the
        ' earlier 15.
        ReDim t(n)
        ReDim ul(n)
        ReDim v(n, 3)
        ' spessore (aria, in m)
        t(1) = 0 : t(2) = 0.004 : t(3) = 0.008 : t(4) = 0.012 : t(5) = 0.016 : t(6) = 0.02 : t(7) = 0.024 : t(8) = 0.028 : t(9) = 0.032 : t(10) = 0.036
        ' valori di U ARIA vs spess
        ul(1) = 0 : ul(2) = 0.06 : ul(3) = 0.106 : ul(4) = 0.142 : ul(5) = 0.169 : ul(6) = 0.191 : ul(7) = 0.208
        ul(8) = 0.219 : ul(9) = 0.227 : ul(10) = 0.231
        'calcola coeff beta regressione.  Xu(n,3)
        For i As Integer = 1 To n
            v(i, 1) = 1 : v(i, 2) = t(i) : v(i, 3) = t(i) * t(i)
        Next
        ' The air curve goes into row 3, which CalcUmet evaluates at the current thickness.
        Regr(ul, v, b)
        For j As Integer = 0 To 2
            be(3, j) = b(j + 1)
        Next
    End Sub

#End Region

End Class
