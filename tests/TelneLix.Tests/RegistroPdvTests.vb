''' <summary>
''' Entries and exits at the point of sale (frmEys_RegistroHuellaPdv with the reader stand-in), and
''' the manual exit through the supervisor's authorisation (frmEys_Autorizar, frmEys_SalMan).
''' </summary>
<Collection("BD")>
Public Class RegistroPdvTests

    Private ReadOnly strDedo As String = Path.Combine(Path.GetTempPath(), "dedo-" & Guid.NewGuid().ToString("N"))

    Public Sub New(ByVal fixture As SqlStandIn)
        fixture.Reset()
        SqlStandIn.Exec(modstrcnnBDNom, "INSERT INTO NomEmp (NomEmp_Cve, NomEmp_Nom, NomEmp_Pat, NomEmp_Mat, NomEmp_Pue) VALUES ('00007', 'Luis', 'Mora', 'Gil', '001')")
        SqlStandIn.Exec(modstrcnnBDNom, "INSERT INTO NomFgr (NomFgr_Num, NomFgr_Dedo03) VALUES (7, @p0)", New Byte() {7, 7, 1, 2})
        SqlStandIn.Supervisor()
        modVecEys = "0"
        modClaveLoc = "001"
        mdecMaxHrs = 12
        Environment.SetEnvironmentVariable("DPFP_FINGER", strDedo)
    End Sub

    Private Function Registros() As DataTable
        Return SqlStandIn.Tabla(modstrcnnBDNom, "SELECT * FROM NomEys")
    End Function

    Private Sub Entrada_de_hace_ocho_horas_veinte()
        ' 500 minutes is 8 h 20 min earlier. The row stores the day of year, the date and the HHmm
        ' entry, with exit and hours left as "XXXXX".
        Dim datFen As DateTime = Now.AddMinutes(-500)
        SqlStandIn.Exec(modstrcnnBDNom, "INSERT INTO NomEys VALUES (@p0, '00007', '001', '0', @p1, @p1, @p1, @p2, 'XXXXX', 'XXXXX', 0, '001')",
                        datFen.DayOfYear, datFen, Format(datFen, "HHmm"))
    End Sub

    <Fact>
    Public Sub A_known_finger_registers_the_entry_then_the_exit()
        File.WriteAllBytes(strDedo, New Byte() {7, 7, 1, 2})
        Using frm As New frmEys_RegistroHuellaPdv
            frm.Show()
            ' The first read opens an entry for 00007 with the exit still open.
            Clic(frm.VerificationControl)
            Dim datEys As DataTable = Registros()
            Assert.Equal(1, datEys.Rows.Count)
            Assert.Equal("00007", datEys.Rows(0)("NomEys_Num"))
            Assert.Equal("XXXXX", datEys.Rows(0)("NomEys_Hsa"))
            Assert.Equal("001", datEys.Rows(0)("NomEys_Loc"))

            SqlStandIn.Exec(modstrcnnBDNom, "DELETE FROM NomEys")
            ' The exit is now. Its minute is kept off a minute's end, and off 3n+1, where cutting
            ' 8 + 20/60 down to whole minutes happened to give 20.
            Do While Now.Minute Mod 3 = 1 OrElse Now.Second > 55
                Threading.Thread.Sleep(1000)
            Loop
            Entrada_de_hace_ocho_horas_veinte()
            frm.NuevoToolStripButton.PerformClick()
            Clic(frm.VerificationControl)
            ' The same finger again, with 00007 still in the box: a new entry.
            Clic(frm.VerificationControl)
        End Using
        ' The closed row plus the new entry from the second read.
        Assert.Equal(2, Registros().Rows.Count)
        Dim row As DataRow = Registros().Rows(0)
        Assert.NotEqual("XXXXX", row("NomEys_Hsa"))
        ' 500 minutes gives "0820", and 8 + 20/60 = 8.3333 to four places.
        Assert.Equal("0820", row("NomEys_Htr"))
        Assert.Equal(8.3333D, CDec(row("NomEys_HorExt")))
        Assert.Contains("Modificación: Salida 00007, Luis Mora Gil", SqlStandIn.Tabla(modstrCnnBDSEG, "SELECT SegSeguridad_Actividad FROM SegSeguridad").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
    End Sub

    <Fact>
    Public Sub An_unknown_finger_and_too_many_hours_are_refused()
        File.WriteAllBytes(strDedo, New Byte() {9, 9, 9})
        Entrada_de_hace_ocho_horas_veinte()
        ' The one-hour limit is below the open entry's 8 h 20 min, so the exit is refused.
        mdecMaxHrs = 1
        Using frm As New frmEys_RegistroHuellaPdv
            frm.Show()
            Clic(frm.VerificationControl)
            ' An unknown finger leaves the key box empty.
            Assert.Equal("", frm.txtEmp.Text)
            File.WriteAllBytes(strDedo, New Byte() {7, 7, 1, 2})
            Dim textos As List(Of String) = Dialogos(Sub() Clic(frm.VerificationControl))
            Assert.Equal({"Excede horas trabajadas." & vbCr & "Llame al Gerente."}, textos)
        End Using
        ' The refused exit leaves the entry open.
        Assert.Equal("XXXXX", Registros().Rows(0)("NomEys_Hsa"))
    End Sub

    <Fact>
    Public Sub Manual_exit_at_a_chosen_time_after_the_supervisor_authorises_it()
        ' Yesterday's entry at 06:00, so an exit at 14:20 gives 8 h 20 min.
        SqlStandIn.Exec(modstrcnnBDNom, "INSERT INTO NomEys VALUES (@p0, '00007', '001', '0', @p1, @p1, @p1, '0600', 'XXXXX', 'XXXXX', 0, '001')",
                        Today.AddDays(-1).DayOfYear, Today.AddDays(-1).AddHours(6))
        Dim strHoras As String = ""
        Using frm As New frmEys_RegistroHuellaPdv
            frm.Show()
            Dialogos(Sub() frm.SalidaManualToolStripButton.PerformClick(), DialogResult.OK,
                     Sub(f)
                         Autoriza("clave", f)
                         Dim frmSal As frmEys_SalMan = TryCast(f, frmEys_SalMan)
                         If frmSal Is Nothing Then Return
                         frmSal.txtEmp.Text = "00007"
                         frmSal.nudHor.Value = 14
                         frmSal.nudMin.Value = 20
                         ' The date after the time: yesterday at the hour of the run can lie before the 06:00 entry.
                         frmSal.dtpFec.Value = Today.AddDays(-1)
                         strHoras = frmSal.lblHrs.Text
                         frmSal.btnGrabar.PerformClick()
                         frmSal.Close()
                     End Sub)
        End Using
        ' The key mCveAut holds after the supervisor authorises.
        Assert.Equal("0005", mCveAut)
        Assert.Equal("08:20", strHoras)
        Dim row As DataRow = Registros().Rows(0)
        Assert.Equal("1420", row("NomEys_Hsa"))
        Assert.Equal("0820", row("NomEys_Htr"))
        Assert.Equal(8.3333D, CDec(row("NomEys_HorExt")))
        ' The exit date is the chosen day plus 14:20.
        Assert.Equal(Today.AddDays(-1).AddHours(14).AddMinutes(20), CDate(row("NomEys_Fsa")))
    End Sub

    <Fact>
    Public Sub A_wrong_password_and_an_exit_without_entry_are_refused()
        Dim textos As List(Of String)
        Using frm As New frmEys_RegistroHuellaPdv
            frm.Show()
            textos = Dialogos(Sub() frm.SalidaManualToolStripButton.PerformClick(), DialogResult.OK, Sub(f) Autoriza("otra", f))
        End Using
        ' The wrong password shows both messages in this order and leaves mAut at 0.
        Assert.Equal({"Contraseña inválida.", "Opción no autorizada"}, textos)
        Assert.Equal(0, mAut)
        ' With the security connection under SinBD, even the right password ends in "Opción no
        ' autorizada".
        SqlStandIn.SinBD(modstrCnnBDSEG, Sub()
                                             Using frm As New frmEys_RegistroHuellaPdv
                                                 frm.Show()
                                                 textos = Dialogos(Sub() frm.SalidaManualToolStripButton.PerformClick(), DialogResult.OK, Sub(f) Autoriza("clave", f))
                                             End Using
                                         End Sub)
        Assert.Equal("Opción no autorizada", textos.Last())
        Assert.Equal(0, mAut)
        ' The constructor inserts no NomEys row, so 00007 has no entry to close.
        Using frmSal As New frmEys_SalMan
            frmSal.Show()
            textos = Dialogos(Sub() frmSal.txtEmp.Text = "00007")
        End Using
        Assert.Equal({"No hay registro de entrada."}, textos)
    End Sub

End Class
