' Shared numeric values used across the program. They are public shared fields rather than
' constants, so any code can reassign them at run time, and every later reader then sees the new
' value.
Imports System.Math

Public NotInheritable Class ZenvozoCostanti
    Public Shared CalToJ As Double = 4184
    ''' <summary>
    ''' The powers of ten are evaluated once, when the class is first used, so sigma, deltaAria and
    ''' hwe hold the computed Doubles.
    ''' </summary>
    Public Shared sigma As Double = 5.67 * 10 ^ -8
    Public Shared deltaAria As Double = 1.87 * 10 ^ -10
    Public Shared zeroAss As Double = -273.15
    Public Shared rhoW As Double = 1000
    Public Shared cw As Double = 4.184
    Public Shared hwv As Double = 2544
    Public Shared hwe As Double = 2.466 * 10 ^ 6
    Public Shared calSpecAcqua As Double = 1.16
    Public Shared rhoAria As Double = 1.204     '--- kg/m³
    Public Shared calSpecAriaJ As Double = 1006 'J/kg K
    Public Shared calSpecAriaKwh As Double = 0.27778 'Wh/kg K
    Public Shared capAriaJ As Double = 1200 'J/m³ K
    Public Shared capAriaWh As Double = 0.34 'Wh/m³ K
    Public Shared c0A As Double = 343
    Public Shared g As Double = 9.81
    'Coeff riduzione Btr - Tabelle ENEA prof 3.8.4
    Public Shared aBtr() As Double = {1, 0.9, 0.7, 0.4, 0.5, 0.6, 0.8, 0.5, 0.8, 0, 1, 0.45, 0.8}
End Class
