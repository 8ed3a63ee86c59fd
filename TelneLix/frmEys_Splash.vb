''' <summary>
''' Splash window of the program; the menu only declares it.
''' </summary>
Public Class frmEys_Splash
    Inherits System.Windows.Forms.Form
End Class
