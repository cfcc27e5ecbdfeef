''' <summary>
''' Caratteristiche termiche dinamiche della parete (UNI EN ISO 13786, periodo 24 h).
''' CalcF con bEst = 0 scrive i valori invernali, con bEst = 1 solo quelli estivi (...Est).
''' Indice 1 = lato interno, 2 = lato esterno.
''' </summary>
Public Class ClsParamInerz
    Public Yie, Fa, Phi, ChiInt, ChiEst, Yii, Yee As Double
    Public YieEst, FaEst, PhiEst, ChiIntEst, ChiEstEst, YiiEst, YeeEst As Double
    Const periodo As Double = 86400

    ''' <summary>
    ''' Z = Zse·Z(materiali(0))·...·Z(materiali(n-1))·Zsi, con materiali(0) strato più esterno e
    ''' Zs = [[1, -Rs], [0, 1]]. Strati come in ClsPareteTermica.CalcU: TRN solo in estate,
    ''' intercapedini INA/LZR con MatrEst in estate, uno strato ventilato (Vent = 2) esclude gli
    ''' strati esterni e Rse.
    ''' </summary>
    Public Sub CalcF(ByVal materiali As Collection(Of ClsMateriale), ByVal U As Double, ByVal Rsi As Double, ByVal Rse As Double, ByVal bEst As Byte)
        Dim Z As ClsMatrCompl = MatrRes(Rse)
        For Each mat As ClsMateriale In materiali
            If mat.cat = "TRN" And bEst = 0 Then Continue For
            Dim bInterc As Boolean = (mat.cat = "INA" Or mat.cat = "LZR")
            If bInterc And mat.Vent = 2 Then Z = MatrRes(0)
            If bInterc And bEst = 1 Then
                Z = ZenvozoUtil.ProdMat(Z, mat.MatrEst)
            Else
                Z = ZenvozoUtil.ProdMat(Z, mat.Matr)
            End If
        Next
        Z = ZenvozoUtil.ProdMat(Z, MatrRes(Rsi))

        Dim Y12 As ClsCompl = ZenvozoUtil.DivCompl(New ClsCompl(-1, 0), Z.Z12)   'trasmittanza periodica
        Dim mY12 As Double = Y12.Modulo()
        ' sfasamento come ritardo positivo 0..24 h: -arg(Y12)·T/2π
        Dim sfas As Double = -Math.Atan2(Y12.Im, Y12.Re) * 24 / (2 * Math.PI)
        If sfas < 0 Then sfas += 24
        Dim k1 As Double = periodo / (2 * Math.PI) * ZenvozoUtil.DivCompl(New ClsCompl(Z.Z11.Re - 1, Z.Z11.Im), Z.Z12).Modulo() / 1000
        Dim k2 As Double = periodo / (2 * Math.PI) * ZenvozoUtil.DivCompl(New ClsCompl(Z.Z22.Re - 1, Z.Z22.Im), Z.Z12).Modulo() / 1000
        Dim y11 As Double = ZenvozoUtil.DivCompl(Z.Z11, Z.Z12).Modulo()
        Dim y22 As Double = ZenvozoUtil.DivCompl(Z.Z22, Z.Z12).Modulo()
        Dim f As Double = If(U > 0, mY12 / U, 0)

        If bEst = 1 Then
            YieEst = mY12 : FaEst = f : PhiEst = sfas
            ChiIntEst = k1 : ChiEstEst = k2 : YiiEst = y11 : YeeEst = y22
        Else
            Yie = mY12 : Fa = f : Phi = sfas
            ChiInt = k1 : ChiEst = k2 : Yii = y11 : Yee = y22
        End If
    End Sub

    ''' <summary>Matrice di una resistenza pura [[1, -R], [0, 1]].</summary>
    Private Function MatrRes(ByVal R As Double) As ClsMatrCompl
        Dim m As New ClsMatrCompl
        m.Z11.Re = 1
        m.Z12.Re = -R
        m.Z22.Re = 1
        Return m
    End Function
End Class
