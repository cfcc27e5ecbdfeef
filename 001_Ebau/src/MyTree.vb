' Tree view that drops left-button-down messages landing on a MyNode whose Enabled is false, so
' clicks on such nodes are ignored. It unpacks x and y from the low and high 16 bits of LParam,
' and every other message passes on to the base.
Imports System.Windows.Forms

Friend Class MyTree
    Inherits TreeView

    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = &H201 Then ''WM_LBUTTONDOWN

            Dim pos As Integer = m.LParam.ToInt32()

            Dim x As UShort = pos And &HFFFF
            Dim y As UShort = pos >> 16
            Dim node As MyNode = TryCast(HitTest(x, y).Node, MyNode)

            If (node IsNot Nothing) AndAlso (Not node.Enabled) Then
                Return
            End If
        End If
        MyBase.WndProc(m)
    End Sub
End Class
