Imports System.Data.SqlClient

''' <summary>
''' frmEys_AltPsw against the SQL stand-in: an employee's password changed as a user types it.
''' </summary>
<Collection("BD")>
Public Class AltPswTests

    Private ReadOnly bd As SqlStandIn

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this runs before each one: after Reset it adds
    ''' employee 00001 with password abc and sets the user key to 0001, which the log row of the
    ''' first test is expected to carry.
    ''' </summary>
    Public Sub New(ByVal fixture As SqlStandIn)
        bd = fixture
        bd.Reset()
        SqlStandIn.Exec(modstrcnnBDNom, "INSERT INTO NomEmp (NomEmp_Cve, NomEmp_Psw, NomEmp_Nom, NomEmp_Pat, NomEmp_Mat) VALUES (@p0, @p1, @p2, @p3, @p4)",
                        "00001", "abc", "Ana", "Ruiz", "Paz")
        modClaveUsuario = "0001"
    End Sub

    <Fact>
    Public Sub Changes_the_password_and_logs_it()
        Using frm As New frmEys_AltPsw
            frm.Show()
            frm.txtEmp.Text = "00001"
            ' The current password goes first. The refusal test shows a wrong one leaves txtPsw2
            ' disabled, so the new password can only be typed after a correct current one.
            Escribe(frm.txtPsw1, "abc")
            Escribe(frm.txtPsw2, "nueva")
            Escribe(frm.txtPsw3, "nueva")
            frm.btnGrabar.PerformClick()
        End Using
        ' The new password must be stored as typed. The log line names the employee by key, then
        ' name, paternal and maternal surname as inserted: Ana Ruiz Paz.
        Assert.Equal("nueva", SqlStandIn.Tabla(modstrcnnBDNom, "SELECT NomEmp_Psw FROM NomEmp WHERE NomEmp_Cve = '00001'").Rows(0)(0))
        Dim datSeg As DataTable = SqlStandIn.Tabla(modstrCnnBDSEG, "SELECT * FROM SegSeguridad")
        Assert.Equal(1, datSeg.Rows.Count)
        Assert.Equal("M", datSeg.Rows(0)("SegSeguridad_Tipo"))
        Assert.Equal("0001", datSeg.Rows(0)("SegSeguridad_ClaveUsuario"))
        Assert.Equal("Modificación: Contraseña Empleado 00001, Ana Ruiz Paz", datSeg.Rows(0)("SegSeguridad_Actividad"))
        ' Only the date part is compared, so the time of day in the log row doesn't matter.
        Assert.Equal(Today, CDate(datSeg.Rows(0)("SegSeguridad_Fecha")).Date)
    End Sub

    <Fact>
    Public Sub Refuses_a_wrong_password_and_an_unknown_employee()
        Using frm As New frmEys_AltPsw
            frm.Show()
            frm.txtEmp.Text = "00001"
            Escribe(frm.txtPsw1, "xyz")
            Assert.Equal("Contraseña incorrecta", frm.ErrorProv.GetError(frm.txtPsw1))
            Assert.False(frm.txtPsw2.Enabled)
        End Using
        Using frm As New frmEys_AltPsw
            frm.Show()
            frm.txtEmp.Text = "00009"
            Assert.Equal("No existe el empleado", frm.ErrorProv.GetError(frm.txtEmp))
        End Using
        ' Neither refused attempt may touch the stored password.
        Assert.Equal("abc", SqlStandIn.Tabla(modstrcnnBDNom, "SELECT NomEmp_Psw FROM NomEmp WHERE NomEmp_Cve = '00001'").Rows(0)(0))
        ' Inside SinBD for the payroll connection, typing an existing key is expected to raise
        ' exactly one dialog and still flag the employee as unknown.
        SqlStandIn.SinBD(modstrcnnBDNom, Sub()
                                             Using frm As New frmEys_AltPsw
                                                 frm.Show()
                                                 Assert.Single(Dialogos(Sub() frm.txtEmp.Text = "00001"))
                                                 Assert.Equal("No existe el empleado", frm.ErrorProv.GetError(frm.txtEmp))
                                             End Using
                                         End Sub)
    End Sub

End Class
