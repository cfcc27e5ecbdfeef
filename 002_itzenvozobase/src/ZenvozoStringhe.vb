''' <summary>
''' Supplies fixed display text: period labels grouped under two keys, labels for the numeric codes
''' taken by SdestUso, Sorient and SclassiVap, and NuovoNome, which builds a numbered name not
''' already present in a collection. The code-to-text functions are independent Select Case lookups
''' that return an empty string for an unknown code. NuovoNome only reads the collection it is
''' given.
''' </summary>
Public NotInheritable Class ZenvozoStringhe

    ''' <summary>
    ''' Each key holds three labels in chronological order, so a position from 0 to 2 picks a
    ''' period. The "Privato" split at 06-Ottobre-2020 and the 01-Gennaio-2019 and 01-Gennaio-2021
    ''' boundaries are the same dates ZenvozoRif's period functions compare against.
    ''' </summary>
    Public Shared ReadOnly PeriodoLim As New List(Of KeyValuePair(Of String, List(Of String))) From {
        New KeyValuePair(Of String, List(Of String))("Pubblico", New List(Of String) From {
                                                     "Dal 01-Ottobre-2015 al 31-Dicembre-2018",
                                                     "Dal 01-Gennaio-2019 al 31-Dicembre-2020",
                                                     "Dal 01-Gennaio-2021"
            }),
        New KeyValuePair(Of String, List(Of String))("Privato", New List(Of String) From {
                                                     "Dal 01-Ottobre-2015 al 05-Ottobre-2020",
                                                     "Dal 06-Ottobre-2020 al 31-Dicembre-2020",
                                                     "Dal 01-Gennaio-2021"
            })
    }

    ''' <summary>
    ''' Strips a trailing one- or two-digit "(n)" from base, then tries base(1), base(2) and so on
    ''' until a candidate is not in nomi. The result always carries a number. With base "Parete(2)"
    ''' and nomi holding "Parete(1)" and "Parete(2)", it returns "Parete(3)".
    ''' </summary>
    Public Shared Function NuovoNome(ByVal base As String, ByRef nomi As Collections.ObjectModel.Collection(Of String)) As String
        Dim s As String = base
        If base.EndsWith(")") Then
            ' Tests the second-to-last character. Dropping the last three characters leaves "x"
            ' for "x(5)" but "x(" for "x(12)", which the inner test then trims. A three-digit
            ' suffix such as "x(123)" leaves "x(1" as the base.
            If Char.IsDigit(CChar(base.Substring(base.Length - 2))) Then
                base = base.Substring(0, base.Length - 3)
                If base.EndsWith("(") Then
                    base = base.Substring(0, base.Length - 1)
                End If
            End If
        End If
        Dim i As Integer = 0
        Dim stop_ As Boolean = True
        ' Each pass builds the next candidate and scans all of nomi. The loop stops at the first
        ' candidate with no exact match, so it runs at most one pass more than nomi has entries.
        While stop_
            i += 1
            s = base & "(" & i & ")"
            stop_ = False
            For Each o In nomi
                If o = s Then
                    stop_ = True
                    Exit For
                End If
            Next
        End While
        Return s
    End Function

    ''' <summary>
    ''' Codes 1 to 18 map to fixed labels; 0, negatives and anything above 18 return an empty
    ''' string.
    ''' </summary>
    Public Shared Function SdestUso(ByVal Index As Integer) As String
        Select Case Index
            Case 1
                Return "E.1 (1)-(2) Edifici residenziali"
            Case 2
                Return "E.1 (1) Collegi, luoghi di ricovero, case di pena, caserme, conventi"
            Case 3
                Return "E.1 (3) Alberghi, pensioni"
            Case 4
                Return "E.2 Uffici e assimilabili"
            Case 5
                Return "E.3 Ospedali, cliniche, case di cura e assimilabili"
            Case 6
                Return "E.4 (1) Cinema e teatri, sale di riunione per congressi"
            Case 7
                Return "E.4 (2) Mostre, musei"
            Case 8
                Return "E.4 (2) Biblioteche"
            Case 9
                Return "E.4 (2) Luoghi di culto"
            Case 10
                Return "E.4 (3) Bar"
            Case 11
                Return "E.4 (3) Ristoranti"
            Case 12
                Return "E.4 (3) Sale da ballo"
            Case 13
                Return "E.5 Edifici adibiti ad attività commerciali e assimilabili"
            Case 14
                Return "E.6 (1) Piscine, saune e assimilabili"
            Case 15
                Return "E.6 (2) Palestre e assimilabili"
            Case 16
                Return "E.6 (3) Servizi di supporto alle attività sportive"
            Case 17
                Return "E.7 Edifici adibiti ad attività scolastiche a tutti i livelli e assimilabili"
            Case 18
                Return "E.8 Edifici adibiti ad attività industriali ed artigianali e assimilabili"
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' bSigla = 1 selects the short form, and any other value the full word. Only indexes 0 to 9
    ''' are known; any other index returns "" in either form.
    ''' </summary>
    Public Shared Function Sorient(ByVal Index As Integer, ByVal bSigla As Byte) As String
        Select Case Index
            Case 0
                If (bSigla = 1) Then Return "Orizz."
                Return "Orizzontale"
            Case 1
                If (bSigla = 1) Then Return "S"
                Return "Sud"
            Case 2
                If (bSigla = 1) Then Return "SE"
                Return "Sud-Est"
            Case 3
                If (bSigla = 1) Then Return "E"
                Return "Est"
            Case 4
                If (bSigla = 1) Then Return "NE"
                Return "Nord-Est"
            Case 5
                If (bSigla = 1) Then Return "N"
                Return "Nord"
            Case 6
                If (bSigla = 1) Then Return "NO"
                Return "Nord-Ovest"
            Case 7
                If (bSigla = 1) Then Return "O"
                Return "Ovest"
            Case 8
                If (bSigla = 1) Then Return "SO"
                Return "Sud-Ovest"
            Case 9
                If (bSigla = 1) Then Return "Diff"
                Return "Diffusa"
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Only codes 1 to 5 have labels; any other value returns an empty string.
    ''' </summary>
    Public Shared Function SclassiVap(ByVal Index As Integer) As String
        Select Case Index
            Case 1
                Return "Magazzini per stoccaggio di materiale secco, edifici non occupati"
            Case 2
                Return "Uffici, negozi, alloggi con ventilazione meccanica controllata"
            Case 3
                Return "Alloggi senza ventilazione meccanica controllata, edifici con indice di affollamento non noto"
            Case 4
                Return "Palestre, cucine, mense"
            Case 5
                Return "Edifici particolari, per esempio lavanderie, distillerie, piscine"
        End Select
        Return ""
    End Function

End Class
