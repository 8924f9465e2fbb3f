' Stand-in for Visual WebGui (Gizmox.WebGUI.Forms.TextBox): adds a regular-expression Validator
' that refuses non-matching text, and an EnterKeyDown event.
Imports System.Text.RegularExpressions
Imports SWF = System.Windows.Forms

Namespace Gizmox.WebGUI.Forms

    ''' <summary>The text a TextBox accepts, as a regular expression the whole text must match.</summary>
    Public Class TextBoxValidation
        Private ReadOnly _regex As Regex
        Public Sub New(pattern As String)
            _regex = New Regex(pattern)
        End Sub
        Friend Function IsValid(text As String) As Boolean
            Return _regex.IsMatch(If(text, ""))
        End Function
    End Class

    Public Class TextBox
        Inherits SWF.TextBox

        Private _validator As TextBoxValidation
        Private _accepted As String = ""
        Private _reverting As Boolean

        Public Property AllowDrag As Boolean
        Public Property CustomTemplate As String
        Public Property BorderColor As BorderColor

        ''' <summary>Raised when Enter is pressed in the box.</summary>
        Public Event EnterKeyDown(objSender As Object, objArgs As KeyEventArgs)

        ''' <summary>
        ''' Text the validator does not match is refused: set from code it leaves the old text, typed
        ''' it is undone at once. The text in the box when the validator is set counts as accepted.
        ''' </summary>
        Public Property Validator As TextBoxValidation
            Get
                Return _validator
            End Get
            Set(value As TextBoxValidation)
                _validator = value
                _accepted = Text
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                If _validator IsNot Nothing AndAlso Not _validator.IsValid(value) Then Return
                MyBase.Text = value
            End Set
        End Property

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            If _reverting Then Return
            If _validator IsNot Nothing AndAlso Not _validator.IsValid(MyBase.Text) Then
                Dim caret = Math.Max(0, SelectionStart - (MyBase.Text.Length - _accepted.Length))
                _reverting = True
                Try
                    MyBase.Text = _accepted
                Finally
                    _reverting = False
                End Try
                SelectionStart = Math.Min(caret, _accepted.Length)
                Return
            End If
            _accepted = MyBase.Text
            MyBase.OnTextChanged(e)
        End Sub

        Protected Overrides Sub OnKeyDown(e As SWF.KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode = SWF.Keys.Enter Then RaiseEvent EnterKeyDown(Me, New KeyEventArgs(e.KeyData))
        End Sub
    End Class

End Namespace
