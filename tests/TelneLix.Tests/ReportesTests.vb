''' <summary>
''' The report screens of the Reportes and Mantenimiento menus against the SQL stand-in: catalogs,
''' Cardex, payroll export and the security log, each listed and printed through frmEys_ImpReportes.
''' </summary>
<Collection("BD")>
Public Class ReportesTests

    ''' <summary>
    ''' VB literals are month/day/year: 4 and 5 March 2024, shown by the forms as 04/03/2024 and
    ''' 05/03/2024.
    ''' </summary>
    Private ReadOnly D1 As Date = #3/4/2024#
    Private ReadOnly D2 As Date = #3/5/2024#

    ''' <summary>
    ''' Two employees and four entries. 00001 has 08:00 for 8h30 on D1; 00002 has 09:00 for 8h00 on
    ''' D1; on D2, 00001 has 08:00 for 4h15 and an open entry at 13:00.
    ''' </summary>
    Public Sub New(ByVal fixture As SqlStandIn)
        fixture.Reset()
        modNombreEmpresa = "Empresa Prueba"
        modVecEys = "0000"
        modSistema = 1
        modClaveUsuario = "0001"
        For Each emp In {({"00001", "Ana", "Ruiz", "Paz"}), ({"00002", "Luis", "Soto", "Gil"})}
            SqlStandIn.Exec(modstrcnnBDNom, "INSERT INTO NomEmp (NomEmp_Cve, NomEmp_Nom, NomEmp_Pat, NomEmp_Mat) VALUES (@p0, @p1, @p2, @p3)", emp)
        Next
        Eys("00001", D1.AddHours(8), "0830")
        Eys("00002", D1.AddHours(9), "0800")
        Eys("00001", D2.AddHours(8), "0415")
        Eys("00001", D2.AddHours(13), "XXXXX")
    End Sub

    ''' <summary>A NomEys row as the registration forms leave it: closed (Htr HHmm) or open ("XXXXX").</summary>
    Private Sub Eys(ByVal strNum As String, ByVal datFen As Date, ByVal strHtr As String)
        ' The exit is the entry plus Htr's hours and minutes. For example, D1 08:00 with "0830"
        ' gives 16:30; an open row keeps its entry date.
        Dim datFsa As Date = If(strHtr = "XXXXX", datFen, datFen.AddHours(CInt(Left(strHtr, 2))).AddMinutes(CInt(Right(strHtr, 2))))
        ' Open rows carry "XXXXX" for both the exit time and the hours.
        SqlStandIn.Exec(modstrcnnBDNom, "INSERT INTO NomEys VALUES (@p0, @p1, '001', '0', @p2, @p2, @p3, @p4, @p5, @p6, 0, '000')",
                        datFen.DayOfYear, strNum, datFen, datFsa, Format(datFen, "HHmm"), If(strHtr = "XXXXX", strHtr, Format(datFsa, "HHmm")), strHtr)
    End Sub

    Private Shared Function Filas(ByVal dat As DataTable, ByVal ParamArray columnas() As String) As String
        ' Joins the named columns of a row with spaces and the rows with '|', for example "001
        ' Gerente|002 Cajero".
        Return String.Join("|", dat.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", columnas.Select(Function(c) Convert.ToString(r(c))))))
    End Function

    Private Shared Function Todos(ByVal ctl As Control) As IEnumerable(Of Control)
        Return ctl.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(Todos(c)))
    End Function

    ''' <summary>What the report viewer shows when btn opens it: layout, rows and parameters.</summary>
    Private Shared Function Reporte(ByVal btn As ToolStripButton) As (Layout As String, Datos As DataTable, Parametros As List(Of String))
        ' Stays Nothing unless the callback runs. The layout is the ReportSource type's name, and
        ' the rows are the grid's DataTable.
        Dim rep As (Layout As String, Datos As DataTable, Parametros As List(Of String)) = Nothing
        Dialogos(Sub() btn.PerformClick(), DialogResult.OK,
                 Sub(f)
                     ' Found by type name, and Single throws unless exactly one viewer exists.
                     Dim visor As Object = Todos(f).Single(Function(c) c.GetType().Name = "CrystalReportViewer")
                     rep = (visor.ReportSource.GetType().Name, CType(Todos(f).OfType(Of DataGridView).Single().DataSource, DataTable),
                            Todos(f).OfType(Of ListBox).Single().Items.Cast(Of String).ToList())
                     f.Close()
                 End Sub)
        Return rep
    End Function

    <Fact>
    Public Sub Catalogs_list_in_key_order_and_print_with_the_company_name()
        ' Position 002 goes in before 001, so the expected "001 Gerente|002 Cajero" shows the
        ' listing is in key order.
        For Each strSql In {"INSERT INTO NomPue VALUES ('002', 'Cajero')", "INSERT INTO NomPue VALUES ('001', 'Gerente')",
                            "INSERT INTO NomDep VALUES ('001', 'Ventas')", "INSERT INTO NomGpo VALUES ('001', 'Turno A')",
                            "INSERT INTO NomCiu VALUES ('001', 'Monterrey', 'Nuevo León')"}
            SqlStandIn.Exec(modstrcnnBDNom, strSql)
        Next
        ' Each case holds the form, its expected layout name and its expected rows. All four share
        ' the frmEys_ConsultaReporte base and its print button.
        Dim casos As (frmEys_ConsultaReporte, String, String)() = {(New frmEys_ConsultarPuestos, "cyrPuestos", "001 Gerente|002 Cajero"), (New frmEys_ConsultarDeptos, "cyrDeptos", "001 Ventas"),
                          (New frmEys_ConsultarGrupos, "cyrGrupos", "001 Turno A"), (New frmEys_ConsultarCiudades, "cyrCiudades", "001 Monterrey Nuevo León")}
        For Each caso In casos
            Using frm As frmEys_ConsultaReporte = caso.Item1
                frm.Show()
                Dim rep = Reporte(frm.ImprimirToolStripButton)
                Assert.Equal(caso.Item2, rep.Layout)
                Assert.Equal(caso.Item3, Filas(rep.Datos, rep.Datos.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray()))
                Assert.Contains("NombreEmpresa: Empresa Prueba", rep.Parametros)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub Cardex_by_employee_lists_only_that_employee_and_refuses_an_unknown_one()
        modRep = 12
        Using frm As New frmEys_ConsultarCdx
            frm.Show()
            ' Unknown key 9 sets the error and disables printing.
            Escribe(frm.txtEmp, "9")
            Assert.Equal("No existe el empleado", frm.ErrorProv.GetError(frm.txtEmp))
            Assert.False(frm.ImprimirToolStripButton.Enabled)
            Escribe(frm.txtEmp, "1")
            Dim rep = Reporte(frm.ImprimirToolStripButton)
            Assert.Equal("cyrCdx2", rep.Layout)
            ' Only 00001's rows. 0830 gives 8.5, 0415 gives 4.25, and the open entry gives 0.
            Assert.Equal("00001 Ana Ruiz Paz 8.5|00001 Ana Ruiz Paz 4.25|00001 Ana Ruiz Paz 0", Filas(rep.Datos, "aNum", "aNom", "aHrs"))
            Assert.Contains("Titulo: Cardex del empleado 00001 Ana Ruiz Paz", rep.Parametros)
        End Using
    End Sub

    <Fact>
    Public Sub Cardex_by_day_lists_only_that_day_and_by_range_the_whole_range()
        modRep = 13
        Using frm As New frmEys_ConsultarCdx
            frm.Show()
            frm.dtpFecIni.Value = D1
            frm.ConsultarToolStripButton.PerformClick()
            Dim rep = Reporte(frm.ImprimirToolStripButton)
            Assert.Equal("cyrCdx3", rep.Layout)
            ' Only D1's two closed rows, with entry and exit times.
            Assert.Equal("00001 Ana Ruiz Paz 0800 1630|00002 Luis Soto Gil 0900 1700", Filas(rep.Datos, "aNum", "aNom", "aHen", "aHsa"))
            Assert.Contains("Titulo: Cardex del día 04/03/2024", rep.Parametros)
        End Using
        modRep = 11
        Using frm As New frmEys_ConsultarCdx
            frm.Show()
            frm.dtpFecIni.Value = D2
            ' The range D2 to D2+9 takes only the two D2 rows, including the open one at 13:00.
            frm.dtpFecFin.Value = D2.AddDays(9)
            frm.ConsultarToolStripButton.PerformClick()
            Assert.Equal("cyrCdx", Reporte(frm.ImprimirToolStripButton).Layout)
            ' modDataView still holds the queried rows after the print.
            Assert.Equal("0800|1300", Filas(CType(modDataView.Table, DataTable), "aHen"))
        End Using
    End Sub

    <Fact>
    Public Sub Payroll_export_writes_the_hours_per_employee_and_day()
        ' The folder has a trailing separator because the file name is appended to it.
        mPathReloj = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Using frm As New frmEys_ExportarNomina
            frm.Show()
            frm.dtpFecIni.Value = D1
            frm.dtpFecFin.Value = D2
            frm.ConsultarToolStripButton.PerformClick()
            Dim textos = Dialogos(Sub() frm.ExportarToolStripButton.PerformClick())
            ' The file is named after the start and end dates as yyyyMMdd.
            Dim strArchivo As String = mPathReloj & "Reloj_20240304_20240305.txt"
            Assert.Equal({"Horas exportadas a " & strArchivo}, textos)
            ' One line per employee and day, with hours to two decimals. The open entry adds
            ' nothing, so 00001 on 5 March is 4.25.
            Assert.Equal({"00001,20240304,8.50", "00001,20240305,4.25", "00002,20240304,8.00"}, File.ReadAllLines(strArchivo))
            Dim rep = Reporte(frm.ImprimirToolStripButton)
            Assert.Equal("cyrCdx5", rep.Layout)
            Assert.Contains("Titulo: Horas trabajadas del 04/03/2024 al 05/03/2024", rep.Parametros)
        End Using
    End Sub

    Private Sub Seguridad()
        ' Four log rows at 10:00 with system 1 or 2: D1/1, D2/1, D2/2 and the next day/1. The
        ' activity text is "dd/MM system".
        For Each seg In {(D1, 1), (D2, 1), (D2, 2), (D2.AddDays(1), 1)}
            SqlStandIn.Exec(modstrCnnBDSEG, "INSERT INTO SegSeguridad VALUES (@p0, '0001', @p1, 'A', @p2)", seg.Item1.AddHours(10), seg.Item2, Format(seg.Item1, "dd/MM") & " " & seg.Item2)
        Next
    End Sub

    <Fact>
    Public Sub Security_log_lists_this_systems_rows_of_the_range()
        Seguridad()
        Using frm As New frmEys_ConsultaSeguridad
            frm.Show()
            frm.dtpFecIni.Value = D1
            frm.dtpFecFin.Value = D2
            frm.ConsultarToolStripButton.PerformClick()
            Dim rep = Reporte(frm.ImprimirToolStripButton)
            Assert.Equal("cyrRepSeguridad", rep.Layout)
            ' Only system 1's rows within the range; the system 2 row and the day outside the
            ' range are left out.
            Assert.Equal("04/03 1|05/03 1", Filas(rep.Datos, "SegSeguridad_Actividad"))
            Assert.Contains("RangoFechas: Fechas del 04/03/2024 al 05/03/2024", rep.Parametros)
        End Using
    End Sub

    <Fact>
    Public Sub Deleting_the_security_log_asks_first_and_leaves_the_rows_outside_the_range()
        Seguridad()
        Using frm As New frmEys_BorrarSeguridad
            frm.Show()
            frm.dtpFecIni.Value = D2
            frm.dtpFecFin.Value = D2
            ' Answering No leaves all four rows.
            Assert.Equal({"¿Borrar la bitácora de seguridad del 05/03/2024 al 05/03/2024?"}, Dialogos(Sub() frm.BorrarToolStripButton.PerformClick(), DialogResult.No))
            Assert.Equal(4, SqlStandIn.Tabla(modstrCnnBDSEG, "SELECT * FROM SegSeguridad").Rows.Count)
            ' Yes deletes only system 1's 5 March row and logs a "B" row counting 1 record.
            ' Written at run time, that row sorts last by date.
            Dialogos(Sub() frm.BorrarToolStripButton.PerformClick(), DialogResult.Yes)
        End Using
        Dim datSeg = SqlStandIn.Tabla(modstrCnnBDSEG, "SELECT * FROM SegSeguridad ORDER BY SegSeguridad_Fecha")
        Assert.Equal("04/03 1|05/03 2|06/03 1|Baja: Seguridad del 05/03/2024 al 05/03/2024, 1 registros", Filas(datSeg, "SegSeguridad_Actividad"))
        Assert.Equal("B", datSeg.Rows(3)("SegSeguridad_Tipo"))
    End Sub

End Class
