' Stand-in for the maker's ControlTextBoxString component: a TextBox that takes any text.
Imports System.Windows.Forms

Namespace ControlTextBoxString

    Public Class clase_TextBoxString
        Inherits TextBox
    End Class

End Namespace
