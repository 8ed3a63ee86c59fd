Imports System.IO

''' <summary>
''' Exportar nómina (report 18): the hours worked per employee and day of a date range, summed from
''' the closed entries of vwEys (aHtr, HHmm). Exportar writes them for the payroll system to the
''' payroll clock folder mPathReloj. The program names no format for that file, so it holds the
''' plainest one: Reloj_yyyyMMdd_yyyyMMdd.txt (first and last day), one line per employee and day,
''' "employee,yyyyMMdd,hours" with the hours in decimals, two places (8:30 gives 8.50).
''' </summary>
Public Class frmEys_ExportarNomina
    Inherits frmEys_ConsultaReporte

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        intRep = 18
    End Sub

    Dim strArchivo As String

    Protected Overrides Sub Consultar()
        Dim datCdx As DataTable = Leer_Cardex("WHERE aFen >= @p0 AND aFen < @p1 AND aHsa <> @p2 ORDER BY aNum, aFen", strFecIni(), strFecFin(), "XXXXX")
        Dim datHrs As DataTable = New DataTable
        Dim drHrs As DataRow
        datHrs.Columns.Add("aNum", GetType(String))
        datHrs.Columns.Add("aNom", GetType(String))
        datHrs.Columns.Add("aFec", GetType(Date))
        datHrs.Columns.Add("aHrs", GetType(Decimal))
        datHrs.PrimaryKey = New DataColumn() {datHrs.Columns("aNum"), datHrs.Columns("aFec")}
        For Each drCdx As DataRow In datCdx.Rows
            drHrs = datHrs.Rows.Find(New Object() {drCdx("aNum"), CDate(drCdx("aFen")).Date})
            If drHrs Is Nothing Then
                drHrs = datHrs.Rows.Add(drCdx("aNum"), drCdx("aNom"), CDate(drCdx("aFen")).Date, 0)
            End If
            drHrs("aHrs") += drCdx("aHrs")
        Next
        modTit = "Horas trabajadas " & strRango()
        strArchivo = mPathReloj & "Reloj_" & strFecIni() & "_" & Format(dtpFecFin.Value, "yyyyMMdd") & ".txt"
        Exhibe_datos(datHrs)
        ExportarToolStripButton.Enabled = davDatos.Count > 0
    End Sub

    Private Sub ExportarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportarToolStripButton.Click
        Dim objStreamWriter As StreamWriter
        Try
            Directory.CreateDirectory(mPathReloj)
            objStreamWriter = New StreamWriter(strArchivo, False)
            For Each drvHrs As DataRowView In davDatos
                objStreamWriter.WriteLine(Trim(drvHrs("aNum")) & "," & Format(drvHrs("aFec"), "yyyyMMdd") & "," & Format(drvHrs("aHrs"), "0.00"))
            Next
            objStreamWriter.Close()
            MessageBox.Show("Horas exportadas a " & strArchivo, "Exportar nómina", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
