''' <summary>
''' Indoor conditions for the hourly calculation of ClsGlaserOra, worked out from the outdoor
''' state as ClsCondSup does for each month with its default settings (humidity class 3).
''' </summary>
Public Class ClsCondInt
    Private ReadOnly mDpMin As Double = 100
    Private ReadOnly mDpMax As Double = 810

    ''' <summary>
    ''' 20 °C while heating is on (bRisc > 0); otherwise the outdoor temperature, never below 18.
    ''' </summary>
    Public Function Temp(ByVal te As Double, ByVal bRisc As Byte) As Double
        If bRisc > 0 Then Return 20
        If te < 18 Then Return 18
        Return te
    End Function

    ''' <summary>
    ''' Outdoor pressure plus the excess of the humidity class, which falls linearly from DpMax at
    ''' 0 °C or below to DpMin at 20 °C or above. It does not depend on heating.
    ''' </summary>
    Public Function Press(ByVal te As Double, ByVal pe As Double, ByVal bRisc As Byte) As Double
        Dim DeltaP As Double
        If te > 0 Then
            If te > 20 Then
                DeltaP = mDpMin
            Else
                DeltaP = mDpMin + (mDpMax - mDpMin) * (20 - te) / 20
            End If
        Else
            DeltaP = mDpMax
        End If
        Return pe + DeltaP
    End Function

    ''' <summary>
    ''' Relative humidity as a fraction, capped at 1.
    ''' </summary>
    Public Function Ur(ByVal T As Double, ByVal P As Double) As Double
        Ur = P / PressSat(T, 0)
        If Ur > 1 Then Ur = 1
    End Function
End Class
