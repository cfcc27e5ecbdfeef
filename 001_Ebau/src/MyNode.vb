' Tree node with an Enabled flag that turns its text gray when false and black when true. The flag
' starts false, but the colour changes only once it is set.
Imports System.Windows.Forms

Friend Class MyNode
    Inherits TreeNode

    Private _Enabled As Boolean
    Public Sub New(ByVal text As String)
        Me.Text = text
    End Sub

    Public Property Enabled() As Boolean
        Get
            Return _Enabled
        End Get
        Set(ByVal value As Boolean)
            _Enabled = value
            If value Then
                Me.ForeColor = Color.Black
            Else
                Me.ForeColor = Color.Gray
            End If
        End Set
    End Property
End Class
