Imports System.Data.SqlClient

''' <summary>
''' Year-end maintenance against the SQL stand-in: frmEys_ManCierreAnual opens the next year with
''' the catalogs and moves the year; frmEys_BorrarAnosAnteriores drops an earlier year.
''' </summary>
<Collection("BD")>
Public Class CierreAnualTests

    ''' <summary>
    ''' Payroll databases are named BDNom_&lt;licence&gt;_&lt;year&gt;. The two years are taken
    ''' relative to today: next year for the close, last year for the drop.
    ''' </summary>
    Private ReadOnly strPrefijo As String = "BDNom_" & SqlStandIn.Licencia & "_"
    Private ReadOnly strAnoNue As String = CStr(Today.Year + 1)
    Private ReadOnly strAnoAnt As String = CStr(Today.Year - 1)

    ''' <summary>
    ''' Databases of both years left by earlier runs are dropped first. The SqlException raised when
    ''' one doesn't exist is ignored.
    ''' </summary>
    Public Sub New(ByVal fixture As SqlStandIn)
        For Each strAno As String In {strAnoNue, strAnoAnt}
            Try
                SqlStandIn.Exec(SqlStandIn.Cadena("master"), "DROP DATABASE " & strPrefijo & strAno)
            Catch exc As SqlException
            End Try
        Next
        fixture.Reset()
        modClaveUsuario = "0001"
        ' User 0001's year vector starts with the year in operation, followed by "2002". After the
        ' close it is expected to start with the new year instead.
        SqlStandIn.Exec(modstrCnnBDSEG, "INSERT INTO SegAnos VALUES (@p0, @p1)", "0001", modAno & "2002")
    End Sub

    <Fact>
    Public Sub Opens_the_next_year_with_the_catalogs_and_no_entries()
        ' Seeds an employee, a position, parameters, a fingerprint with only its first finger and
        ' one attendance entry, so the test can tell what is carried into the new year and what
        ' isn't.
        SqlStandIn.Exec(modstrcnnBDNom, "INSERT INTO NomEmp (NomEmp_Cve, NomEmp_Nom, NomEmp_Pue) VALUES (@p0, @p1, @p2)", "00001", "Ana", "001")
        SqlStandIn.Exec(modstrcnnBDNom, "INSERT INTO NomPue VALUES (@p0, @p1)", "001", "Cajero")
        SqlStandIn.Exec(modstrcnnBDNom, "UPDATE NomPrm SET NomPrm_VecEys = @p0, NomPrm_MaxHrsTrab = @p1", "101", 9.5D)
        SqlStandIn.Exec(modstrcnnBDNom, "INSERT INTO NomFgr (NomFgr_Num, NomFgr_Dedo01) VALUES (@p0, @p1)", 1, New Byte() {1, 2, 3})
        SqlStandIn.Exec(modstrcnnBDNom, "INSERT INTO NomEys (NomEys_Num, NomEys_Fec) VALUES (@p0, @p1)", "00001", Today)
        Dim textos As List(Of String)
        Dim vistas As New List(Of String)
        Using frm As New frmEys_MenuPrincipal
            Assert.NotEqual(IntPtr.Zero, frm.Handle) ' Its handle, not its Load (the licence gate): Close closes it as in use.
            ' Every dialog is answered Yes. Each form that opens is recorded: the closing form is
            ' processed and any other is closed, and the expected order is ManCierreAnual, Fin,
            ' CerrarSesion.
            textos = Dialogos(Sub() frm.CierreAnualToolStripMenuItem.PerformClick(), DialogResult.Yes,
                              Sub(f)
                                  vistas.Add(f.GetType().Name)
                                  If TypeOf f Is frmEys_ManCierreAnual Then CType(f, frmEys_ManCierreAnual).btnProcesar.PerformClick() Else f.Close()
                              End Sub)
        End Using
        Assert.Equal("Cierre anual terminado." & Chr(13) & "Año en operación: " & strAnoNue, textos.Last())
        Assert.Equal(1, mCieAnu)
        Assert.Equal({"frmEys_ManCierreAnual", "frmEys_Fin", "frmEys_CerrarSesion"}, vistas)
        Dim strNue As String = SqlStandIn.Cadena(strPrefijo & strAnoNue)
        ' The new year must carry the catalogs, the parameters and the fingerprints, with the
        ' unused finger columns left NULL. It must start with no attendance entries, while the
        ' current year keeps its one entry.
        Assert.Equal("Ana", SqlStandIn.Tabla(strNue, "SELECT NomEmp_Nom FROM NomEmp WHERE NomEmp_Cve = '00001'").Rows(0)(0))
        Assert.Equal("Cajero", SqlStandIn.Tabla(strNue, "SELECT NomPue_Des FROM NomPue").Rows(0)(0))
        Assert.Equal(9.5D, CDec(SqlStandIn.Tabla(strNue, "SELECT NomPrm_MaxHrsTrab FROM NomPrm").Rows(0)(0)))
        Dim datFgr As DataTable = SqlStandIn.Tabla(strNue, "SELECT * FROM NomFgr")
        Assert.Equal(New Byte() {1, 2, 3}, datFgr.Rows(0)("NomFgr_Dedo01"))
        Assert.True(IsDBNull(datFgr.Rows(0)("NomFgr_Dedo02")))
        Assert.Equal(0, SqlStandIn.Tabla(strNue, "SELECT * FROM NomEys").Rows.Count)
        Assert.Equal(1, SqlStandIn.Tabla(modstrcnnBDNom, "SELECT * FROM NomEys").Rows.Count)
        Assert.Equal(strAnoNue & "2002", SqlStandIn.Tabla(modstrCnnBDSEG, "SELECT SegAnos_VectorAnos FROM SegAnos").Rows(0)(0))
        Dim datSeg As DataTable = SqlStandIn.Tabla(modstrCnnBDSEG, "SELECT * FROM SegSeguridad")
        Assert.Equal("A", datSeg.Rows(0)("SegSeguridad_Tipo"))
        ' The log names the year closed, the new year and the new database.
        Assert.Equal("Alta: Cierre anual " & modAno & ", año " & strAnoNue & " " & strPrefijo & strAnoNue, datSeg.Rows(0)("SegSeguridad_Actividad"))
    End Sub

    <Fact>
    Public Sub Drops_an_earlier_year_but_never_the_year_in_operation()
        ' The earlier year's database is built from the same BDNom.sql script.
        SqlStandIn.Crear(strPrefijo & strAnoAnt, Path.Combine(SqlStandIn.Raiz(), "TelneLix", "BD", "BDNom.sql"))
        Using frm As New frmEys_BorrarAnosAnteriores
            frm.Show()
            ' The list holds the earlier year first, then the year in operation.
            Assert.Equal({strAnoAnt, modAno}, frm.lstAnos.Items.Cast(Of String).ToArray())
            frm.lstAnos.SelectedItem = modAno
            ' Choosing the year in operation must raise no dialog, only the error provider
            ' message.
            Assert.Empty(Dialogos(Sub() frm.btnBorrar.PerformClick(), DialogResult.Yes))
            Assert.Equal("Sólo se borran años anteriores al año en operación", frm.ErrorProv.GetError(frm.lstAnos))
            frm.lstAnos.SelectedItem = strAnoAnt
            ' After confirming, the earlier year must leave the list and its database must be
            ' dropped.
            Assert.Equal({"Desea borrar la base de datos del año " & strAnoAnt & "?"}, Dialogos(Sub() frm.btnBorrar.PerformClick(), DialogResult.Yes))
            Assert.Equal({modAno}, frm.lstAnos.Items.Cast(Of String).ToArray())
        End Using
        ' The LIKE on the prefix finds every year of this licence, and only the database in
        ' operation may remain.
        Dim datBD As DataTable = SqlStandIn.Tabla(SqlStandIn.Cadena("master"), "SELECT name FROM sys.databases WHERE name LIKE @p0", strPrefijo & "%")
        Assert.Equal({modstrBDNom}, datBD.Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
        Dim datSeg As DataTable = SqlStandIn.Tabla(modstrCnnBDSEG, "SELECT * FROM SegSeguridad")
        Assert.Equal(1, datSeg.Rows.Count)
        Assert.Equal("B", datSeg.Rows(0)("SegSeguridad_Tipo"))
        Assert.Equal("Baja: Año " & strAnoAnt & " " & strPrefijo & strAnoAnt, datSeg.Rows(0)("SegSeguridad_Actividad"))
    End Sub

End Class
