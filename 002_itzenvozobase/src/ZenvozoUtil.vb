' Stateless shared helpers for a building-physics program. They cover hour-of-year and date
' conversion on a 365-day calendar from 2015, array extremes, text escaping and keystroke filters,
' least-squares regression, saturation vapour pressure and its inverse, interpolation, and complex
' 2x2 matrix arithmetic. Regr builds the normal equations and hands them to the private Chol
' solver, and ProdMat is built on ProdCompl. No field is shared, so the functions can be called in
' any order.
Option Explicit On

''' <summary>
''' Collezione di Funzioni di utilità generale
''' Non fanno riferimento a database, oggetti e strutture specifiche 
''' </summary>
Public NotInheritable Class ZenvozoUtil
    ''' <summary>
    ''' Linear in Te: for example Te = 20 gives 18.8 + 6.6 = 25.4.
    ''' </summary>
    Public Shared Function Tcomfort(Te As Double) As Double
        Tcomfort = 18.8 + 0.33 * Te
    End Function

    ''' <summary>
    ''' Every year counts as 8760 hours, so no 29 February is ever produced. Example: ore = 30 stays
    ''' in January (744 &gt; 30), giorni = Fix(30/24) + 1 = 2 and orario = 30 - 24 = 6, giving 2
    ''' January 2015 06:00.
    ''' </summary>
    Public Shared Function OraToData(ByVal ore As Integer) As Date
        ' restituisce la data corrispondente a ore trascorse dalle 00:00 del 1/1/2015
        Dim orePassate As Integer, anni As Integer, meseCorr As Integer, giorni As Integer, orario As Integer

        orePassate = 0
        anni = 0
        ' The test is strictly greater than, so a value of exactly 8760 (or 17520) is not reduced
        ' here and is handled after the month loop.
        Do While ore > 8760  ' anni bisestili non gestiti
            anni = anni + 1
            ore = ore - 8760
        Loop
        If ore = 0 Or ore = 8760 Then meseCorr = 0
        ' Stops at the first month whose cumulative end is past ore, so an hour on a month
        ' boundary becomes day 1 of the next month: 744 gives 1 February 00:00.
        Do Until orePassate > ore
            meseCorr = meseCorr + 1
            orePassate = orePassate + (GiorniMese(meseCorr) * 24)
        Loop
        Dim mes As Integer = meseCorr
        orePassate = orePassate - (GiorniMese(meseCorr) * 24)
        giorni = CInt(Fix((ore - orePassate) / 24)) + 1
        orario = ore - orePassate - (giorni - 1) * 24
        ' Exactly 8760 runs past December into month 13, which GiorniMese counts as 31 days. This
        ' folds it back to 1 January of the following year at 00:00.
        If ore = 8760 Then mes = 1 : anni = anni + 1
        Dim dt As New DateTime(2015 + anni, mes, giorni, orario, 0, 0)
        OraToData = dt
    End Function

    ''' <summary>
    ''' Only DayOfYear is used, so the time of day is ignored and the result is the hour at the end
    ''' of that day. For example, 1 January gives 24, which OraToData maps to 2 January 00:00.
    ''' </summary>
    Public Shared Function DataToOra(ByVal dt As Date) As Integer
        Dim ore As Integer
        ore = dt.DayOfYear * 24
        DataToOra = ore
    End Function

    ''' <summary>
    ''' A Nothing array gives 0, but a non-null array needs at least one element because vett(0)
    ''' seeds the scan. The array is only read, even though it is passed ByRef.
    ''' </summary>
    Public Shared Function ValoreMassimo(ByRef vett() As Double) As Double
        Dim ValMax As Double, i As Integer

        If vett Is Nothing Then
            ValoreMassimo = 0
        Else
            ValMax = vett(0)
            For i = 1 To vett.GetLength(0) - 1
                If ValMax < vett(i) Then ValMax = vett(i)
            Next i
            ValoreMassimo = ValMax
        End If
    End Function

    ''' <summary>
    ''' Mirrors ValoreMassimo with the comparison reversed, and has the same handling of Nothing and
    ''' the same one-element minimum.
    ''' </summary>
    Public Shared Function ValoreMinimo(ByRef vett() As Double) As Double
        Dim ValMin As Double, i As Integer

        If vett Is Nothing Then
            ValoreMinimo = 0
        Else
            ValMin = vett(0)
            For i = 1 To vett.GetLength(0) - 1
                If ValMin > vett(i) Then ValMin = vett(i)
            Next i
            ValoreMinimo = ValMin
        End If
    End Function

    ''' <summary>
    ''' February is always 28. Any index outside 2, 4, 6, 9 and 11 returns 31, including 13, which
    ''' OraToData relies on when it passes the end of December.
    ''' </summary>
    Public Shared Function GiorniMese(index As Integer) As Integer
        Select Case index
            Case 2
                GiorniMese = 28
            Case 4, 6, 9, 11
                GiorniMese = 30
            Case Else
                GiorniMese = 31
        End Select
    End Function

    ''' <summary>
    ''' Maps a thermal-bridge category code to its Italian description. Several spellings of the
    ''' balcony-with-window code share one entry, and any unlisted code returns an empty string.
    ''' </summary>
    Public Shared Function NomeCatPonti(ByVal sigla As String) As String
        Select Case sigla
            Case "A"
                Return "Nodo a croce"
            Case "B"
                Return "Balcone"
            Case "Bw", "Bw1", "Bw2", "BW2"
                Return "Balcone con serramento"
            Case "C"
                Return "Angolo"
            Case "Ca"
                Return "Angolo convesso"
            Case "Cb"
                Return "Angolo concavo"
            Case "IF"
                Return "Solaio interpiano"
            Case "NF"
                Return "Solaio sotto ambiente non riscaldato"
            Case "P"
                Return "Pilastro"
            Case "PP"
                Return "Piano pilotis"
            Case "R"
                Return "Copertura"
            Case "SF"
                Return "Solaio su ambiente non riscaldato"
            Case "S"
                Return "Cambiamento di spessore o materiale"
            Case "W"
                Return "Serramento"
            Case "IW"
                Return "Parete interna"
            Case "GF"
                Return "Controterra"
            Case "SN"
                Return "Elementi non omogenei"
            Case "RD"
                Return "Sistemi radianti"
            Case "SB"
                Return "Cassonetti"
            Case Else
                Return ""
        End Select
    End Function

    Public Shared Function EntitXml(ByVal str As String) As String
        ' Se volessimo interpretare tutta la successione di caratteri non inserendola tra <![CDATA[ eec. ]]> dovremmo trasformare & e < in &amp; e &lt; e in alcuni casi > in &gt
        ' Fa la codifica di <, > e &
        If str Is Nothing Then EntitXml = "" : Exit Function
        ' & must be replaced first, or the & in &lt; and &gt; would be escaped again to &amp;lt;.
        ' Quotes are left unchanged.
        str = Replace(str, "&", "&amp;")
        str = Replace(str, "<", "&lt;")
        str = Replace(str, ">", "&gt;")
        Return str
    End Function

    ''' <summary>
    ''' Turns every comma into a dot, for example "3,5" becomes "3.5", so that a decimal comma can
    ''' be read by culture-invariant parsing.
    ''' </summary>
    Public Shared Function VirgPunto(ByVal str As String) As String
        ' converte le , in  .
        If str Is Nothing Then VirgPunto = "" : Exit Function
        VirgPunto = Replace(str, ",", ".")
    End Function

    ''' <summary>
    ''' A keystroke filter: it returns Chr(0) and beeps for letters and punctuation. The minus sign
    ''' is punctuation, so it is rejected here, while digits and symbols such as '+' pass.
    ''' </summary>
    Public Shared Function InteriPos(ByVal car As Char) As Char
        ' Riconosce i caratteri di un numero intero
        If Char.IsLetter(car) Or Char.IsPunctuation(car) Then
            car = Chr(0)
            Console.Beep()
        End If
        Return car
    End Function

    ''' <summary>
    ''' Same as InteriPos except that '-' is let through, so signed integers can be typed.
    ''' </summary>
    Public Shared Function Interi(ByVal car As Char) As Char
        ' Riconosce i caratteri di un numero intero
        If Char.IsLetter(car) Or Char.IsPunctuation(car) Then
            If car <> "-" Then
                car = Chr(0)
                Console.Beep()
            End If
        End If
        Return car
    End Function

    ''' <summary>
    ''' After a letter is turned into Chr(0), that character is not punctuation, so it stays Chr(0).
    ''' Any other punctuation except '-', such as ',', becomes '.'.
    ''' </summary>
    Public Shared Function Reali(ByVal car As Char) As Char
        ' annulla i caratteri alfabetici e trasforma la punteggiatura (tranne il segno meno) in punto decimale
        If Char.IsLetter(car) Then car = Chr(0) : Console.Beep()
        If Char.IsPunctuation(car) Then
            If car <> "-" Then car = "."
        End If
        Return car
    End Function

    ''' <summary>
    ''' Doubles each single quote, as for quoting inside SQL string literals: "l'aria" becomes
    ''' "l''aria".
    ''' </summary>
    Public Shared Function Apo2(ByVal str As String) As String
        ' Raddoppia gli apostrofi
        If str Is Nothing Then Apo2 = "" : Exit Function
        Apo2 = Replace(str, "'", "''")
    End Function

    ''' <summary>
    ''' All arrays are used 1-based and index 0 is ignored. n = UBound(Y) is the number of
    ''' observations and p = UBound(be) the number of coefficients. Sn becomes X-transpose times Y,
    ''' and Sc becomes X-transpose times X. Chol then solves Sc times be = Sn, the least-squares
    ''' normal equations, writing into be.
    ''' </summary>
    Public Shared Sub Regr(ByRef Y() As Double, ByRef X(,) As Double, ByRef be() As Double)
        ' prende Y indipendente e le colonne di X associate alla funzione di base
        ' restituisce il vettore dei coefficienti della regressione
        On Error Resume Next
        'Imposto le variabili
        Dim n As Integer = UBound(Y), p As Integer = UBound(be)
        Dim i As Integer, j As Integer, k As Integer
        Dim Sn(p) As Double, Sc(p, p) As Double

        For i = 1 To p
            Sn(i) = 0
            For k = 1 To n
                Sn(i) = Sn(i) + X(k, i) * Y(k)
            Next k
        Next i

        ' Only the lower triangle is summed. Each value is mirrored to Sc(j, i), because the
        ' matrix is symmetric and Chol reads both halves.
        For i = 1 To p
            For j = 1 To i
                Sc(i, j) = 0
                For k = 1 To n
                    Sc(i, j) = Sc(i, j) + X(k, i) * X(k, j)
                Next k
                Sc(j, i) = Sc(i, j)
            Next j
        Next i
        Chol(Sc, Sn, be)
    End Sub

    ''' <summary>
    ''' The numbering starts at 0 for Sunday, the same order as .NET DayOfWeek, so a DayOfWeek value
    ''' cast to Integer can be passed directly.
    ''' </summary>
    Public Shared Function GiornoSett(ByVal Index As Integer) As String
        Select Case Index
            Case 1
                Return "lu"
            Case 2
                Return "ma"
            Case 3
                Return "me"
            Case 4
                Return "gio"
            Case 5
                Return "ve"
            Case 6
                Return "sa"
            Case 0
                Return "do"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' The month name comes from MonthName in the current culture, with proper-case capitals.
    ''' Indexes outside 1 to 12 give "---".
    ''' </summary>
    Public Shared Function Mese(Index As Integer) As String
        If Index >= 1 AndAlso Index <= 12 Then
            Return StrConv(MonthName(Index, False), VbStrConv.ProperCase)
        Else
            Return "---"
        End If
    End Function

    ''' <summary>
    ''' Factors A as L times L-transpose with L lower triangular. It then solves L z = Y forward
    ''' into X and L-transpose x = z backward in place. A must be symmetric positive definite.
    ''' Otherwise Math.Sqrt returns NaN, which spreads through X without raising an error. Example:
    ''' A = [4] and Y = [8] give L = 2, z = 4 and X = 2.
    ''' </summary>
    Private Shared Sub Chol(ByRef A(,) As Double, ByRef Y As Double(), ByRef X() As Double)
        ' restituisce la soluzione X dell'equazione lineare Ax = y utilizzando la fattorizzazione di Cholesky
        'Imposto le variabili
        On Error Resume Next
        Dim n As Integer = UBound(Y)
        Dim k As Integer, i As Integer, j As Integer
        Dim L(n, n) As Double
        Dim T As Double

        'Calcolo i fattori L
        For k = 1 To n
            T = 0
            For j = 1 To k - 1
                T = T + L(k, j) ^ 2
            Next j
            L(k, k) = Math.Sqrt(A(k, k) - T)
            For i = k + 1 To n
                T = 0
                For j = 1 To k - 1
                    T = T + L(k, j) * L(i, j)
                Next j
                L(i, k) = (A(i, k) - T) / L(k, k)
            Next i
        Next k

        'Calcolo il vettore X
        For k = 1 To n
            T = 0
            For j = 1 To k - 1
                T = T + L(k, j) * X(j)
            Next j
            X(k) = (Y(k) - T) / L(k, k)
        Next k

        For k = n To 1 Step -1
            T = 0
            For j = k + 1 To n
                T = T + L(j, k) * X(j)
            Next j
            X(k) = (X(k) - T) / L(k, k)
        Next k
    End Sub

    ''' <summary>
    ''' Straight line through (x1, y1) and (x2, y2), which also extrapolates outside the interval.
    ''' For example, x = 15 between (10, 2) and (20, 4) gives 3. Equal x1 and x2 return y1 rather
    ''' than dividing by zero.
    ''' </summary>
    Public Shared Function Interp(ByVal x As Double, ByVal x1 As Double, ByVal x2 As Double, ByVal y1 As Double, ByVal y2 As Double) As Double
        If x1 = x2 Then Interp = y1 : Exit Function
        Interp = y1 + (x - x1) * (y2 - y1) / (x2 - x1)
    End Function

    ''' <summary>
    ''' Magnus-type formula p0 times exp(A theta / (b + theta)). By default one coefficient set is
    ''' used above 0 °C and another at or below it, and any nonzero bIcaro uses a single set.
    ''' Example: theta = 20 gives about 2337 Pa.
    ''' </summary>
    Public Shared Function PressSat(ByVal theta As Double, Optional ByVal bIcaro As Byte = 0) As Double
        ' p in Pa, theta in °C
        Dim A As Double, b As Double, p0 As Double

        If bIcaro = 0 Then
            p0 = 610.5
            If theta > 0 Then
                A = 17.269
                b = 237.3
            Else
                A = 21.875
                b = 265.5
            End If
        Else
            p0 = 611.2
            A = 17.62
            b = 243.12
        End If
        PressSat = p0 * Math.Exp(A * theta / (b + theta))
    End Function

    ''' <summary>
    ''' Humidity ratio in grams per kilogram of dry air from vapour pressure in Pa, at a fixed total
    ''' pressure of 101325 Pa. For example, 2337 Pa gives about 14.7 g/kg.
    ''' </summary>
    Public Shared Function UmidAss(ByVal press As Double) As Double
        Dim x As Double
        x = 622 * press / (101325 - press)
        UmidAss = x
    End Function

    ''' <summary>
    ''' Inverts the default branch of PressSat by solving ln(p/p0) = A theta / (b + theta), which
    ''' gives theta = b Lp / (A - Lp). The 610.5 Pa threshold equals p0, which is the pressure at 0
    ''' °C, so the coefficient sets switch at the same point. Example: 2337 Pa gives about 20 °C.
    ''' </summary>
    Public Shared Function InvPressSat(ByVal press As Double) As Double
        Dim theta As Double, A As Double, b As Double, p0 As Double
        Dim Lp As Double
        p0 = 610.5
        If press < 610.5 Then
            A = 21.875
            b = 265.5
        Else
            A = 17.269
            b = 237.3
        End If
        ' Log(0) would be minus infinity, so zero pressure returns -265.5 directly.
        If press = 0 Then b = 265.5 : InvPressSat = -b : Exit Function
        Lp = Math.Log(press / p0)
        theta = b * Lp / (A - Lp)
        InvPressSat = theta
    End Function

    Public Shared Function Modulo(ByVal x As Double, ByVal y As Double) As Double
        Modulo = Math.Sqrt(x * x + y * y)
    End Function

    Public Shared Function SommaCompl(ByVal x As ClsCompl, ByVal y As ClsCompl) As ClsCompl
        Dim Ris As New ClsCompl(0, 0)
        Ris.Re = x.Re + y.Re
        Ris.Im = x.Im + y.Im
        Return Ris
    End Function

    ''' <summary>
    ''' (a + bi)(c + di) = (ac - bd) + (ad + bc)i, for example (1 + 2i)(3 + 4i) = -5 + 10i. The
    ''' result is a new object.
    ''' </summary>
    Public Shared Function ProdCompl(ByVal x As ClsCompl, ByVal y As ClsCompl) As ClsCompl
        Dim Ris As New ClsCompl(0, 0)
        Ris.Re = x.Re * y.Re - x.Im * y.Im
        Ris.Im = x.Re * y.Im + x.Im * y.Re
        Return Ris
    End Function

    ''' <summary>
    ''' Multiplies x by the conjugate of y and divides by the square of y.Modulo(). A zero divisor
    ''' gives Infinity or NaN parts rather than an exception.
    ''' </summary>
    Public Shared Function DivCompl(ByVal x As ClsCompl, ByVal y As ClsCompl) As ClsCompl
        Dim Ris As New ClsCompl(0, 0)
        Ris.Re = (x.Re * y.Re + x.Im * y.Im) / (y.Modulo() ^ 2)
        Ris.Im = (-x.Re * y.Im + x.Im * y.Re) / (y.Modulo() ^ 2)
        Return Ris
    End Function

    ''' <summary>
    ''' Row-by-column product of two 2x2 complex matrices. Each entry adds two ProdCompl results,
    ''' taking the real and imaginary parts separately.
    ''' </summary>
    Public Shared Function ProdMat(ByVal A As ClsMatrCompl, ByVal B As ClsMatrCompl) As ClsMatrCompl
        Dim Ris As New ClsMatrCompl
        Ris.Z11.Re = ProdCompl(A.Z11, B.Z11).Re + ProdCompl(A.Z12, B.Z21).Re
        Ris.Z11.Im = ProdCompl(A.Z11, B.Z11).Im + ProdCompl(A.Z12, B.Z21).Im
        Ris.Z12.Re = ProdCompl(A.Z11, B.Z12).Re + ProdCompl(A.Z12, B.Z22).Re
        Ris.Z12.Im = ProdCompl(A.Z11, B.Z12).Im + ProdCompl(A.Z12, B.Z22).Im

        Ris.Z21.Re = ProdCompl(A.Z21, B.Z11).Re + ProdCompl(A.Z22, B.Z21).Re
        Ris.Z21.Im = ProdCompl(A.Z21, B.Z11).Im + ProdCompl(A.Z22, B.Z21).Im
        Ris.Z22.Re = ProdCompl(A.Z21, B.Z12).Re + ProdCompl(A.Z22, B.Z22).Re
        Ris.Z22.Im = ProdCompl(A.Z21, B.Z12).Im + ProdCompl(A.Z22, B.Z22).Im
        Return Ris
    End Function

End Class
