''' <summary>Cities (NomCiu: key, city, state): add, change and delete; a city that an employee has is kept.</summary>
Public Class frmEys_AltaCiudades
    Inherits frmEys_AltaCatalogo

    Public Sub New()
        MyBase.New("NomCiu", "Ciudad", "NomEmp_Ciu", "NomCiu_Nom", "NomCiu_Edo")
        lblDes2.Text = "Estado"
        Me.Text = "Sistema Entradas y Salidas - Alta de Ciudades"
    End Sub
End Class
