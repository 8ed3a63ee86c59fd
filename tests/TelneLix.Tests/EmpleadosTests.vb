''' <summary>
''' Employees and custom reports as the menu opens them: frmEys_AltaEmpleados (add, change, delete),
''' frmEys_ConsultarEmps (employees report), frmEys_AltaRepPer and frmEys_ImpRepPer (custom report).
''' </summary>
<Collection("BD")>
Public Class EmpleadosTests

    ''' <summary>
    ''' Runs before every test. fixture.Reset empties the tables. Then one catalog row each goes
    ''' into NomPue, NomDep and NomGpo with keys 001, 002 and 003, and every employee the tests
    ''' create points at these rows. The two module values are fixed so each test starts from the
    ''' same state.
    ''' </summary>
    Public Sub New(ByVal fixture As SqlStandIn)
        fixture.Reset()
        ' Each string packs table|key|description and is split on '|'. For example,
        ' "NomPue|001|GERENTE" becomes INSERT INTO NomPue VALUES ('001', 'GERENTE').
        For Each strCat As String In {"NomPue|001|GERENTE", "NomDep|002|VENTAS", "NomGpo|003|MATUTINO"}
            Dim v() As String = strCat.Split("|"c)
            SqlStandIn.Exec(modstrcnnBDNom, "INSERT INTO " & v(0) & " VALUES (@p0, @p1)", v(1), v(2))
        Next
        modClaveUsuario = "0001"
        modVecEys = "0"
    End Sub

    ''' <summary>
    ''' Inserts a complete employee whose position, department and group keys (001, 002, 003) match
    ''' the constructor's catalog rows, so forms that look them up find descriptions.
    ''' </summary>
    Private Shared Sub Empleado(ByVal strCve As String)
        SqlStandIn.Exec(modstrcnnBDNom, "INSERT INTO NomEmp (NomEmp_Cve, NomEmp_Nom, NomEmp_Pat, NomEmp_Mat, NomEmp_Pue, NomEmp_Dep, NomEmp_Gpo) VALUES (@p0, 'Ana', 'Ruiz', 'Paz', '001', '002', '003')", strCve)
    End Sub

    ''' <summary>
    ''' Reads the security log as "Tipo Actividad" strings, for example "A Alta: ...". A single
    ''' array comparison then checks both the kind letter and the text. Rows come back in the order
    ''' the table returns them.
    ''' </summary>
    Private Shared Function Bitacora() As String()
        Return SqlStandIn.Tabla(modstrCnnBDSEG, "SELECT SegSeguridad_Tipo, SegSeguridad_Actividad FROM SegSeguridad").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0) & " " & r(1))).ToArray
    End Function

    ''' <summary>What the report viewer of frmEys_ImpReportes shows: the column names, then each row.</summary>
    Private Shared Function Impreso(ByVal f As Form) As List(Of String)
        ' The grid is searched only one level below the viewer's direct children, and First throws
        ' if no grid is there.
        Dim grd As DataGridView = CType(f, frmEys_ImpReportes).CrystalReportViewer1.Controls.Cast(Of Control).SelectMany(Function(c) c.Controls.OfType(Of DataGridView)).First
        ' The first entry is the header of DataPropertyNames joined by '|', so callers read the
        ' first data row at index 1.
        Dim filas As New List(Of String) From {String.Join("|", grd.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.DataPropertyName))}
        filas.AddRange(grd.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) Convert.ToString(c.Value)))))
        ' The viewer form is closed once its contents are captured, so it does not outlive the
        ' print click that opened it.
        f.Close()
        Return filas
    End Function

    <Fact>
    Public Sub Adds_an_employee_that_the_employees_report_prints()
        modPathEmpleados = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(modPathEmpleados)
        Using bmp As New Bitmap(8, 8)
            bmp.Save(modPathEmpleados & "ana.jpg", Imaging.ImageFormat.Jpeg)
        End Using
        Using frm As New frmEys_AltaEmpleados
            frm.Show()
            Escribe(frm.txtEmp, "7")
            ' Typing "7" leaves the key padded to five digits.
            Assert.Equal("00007", frm.txtEmp.Text)
            Escribe(frm.txtNom, "Ana")
            Escribe(frm.txtPat, "Ruiz")
            Escribe(frm.txtMat, "Paz")
            frm.cmbEmpImg.SelectedItem = "ana.jpg"
            Assert.Equal(8, frm.picEmp.Image.Width)
            Escribe(frm.txtPue, "1")
            Escribe(frm.txtDep, "2")
            Escribe(frm.txtGpo, "3")
            ' Typing 1, 2 and 3 resolves to the descriptions of catalog keys 001, 002 and 003
            ' seeded in the constructor.
            Assert.Equal("GERENTE VENTAS MATUTINO", frm.lblPue.Text & " " & frm.lblDep.Text & " " & frm.lblGpo.Text)
            frm.GuardarToolStripButton.PerformClick()
        End Using
        Assert.Equal({"A Alta: Empleado 00007, Ana Ruiz Paz"}, Bitacora())
        Dim filas As List(Of String) = Nothing
        modStaRep = 1
        Using frm As New frmEys_ConsultarEmps
            frm.Show()
            ' The print shows no message, and the callback captures the viewer's rows.
            Assert.Empty(Dialogos(Sub() frm.ImprimirToolStripButton.PerformClick(), , Sub(f) filas = Impreso(f)))
        End Using
        Assert.Equal(4, modRep)
        ' Index 1 because index 0 holds the column header.
        Assert.Equal("00007|Ana|Ruiz|Paz|001|GERENTE|002|VENTAS|003|MATUTINO", filas(1))
        Assert.Equal("ana.jpg", SqlStandIn.Tabla(modstrcnnBDNom, "SELECT NomEmp_Img FROM NomEmp").Rows(0)(0))
    End Sub

    <Fact>
    Public Sub Changes_and_deletes_an_employee()
        Empleado("00001")
        Using frm As New frmEys_AltaEmpleados
            frm.Show()
            frm.txtEmp.Text = "00001"
            Assert.Equal("Ana Ruiz MATUTINO", frm.txtNom.Text & " " & frm.txtPat.Text & " " & frm.lblGpo.Text)
            Assert.False(frm.txtEmp.Enabled)
            frm.txtNom.Text = "Eva"
            frm.GuardarToolStripButton.PerformClick()
            Assert.Equal("Eva", SqlStandIn.Tabla(modstrcnnBDNom, "SELECT NomEmp_Nom FROM NomEmp").Rows(0)(0))
            frm.txtEmp.Text = "00001"
            Assert.Equal({"Desea borrar el registro?"}, Dialogos(Sub() frm.BorrarToolStripButton.PerformClick(), DialogResult.Yes))
        End Using
        Assert.Equal(0, SqlStandIn.Tabla(modstrcnnBDNom, "SELECT * FROM NomEmp").Rows.Count)
        ' Both entries carry the changed first name, the change first and then the deletion.
        Assert.Equal({"M Modificación: Empleado 00001, Eva Ruiz Paz", "B Baja: Empleado 00001, Eva Ruiz Paz"}, Bitacora())
    End Sub

    <Fact>
    Public Sub Refuses_an_unknown_position_and_an_employee_with_entries_or_fingerprints()
        ' 00001 gets an entry row in NomEys and 00002 a fingerprint row in NomFgr (stored as the
        ' number 2). Each is enough for deletion to be refused with the same message.
        Empleado("00001")
        Empleado("00002")
        SqlStandIn.Exec(modstrcnnBDNom, "INSERT INTO NomEys (NomEys_Num) VALUES ('00001')")
        SqlStandIn.Exec(modstrcnnBDNom, "INSERT INTO NomFgr (NomFgr_Num) VALUES (2)")
        Using frm As New frmEys_AltaEmpleados
            frm.Show()
            frm.txtEmp.Text = "00003"
            frm.txtNom.Text = "Luis"
            Escribe(frm.txtPue, "9")
            Assert.Equal("No existe el puesto", frm.ErrorProv.GetError(frm.txtPue))
            frm.GuardarToolStripButton.PerformClick()
            For Each strCve As String In {"00001", "00002"}
                ' Nuevo clears the form before each key is loaded.
                frm.NuevoToolStripButton.PerformClick()
                frm.txtEmp.Text = strCve
                Assert.Equal({"El registro está relacionado"}, Dialogos(Sub() frm.BorrarToolStripButton.PerformClick(), DialogResult.Yes))
            Next
        End Using
        Assert.Equal(2, SqlStandIn.Tabla(modstrcnnBDNom, "SELECT * FROM NomEmp").Rows.Count)
        Assert.Empty(Bitacora())
    End Sub

    <Fact>
    Public Sub Defines_a_custom_report_that_prints_its_two_columns()
        Empleado("00001")
        Using frm As New frmEys_AltaRepPer
            frm.Show()
            frm.txtRep.Text = "1"
            Escribe(frm.txtTit, "Nombres")
            frm.clbCol.SetItemChecked(1, True)
            frm.clbCol.SetItemChecked(2, True)
            frm.GuardarToolStripButton.PerformClick()
        End Using
        Assert.Equal("00011000000000000000", SqlStandIn.Tabla(modstrcnnBDNom, "SELECT NomRep_VecCol FROM NomRep WHERE NomRep_Cve = '1'").Rows(0)(0))
        Assert.Equal({"A Alta: Reporte personalizado 1, Nombres"}, Bitacora())
        ' frmEys_ImpReportes reads Empleados1.rpt under programfiles\Nubaria Soft\Nomina\Reps: the build copies it there.
        Environment.SetEnvironmentVariable("programfiles", AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c, "\"c))
        Dim filas As List(Of String) = Nothing
        Using frm As New frmEys_ImpRepPer
            frm.Show()
            ' The combo shows the report key, two spaces, then the title.
            Assert.Equal("1  Nombres", frm.cmbRep.Text)
            Assert.Empty(Dialogos(Sub() frm.ImprimirToolStripButton.PerformClick(), , Sub(f) filas = Impreso(f)))
        End Using
        ' Only the two checked columns are printed, header first and then the seeded employee.
        Assert.Equal({"NomEmp_Nom|NomEmp_Pat", "Ana|Ruiz"}, filas)
        ' modRep, the report key and the report title as the print leaves them.
        Assert.Equal("9 1 Nombres", modRep & " " & modRepPer & " " & modNomRepPer)
    End Sub

End Class
