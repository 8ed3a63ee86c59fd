' Stand-in for the maker's ControlTextBoxDecimal component: a TextBox that takes a decimal number,
' digits and one decimal separator of the current culture (control keys such as Backspace still
' work).
Imports System.Globalization
Imports System.Windows.Forms

Namespace ControlTextBoxDecimal

    Public Class clase_TextBoxDecimal
        Inherits TextBox

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            Dim separador As String = CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            If Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar) Then
            ElseIf e.KeyChar.ToString() = separador Then
                ' A second separator is refused unless it replaces the selected one.
                Dim resto As String = Text.Remove(SelectionStart, SelectionLength)
                If resto.Contains(separador) Then e.Handled = True
            Else
                e.Handled = True
            End If
            MyBase.OnKeyPress(e)
        End Sub

    End Class

End Namespace
