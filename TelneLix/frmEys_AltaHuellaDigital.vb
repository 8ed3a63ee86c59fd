Option Strict Off
Option Explicit On
Imports System.Data.SqlClient

''' <summary>
''' Windows form for enrolling an employee's fingerprint. The employee number typed in txtEmp is
''' looked up in NomEmp and the password is checked against the stored one. The name, position,
''' department, group and photo are then shown, and btnRegHuella is enabled. Each lookup opens, uses
''' and disposes its own connection inside the same routine.
''' </summary>
Public Class frmEys_AltaHuellaDigital

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Carga la clase para utilizar el logo customizable "

    ''' <summary>
    ''' Supplies the custom logo that the Load handler copies into PicLogo.
    ''' </summary>
    Dim claExhibeLogo As New claseExhibeLogo

#End Region

#Region " Conectar con la base de datos nominas "

    ''' <summary>
    ''' There is one connection per table because Leer_Emp keeps its reader open on cnnBDNomEmp
    ''' while Leer_Pue, Leer_Dep and Leer_Gpo run their own queries. A SqlConnection without MARS
    ''' cannot serve a second reader at the same time. Each routine assigns modstrcnnBDNom and opens
    ''' the connection itself, and its Finally block closes and disposes it.
    ''' </summary>
    Dim cnnBDNom As New SqlClient.SqlConnection
    Dim cnnBDNomEmp As New SqlClient.SqlConnection
    Dim cnnBDNomDep As New SqlClient.SqlConnection
    Dim cnnBDNomPue As New SqlClient.SqlConnection
    Dim cnnBDNomGpo As New SqlClient.SqlConnection

    Dim dapEmp As New SqlClient.SqlDataAdapter
    ''' <summary>
    ''' Shared by Existe_Emp and Leer_Emp. It has no New, so it stays Nothing until the first
    ''' ExecuteReader succeeds.
    ''' </summary>
    Dim darEmp As SqlClient.SqlDataReader
    Dim dasEmp As New DataSet
    Dim cmdEmp As New SqlClient.SqlCommand
    Dim strEmp As String
    Dim davEmp As New DataView
    Dim datEmp As New DataTable

    Dim dapGpo As New SqlClient.SqlDataAdapter
    Dim cmdGpo As New SqlClient.SqlCommand
    Dim darGpo As SqlClient.SqlDataReader
    Dim dasGpo As New DataSet
    Dim strGpo As String

    Dim dapDep As New SqlClient.SqlDataAdapter
    Dim cmdDep As New SqlClient.SqlCommand
    Dim darDep As SqlClient.SqlDataReader
    Dim dasDep As New DataSet
    Dim strDep As String

    Dim dapPue As New SqlClient.SqlDataAdapter
    Dim cmdPue As New SqlClient.SqlCommand
    Dim darPue As SqlClient.SqlDataReader
    Dim dasPue As New DataSet
    Dim strPue As String

    Dim strDatos As String
    Dim cmdDatos As New SqlClient.SqlCommand

#End Region
#Region " Se declaran objetos y variables "
    Dim frmMaxImg As New frmEys_MaxImg
    Dim dr1, dr2 As DataRow
    Dim imgImagen As Image
    Dim byteImagen As Byte
    ''' <summary>
    ''' bolExisteEmp is reset and then set by Existe_Emp and Leer_Emp, and txtEmp_TextChanged reads
    ''' it. The Pue, Dep and Gpo flags are set by their Leer_ routines.
    ''' </summary>
    Dim bolExisteIns, bolExisteGpo, bolExisteIva, bolExisteUpc As Boolean
    Dim bolExisteEmp, bolExistePue, bolExisteDep, bolExisteCiu As Boolean
    Dim intMensaje As Integer
    Dim Respuesta As Object
    Dim bolError As Boolean
    Dim strTemporal As String
    Dim strClave, strFechaG As String
    ''' <summary>
    ''' Only slots 0 to 7 are filled, by Msg_Error.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim intI, intJ As Integer
    Dim strPF, strImg As String
    Dim strJ, strCveCiu, strNomCiu, strNomEdo, strEmpImg As String
    Dim strCmbTra, strCmbPla, strCmbTip, strCmbTur, strCmbEmp As String
    Dim strCmbIms, strCmbSex, strCmbEci, strCmbUni, strCmbBas, strStaBaj As String
    Dim strEmpImgAnt, strFecNacG, strFecIngG, strFecBajG, strFecModG As String
    ''' <summary>
    ''' strPsw is the password Existe_Emp read from NomEmp, strPsw1 is what the user typed in
    ''' txtPsw, and strPsw4 is the value Proceso_grabar writes back.
    ''' </summary>
    Dim strPsw, strPsw1, strPsw2, strPsw3, strPsw4 As String
    Dim decPco, decPan, decFco, decMin, decMax, decCanBas, decSuePer, decSueInt As Decimal
    Dim decPreVta, decPreRev, decPreEsp, decPorVta, decPorRev, decPorEsp As Decimal
    Dim decPcd0, decPvd1, decPvd2, decPvd3, decPv4, decPv5 As Decimal
    Dim decPes As Decimal = 0
    Dim ctrlSel(10) As System.Windows.Forms.CheckBox
    Dim intMax As Integer = 10
    Dim strMax As String = "010"
    Dim proProc As New Process
    Dim strInsA, strTablaIva As String
    Dim intAut As Integer, intMaxOpc As Integer = 2
    Dim ctrlMenu(2) As System.Windows.Forms.MenuItem
    Dim claRegSeg As New claseRegistraSeguridad
    Dim strTip2 As String = "Tip.Dat"
    Dim strTipDat As String = "02"
    ''' <summary>
    ''' With the two-character fixed string, Len(RegCarpeta) is 2, which becomes the record length
    ''' of the random-access file in Grabar_IntSel.
    ''' </summary>
    Public Structure CARPETA
        <VBFixedString(2)> Public Linea As String
    End Structure
    Dim RegCarpeta As CARPETA
    ''' <summary>
    ''' Takes the drive part of the current directory, so running from C:\App gives C:\SierraDocs.
    ''' </summary>
    Dim strPathDocs As String = Mid(CurDir, 1, 2) & "\" & "SierraDocs"
    Dim intSel As Integer
    Dim strLinea As String
    Dim strNomCom As String '//adicion del 01-jun-2006
    ''' <summary>
    ''' While True, txtEmp_TextChanged ignores changes, so clearing txtEmp during Load does not
    ''' start an employee lookup.
    ''' </summary>
    Dim bLoad As Boolean = True

#End Region
#Region " Eventos del formulario "
    ''' <summary>
    ''' The order of steps matters. Fields are cleared under the bLoad guard before the photo list
    ''' is filled. Everything is then disabled, and only txtEmp is re-enabled so entry starts with
    ''' the employee number.
    ''' </summary>
    Private Sub frmEys_AltaHuellaDigital_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        ' On a 64-bit processor the 32-bit Program Files folder is chosen; otherwise the normal
        ' one is used.
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        '//Leer logo customizable.
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo

        modClaveIns = ""
        Msg_Error()
        bLoad = True
        Inicializar_camposTxt()
        bLoad = False
        Proceso_CargarImagenes()
        ' This also disables txtEmp, which is why lines below enable it again.
        ActivarInactivar_campos(False)
        strTablaIva = ""
        Carga_controles()

        Autoriza_Opciones()

        txtEmp.Enabled = True
        txtEmp.Focus()

    End Sub
    ''' <summary>
    ''' Image.FromFile keeps the photo file locked until the Image is disposed, so the last photo
    ''' shown is released when the form closes.
    ''' </summary>
    Private Sub frmEys_AltaHuellaDigital_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Dispose_Imagen()

    End Sub

    ''' <summary>
    ''' The button is identified by its position in Buttons. Only positions 2, 4, 6 and 8 act, and
    ''' any other index does nothing. The empty Catch blocks drop any exception that escapes the
    ''' called routine without a message.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick

        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2 'Grabar
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                Try
                    Proceso_grabar()
                Catch ex As Exception

                End Try
                ' This sits after the Try, so the cursor comes back even when saving throws.
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            Case 4 'Cancelar
                Try
                    Proceso_cancelar()
                Catch ex As Exception

                End Try

            Case 6 'Empleados registrados con huella digital
                ' A new reader object is created on each click.
                Dim lector As New LectorHuellaSDK.LectorHuellaDigital
                lector.MuestraPantallaUsuarios()

            Case 8 'Registrar huella Digital
                Dim lector As New LectorHuellaSDK.LectorHuellaDigital
                lector.MuestraPantallaLector()
        End Select
    End Sub
    ''' <summary>
    ''' Runs the same steps as the toolbar's Grabar case.
    ''' </summary>
    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Try
            Proceso_grabar()
        Catch ex As Exception

        End Try
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
    ''' <summary>
    ''' The lookup only fires when the text reaches MaxLength, so a partly typed number never
    ''' queries the database.
    ''' </summary>
    Private Sub txtEmp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmp.TextChanged

        If Not bLoad Then

            If Len(txtEmp.Text) = txtEmp.MaxLength Then
                Existe_Emp()
                ' On success the employee number is locked and the password field becomes the next
                ' step. On failure the error icon stays until a valid number is entered.
                If bolExisteEmp Then
                    ErrorProv.SetError(txtEmp, "")
                    txtEmp.Enabled = False
                    txtPsw.Enabled = True
                    txtPsw.Focus()
                Else
                    Beep()
                    ErrorProv.SetError(txtEmp, "No existe el empleado")
                    txtEmp.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub txtEmp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmp.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Or e.KeyCode = Keys.Down Then

            If Len(txtEmp.Text) = 0 Then
                txtEmp.Focus()
            Else
                ' Left-pads with zeros to five characters, so 42 becomes 00042. Setting Text
                ' raises TextChanged, which does the lookup if MaxLength is 5.
                txtEmp.Text = StrDup(5 - Len(txtEmp.Text), "0") & txtEmp.Text
            End If
        End If
    End Sub
    Private Sub txtEmp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEmp.KeyPress
        ' Enter, Tab and Escape are swallowed so they do not reach the text box. Other keys pass
        ' only if they are digits or control characters such as Backspace.
        If e.KeyChar = Chr(System.Windows.Forms.Keys.Enter) Or e.KeyChar = Chr(Keys.Tab) Or e.KeyChar = Chr(System.Windows.Forms.Keys.Escape) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then Else e.Handled = True
        End If
    End Sub
    Private Sub txtPsw_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPsw.KeyDown
        ' Both sides are trimmed before comparing, so spaces around the typed password do not
        ' affect the match.
        If e.KeyCode = System.Windows.Forms.Keys.Enter Or e.KeyCode = Keys.Down Then
            strPsw1 = txtPsw.Text.Trim
            ' Leer_Emp reads strClave, not txtEmp, so it must be set first.
            strClave = txtEmp.Text.Trim

            If strPsw1 = strPsw Then
                Leer_Emp()

                ErrorProv.SetError(txtPsw, "")
                txtPsw.Enabled = False
                ' Fingerprint enrolment is only reachable after the password matches.
                btnRegHuella.Enabled = True

            Else
                Beep()
                ErrorProv.SetError(txtPsw, "Contraseña incorrecta")
                txtPsw.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Also fires when Leer_Emp sets SelectedItem, so the employee's photo loads without user
    ''' action.
    ''' </summary>
    Private Sub cmbEmpImg_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEmpImg.SelectedIndexChanged
        Exhibe_Imagen()
    End Sub
#End Region
#Region " Rutinas y funciones "
    ''' <summary>
    ''' Reads only the first matching row. Column 2 of the SELECT * result is taken as the password,
    ''' so this depends on the column order of NomEmp.
    ''' </summary>
    Private Sub Existe_Emp()
        '//verifica si existe el registro de empleado
        Try
            bolExisteEmp = False
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            strEmp = "SELECT * " & _
                "FROM NomEmp " & _
                "WHERE NomEmp_Cve = " & PreparaStr(txtEmp.Text.Trim)

            cmdEmp = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader()

            If darEmp.HasRows Then
                If darEmp.Read Then
                    Try
                        ' GetString throws on a NULL column, and the Catch turns that into an
                        ' empty password.
                        strPsw = darEmp.GetString(2).Trim
                    Catch ex As Exception
                        strPsw = ""
                    End Try


                    bolExisteEmp = True
                End If

            End If

        Catch exc As Exception
            ' After an error bolExisteEmp stays False, so the caller reports that the employee
            ' does not exist.
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            ' The null-conditional call covers the case where Open or ExecuteReader threw before
            ' darEmp was ever assigned.
            darEmp?.Close()
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Fills the form from the employee row by column position: 3, 4 and 5 are the name parts, 12
    ''' is the photo file name, and 17, 18 and 19 are the position, department and group keys. Each
    ''' read has its own Try, so a NULL in one column blanks only that field.
    ''' </summary>
    Private Sub Leer_Emp()

        '//Consulta los campos de NomEmp,Datos Personales y Puesto
        Try

            bolExisteEmp = False
            '//Open Nóminas Connection
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()

            strEmp = "SELECT * " & _
                "FROM NomEmp " & _
                "WHERE NomEmp_Cve = " & PreparaStr(strClave)

            cmdEmp = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader()

            If darEmp.HasRows Then
                If darEmp.Read Then
                    Try
                        txtNom.Text = darEmp.GetString(3).Trim
                    Catch ex As Exception
                        txtNom.Text = ""
                    End Try

                    Try
                        txtPat.Text = darEmp.GetString(4).Trim
                    Catch ex As Exception
                        txtPat.Text = ""
                    End Try

                    Try
                        txtMat.Text = darEmp.GetString(5).Trim
                    Catch ex As Exception
                        txtMat.Text = ""
                    End Try

                    Try
                        strEmpImg = darEmp.GetString(12).Trim
                        ' If the file name is not among the combo items, the selection does not
                        ' change and no photo is shown.
                        cmbEmpImg.SelectedItem = strEmpImg
                    Catch ex As Exception
                    End Try

                    Try
                        txtPue.Text = darEmp.GetString(17).Trim
                        ' The key must be in txtPue before this call, because Leer_Pue builds its
                        ' query from the text box.
                        Leer_Pue()
                    Catch ex As Exception
                        txtPue.Text = ""
                    End Try

                    Try
                        txtDep.Text = darEmp.GetString(18).Trim
                        Leer_Dep()
                    Catch ex As Exception
                        txtDep.Text = ""
                    End Try

                    Try
                        txtGpo.Text = darEmp.GetString(19).Trim
                        Leer_Gpo()
                    Catch ex As Exception
                    End Try

                    bolExisteEmp = True

                End If

            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            darEmp.Close()
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
        End Try

    End Sub
    Private Sub Inicializar_camposTxt()
        txtEmp.Text = ""
        txtPsw.Text = ""
        txtNom.Text = ""
        txtPat.Text = ""
        txtMat.Text = ""
        picEmp.Text = Nothing
        picEmp.Image = Nothing
        cmbEmpImg.Text = Nothing
        cmbEmpImg.SelectedItem = Nothing


        txtPue.Text = ""
        lblPue.Text = ""
        txtDep.Text = ""
        lblDep.Text = ""
        txtGpo.Text = ""
        lblGpo.Text = ""

        ErrorProv.SetError(txtEmp, "")
        ErrorProv.SetError(txtPsw, "")
        ErrorProv.SetError(txtNom, "")

        ErrorProv.SetError(txtPue, "")
        ErrorProv.SetError(txtDep, "")
        ErrorProv.SetError(txtGpo, "")

    End Sub
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)

        txtEmp.Enabled = bolValor
        txtPsw.Enabled = bolValor
        btnRegHuella.Enabled = bolValor
        cmbEmpImg.Enabled = bolValor
        tbaPrincipal.Buttons(2).Enabled = bolValor

    End Sub

    ''' <summary>
    ''' Looks up the department description, column 1 of NomDep, for the key in txtDep. A blank key
    ''' becomes NULL through PreparaStr, and "= NULL" matches no row in SQL, so lblDep stays empty
    ''' and bolExisteDep stays False.
    ''' </summary>
    Private Sub Leer_Dep()

        lblDep.Text = ""
        bolExisteDep = False

        Try
            '//Open Nóminas Connection
            cnnBDNomDep.ConnectionString = modstrcnnBDNom
            cnnBDNomDep.Open()

            strDep = "SELECT * " & _
                "FROM NomDep " & _
                "WHERE NomDep_Cve = " & PreparaStr(txtDep.Text)


            cmdDep = New SqlClient.SqlCommand(strDep, cnnBDNomDep)
            dapDep.SelectCommand = New SqlClient.SqlCommand(strDep, cnnBDNomDep)
            darDep = cmdDep.ExecuteReader()

            If darDep.HasRows Then
                If darDep.Read Then
                    Try
                        lblDep.Text = darDep.GetString(1).Trim
                    Catch ex As Exception
                        lblDep.Text = ""
                    End Try

                    bolExisteDep = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdDep.Dispose()
            dapDep.Dispose()
            darDep.Close()
            cnnBDNomDep.Close()
            cnnBDNomDep.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Same pattern as Leer_Dep, applied to NomPue, txtPue and lblPue.
    ''' </summary>
    Private Sub Leer_Pue()

        lblPue.Text = ""
        bolExistePue = False

        Try
            '//Open Nóminas Connection
            cnnBDNomPue.ConnectionString = modstrcnnBDNom
            cnnBDNomPue.Open()

            strPue = "SELECT * " & _
                "FROM NomPue " & _
                "WHERE NomPue_Cve = " & PreparaStr(txtPue.Text)

            cmdPue = New SqlClient.SqlCommand(strPue, cnnBDNomPue)
            dapPue.SelectCommand = New SqlClient.SqlCommand(strPue, cnnBDNomPue)
            darPue = cmdPue.ExecuteReader()

            If darPue.HasRows Then
                If darPue.Read Then
                    Try
                        lblPue.Text = darPue.GetString(1).Trim
                    Catch ex As Exception
                        lblPue.Text = ""
                    End Try

                    bolExistePue = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdPue.Dispose()
            dapPue.Dispose()
            darPue.Close()
            cnnBDNomPue.Close()
            cnnBDNomPue.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Same pattern as Leer_Dep, applied to NomGpo, txtGpo and lblGpo.
    ''' </summary>
    Private Sub Leer_Gpo()

        lblGpo.Text = ""
        bolExisteGpo = False

        Try
            '//Open Nóminas Connection
            cnnBDNomGpo.ConnectionString = modstrcnnBDNom
            cnnBDNomGpo.Open()

            strGpo = "SELECT * " & _
                "FROM NomGpo " & _
                "WHERE NomGpo_Cve = " & PreparaStr(txtGpo.Text)

            cmdGpo = New SqlClient.SqlCommand(strGpo, cnnBDNomGpo)
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDNomGpo)
            darGpo = cmdGpo.ExecuteReader()

            If darGpo.HasRows Then
                If darGpo.Read Then
                    Try
                        lblGpo.Text = darGpo.GetString(1).Trim
                    Catch ex As Exception
                        lblGpo.Text = ""
                    End Try

                    bolExisteGpo = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            darGpo.Close()
            cnnBDNomGpo.Close()
            cnnBDNomGpo.Dispose()
        End Try

    End Sub

    Private Sub Proceso_grabar()
        '//Procesos para actualizar la nómina.
        Try
            ' The first character of modVecEys picks the name order. With Nom N, Pat P and Mat M,
            ' a "1" gives "P M N" and anything else gives "N P M". The result is only used in the
            ' security log text.
            If Mid(modVecEys, 1, 1) = "1" Then
                strNomCom = txtPat.Text.Trim & " " & txtMat.Text.Trim & " " & txtNom.Text.Trim
            Else
                strNomCom = txtNom.Text.Trim & " " & txtPat.Text.Trim & " " & txtMat.Text.Trim
            End If

        Catch ex As Exception
            strNomCom = ""
        End Try

        ' When a stored password was read, strPsw3 is written; otherwise the typed strPsw1 is
        ' written.
        If strPsw <> "" Then
            strPsw4 = strPsw3
        Else
            strPsw4 = strPsw1
        End If

        Try
            ' A blank value becomes NULL through PreparaStr, so the column is cleared rather than
            ' set to an empty string.
            strEmp = "UPDATE NomEmp SET NomEmp_Psw = " & PreparaStr(strPsw4) & _
                    " WHERE NomEmp_Cve = " & PreparaStr(txtEmp.Text.Trim)

            dapEmp.UpdateCommand = New SqlClient.SqlCommand(strEmp, cnnBDNom)

            strDatos = strEmp
            ' Actualiza_datos rethrows on failure, which skips the security log below and goes
            ' straight to the message box.
            Actualiza_datos()


            '//Registrar en la bitácora de seguridad
            strTipo = "M"

            ' This line is reached only when the UPDATE did not throw, so the log entry follows a
            ' completed write.
            strActividad = "Modificación: Contraseña Empleado " & txtEmp.Text.Trim() & ", " & strNomCom.Trim

            Registra_seguridad()

            Beep()

        Catch excp As Exception
            MessageBox.Show(excp.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEmp.Dispose()

        End Try

        ' The form is reset whether or not the save succeeded.
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtEmp.Enabled = True
        txtEmp.Focus()

    End Sub

    Private Sub Proceso_cancelar()

        Inicializar_camposTxt()
        ActivarInactivar_campos(False)

        txtEmp.Enabled = True
        txtEmp.Focus()

    End Sub
    ''' <summary>
    ''' Runs whatever SQL is in strDatos, so callers must fill it first. Throw rethrows the original
    ''' exception after Finally has closed and disposed the connection.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            '//Abrir conexión a la base de datos.
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()

        Catch ex As System.Exception
            Throw
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Fills the photo combo with the .jpg file names in modPathEmpleados. Dir with a pattern
    ''' starts the search, and each Dir() without arguments returns the next name, or "" when the
    ''' list is exhausted. Only bare names are stored, so Exhibe_Imagen prefixes the folder.
    ''' </summary>
    Private Sub Proceso_CargarImagenes()
        cmbEmpImg.Items.Clear()

        '////// Carga el cambo con todas las imagenes contenidas en la carpeta de empleados
        Try
            strImg = modPathEmpleados & "\" & "*.jpg"

            strImg = Dir(strImg)

            ' With Option Strict Off, a nonzero length counts as True, so an empty folder adds
            ' nothing.
            If Len(strImg) Then
                cmbEmpImg.Items.Add(strImg)
                Do  ' Empieza el ciclo.
                    ' Comienza a buscar los nombres de los archivos
                    ' Cuando no obtiene mas nombres de archivos sale del ciclo
                    strImg = Dir()
                    If strImg = "" Then Exit Do
                    cmbEmpImg.Items.Add(strImg)
                Loop Until strImg = ""   ' Busca siguiente elemento.
            End If
            cmbEmpImg.Text = ""

        Catch exc As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Fills the shared validation texts.
    ''' </summary>
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe el grupo"
        MsgErr(7) = "No existe la tabla de iva"

    End Sub
    Private Function ValidaDesc() As Boolean

        Return (True)

    End Function
    ''' <summary>
    ''' The previous photo is disposed before the next one is loaded, so its file lock is released.
    ''' Load errors, such as a missing file, are ignored; if a previous photo was already disposed,
    ''' picEmp stays hidden.
    ''' </summary>
    Private Sub Exhibe_Imagen()

        Try
            If Not IsNothing(imgImagen) Then 'si ya tiene contenido que lo limpie
                picEmp.Hide()
                imgImagen.Dispose()
            End If
            imgImagen = Image.FromFile(modPathEmpleados & cmbEmpImg.SelectedItem)
            picEmp.Image = imgImagen
            picEmp.Show()

        Catch exc As Exception

        End Try

    End Sub

    Private Sub Dispose_Imagen()

        Try
            If Not IsNothing(imgImagen) Then 'si ya tiene contenido que lo limpie
                picEmp.Hide()
                imgImagen.Dispose()
            End If
        Catch exc As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Turns a value into an SQL literal. Whitespace-only input becomes unquoted NULL. Otherwise
    ''' quotes are doubled and the result is trimmed and wrapped, so "ab'c " becomes 'ab''c'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        Dim strExp As String

        If strValor.Trim = "" Then
            Return ("NULL")
        Else
            strExp = Replace(strValor, "'", "''")
            Return ("'" & strExp.Trim & "'")
        End If

    End Function
    Private Sub Exhibe_mensaje()

        ' Case 1 stores the Yes/No answer in Respuesta for the caller. Case 2 only warns. Any
        ' other value shows nothing.
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", _
                            "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

            Case 2
                MessageBox.Show("El registro está relacionado", _
                            "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select

    End Sub

    Private Sub Carga_controles()

    End Sub

    Private Sub Autoriza_Opciones()

    End Sub
    Private Sub Autoriza_opcion()

    End Sub

    ''' <summary>
    ''' Overwrites record 1 of strTip2 inside strPathDocs with strTipDat. ChDir changes the
    ''' process's current directory, so later relative paths resolve there. File number 1 is fixed
    ''' and must not already be open when this runs.
    ''' </summary>
    Private Sub Grabar_IntSel()
        'Esta rutina sirve para grabar el último nivel accesado que es igual a la opción del menú
        ChDir(strPathDocs)
        FileOpen(1, strTip2, OpenMode.Random, , , Len(RegCarpeta))
        'Escribir este registro en la posición especificada
        RegCarpeta.Linea = strTipDat 'Ultimo nivel accesado, cada submenú tiene un número diferente 
        FilePut(1, RegCarpeta, 1)
        FileClose(1)

    End Sub
#End Region
#Region "Registrar huella"
    ''' <summary>
    ''' Registers the fingerprint under the zero-padded employee number. Success is reported only
    ''' when the SDK returns a user object; a Nothing result shows no message. Exceptions are shown
    ''' to the user.
    ''' </summary>
    Private Sub Registrar_Huella()

        Dim lector As New LectorHuellaSDK.LectorHuellaDigital
        Dim clase_usuario As LectorHuellaSDK.UsuarioHuella
        Try
            clase_usuario = lector.RegistrarUsuario(txtEmp.Text)
            If clase_usuario IsNot Nothing Then
                Beep()
                MessageBox.Show("Empleado " & txtEmp.Text & " registrado con éxito.")
            End If

        Catch ex As Exception
            Beep()
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub
#End Region


    Private Sub btnRegHuella_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegHuella.Click
        Registrar_Huella()
        ' Resets the form after each attempt, successful or not, so the next employee starts from
        ' the number field.
        Proceso_cancelar()
    End Sub
End Class
