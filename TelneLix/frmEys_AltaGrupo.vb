''' <summary>Groups (NomGpo): add, change and delete; a group that an employee has is kept.</summary>
Public Class frmEys_AltaGrupo
    Inherits frmEys_AltaCatalogo

    Public Sub New()
        MyBase.New("NomGpo", "Grupo", "NomEmp_Gpo", "NomGpo_Des")
        Me.Text = "Sistema Entradas y Salidas - Alta de Grupos"
    End Sub
End Class
