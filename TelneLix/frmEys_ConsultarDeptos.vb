''' <summary>
''' The departments catalog (NomDep): listed when the screen opens, printed as report 1.
''' </summary>
Public Class frmEys_ConsultarDeptos
    Inherits frmEys_ConsultaReporte

    Public Sub New()
        MyBase.New()
        Me.Text = "Entradas y Salidas - Catálogo de departamentos"
        strCatalogo = "SELECT NomDep_Cve, NomDep_Des FROM NomDep ORDER BY NomDep_Cve"
        intRep = 1
    End Sub

End Class
