''' <summary>
''' Numero complesso con parte reale e immaginaria modificabili.
''' </summary>
Public Class ClsCompl
    Public Re As Double
    Public Im As Double

    Public Sub New(ByVal newRe As Double, ByVal newIm As Double)
        Re = newRe
        Im = newIm
    End Sub

    Public Function Modulo() As Double
        Return Math.Sqrt(Re * Re + Im * Im)
    End Function

End Class
