''' <summary>
''' Frame of an hourly chart of ClsGlaserOra. Quantity k (1 temperature, 3 relative humidity, 4
''' condensate, 5 radiation) is drawn when bGraf(k) = 1, between valMin(k) and valMax(k); InitG
''' sets the borders, the scales, the hours shown (iIni..iFin) and the step dx between them.
''' </summary>
Public Class ClsImpGraf
    Public bGraf(5) As Byte
    Public valMax(5), valMin(5), scala(5) As Double
    Public bordoX, bordoY, dx As Single
    Public iIni, iFin As Integer
End Class
