''' <summary>
''' The positions catalog (NomPue): listed when the screen opens, printed as report 2.
''' </summary>
Public Class frmEys_ConsultarPuestos
    Inherits frmEys_ConsultaReporte

    Public Sub New()
        MyBase.New()
        Me.Text = "Entradas y Salidas - Catálogo de puestos"
        strCatalogo = "SELECT NomPue_Cve, NomPue_Des FROM NomPue ORDER BY NomPue_Cve"
        intRep = 2
    End Sub

End Class
