''' <summary>
''' Matrice 2x2 di numeri complessi [[Z11, Z12], [Z21, Z22]] (matrice di trasferimento UNI EN ISO 13786).
''' Nuova è l'identità, la matrice di uno strato di spessore nullo: tale resta quella di uno strato non
''' ancora calcolato (ClsMateriale.CalcMatr la lascia com'è se manca lo spessore).
''' </summary>
Public Class ClsMatrCompl
    Public Z11 As New ClsCompl(1, 0)
    Public Z12 As New ClsCompl(0, 0)
    Public Z21 As New ClsCompl(0, 0)
    Public Z22 As New ClsCompl(1, 0)
End Class
