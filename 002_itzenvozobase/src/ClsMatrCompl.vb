''' <summary>
''' Matrice 2x2 di numeri complessi [[Z11, Z12], [Z21, Z22]] (matrice di trasferimento UNI EN ISO 13786).
''' </summary>
Public Class ClsMatrCompl
    Public Z11 As New ClsCompl(0, 0)
    Public Z12 As New ClsCompl(0, 0)
    Public Z21 As New ClsCompl(0, 0)
    Public Z22 As New ClsCompl(0, 0)
End Class
