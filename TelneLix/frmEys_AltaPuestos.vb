''' <summary>Positions (NomPue): add, change and delete; a position that an employee has is kept.</summary>
Public Class frmEys_AltaPuestos
    Inherits frmEys_AltaCatalogo

    Public Sub New()
        MyBase.New("NomPue", "Puesto", "NomEmp_Pue", "NomPue_Des")
        Me.Text = "Sistema Entradas y Salidas - Alta de Puestos"
    End Sub
End Class
