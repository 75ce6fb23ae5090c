' Stand-in for the host's softkeys: a parameter key with a text, a value and a - and + key.
' The host draws it and calls Press when the operator presses - or +.
Namespace KRCModel.Commands

    Public Class ParamKeyButton
        Private keyText As String
        Private keyValue As String

        Public Event Increment(ByVal sender As Object, ByVal ea As IncrementEventArgs)

        ''' <summary>Raised when Text or Value changes, so the host can redraw the key.</summary>
        Public Event Changed As EventHandler

        Public Property Enabled As Boolean

        Public Property Text As String
            Get
                Return keyText
            End Get
            Set(ByVal value As String)
                keyText = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property Value As String
            Get
                Return keyValue
            End Get
            Set(ByVal value As String)
                keyValue = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>Called by the host when the operator presses the key's - (False) or + (True).</summary>
        Public Sub Press(ByVal plus As Boolean)
            If Enabled Then RaiseEvent Increment(Me, New IncrementEventArgs(plus))
        End Sub
    End Class

    Public Class IncrementEventArgs
        Inherits EventArgs

        Public ReadOnly Property Plus As Boolean

        Public Sub New(ByVal plus As Boolean)
            Me.Plus = plus
        End Sub
    End Class

End Namespace
