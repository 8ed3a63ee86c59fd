''' <summary>Locations (NomLoc: key, name, URL where the location publishes its files): add, change and delete.</summary>
Public Class frmEys_AltaLoc
    Inherits frmEys_AltaCatalogo

    Public Sub New()
        MyBase.New("NomLoc", "Localización", "", "NomLoc_Nom", "NomLoc_Url")
        lblDes2.Text = "URL"
        txtDes2.MaxLength = 200
        Me.Text = "Sistema Entradas y Salidas - Alta de Localizaciones"
    End Sub
End Class
