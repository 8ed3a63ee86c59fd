Imports Microsoft.Win32

''' <summary>
''' The AT7 fingerprint forms against the SQL stand-in and the sensor stand-in (stubs/ATSC70): a finger
''' enrolled in frmEys_AltaHuellaDigital, then entries and exits in frmEys_RegistroHuella. The finger
''' is the file named by ATSC70_FINGER; the templates go to the folder Database reads from
''' HKCU\...\DatabasePath, a fresh one for each test.
''' </summary>
<Collection("BD")>
Public Class HuellaTests
    Implements IDisposable

    ''' <summary>
    ''' The HKCU subkey whose DatabasePath value each test replaces and Dispose restores.
    ''' </summary>
    Private Const Clave As String = "Software\RenviNia\AT75\ATDotNetDemo20"
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own root folder.
    ''' </summary>
    Private ReadOnly strRaiz As String = Path.Combine(Path.GetTempPath(), "huellas-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' The DatabasePath found before the test, or Nothing if there was none.
    ''' </summary>
    Private ReadOnly objAnterior As Object

    Public Sub New(ByVal fixture As SqlStandIn)
        fixture.Reset()
        ' One employee, 00001, with password "abc", which Alta must match.
        SqlStandIn.Exec(modstrcnnBDNom, "INSERT INTO NomEmp (NomEmp_Cve, NomEmp_Psw, NomEmp_Nom, NomEmp_Pat, NomEmp_Mat, NomEmp_Pue) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                        "00001", "abc", "Ana", "Ruiz", "Paz", "001")
        modClaveUsuario = "0001"
        modVecEys = "01"
        modClaveLoc = "001"
        Directory.CreateDirectory(strRaiz)
        ' CreateSubKey opens the key or creates it. The old value is read before it is
        ' overwritten.
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(Clave)
            objAnterior = key.GetValue("DatabasePath")
            key.SetValue("DatabasePath", Path.Combine(strRaiz, "bd"))
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Using key As RegistryKey = Registry.CurrentUser.CreateSubKey(Clave)
            ' Restores the earlier value. If there was none, the value is deleted; passing False
            ' keeps DeleteValue from throwing when the value is missing.
            If objAnterior Is Nothing Then key.DeleteValue("DatabasePath", False) Else key.SetValue("DatabasePath", objAnterior)
        End Using
        ' Clears the finger so later tests do not read this test's file.
        Environment.SetEnvironmentVariable("ATSC70_FINGER", Nothing)
        ' A recursive delete removes the finger images and the template folder together.
        Directory.Delete(strRaiz, True)
    End Sub

    ''' <summary>Puts a finger on the sensor: an image file of its own bytes.</summary>
    Private Sub Dedo(ByVal strNombre As String)
        ' The VB upper bound 128*128-1 gives 16384 bytes.
        Dim bytImagen(128 * 128 - 1) As Byte
        ' Seeding from the name's hash gives the same bytes for the same name within a run, so
        ' placing "ana" again reproduces the enrolled image while "luis" gives another.
        Call New Random(strNombre.GetHashCode()).NextBytes(bytImagen)
        File.WriteAllBytes(Path.Combine(strRaiz, strNombre), bytImagen)
        Environment.SetEnvironmentVariable("ATSC70_FINGER", Path.Combine(strRaiz, strNombre))
    End Sub

    ''' <summary>frmEys_AltaHuellaDigital: number, password, the register button; on the reader screen
    ''' the index finger and Registrar. Returns the messages shown.</summary>
    Private Function Alta(ByVal strPsw As String) As List(Of String)
        Using frm As New frmEys_AltaHuellaDigital
            frm.Show()
            Escribe(frm.txtEmp, "1")
            Escribe(frm.txtPsw, strPsw)
            ' OK answers every message box, and the callback drives the reader screen.
            Return Dialogos(Sub() frm.btnRegHuella.PerformClick(), DialogResult.OK,
                            Sub(f)
                                Vigila(f)
                                CType(f.Controls("cboDedo"), ComboBox).SelectedIndex = 1
                                CType(f.Controls("btnRegistrar"), Button).PerformClick()
                            End Sub)
        End Using
    End Function

    ''' <summary>frmEys_RegistroHuella's read button: the reader screen reads the finger by itself.</summary>
    Private Function Checa(ByVal frm As frmEys_RegistroHuella) As List(Of String)
        ' Only the watchdog is passed, since this screen needs no input.
        Return Dialogos(Sub() frm.btnRegHuella.PerformClick(), DialogResult.OK, AddressOf Vigila)
    End Function

    ''' <summary>Closes a reader screen still open after 20 s, so a fault ends the dialog instead of the run.</summary>
    Private Shared Sub Vigila(ByVal f As Form)
        ' A Windows Forms Timer ticks on the UI thread. It is disposed in its first tick, so it
        ' fires once, 20000 ms after starting.
        Dim tmr As New Timer With {.Interval = 20000}
        AddHandler tmr.Tick, Sub()
                                 tmr.Dispose()
                                 ' The Visible check skips a screen that has already closed by
                                 ' itself.
                                 If f.Visible Then f.Close()
                             End Sub
        tmr.Start()
    End Sub

    Private Function Eys() As DataTable
        Return SqlStandIn.Tabla(modstrcnnBDNom, "SELECT NomEys_Num, NomEys_Hen, NomEys_Hsa, NomEys_Htr, NomEys_Loc FROM NomEys")
    End Function

    <Fact>
    Public Sub Enrols_the_finger_of_an_employee_after_the_password()
        Dedo("ana")
        ' A wrong password shows nothing and writes no template.
        Assert.Empty(Alta("xyz"))
        Assert.False(File.Exists(Path.Combine(strRaiz, "bd", "00001_f2.m4t")))
        Assert.Equal({"Empleado 00001 registrado con éxito."}, Alta("abc"))
        Assert.True(File.Exists(Path.Combine(strRaiz, "bd", "00001_f2.m4t")))
        ' Under SinBD for the payroll connection, typing the key shows exactly one message and
        ' leaves the password box disabled.
        SqlStandIn.SinBD(modstrcnnBDNom, Sub()
                                             Using frm As New frmEys_AltaHuellaDigital
                                                 frm.Show()
                                                 Assert.Single(Dialogos(Sub() Escribe(frm.txtEmp, "1")))
                                                 Assert.False(frm.txtPsw.Enabled)
                                             End Using
                                         End Sub)
    End Sub

    <Fact>
    Public Sub Registers_an_entry_then_an_exit_with_the_finger()
        Dedo("ana")
        Alta("abc")
        Using frm As New frmEys_RegistroHuella
            frm.Show()
            Dim strHora As String = Format(Now, "HHmm")
            Assert.Empty(Checa(frm))
            ' The first read opens an entry with exit "XXXXX" and location 001 from modClaveLoc.
            Assert.Equal({"00001", "XXXXX", "001"}, {Eys.Rows(0)(0), Eys.Rows(0)(2), Eys.Rows(0)(4)})
            Assert.Contains(Eys.Rows(0)(1), {strHora, Format(Now, "HHmm")})
            Assert.Empty(Checa(frm))
        End Using
        Dim datEys As DataTable = Eys()
        Assert.Equal(1, datEys.Rows.Count)
        Assert.Matches("^\d{4}$", datEys.Rows(0)("NomEys_Hsa"))
        ' Both reads fall within the same minute or straddle one minute boundary, giving 0000 or
        ' 0001.
        Assert.Contains(datEys.Rows(0)("NomEys_Htr"), {"0000", "0001"})
        Dim datSeg As DataTable = SqlStandIn.Tabla(modstrCnnBDSEG, "SELECT SegSeguridad_Tipo, SegSeguridad_Actividad FROM SegSeguridad")
        ' ItemArray flattens each row into type then text, so the two rows give four values.
        Assert.Equal({"A", "Alta: Entrada 00001, Ana Ruiz Paz", "M", "Modificación: Salida 00001, Ana Ruiz Paz"},
                     datSeg.Rows.Cast(Of DataRow).SelectMany(Function(r) r.ItemArray))
    End Sub

    <Fact>
    Public Sub Refuses_an_unknown_finger()
        Dedo("ana")
        Alta("abc")
        Using frm As New frmEys_RegistroHuella
            frm.Show()
            Dedo("luis")
            Assert.Empty(Checa(frm))
            Assert.Equal("", frm.txtEmp.Text)
        End Using
        Assert.Equal(0, Eys.Rows.Count)
        Assert.Equal(0, SqlStandIn.Tabla(modstrCnnBDSEG, "SELECT * FROM SegSeguridad").Rows.Count)
    End Sub

End Class
