''' <summary>
''' A text box for an IPv4 address: it takes digits and dots only, at most 15 characters.
''' </summary>
Public Class IPTextBox
    Inherits TextBox

    Public Sub New()
        MyBase.New()
        Me.MaxLength = 15
    End Sub

    Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
        ' Control keys such as Backspace and Enter pass through, so Enter still reaches the form.
        If Not (Char.IsDigit(e.KeyChar) OrElse e.KeyChar = "."c OrElse Char.IsControl(e.KeyChar)) Then e.Handled = True
        MyBase.OnKeyPress(e)
    End Sub

End Class
