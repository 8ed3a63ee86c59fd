Partial Public Class frmEys_MenuPrincipal
    Inherits System.Windows.Forms.Form

End Class
