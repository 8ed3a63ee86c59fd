''' <summary>
''' The groups catalog (NomGpo): listed when the screen opens, printed as report 3.
''' </summary>
Public Class frmEys_ConsultarGrupos
    Inherits frmEys_ConsultaReporte

    Public Sub New()
        MyBase.New()
        Me.Text = "Entradas y Salidas - Catálogo de grupos"
        strCatalogo = "SELECT NomGpo_Cve, NomGpo_Des FROM NomGpo ORDER BY NomGpo_Cve"
        intRep = 3
    End Sub

End Class
