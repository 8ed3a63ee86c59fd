''' <summary>
''' Window of the enlarged employee picture; the forms only declare it.
''' </summary>
Public Class frmEys_MaxImg
    Inherits System.Windows.Forms.Form
End Class
