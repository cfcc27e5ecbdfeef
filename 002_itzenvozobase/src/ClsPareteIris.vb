' Models a thermal wall with a length, plus a deep copy and a length rule based on the thickness
' of its conducting layers.
Imports System.Data.SQLite
Public Class ClsPareteIris
Inherits ClsPareteTermica
Private mLungh As Double = 1

    Public Function Clone() As ClsPareteIris
        Clone = New ClsPareteIris
        Clone.descr = Me.descr
        Clone.Orient = Me.mOrient
        For Each mat As ClsMateriale In Me.materiali
            Dim nmat As ClsMateriale = mat.Clone
            Clone.materiali.Add(nmat)
        Next
        ' The copied stored values assigned below replace these recalculated ones, so the copy
        ' keeps the source's figures.
        If Me.materiali.Any Then
            Clone.CalcMassaSup()
            Clone.CalcU()
        End If
        Clone.Spess = Me.mSpess
        Clone.MassaSup = Me.mMassaSup
        Clone.Rse = Me.mRse
        Clone.Rsi = Me.mRsi
        Clone.U = Me.mU
        Clone.Yie = Me.mYie
        Clone.ChiInt = Me.mChiInt
        Clone.SupEst = Me.SupEst.Clone()
        Clone.Lungh = Me.mLungh
    End Function
    Public Property Lungh() As Double
        Get
            Return mLungh
        End Get
        Set(ByVal Value As Double)
            mLungh = Value
        End Set
    End Property


    Public Sub CalcLungh()
        ' A positive length resets to 1, then rises to three times the layer thickness, e.g. 0.4
        ' gives 1.2; zero or negative stays unchanged.
        If mLungh > 0 Then
            mLungh = 1
            If mLungh < 3 * SpessMat() Then mLungh = 3 * SpessMat()
        End If
    End Sub

    ''' <summary>
    ''' Counts only layers with positive Lambda; TRN layers count only when bterr is 1.
    ''' </summary>
    Public Function SpessMat(Optional ByVal bterr As Byte = 0) As Double
        SpessMat = 0
        For Each mat As ClsMateriale In materiali
            If mat.Lambda > 0 And (bterr = 1 Or mat.cat <> "TRN") Then
                SpessMat += mat.Spess
            End If
        Next

    End Function

End Class
