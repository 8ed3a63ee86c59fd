Imports System.Data.SqlClient

''' <summary>
''' The session dialogs the menu opens at the start: frmEys_Acceso (login against SegUsuarios,
''' three tries) and frmEys_AnoOperacion (the year among this licence's payroll databases).
''' </summary>
<Collection("BD")>
Public Class SesionTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from freshly recreated
    ''' databases holding user 0007 with password "clave", and an option row keyed by user plus
    ''' modSistema ("0007" &amp; "1" = "00071") carrying the options "1011".
    ''' </summary>
    Public Sub New(ByVal fixture As SqlStandIn)
        fixture.Reset()
        modSistema = 1
        SqlStandIn.Exec(modstrCnnBDSEG, "INSERT INTO SegUsuarios VALUES (@p0, '', @p1, '', @p2, '', '')", "0007", "ANA RUIZ", "clave")
        SqlStandIn.Exec(modstrCnnBDSEG, "INSERT INTO SegOpciones VALUES (@p0, @p1, @p2)", "00071", "ANA RUIZ", "1011")
    End Sub

    ''' <summary>
    ''' Shows the login dialog and answers its message boxes with OK. The modal callback enters each
    ''' try in turn: the user is set directly and the password is typed with Enter. The returned
    ''' list holds the message-box texts, one for each refused try.
    ''' </summary>
    Private Function Acceso(ByVal ParamArray intentos()() As String) As List(Of String)
        Return Dialogos(Sub()
                            Using frm As New frmEys_Acceso
                                frm.ShowDialog()
                            End Using
                        End Sub, DialogResult.OK,
                        Sub(f)
                            Dim frm As frmEys_Acceso = CType(f, frmEys_Acceso)
                            For Each intento As String() In intentos
                                frm.txtUsuario.Text = intento(0)
                                Escribe(frm.txtPassword, intento(1))
                            Next
                        End Sub)
    End Function

    <Fact>
    Public Sub Login_sets_the_user_and_its_options()
        modClaveUsuario = "" : modNombreUsuario = "" : modOpciones = ""
        ' The wrong password gives one message. The right one on the second try closes the dialog
        ' with no message and fills both the session and access user fields.
        Assert.Equal({"Clave de acceso inválida "}, Acceso({"0007", "mala"}, {"0007", "clave"}))
        Assert.True(modPassword)
        Assert.Equal({"0007", "ANA RUIZ", "0007", "ANA RUIZ", "1011"}, {modClaveUsuario, modNombreUsuario, modClaveUsuarioAcceso, modNombreUsuarioAcceso, modOpciones})
    End Sub

    <Fact>
    Public Sub Three_wrong_tries_refuse_the_login_and_no_user_number_is_no_try()
        modClaveUsuario = ""
        ' The empty user number adds no message. The unknown user 0009, "CLAVE" (so the password
        ' match is case-sensitive) and the empty password give three messages, and the third names
        ' the three tries.
        Assert.Equal({"Clave de acceso inválida ", "Clave de acceso inválida ", "Clave de acceso inválida, 3 intentos "},
                     Acceso({"", "clave"}, {"0009", "clave"}, {"0007", "CLAVE"}, {"0007", ""}))
        Assert.False(modPassword)
        Assert.Equal("", modClaveUsuario)
    End Sub

    <Fact>
    Public Sub Chooses_the_year_of_operation_among_the_licence_databases()
        Dim strAnoAct As String = modAno
        ' Previous year as text, one less than modAno, which SqlStandIn sets to the current year.
        Dim strAnoAnt As String = CStr(Val(modAno) - 1)
        Dim strAnt As String = "BDNom_" & SqlStandIn.Licencia & "_" & strAnoAnt
        ' Creates a second payroll database for this licence so the year list has two entries.
        SqlStandIn.Crear(strAnt, Path.Combine(SqlStandIn.Raiz(), "TelneLix", "BD", "BDNom.sql"))
        Dim strSel As String = Nothing, strAnos As String() = Nothing
        Try
            Dialogos(Sub()
                         Using frm As New frmEys_AnoOperacion
                             frm.ShowDialog()
                         End Using
                     End Sub, DialogResult.OK,
                     Sub(f)
                         Dim frm As frmEys_AnoOperacion = CType(f, frmEys_AnoOperacion)
                         ' Read before the selection is changed, to check what the form preselects
                         ' and lists when it opens.
                         strSel = frm.lstAnos.SelectedItem
                         strAnos = frm.lstAnos.Items.Cast(Of String).ToArray()
                         frm.lstAnos.SelectedItem = strAnoAnt
                         frm.btnAceptar.PerformClick()
                     End Sub)
            Assert.Equal(strAnoAct, strSel)
            ' The first two years come in ascending order: previous, then current.
            Assert.Equal({strAnoAnt, strAnoAct}, strAnos.Take(2))
            Assert.Equal({strAnoAnt, strAnt, SqlStandIn.Cadena(strAnt)}, {modAno, modstrBDNom, modstrcnnBDNom})
        Finally
            ' Restores the module-wide year and payroll connection so later tests in the "BD"
            ' collection use the current-year database again, then drops the extra one.
            modAno = strAnoAct
            modstrBDNom = "BDNom_" & SqlStandIn.Licencia & "_" & strAnoAct
            modstrcnnBDNom = SqlStandIn.Cadena(modstrBDNom)
            SqlStandIn.Exec(SqlStandIn.Cadena("master"), "DROP DATABASE " & strAnt)
        End Try
    End Sub

End Class
