' Stand-in for the maker's text box: a TextBox carrying the Nns* settings the designers give. It keeps them; the only
' behaviour is what two names state: NnsSelAll selects the text on entry, NnsNextFocus moves on at Enter; Tab reaches the
' KeyDown handlers (the forms act on it there) before it moves on. No input checks.
Namespace NnsTextBox
    Public Class NnsTextBox
        Inherits TextBox

        Public Enum CHAR_MODE
            NONE
            ALL
        End Enum

        Public Enum USE_MODE
            NONE
            NUMERIC
            [STRING]
            [DATE]
        End Enum

        Public Property NnsCharMode As CHAR_MODE
        Public Property NnsMode As USE_MODE
        Public Property NnsDecimal As Integer
        Public Property NnsMaxByte As Integer
        Public Property NnsMaxValue As Decimal
        Public Property NnsMinValue As Decimal
        Public Property NnsDefault As String
        Public Property NnsFormat As String
        Public Property NnsMsg As String
        Public Property NnsOnlyChar As String
        Public Property NnsErrValue As Boolean
        Public Property NnsExitCheck As Boolean
        Public Property NnsNextFocus As Boolean
        Public Property NnsSelAll As Boolean
        Public Property Nnsﾏｲﾅｽ As Boolean

        Protected Overrides Sub OnEnter(e As EventArgs)
            MyBase.OnEnter(e)
            If NnsSelAll Then SelectAll()
        End Sub

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Return (keyData And Keys.KeyCode) = Keys.Tab OrElse MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode = Keys.Tab AndAlso Focused AndAlso FindForm() IsNot Nothing Then
                FindForm().SelectNextControl(Me, Not e.Shift, True, True, True)
            End If
            ' Only when the form's own KeyDown handler has not moved the focus or taken the key.
            If NnsNextFocus AndAlso e.KeyCode = Keys.Enter AndAlso Not e.Handled AndAlso Focused AndAlso FindForm() IsNot Nothing Then
                e.Handled = True
                FindForm().SelectNextControl(Me, True, True, True, True)
            End If
        End Sub
    End Class
End Namespace
