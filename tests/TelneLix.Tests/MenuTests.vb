''' <summary>
''' The main menu: the start stops at the licence gate; behind the gate (the menu constructed, Module1
''' set as its Load would set it) every menu item opens its working form.
''' </summary>
<Collection("BD")>
Public Class MenuTests

    ''' <summary>
    ''' Fixes the module values the menu and its forms read, so each case starts alike.
    ''' </summary>
    Public Sub New(ByVal fixture As SqlStandIn)
        fixture.Reset()
        mMet = 0
        modVecEys = "000"
        modClaveUsuario = "0001"
        modNombreEmpresa = "Abarrotes del Norte"
        modClaveLoc = ""
        mdecMaxHrs = 12
    End Sub

    <Fact>
    Public Sub The_start_stops_at_the_licence_gate()
        Dim frm As New frmEys_MenuPrincipal
        Dim vistas As New List(Of String)
        ' Every message box is answered OK, and every form opened records its type and is
        ' cancelled.
        Dim textos As List(Of String) = Dialogos(Sub() frm.Show(), DialogResult.OK,
                                                 Sub(f)
                                                     vistas.Add(f.GetType().Name)
                                                     f.DialogResult = DialogResult.Cancel
                                                 End Sub)
        ' Which message comes first depends on the machine, so either is accepted and the actual
        ' text is the failure message.
        Assert.True(textos(0).StartsWith("No localizó el archivo ss.dat") OrElse textos(0).StartsWith("Este sistema ya está en ejecución"), textos(0))
        Assert.Equal({"frmEys_CerrarSesion"}, vistas)
        Assert.True(frm.IsDisposed)
        Assert.False(modAccesoAutorizado)
        Assert.Equal(0, SqlStandIn.Tabla(modstrCnnBDSEG, "SELECT * FROM SegSeguridad").Rows.Count)
    End Sub

    ''' <summary>
    ''' Several items share a form. The three Cardex items all open frmEys_ConsultarCdx, and two
    ''' registration items open frmEys_RegistroHuella.
    ''' </summary>
    <Theory>
    <InlineData("RegistrarToolStripMenuItem", "frmEys_RegistroHuella")>
    <InlineData("AltaAutomáticoDePuntoDeVentaToolStripMenuItem", "frmEys_RegistroHuella")>
    <InlineData("AltaManualToolStripMenuItem1", "frmEys_SalMan")>
    <InlineData("AltaHuellaDigitalToolStripMenuItem", "frmEys_RegistroHuellaPdv")>
    <InlineData("AltaHuellaDigitalToolStripMenuItem1", "frmEys_AltaHuellaDigital")>
    <InlineData("ALtaEmpleadosToolStripMenuItem", "frmEys_AltaEmpleados")>
    <InlineData("AltaContraseñaToolStripMenuItem", "frmEys_AltPsw")>
    <InlineData("AltaReportePersonalizadToolStripMenuItem", "frmEys_AltaRepPer")>
    <InlineData("AltaPuestosToolStripMenuItem", "frmEys_AltaPuestos")>
    <InlineData("AltaGruposToolStripMenuItem", "frmEys_AltaGrupo")>
    <InlineData("AltaCiudadesToolStripMenuItem", "frmEys_AltaCiudades")>
    <InlineData("AltaDepartamentssToolStripMenuItem", "frmEys_AltaDeptos")>
    <InlineData("RepEmpleadosToolStripMenuItem1", "frmEys_ConsultarEmps")>
    <InlineData("RepReportesPersonalizadosToolStripMenuItem1", "frmEys_ImpRepPer")>
    <InlineData("RepPuestosToolStripMenuItem1", "frmEys_ConsultarPuestos")>
    <InlineData("RepDepartamentosToolStripMenuItem1", "frmEys_ConsultarDeptos")>
    <InlineData("RepGruposToolStripMenuItem1", "frmEys_ConsultarGrupos")>
    <InlineData("RepCiudadesToolStripMenuItem1", "frmEys_ConsultarCiudades")>
    <InlineData("RepCardexToolStripMenuItem", "frmEys_ConsultarCdx")>
    <InlineData("RepPorEmpleadoToolStripMenuItem", "frmEys_ConsultarCdx")>
    <InlineData("RepPorFechaToolStripMenuItem", "frmEys_ConsultarCdx")>
    <InlineData("RepExportarNominaToolStripMenuItem", "frmEys_ExportarNomina")>
    <InlineData("ParámetrosToolStripMenuItem", "frmEys_ManParametros")>
    <InlineData("ConsultarLocalizacionesToolStripMenuItem", "frmEys_ConsultaLoc")>
    <InlineData("ConsultarSeguridadToolStripMenuItem", "frmEys_ConsultaSeguridad")>
    <InlineData("BorrarSeguridadToolStripMenuItem", "frmEys_BorrarSeguridad")>
    <InlineData("CierreAnualToolStripMenuItem", "frmEys_ManCierreAnual")>
    <InlineData("BorrarAñosAnterioresToolStripMenuItem", "frmEys_BorrarAnosAnteriores")>
    <InlineData("AcercaDeToolStripMenuItem", "frmEys_AcercaDe")>
    Public Sub A_menu_item_opens_its_form(ByVal strOpcion As String, ByVal strForma As String)
        Dim vistas As New List(Of String)
        Using frm As New frmEys_MenuPrincipal
            ' Each menu item is read through the non-public instance field named "_" plus the item
            ' name.
            Dim mnu As ToolStripMenuItem = CType(frm.GetType().GetField("_" & strOpcion, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm), ToolStripMenuItem)
            Dialogos(Sub() mnu.PerformClick(), DialogResult.OK,
                     Sub(f)
                         vistas.Add(f.GetType().Name)
                         f.DialogResult = DialogResult.Cancel
                     End Sub)
        End Using
        ' Only the first form opened counts; others may follow it.
        Assert.Equal(strForma, vistas.First())
    End Sub

    <Fact>
    Public Sub The_logo_deletes_the_entries_without_exit_once_a_supervisor_authorises_it()
        ' Seeds the supervisor that Autoriza checks. The assertions show "clave" is accepted and
        ' "otra" is not.
        SqlStandIn.Supervisor()
        For Each strEmp As String In {"00007", "00008"}
            ' Two entries for today, both from 06:00. 00007 has no exit ("XXXXX") and 00008 left
            ' at 1400.
            SqlStandIn.Exec(modstrcnnBDNom, "INSERT INTO NomEys VALUES (1, @p0, '001', '0', @p1, @p1, @p1, '0600', @p2, 'XXXXX', 0, '001')", strEmp, Today, If(strEmp = "00007", "XXXXX", "1400"))
        Next
        Dim strNums As String = "SELECT NomEys_Num FROM NomEys"
        Using frm As New frmEys_MenuPrincipal
            ' The wrong password leaves both rows, which the count in the second pass confirms.
            ' The right one deletes only the entry without an exit.
            For Each strPsw As String In {"otra", "clave"}
                Assert.Equal(2, SqlStandIn.Tabla(modstrcnnBDNom, strNums).Rows.Count)
                ' Yes confirms the prompt, the authorisation form gets the password, and any other
                ' form is closed.
                Dialogos(Sub() Clic(frm.PicLogo), DialogResult.Yes, Sub(f) If TypeOf f Is frmEys_Autorizar Then Autoriza(strPsw, f) Else f.Close())
            Next
        End Using
        Assert.Equal({"00008"}, SqlStandIn.Tabla(modstrcnnBDNom, strNums).Rows.Cast(Of DataRow).Select(Function(r) r(0)))
    End Sub

    <Fact>
    Public Sub Calculadora_starts_the_calculator_of_the_utilities_folder()
        ' Process ids before the click, so only a process started afterwards is accepted.
        Dim antes As Integer() = Diagnostics.Process.GetProcesses().Select(Function(p) p.Id).ToArray()
        Dim textos As List(Of String)
        Using frm As New frmEys_MenuPrincipal
            ' strPF as Load sets it from programfiles: the output folder, where the build puts Utilerias SIERRA/Calc.exe.
            frm.GetType().GetField("strPF", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(frm, AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c))
            textos = Dialogos(Sub() frm.CalculadoraToolStripMenuItem.PerformClick())
        End Using
        Assert.Empty(textos)
        Dim proCalc As Diagnostics.Process = Nothing
        ' Polls for up to 50 × 100 ms, that is five seconds.
        For i As Integer = 1 To 50
            ' Mono names its own child by the path it runs (/usr/bin/xcalc), any other process by its name.
            proCalc = Diagnostics.Process.GetProcesses().FirstOrDefault(Function(p) Not antes.Contains(p.Id) AndAlso p.ProcessName.EndsWith("xcalc"))
            If proCalc IsNot Nothing Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.NotNull(proCalc)
        ' Kills the process so it does not outlive the test.
        proCalc.Kill()
    End Sub

    <Fact>
    Public Sub Load_copies_the_installed_utilities_and_reads_the_program_version()
        ' The first two characters of the current folder, the drive such as "C:".
        Dim strUnidad As String = Mid(CurDir(), 1, 2)
        Dim archivos As String() = {strUnidad & "\TrfNom\SNC_Export.exe", strUnidad & "\TrfNom\POSB_CSV", strUnidad & "\TrfCnr\Transf\notepad.exe", strUnidad & "\TrfCnr\Transf\wget.exe"}
        For Each strArchivo As String In archivos.Where(Function(a) File.Exists(a))
            File.Delete(strArchivo)
        Next
        ' strPF as Load sets it from programfiles: the output folder, which holds the install layout.
        Dim strPF As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)
        Dim textos As List(Of String)
        Using frm As New frmEys_MenuPrincipal
            Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            frm.GetType().GetField("strPF", flags).SetValue(frm, strPF)
            textos = Dialogos(Sub()
                                  ' The non-public routines run by reflection inside Dialogos, so
                                  ' any message they show is collected into textos.
                                  frm.GetType().GetMethod("Validar_CarpetaNom", flags).Invoke(frm, Nothing)
                                  frm.GetType().GetMethod("Validar_CarpetaTrf", flags).Invoke(frm, Nothing)
                              End Sub)
            Assert.False(frm.IsDisposed)
        End Using
        Assert.Empty(textos)
        Assert.All(archivos, Sub(a) Assert.True(File.Exists(a), a))
        ' The copied executable must carry the same file version as the assembly holding the menu
        ' form.
        Assert.Equal(FileVersionInfo.GetVersionInfo(GetType(frmEys_MenuPrincipal).Assembly.Location).FileVersion,
                     FileVersionInfo.GetVersionInfo(strPF & "\Sistemas SIERRA\Entradas y Salidas\TelneLix.Exe").FileVersion)
    End Sub

End Class
