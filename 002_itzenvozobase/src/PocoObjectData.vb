''' <summary>
''' Plain property containers: PocoBody carries credentials plus software and machine codes, and
''' PocoData extends it with activation, licence, token, date and seat-count fields.
''' </summary>
Public Class PocoBody
  Public Property email As String
  Public Property password As String
  Public Property codice_software As String
  Public Property codice_macchina As String
End Class

Public Class PocoData
  Inherits PocoBody
  Public Property codice_attivazione As Integer
  Public Property codice_licenza As Integer
  Public Property user_token As String
  Public Property data_attivazione As String
  Public Property data_scadenza As String
  Public Property postazioni_attivabili As Integer

End Class
