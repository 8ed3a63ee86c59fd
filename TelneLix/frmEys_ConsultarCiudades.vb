''' <summary>
''' The cities catalog (NomCiu): listed when the screen opens, printed as report 5.
''' </summary>
Public Class frmEys_ConsultarCiudades
    Inherits frmEys_ConsultaReporte

    Public Sub New()
        MyBase.New()
        Me.Text = "Entradas y Salidas - Catálogo de ciudades"
        strCatalogo = "SELECT NomCiu_Cve, NomCiu_Nom, NomCiu_Edo FROM NomCiu ORDER BY NomCiu_Cve"
        intRep = 5
    End Sub

End Class
