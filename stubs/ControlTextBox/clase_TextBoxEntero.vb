' Stand-in for the maker's ControlTextBoxEntero component: a TextBox that takes digits only
' (control keys such as Backspace still work).
Imports System.Windows.Forms

Namespace ControlTextBoxEntero

    Public Class clase_TextBoxEntero
        Inherits TextBox

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            If Not Char.IsDigit(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then e.Handled = True
            MyBase.OnKeyPress(e)
        End Sub

    End Class

End Namespace
