''' <summary>
''' Schema dei colori di un form: sfondo e testi, dettagli (pulsanti, intestazioni) e loro testi, selezione e suoi testi.
''' </summary>
Public Class ClsSistCol
    Public ColSfondo As Color
    Public ColTesti As Color
    Public ColDett As Color
    Public ColDettTesti As Color
    Public ColSel As Color
    Public ColSelTesti As Color

    Public Sub New(ByVal sfondo As Color, ByVal testi As Color, ByVal dett As Color, ByVal dettTesti As Color, ByVal sel As Color, ByVal selTesti As Color)
        ColSfondo = sfondo
        ColTesti = testi
        ColDett = dett
        ColDettTesti = dettTesti
        ColSel = sel
        ColSelTesti = selTesti
    End Sub

End Class
