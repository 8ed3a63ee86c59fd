''' <summary>Departments (NomDep): add, change and delete; a department that an employee has is kept.</summary>
Public Class frmEys_AltaDeptos
    Inherits frmEys_AltaCatalogo

    Public Sub New()
        MyBase.New("NomDep", "Departamento", "NomEmp_Dep", "NomDep_Des")
        Me.Text = "Sistema Entradas y Salidas - Alta de Departamentos"
    End Sub
End Class
