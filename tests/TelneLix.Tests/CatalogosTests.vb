Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' The catalog forms, the location picker, Parámetros and the transfer of a date's sales file,
''' against the SQL stand-in (and a local HTTP server for the transfer).
''' </summary>
<Collection("BD")>
Public Class CatalogosTests

    ''' <summary>
    ''' Runs before each test: the database is Reset and the user key is set to 0001, the key the
    ''' log rows are written under.
    ''' </summary>
    Public Sub New(ByVal fixture As SqlStandIn)
        fixture.Reset()
        modClaveUsuario = "0001"
    End Sub

    ''' <summary>
    ''' Each log row becomes type and activity joined by a space, e.g. "A Alta: Puesto 001,
    ''' GERENTE". The query has no ORDER BY, so the expected order is the order the rows come back
    ''' in.
    ''' </summary>
    Private Shared Function Bitacora() As String()
        Return SqlStandIn.Tabla(modstrCnnBDSEG, "SELECT SegSeguridad_Tipo, SegSeguridad_Actividad FROM SegSeguridad").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)) & " " & CStr(r(1))).ToArray()
    End Function

    ''' <summary>
    ''' Every column of each row is joined with "|", so the row (002, CAJERO) becomes "002|CAJERO".
    ''' strTabla is pasted into the SQL as it stands, which lets the Parámetros test pass a derived
    ''' table in its place.
    ''' </summary>
    Private Shared Function Renglones(ByVal strTabla As String) As String()
        Return SqlStandIn.Tabla(modstrcnnBDNom, "SELECT * FROM " & strTabla).Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)).ToArray()
    End Function

    <Fact>
    Public Sub Adds_changes_and_deletes_a_position_but_keeps_one_in_use()
        SqlStandIn.Exec(modstrcnnBDNom, "INSERT INTO NomPue VALUES (@p0, @p1)", "002", "CAJERO")
        ' Employee 00001 holds position 002, so 002 is in use and can't be deleted.
        SqlStandIn.Exec(modstrcnnBDNom, "INSERT INTO NomEmp (NomEmp_Cve, NomEmp_Pue) VALUES (@p0, @p1)", "00001", "002")
        Using frm As New frmEys_AltaPuestos
            frm.Show()
            ' Key "1" is expected to be stored and logged as 001, as the log lines below show.
            Escribe(frm.txtCve, "1")
            Escribe(frm.txtDes, "GERENTE")
            ' Typing key 1 again must bring back the description just entered; the log expects an
            ' Alta for 001 by this point.
            Escribe(frm.txtCve, "1")
            Assert.Equal("GERENTE", frm.txtDes.Text)
            Escribe(frm.txtDes, "GERENTE GENERAL")
            ' Leaving the edited record for key 2 is expected to log the modification. Position 2
            ' is the one in use, so its deletion is refused with "El registro está relacionado"
            ' even though the dialog is answered Yes.
            Escribe(frm.txtCve, "2")
            Assert.Equal({"El registro está relacionado"}, Dialogos(Sub() frm.BorrarToolStripButton.PerformClick(), DialogResult.Yes))
            frm.NuevoToolStripButton.PerformClick()
            Escribe(frm.txtCve, "1")
            ' After Nuevo, key 1 is loaded again; this time the delete asks for confirmation, and
            ' answering Yes removes it.
            Assert.Equal({"Desea borrar el registro?"}, Dialogos(Sub() frm.BorrarToolStripButton.PerformClick(), DialogResult.Yes))
        End Using
        Assert.Equal({"002|CAJERO"}, Renglones("NomPue"))
        Assert.Equal({"A Alta: Puesto 001, GERENTE", "M Modificación: Puesto 001, GERENTE GENERAL", "B Baja: Puesto 001, GERENTE GENERAL"}, Bitacora())
    End Sub

    <Theory>
    <InlineData(GetType(frmEys_AltaGrupo), "NomGpo", "007|NORTE")>
    <InlineData(GetType(frmEys_AltaDeptos), "NomDep", "007|NORTE")>
    <InlineData(GetType(frmEys_AltaCiudades), "NomCiu", "007|NORTE|SONORA")>
    <InlineData(GetType(frmEys_AltaLoc), "NomLoc", "007|NORTE|SONORA")>
    Public Sub Each_catalog_adds_its_row(ByVal tipo As Type, ByVal strTabla As String, ByVal strRenglon As String)
        ' Each form is created through its frmEys_AltaCatalogo base. txtDes2 is filled for all of
        ' them, but the expected rows show that only cities and locations keep it; groups and
        ' departments store key and name only.
        Using frm As frmEys_AltaCatalogo = CType(Activator.CreateInstance(tipo), frmEys_AltaCatalogo)
            frm.Show()
            Escribe(frm.txtCve, "7")
            frm.txtDes.Text = "NORTE"
            frm.txtDes2.Text = "SONORA"
            frm.GuardarToolStripButton.PerformClick()
        End Using
        Assert.Equal({strRenglon}, Renglones(strTabla))
    End Sub

    <Fact>
    Public Sub Picks_a_location_or_leaves_none()
        ' A location row holds key, name and URL.
        SqlStandIn.Exec(modstrcnnBDNom, "INSERT INTO NomLoc VALUES (@p0, @p1, @p2)", "001", "CENTRO", "http://a")
        SqlStandIn.Exec(modstrcnnBDNom, "INSERT INTO NomLoc VALUES (@p0, @p1, @p2)", "002", "NORTE", "http://b")
        Using frm As New frmEys_ConsultaLoc
            frm.Show()
            frm.grdLoc.CurrentRowIndex = 1
            frm.btnAceptar.PerformClick()
        End Using
        Assert.Equal({"002", "NORTE", "http://b"}, {modClaveLoc, modNombreLoc, modUrl})
        ' Closing without Aceptar must leave modClaveLoc empty, even though the previous pick had
        ' set it to 002.
        Using frm As New frmEys_ConsultaLoc
            frm.Show()
            frm.Close()
        End Using
        Assert.Equal("", modClaveLoc)
    End Sub

    <Fact>
    Public Sub Parametros_shows_and_saves_flags_hours_and_location()
        ' The flag string is "0001" followed by 26 zeros: 30 characters. Its fourth character
        ' checks chkRegMan, and the hours limit of 8 is expected to show with two decimals, as
        ' "8.00".
        SqlStandIn.Exec(modstrcnnBDNom, "UPDATE NomPrm SET NomPrm_VecEys = @p0, NomPrm_MaxHrsTrab = @p1", "0001" & StrDup(26, "0"), 8D)
        SqlStandIn.Exec(modstrcnnBDNom, "INSERT INTO NomLoc VALUES (@p0, @p1, @p2)", "005", "SUCURSAL", "http://sucursal")
        Using frm As New frmEys_ManParametros
            frm.Show()
            Assert.True(frm.chkRegMan.Checked)
            Assert.Equal("8.00", frm.txtMaxHrsTrab.Text)
            ' The picker opened from Parámetros is accepted on its first row, which is the only
            ' location, SUCURSAL.
            Dialogos(Sub() frm.btnLoc.PerformClick(), , Sub(f) CType(f, frmEys_ConsultaLoc).btnAceptar.PerformClick())
            Assert.Equal("SUCURSAL", frm.lblNombreLoc.Text)
            modPathUrl = "http://anterior"
            modPathVenta2 = "/BDrive/ZBack"
            Dim strOrigen As String = ""
            Dialogos(Sub() frm.TransfToolStripButton.PerformClick(), , Sub(f)
                                                                          strOrigen = CType(f, frmEys_TraerVtaPorFecha).lblOrigen.Text
                                                                          f.Close()
                                                                      End Sub)
            Assert.Equal("http://sucursal/BDrive/ZBack", strOrigen)
            ' chkNomEmp sets the first flag, so "0001…" is expected to be saved as "1001…". Hours
            ' typed as 10 are expected to be saved as 10.00.
            frm.chkNomEmp.Checked = True
            frm.txtMaxHrsTrab.Text = "10"
            frm.GuardarToolStripButton.PerformClick()
        End Using
        Assert.Equal({"1001" & StrDup(26, "0") & "|005|SUCURSAL|http://sucursal|10.00"}, Renglones("(SELECT NomPrm_VecEys, NomPrm_Loc, NomPrm_NomLoc, NomPrm_Url, NomPrm_MaxHrsTrab FROM NomPrm) p"))
        ' Only the hours change is logged, with its old and new values; the flag and location
        ' changes add no log line.
        Assert.Equal({"M Modificación: Parámetros MaxHrsTrab  De:8.00  a:10.00"}, Bitacora())
        ' With no flag string stored at all, saving with chkNomEmp checked must raise no dialog
        ' and write the four flags "1000".
        SqlStandIn.Exec(modstrcnnBDNom, "UPDATE NomPrm SET NomPrm_VecEys = NULL")
        Using frm As New frmEys_ManParametros
            frm.Show()
            frm.chkNomEmp.Checked = True
            Assert.Empty(Dialogos(Sub() frm.GuardarToolStripButton.PerformClick()))
        End Using
        Assert.Equal("1000", SqlStandIn.Tabla(modstrcnnBDNom, "SELECT NomPrm_VecEys FROM NomPrm").Rows(0)(0))
        modVecEys = Nothing 'Otras pruebas esperan las opciones sin leer
    End Sub

    <Fact>
    Public Sub Transfer_brings_the_file_of_the_date_or_says_why_not()
        ' Port 0 lets the system pick a free port. The listener is stopped at once so that
        ' HttpListener can take that port.
        Dim lis As New TcpListener(IPAddress.Loopback, 0)
        lis.Start()
        Dim strUrl As String = "http://127.0.0.1:" & CType(lis.LocalEndpoint, IPEndPoint).Port
        lis.Stop()
        Dim srv As New HttpListener
        srv.Prefixes.Add(strUrl & "/")
        srv.Start()
        ' A background thread answers only /BDrive/ZBack/20240115.zip, with the three bytes 1, 2,
        ' 3, and gives 404 for any other path. Once srv is closed, GetContext throws, and the
        ' empty Catch ends the thread.
        Dim hilo As New Thread(Sub()
                                   Try
                                       Do
                                           Dim ctx As HttpListenerContext = srv.GetContext()
                                           If ctx.Request.Url.AbsolutePath = "/BDrive/ZBack/20240115.zip" Then
                                               ctx.Response.OutputStream.Write({1, 2, 3}, 0, 3)
                                           Else
                                               ctx.Response.StatusCode = 404
                                           End If
                                           ctx.Response.Close()
                                       Loop
                                   Catch
                                   End Try
                               End Sub) With {.IsBackground = True}
        hilo.Start()
        modUrl = strUrl
        modPathVenta2 = "/BDrive/ZBack"
        ' A new folder name for each run; the form has to create the folder itself.
        modPathVenta = Path.Combine(Path.GetTempPath(), "telnelix-vta-" & Guid.NewGuid().ToString("N"))
        Try
            Using frm As New frmEys_TraerVtaPorFecha
                frm.Show()
                ' 15 Jan 2024 gives the file name 20240115.zip, the one path the server serves.
                frm.dtpFecha.Value = #1/15/2024#
                Assert.StartsWith("Se transfirió " & strUrl & "/BDrive/ZBack/20240115.zip", Dialogos(Sub() frm.btnTraer.PerformClick()).Single())
                frm.dtpFecha.Value = #1/16/2024#
                ' 16 Jan asks for 20240116.zip, which gets a 404. The error message must contain
                ' that status code.
                Dim strMsg As String = Dialogos(Sub() frm.btnTraer.PerformClick()).Single()
                Assert.StartsWith("No se transfirió", strMsg)
                Assert.Contains("404", strMsg)
            End Using
            Assert.Equal(New Byte() {1, 2, 3}, File.ReadAllBytes(Path.Combine(modPathVenta, "20240115.zip")))
            ' The failed download must leave no file for 16 Jan in the folder.
            Assert.False(File.Exists(Path.Combine(modPathVenta, "20240116.zip")))
        Finally
            ' Finally runs even when an assertion fails, so the server is closed and the folder
            ' deleted with everything in it.
            srv.Close()
            Directory.Delete(modPathVenta, True)
        End Try
    End Sub

End Class
