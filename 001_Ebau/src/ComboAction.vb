''' <summary>
''' Pairs a display label with an array of Action delegates. ToString returns the label, so a list
''' control showing the item displays the text while the delegates stay attached to it.
''' </summary>
Public Class ComboAction
    Private ReadOnly _text As String
    Private ReadOnly _action() As System.Action

    Public Sub New(ByVal text As String, ByVal action() As System.Action)
        _text = text
        _action = action
    End Sub

    Public ReadOnly Property Text() As String
        Get
            Return _text
        End Get
    End Property

    Public ReadOnly Property Action() As System.Action()
        Get
            Return _action
        End Get
    End Property

    Public Overrides Function ToString() As String

        Return Text
    End Function

End Class
