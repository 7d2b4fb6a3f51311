''' <summary>
''' A TextBox that locks itself on Return: claiming Return as input stops the form from handling it,
''' then the key clears the selection and makes the text read-only.
''' </summary>
Public Class EnterTextBox
    Inherits TextBox

    Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
        If keyData = Keys.Return Then
            Return True
        Else
            Return MyBase.IsInputKey(keyData)
        End If
    End Function

    Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
        If e.KeyData = Keys.Return Then
            Me.SelectionLength = 0
            Me.ReadOnly = True
        Else
            MyBase.OnKeyDown(e)
        End If
    End Sub
End Class
