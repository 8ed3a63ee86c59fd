''' <summary>
''' The security log of this system (SegSeguridad of BDSeg, written by Registra_seguridad) for a
''' date range, printed as report 90 with the range in modFechas.
''' </summary>
Public Class frmEys_ConsultaSeguridad
    Inherits frmEys_ConsultaReporte

    Public Sub New()
        MyBase.New()
        Me.Text = "Entradas y Salidas - Consulta de seguridad"
        intRep = 90
    End Sub

    Protected Const strRangoSeg As String = "WHERE SegSeguridad_Sistema = @p0 AND SegSeguridad_Fecha >= @p1 AND SegSeguridad_Fecha < @p2"

    Protected Overrides Sub Consultar()
        modFechas = "Fechas " & strRango()
        Exhibe_datos(Llenar(modstrCnnBDSEG, "SELECT * FROM SegSeguridad " & strRangoSeg & " ORDER BY SegSeguridad_Fecha", modSistema, strFecIni(), strFecFin()))
    End Sub

End Class
