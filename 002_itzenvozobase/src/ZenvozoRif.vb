''' <summary>
''' Returns numeric limits chosen by a letter from "A" to "F", a region string, dates and byte
''' flags. DefUrif, DefUlim and DefUdetr each overwrite one of the shared 2×4 arrays Urif, Ulim and
''' Udetr in place, so the matching Def routine must run before an array is read, and every caller
''' sees the last values written. The PeriodoUrif, PeriodoUlim and PeriodoUdetr overloads turn a
''' date or a byte code into 0 or 1. The read-only jagged tables mUrif, mUlim and mUdetr hold the
''' same per-letter values the Def routines write. SetComparisonResult maps a result index to a
''' glyph, colour and font.
''' </summary>
Public NotInheritable Class ZenvozoRif

    ''' <summary>
    ''' Shared by all callers and rewritten in place by DefUrif. The first index is 0 or 1 and the
    ''' second is 0 to 3. Column 3 is filled by its own Select and holds larger values than columns
    ''' 0 to 2.
    ''' </summary>
    Public Shared Urif(1, 3) As Double
    ''' <summary>
    ''' Same 2×4 layout as Urif, rewritten by DefUlim. Columns 0 to 2 may be scaled by 1.3, but
    ''' column 3 never is.
    ''' </summary>
    Public Shared Ulim(1, 3) As Double
    ''' <summary>
    ''' Same 2×4 layout, rewritten by DefUdetr. That routine has no override flag, so every value
    ''' depends on the letter alone.
    ''' </summary>
    Public Shared Udetr(1, 3) As Double

    Public Shared gRif As Double = 0.35

    'Urif1 ============================================================================================
    Private Shared ReadOnly mUrif1(,) As Double = {{0.45, 0.43},
        {0.45, 0.43},
        {0.38, 0.34},
        {0.34, 0.29},
        {0.3, 0.26},
        {0.28, 0.24}}
    'Urif2 ============================================================================================
    Private Shared ReadOnly mUrif2(,) As Double = {{0.38, 0.35},
        {0.38, 0.35},
        {0.36, 0.33},
        {0.3, 0.26},
        {0.25, 0.22},
        {0.23, 0.2}}
    'Urif3 ============================================================================================
    Private Shared ReadOnly mUrif3(,) As Double = {{0.46, 0.44},
        {0.46, 0.44},
        {0.4, 0.38},
        {0.32, 0.29},
        {0.3, 0.26},
        {0.28, 0.24}}
    'Urif4 ==========================================================================================
    Private Shared ReadOnly mUrif4(,) As Double = {{3.2, 3},
        {3.2, 3},
        {2.4, 2.2},
        {2, 1.8},
        {1.8, 1.4},
        {1.5, 1.1}}
    '-----------------------------------------------------------------------------------------------
    Public Shared ReadOnly mUrif()(,) As Double = {mUrif2, mUrif1, mUrif3, mUrif4}

    'Ulim1===============================================================================================
    Private Shared ReadOnly mUlim1(,) As Double = {{0.45, 0.4},
        {0.45, 0.4},
        {0.4, 0.36},
        {0.36, 0.32},
        {0.3, 0.28},
        {0.28, 0.26}}
    'Ulim2===============================================================================================
    Private Shared ReadOnly mUlim2(,) As Double = {{0.34, 0.32},
        {0.34, 0.32},
        {0.34, 0.32},
        {0.28, 0.26},
        {0.26, 0.24},
        {0.24, 0.22}}
    'Ulim3===============================================================================================
    Private Shared ReadOnly mUlim3(,) As Double = {{0.48, 0.42},
        {0.48, 0.42},
        {0.42, 0.38},
        {0.36, 0.32},
        {0.31, 0.29},
        {0.3, 0.28}}
    'Ulim4===============================================================================================
    Private Shared ReadOnly mUlim4(,) As Double = {{3.2, 3},
        {3.2, 3},
        {2.4, 2},
        {2.1, 1.8},
        {1.9, 1.4},
        {1.7, 1}}
    '--------------------------------------------------------------------------------------------------
    Public Shared ReadOnly mUlim()(,) As Double = {mUlim2, mUlim1, mUlim3, mUlim4}


    'Udetr1==========================================================================================
    Private Shared ReadOnly mUdetr1(,) As Double = {{0.54, 0.38},
        {0.41, 0.38},
        {0.34, 0.3},
        {0.29, 0.26},
        {0.27, 0.23},
        {0.26, 0.22}}
    'Udetr2 =========================================================================================
    Private Shared ReadOnly mUdetr2(,) As Double = {{0.32, 0.27},
        {0.32, 0.27},
        {0.32, 0.27},
        {0.26, 0.22},
        {0.24, 0.2},
        {0.23, 0.19}}
    'Udetr3 =========================================================================================
    Private Shared ReadOnly mUdetr3(,) As Double = {{0.6, 0.4},
        {0.46, 0.4},
        {0.4, 0.3},
        {0.34, 0.28},
        {0.3, 0.25},
        {0.28, 0.23}}
    'Udetr4 =========================================================================================
    Private Shared ReadOnly mUdetr4(,) As Double = {{3.7, 2.6},
        {2.4, 2.6},
        {2.1, 1.75},
        {2, 1.67},
        {1.8, 1.3},
        {1.6, 1}}
    '-------------------------------------------------------------------------------------------------
    Public Shared ReadOnly mUdetr()(,) As Double = {mUdetr2, mUdetr1, mUdetr3, mUdetr4}

    ''' <summary>
    ''' Order matters: SetComparisonResult returns the entry at the requested position and falls
    ''' back to position 0. The first four glyphs are paired with Wingdings and the last with Segoe
    ''' UI Symbol, so each character only reads as intended when drawn with its own font. The same
    ''' Tuple and Font objects are handed to every caller.
    ''' </summary>
    Private Shared ReadOnly legendResult As List(Of Tuple(Of Char, Color, Font)) = New List(Of Tuple(Of Char, Color, Font)) From {
        New Tuple(Of Char, Color, Font)("û"c, Color.Red, New Font("Wingdings", 14, FontStyle.Bold)), 'Perchè spesso non riporta il carattere corretto?
        New Tuple(Of Char, Color, Font)("ü"c, Color.Green, New Font("Wingdings", 14, FontStyle.Bold)),
        New Tuple(Of Char, Color, Font)("¡"c, Color.Purple, New Font("Wingdings", 14, FontStyle.Bold)),
        New Tuple(Of Char, Color, Font)("K"c, Color.Orange, New Font("Wingdings", 14, FontStyle.Bold)),
        New Tuple(Of Char, Color, Font)("⚠"c, Color.Orange, New Font("Segoe UI Symbol", 14, FontStyle.Bold))
    }

    ''' <summary>
    ''' Returns 65 when bAnno is 0 and 50 when it is 1. bNuovo is read only for any other bAnno,
    ''' giving 20 when it is 1 and 40 otherwise, so Kfv(3, 1) = 20 while Kfv(0, 1) = 65.
    ''' </summary>
    Public Shared Function Kfv(ByVal bAnno As Byte, ByVal bNuovo As Byte) As Double
        Select Case bAnno
            Case 0
                Return 65
            Case 1
                Return 50

            Case Else
                If (bNuovo = 1) Then
                    Return 20
                Else
                    Return 40
                End If
        End Select
    End Function

    ''' <summary>
    ''' Only destUso = 1 yields 0.03; 0 and every other code fall through to 0.04.
    ''' </summary>
    Public Shared Function AsolLim(ByVal destUso As Byte) As Double
        If destUso = 1 Then Return 0.03
        Return 0.04
    End Function

    ''' <summary>
    ''' With bInterv = 2 the result depends on zc alone; any other bInterv also reads sv in three
    ''' bands. A zc outside "A" to "F" returns 0 on both paths. Example: zc "D" with sv 0.55 gives
    ''' 0.58, while bInterv 2 gives 0.68 whatever sv is.
    ''' </summary>
    Public Shared Function H1Tlim(ByVal bInterv As Byte, ByVal zc As String, sv As Double) As Double
        Dim g As Double = 0
        If (bInterv = 2) Then
            Select Case zc
                Case "A", "B"
                    g = 0.73
                Case "C"
                    g = 0.7
                Case "D"
                    g = 0.68
                Case "E"
                    g = 0.65
                Case "F"
                    g = 0.62
                Case Else
            End Select
        Else
            Select Case zc
                Case "A", "B"
                    Select Case sv
                        ' Select Case takes the first matching Case, so sv = 0.4 lands in this
                        ' band and sv = 0.7 in the next. A negative sv matches neither range and
                        ' gets the Case Else value; the same holds for every letter below.
                        Case 0 To 0.4
                            g = 0.8
                        Case 0.4 To 0.7
                            g = 0.63
                        Case Else
                            g = 0.58
                    End Select
                Case "C"
                    Select Case sv
                        Case 0 To 0.4
                            g = 0.8
                        Case 0.4 To 0.7
                            g = 0.6
                        Case Else
                            g = 0.55
                    End Select
                Case "D"
                    Select Case sv
                        Case 0 To 0.4
                            g = 0.8
                        Case 0.4 To 0.7
                            g = 0.58
                        Case Else
                            g = 0.53
                    End Select
                Case "E"
                    Select Case sv
                        Case 0 To 0.4
                            g = 0.75
                        Case 0.4 To 0.7
                            g = 0.55
                        Case Else
                            g = 0.5
                    End Select
                Case "F"
                    Select Case sv
                        Case 0 To 0.4
                            g = 0.7
                        Case 0.4 To 0.7
                            g = 0.53
                        Case Else
                            g = 0.48
                    End Select
                Case Else
                    g = 0
            End Select
        End If

        Return g
    End Function



    ''' <summary>
    ''' Writes only Urif, so it must run before Urif is read. With bDiv = 1, columns 0 to 2 of both
    ''' rows become 0.8. Otherwise they take per-letter values that equal the read-only tables:
    ''' Urif(i, j) is column i of mUrif(j) at row 0 to 5 for "A" to "F". For example, ZC "C" gives
    ''' Urif(1, 0) = 0.33 = mUrif(0)(2, 1).
    ''' </summary>
    Public Shared Sub DefUrif(ByVal ZC As String, ByVal bDiv As Byte)

        If (bDiv = 1) Then
            Urif(0, 0) = 0.8
            Urif(0, 1) = 0.8
            Urif(0, 2) = 0.8
            Urif(1, 0) = 0.8
            Urif(1, 1) = 0.8
            Urif(1, 2) = 0.8
        Else
            Select Case ZC
                Case "A", "B"
                    Urif(0, 0) = 0.38
                    Urif(0, 1) = 0.45
                    Urif(0, 2) = 0.46
                    Urif(1, 0) = 0.35
                    Urif(1, 1) = 0.43
                    Urif(1, 2) = 0.44
                Case "C"
                    Urif(0, 0) = 0.36
                    Urif(0, 1) = 0.38
                    Urif(0, 2) = 0.4
                    Urif(1, 0) = 0.33
                    Urif(1, 1) = 0.34
                    Urif(1, 2) = 0.38
                Case "D"
                    Urif(0, 0) = 0.3
                    Urif(0, 1) = 0.34
                    Urif(0, 2) = 0.32
                    Urif(1, 0) = 0.26
                    Urif(1, 1) = 0.29
                    Urif(1, 2) = 0.29

                Case "E"
                    Urif(0, 0) = 0.25
                    Urif(0, 1) = 0.3
                    Urif(0, 2) = 0.3
                    Urif(1, 0) = 0.22
                    Urif(1, 1) = 0.26
                    Urif(1, 2) = 0.26

                Case "F"
                    Urif(0, 0) = 0.23
                    Urif(0, 1) = 0.28
                    Urif(0, 2) = 0.28
                    Urif(1, 0) = 0.2
                    Urif(1, 1) = 0.24
                    Urif(1, 2) = 0.24

                ' An unmatched ZC writes nothing here or in the column-3 Select below, leaving
                ' whatever an earlier call stored.
                Case Else

            End Select
        End If
        ' Column 3 is set from ZC whatever bDiv is, so bDiv = 1 with ZC "F" still stores 1.5 and
        ' 1.1 here.
        Select Case ZC
            Case "A", "B"
                Urif(0, 3) = 3.2
                Urif(1, 3) = 3
            Case "C"
                Urif(0, 3) = 2.4
                Urif(1, 3) = 2.2
            Case "D"
                Urif(0, 3) = 2
                Urif(1, 3) = 1.8
            Case "E"
                Urif(0, 3) = 1.8
                Urif(1, 3) = 1.4
            Case "F"
                Urif(0, 3) = 1.5
                Urif(1, 3) = 1.1
        End Select
    End Sub

    ''' <summary>
    ''' Fills Ulim in three ordered steps: base values for columns 0 to 2, the optional bIso scaling
    ''' of those same columns, then column 3, which reg can alter. Unscaled values match mUlim the
    ''' same way Urif matches mUrif; mUlim(3) holds the column-3 values for a reg other than
    ''' "LOMBARDIA".
    ''' </summary>
    Public Shared Sub DefUlim(ByVal ZC As String, ByVal reg As String, ByVal bDiv As Byte, Optional bIso As Byte = 0)

        If (bDiv = 1) Then
            Ulim(0, 0) = 0.8
            Ulim(0, 1) = 0.8
            Ulim(0, 2) = 0.8
            Ulim(1, 0) = 0.8
            Ulim(1, 1) = 0.8
            Ulim(1, 2) = 0.8
        Else

            Select Case ZC 'UlimCollettivo
                Case "A", "B"
                    Ulim(0, 0) = 0.34
                    Ulim(0, 1) = 0.45
                    Ulim(0, 2) = 0.48
                    Ulim(1, 0) = 0.32
                    Ulim(1, 1) = 0.4
                    Ulim(1, 2) = 0.42
                Case "C"
                    Ulim(0, 0) = 0.34
                    Ulim(0, 1) = 0.4
                    Ulim(0, 2) = 0.42
                    Ulim(1, 0) = 0.32
                    Ulim(1, 1) = 0.36
                    Ulim(1, 2) = 0.38
                Case "D"
                    Ulim(0, 0) = 0.28
                    Ulim(0, 1) = 0.36
                    Ulim(0, 2) = 0.36
                    Ulim(1, 0) = 0.26
                    Ulim(1, 1) = 0.32
                    Ulim(1, 2) = 0.32

                Case "E"
                    Ulim(0, 0) = 0.26
                    Ulim(0, 1) = 0.3
                    Ulim(0, 2) = 0.31
                    Ulim(1, 0) = 0.24
                    Ulim(1, 1) = 0.28
                    Ulim(1, 2) = 0.29
                Case "F"
                    Ulim(0, 0) = 0.24
                    Ulim(0, 1) = 0.28
                    Ulim(0, 2) = 0.3
                    Ulim(1, 0) = 0.22
                    Ulim(1, 1) = 0.26
                    Ulim(1, 2) = 0.28
                Case Else

            End Select

        End If

        ' Multiplies every cell of columns 0 to 2, including the 0.8 set by bDiv = 1, which
        ' becomes 1.04. For example, ZC "C" with bDiv 0 gives Ulim(0, 0) = 0.34 × 1.3 = 0.442.
        ' Column 3 lies outside the loop and is assigned afterwards, so it stays unscaled.
        If bIso = 1 Then
            For i As Integer = 0 To 1
                For j As Integer = 0 To 2
                    Ulim(i, j) *= 1.3
                Next
            Next
        End If

        Select Case ZC 'UlimVerticale
            Case "A", "B"
                Ulim(0, 3) = 3.2
                Ulim(1, 3) = 3
            Case "C"
                Ulim(0, 3) = 2.4
                Ulim(1, 3) = 2
            Case "D"
                Ulim(0, 3) = 2.1
                Ulim(1, 3) = 1.8
            Case "E"
                ' reg matters only for "E" and "F", and only for row 0. The exact uppercase string
                ' "LOMBARDIA" lowers Ulim(0, 3) by 0.1, e.g. 1.8 instead of 1.9.
                If reg = "LOMBARDIA" Then
                    Ulim(0, 3) = 1.8
                Else
                    Ulim(0, 3) = 1.9
                End If
                Ulim(1, 3) = 1.4
            Case "F"
                If reg = "LOMBARDIA" Then
                    Ulim(0, 3) = 1.6
                Else
                    Ulim(0, 3) = 1.7
                End If
                Ulim(1, 3) = 1
        End Select
    End Sub

    ''' <summary>
    ''' Unlike DefUrif and DefUlim, "A" and "B" get separate values and there is no override flag.
    ''' The values equal mUdetr, laid out like mUrif: ZC "A" gives Udetr(0, 1) = 0.54 = mUdetr(1)(0,
    ''' 0). An unmatched ZC leaves Udetr untouched.
    ''' </summary>
    Public Shared Sub DefUdetr(ByVal ZC As String)

        'Defininisco Udetr medi

        Select Case ZC
            Case "A"
                Udetr(0, 0) = 0.32
                Udetr(0, 1) = 0.54
                Udetr(0, 2) = 0.6
                Udetr(1, 0) = 0.27
                Udetr(1, 1) = 0.38
                Udetr(1, 2) = 0.4
            Case "B"
                Udetr(0, 0) = 0.32
                Udetr(0, 1) = 0.41
                Udetr(0, 2) = 0.46
                Udetr(1, 0) = 0.27
                Udetr(1, 1) = 0.38
                Udetr(1, 2) = 0.4
            Case "C"
                Udetr(0, 0) = 0.32
                Udetr(0, 1) = 0.34
                Udetr(0, 2) = 0.4
                Udetr(1, 0) = 0.27
                Udetr(1, 1) = 0.3
                Udetr(1, 2) = 0.3
            Case "D"
                Udetr(0, 0) = 0.26
                Udetr(0, 1) = 0.29
                Udetr(0, 2) = 0.34
                Udetr(1, 0) = 0.22
                Udetr(1, 1) = 0.26
                Udetr(1, 2) = 0.28
            Case "E"
                Udetr(0, 0) = 0.24
                Udetr(0, 1) = 0.27
                Udetr(0, 2) = 0.3
                Udetr(1, 0) = 0.2
                Udetr(1, 1) = 0.23
                Udetr(1, 2) = 0.25
            Case "F"
                Udetr(0, 0) = 0.23
                Udetr(0, 1) = 0.26
                Udetr(0, 2) = 0.28
                Udetr(1, 0) = 0.19
                Udetr(1, 1) = 0.22
                Udetr(1, 2) = 0.23
        End Select

        'Imposto i Valori massimi delle verticali a seconda della ZC

        Select Case ZC
            ' Here row 1 can exceed row 0: for "B", Udetr(1, 3) = 2.6 while Udetr(0, 3) = 2.4.
            Case "A"
                Udetr(0, 3) = 3.7
                Udetr(1, 3) = 2.6
            Case "B"
                Udetr(0, 3) = 2.4
                Udetr(1, 3) = 2.6
            Case "C"
                Udetr(0, 3) = 2.1
                Udetr(1, 3) = 1.75
            Case "D"
                Udetr(0, 3) = 2
                Udetr(1, 3) = 1.67
            Case "E"
                Udetr(0, 3) = 1.8
                Udetr(1, 3) = 1.3
            Case "F"
                Udetr(0, 3) = 1.6
                Udetr(1, 3) = 1

        End Select
    End Sub

    ''' <summary>
    ''' Only 0 and -1 have their own result; every other orient value, positive or negative, returns
    ''' 1.
    ''' </summary>
    Public Shared Function TipoParete(ByVal orient As Integer) As Integer
        Select Case orient
            Case 0
                Return 0 'verticale
            Case -1
                Return 2 'orizzontale
            Case Else
                Return 1 'inclinata
        End Select
    End Function

    ''' <summary>
    ''' Nel caso della legge regionale 33/2015 del 2016, nelle nuove costruzioni il riferimento deve essere fatto alle DGR relative all'anno di POSA (inizio lavoori)
    ''' </summary>
    ''' <param name="data">la data da esaminare</param>
    ''' <param name="destUso"></param>
    ''' <returns></returns>
    Public Shared Function PeriodoUrif(ByVal data As Date, ByVal destUso As Byte, ByVal regione As String) As Integer
        ' The region test is an exact, case-sensitive String.Equals, so "Lombardia" falls through
        ' to the default dates. "LOMBARDIA" gives 1 whatever the date or destUso.
        If regione.Equals("LOMBARDIA") Then
            Return 1
        ElseIf regione.Equals("EMILIA") Then
            ' And binds tighter than Or, so the result is 1 when destUso is 0 from 2017-01-01, or
            ' when destUso is 1 from 2019-01-01. The string literals are converted to Date for the
            ' comparison. A 2018-06-01 date gives 1 for destUso 0, 0 for destUso 1, and 0 for any
            ' other destUso.
            Return Convert.ToInt32(data >= "2017-01-01" And destUso = 0 Or data >= "2019-01-01" And destUso = 1)
        End If
        ' For any other region the cut-offs move to 2019-01-01 for destUso 0 and 2021-01-01 for
        ' destUso 1. A 2020-03-01 date gives 1 and 0 respectively.
        Return Convert.ToInt32(data >= "2019-01-01" And destUso = 0 Or data >= "2021-01-01" And destUso = 1) 'valori di default in caso di regione fuori dalla Lombardia
    End Function

    ''' <summary>
    ''' Ignores destUso and has no "EMILIA" case. Outside "LOMBARDIA" the switch is 2021-01-01, so
    ''' 2020-12-31 gives 0 and 2021-01-01 gives 1.
    ''' </summary>
    Public Shared Function PeriodoUlim(ByVal data As Date, ByVal regione As String) As Integer
        If regione.Equals("LOMBARDIA") Then
            Return 1
        Else
            Return Convert.ToInt32(data >= "2021-01-01") 'valori di default in caso di regione fuori dalla Lombardia
        End If
    End Function

    ''' <summary>
    ''' A date-only switch with no region test: 1 on or after 2020-10-06, 0 before.
    ''' </summary>
    Public Shared Function PeriodoUdetr(ByVal data As Date) As Integer
        Return Convert.ToInt32(data >= "2020-10-06")
    End Function

    ''' <summary>
    ''' Chosen when data is a Byte; destUso comes first here, the reverse of the Date overload. data
    ''' is compared as a number, and there is no "EMILIA" case.
    ''' </summary>
    Public Shared Function PeriodoUrif(ByVal destUso As Byte, ByVal data As Byte, ByVal regione As String) As Integer
        If regione.Equals("LOMBARDIA") Then
            Return 1
        Else
            ' destUso 0 needs data of at least 1, and destUso 1 needs at least 2. So data = 1
            ' yields 1 for destUso 0 and 0 for destUso 1; any other destUso yields 0.
            Return Convert.ToInt32(destUso = 1 And data > 1 Or destUso = 0 And data > 0) 'valori di default in caso di regione fuori dalla Lombardia
        End If
    End Function

    Public Shared Function PeriodoUlim(ByVal destUso As Byte, ByVal data As Byte, ByVal regione As String) As Integer
        If regione.Equals("LOMBARDIA") Then
            Return 1
        Else
            ' Both destUso cases require data > 1, so destUso only matters in that codes other
            ' than 0 and 1 return 0. data = 2 gives 1 for either.
            Return Convert.ToInt32(destUso = 1 And data > 1 Or destUso = 0 And data > 1) 'valori di default in caso di regione fuori dalla Lombardia
        End If
    End Function

    ''' <summary>
    ''' Any data of 1 or more gives 1; only 0 gives 0.
    ''' </summary>
    Public Shared Function PeriodoUdetr(ByVal data As Byte) As Integer
        Return Convert.ToInt32(data > 0)
    End Function

    ''' <summary>
    ''' Estrae l'icona e il colore corrispondenti ad uno specifico risultato
    ''' </summary>
    ''' <param name="index">Indice 0=nessun valore, 1=Negativo, 2=Positivo, 3=Critico, 4=None ma certificato con data fuori scala</param>
    ''' <returns>Tuple.Item1=Icona, .Item2=Colore, .Item3=font</returns>
    Public Shared Function SetComparisonResult(ByVal index As Byte) As Tuple(Of Char, Color, Font)
        ' index is a Byte, so only the upper bound takes effect. Values of 5 and above fall back
        ' to entry 0, e.g. index 7 returns the same tuple as index 0.
        If index < 0 OrElse index > legendResult.Count - 1 Then
            Return legendResult(0)
        Else
            Return legendResult(index)
        End If
    End Function

End Class
