Public Structure ClsCboItem
    ' una descrizione e un indice
    'Il valore restituito dal metodo ToString viene visualizzato nel menu
    Public testo As String
    Public indice As Integer     'usato per identificare l'elemento
    Public valore As Double
    Public valore2 As Double     'altro valore es il prezzo

    ''' <summary>
    ''' valore and valore2 stay 0 with this constructor.
    ''' </summary>
    Public Sub New(ByVal newDescr As String, ByVal newIndex As Integer)
        testo = newDescr
        indice = newIndex
    End Sub

    ''' <summary>
    ''' indice stays 0 here, so items built this way cannot be told apart by index.
    ''' </summary>
    Public Sub New(ByVal newDescr As String, ByVal newVal As Double, Optional ByVal newVal2 As Double = 0)
        testo = newDescr
        valore = newVal
        valore2 = newVal2
    End Sub

    Public Overrides Function ToString() As String
        Return testo
    End Function

End Structure
