Imports System.Data.SqlClient

''' <summary>
''' Lets a user change an employee's password in the payroll employee table through a
''' keyboard-driven sequence of text boxes. The employee key is left-padded with zeros and looked up
''' in NomEmp, and the stored password is kept in strPsw. The current password must match it before
''' the new-password box opens, and the new password must be typed twice identically before saving
''' is offered. Leer_Emp fills the name, picture, position, department and group fields, calling
''' Leer_Pue, Leer_Dep and Leer_Gpo for their descriptions. Proceso_grabar writes the password
''' through Actualiza_datos, logs the change and resets the form; Proceso_cancelar resets without
''' writing.
''' </summary>
Public Class frmEys_AltPsw

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private claExhibeLogo As claseExhibeLogo = New claseExhibeLogo
    ''' <summary>
    ''' Each lookup routine uses its own connection object, assigns its connection string, opens it
    ''' just before the query and closes and disposes it in its Finally block, so no connection
    ''' stays open between key presses.
    ''' </summary>
    Private cnnBDNom As SqlClient.SqlConnection = New SqlClient.SqlConnection
    Private cnnBDNomEmp As SqlClient.SqlConnection = New SqlClient.SqlConnection
    Private cnnBDNomDep As SqlClient.SqlConnection = New SqlClient.SqlConnection
    Private cnnBDNomPue As SqlClient.SqlConnection = New SqlClient.SqlConnection
    Private cnnBDNomGpo As SqlClient.SqlConnection = New SqlClient.SqlConnection
    Private dapEmp As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
    Private darEmp As SqlClient.SqlDataReader
    Private dasEmp As DataSet = New DataSet
    Private cmdEmp As SqlClient.SqlCommand = New SqlClient.SqlCommand
    Private strEmp As String
    Private davEmp As DataView = New DataView 'DataView para buscar en los controles textbox y lis box
    Private datEmp As DataTable = New DataTable 'DataTable para impresión reporte Crystal
    Private dapGpo As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
    Private cmdGpo As SqlClient.SqlCommand = New SqlClient.SqlCommand
    Private darGpo As SqlClient.SqlDataReader
    Private dasGpo As DataSet = New DataSet
    Private strGpo As String
    Private dapDep As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
    Private cmdDep As SqlClient.SqlCommand = New SqlClient.SqlCommand
    Private darDep As SqlClient.SqlDataReader
    Private dasDep As DataSet = New DataSet
    Private strDep As String
    Private dapPue As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
    Private cmdPue As SqlClient.SqlCommand = New SqlClient.SqlCommand
    Private darPue As SqlClient.SqlDataReader
    Private dasPue As DataSet = New DataSet
    Private strPue As String
    Private strDatos As String
    Private cmdDatos As SqlClient.SqlCommand = New SqlClient.SqlCommand

    'Imagen del empleado
    Dim dr1 As DataRow
    Dim dr2 As DataRow
    Dim imgImagen As System.Drawing.Image
    Dim byteImagen As Byte

    Dim frmMaxImg As frmEys_MaxImg = New frmEys_MaxImg

    Dim bolExisteIns As Boolean
    Dim bolExisteGpo As Boolean
    Dim bolExisteIva As Boolean
    Dim bolExisteUpc As Boolean
    Dim bolExisteEmp As Boolean
    Dim bolExistePue As Boolean
    Dim bolExisteDep As Boolean
    Dim bolExisteCiu As Boolean

    Dim intMensaje As Integer
    Dim Respuesta

    Dim bolError As Boolean
    Dim strTemporal As String
    Dim strClave As String
    Dim strFechaG As String
    Dim MsgErr(10) As String 'Arreglo de mensajes de error

    Dim intI As Integer
    Dim intJ As Integer

    Dim strPF As String
    Dim strImg As String
    Dim strJ As String

    Dim strCveCiu As String
    Dim strNomCiu As String
    Dim strNomEdo As String

    Dim strEmpImg As String
    Dim strCmbTra As String
    Dim strCmbPla As String
    Dim strCmbTip As String
    Dim strCmbTur As String
    Dim strCmbEmp As String
    Dim strCmbIms As String
    Dim strCmbSex As String
    Dim strCmbEci As String
    Dim strCmbUni As String
    Dim strCmbBas As String
    Dim strStaBaj As String
    Dim strEmpImgAnt As String
    Dim strFecNacG As String
    Dim strFecIngG As String
    Dim strFecBajG As String
    Dim strFecModG As String
    ''' <summary>
    ''' strPsw is the password read from NomEmp for the entered key, strPsw1 the typed current
    ''' password, strPsw2 and strPsw3 the new password and its confirmation, and strPsw4 the value
    ''' finally written.
    ''' </summary>
    Dim strPsw As String
    Dim strPsw1 As String
    Dim strPsw2 As String
    Dim strPsw3 As String
    Dim strPsw4 As String

    Dim decPco As Decimal
    Dim decPan As Decimal
    Dim decFco As Decimal
    Dim decMin As Decimal
    Dim decMax As Decimal

    Dim decCanBas As Decimal
    Dim decSuePer As Decimal
    Dim decSueInt As Decimal
    Dim decPreVta As Decimal
    Dim decPreRev As Decimal
    Dim decPreEsp As Decimal
    Dim decPorVta As Decimal
    Dim decPorRev As Decimal
    Dim decPorEsp As Decimal

    'Precios de calculos
    Dim decPcd0 As Decimal
    Dim decPvd1 As Decimal
    Dim decPvd2 As Decimal
    Dim decPvd3 As Decimal
    Dim decPv4 As Decimal
    Dim decPv5 As Decimal
    Dim decPes As Decimal = 0

    Dim ctrlSel(10) As CheckBox 'Arreglo para el cambio de estatus(primer check list box)
    Dim intMax As Integer = 10
    Dim strMax As String = "010"

    Dim proProc As Process = New Process
    Dim strInsA As String

    ''' <summary>
    ''' Fixed-length two-character record used by Grabar_IntSel; Len(RegCarpeta) gives the
    ''' random-access record length and VBFixedString makes Linea always occupy exactly two
    ''' characters in the file.
    ''' </summary>
    Structure CARPETA
        <VBFixedString(2)> Public Linea As String
    End Structure

    Dim strTablaIva As String

    Private intAut As Integer
    Dim intMaxOpc As Integer = 2
    Dim ctrlMenu(2) As MenuItem
    Dim claRegSeg As claseRegistraSeguridad = New claseRegistraSeguridad
    Dim strTip2 As String = "Tip.Dat"
    Dim strTipDat As String = "02"
    Private RegCarpeta As CARPETA
    ''' <summary>
    ''' Mid(CurDir(), 1, 2) keeps only the drive part of the current directory, so a current
    ''' directory of D:\App\bin gives a folder at the root of drive D:.
    ''' </summary>
    Dim strPathDocs As String = Mid(CurDir(), 1, 2) & "\SierraDocs"
    Dim intSel As Integer
    Dim strLinea As String
    Dim strNomCom As String
    ''' <summary>
    ''' While True, txtEmp_TextChanged ignores changes, so clearing the fields during loading cannot
    ''' start an employee lookup.
    ''' </summary>
    Dim bLoad As Boolean = True

    Private Sub frmEys_AltPsw_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' When the processor architecture variable reports AMD64, the 32-bit Program Files folder
        ' is chosen; otherwise the default Program Files folder is used.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        modClaveIns = ""
        'Inicializar vector de mensajes
        Msg_Error()

        ' bLoad brackets only the initial clearing. Later calls to Inicializar_camposTxt from save
        ' or cancel run with bLoad False, but an empty key cannot reach MaxLength, so no lookup
        ' fires.
        bLoad = True
        Inicializar_camposTxt()
        bLoad = False
        ' The picture combo is filled before the fields are disabled, so Leer_Emp can later select
        ' an employee's file name from this list.
        Proceso_CargarImagenes()

        ' Every entry control is disabled and then only txtEmp is re-enabled, so the sequence
        ' always starts at the employee key.
        ActivarInactivar_campos(False)
        strTablaIva = ""
        Carga_controles()
        Autoriza_Opciones()
        txtEmp.Enabled = True

        Dim claResizeForm As claseResizeForm = New claseResizeForm
        ' Scales the form's controls using the module-level sizes mWidht and mHeight before
        ' centering it.
        claResizeForm.ResizeForm(Me, mWidht, mHeight)
        Me.CenterToScreen()

        Dim claLogoSierra As claseLogoSierra = New claseLogoSierra
        claLogoSierra.clase_ExhibeLogo()
        ' Logo and icon are set in separate Try blocks, so a failure loading one does not prevent
        ' the other or abort the form load.
        Try
            Me.PicLogo.Image = claLogoSierra.clase_picLogo1c
        Catch exc As Exception
        End Try
        Try
            Me.Icon = claLogoSierra.clase_icon
        Catch exc As Exception
        End Try
        txtEmp.Focus()
    End Sub

    Private Sub frmEys_AltPsw_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Releases the employee picture so its file is no longer held open after the form closes.
        Dispose_Imagen()
    End Sub

    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        ' Exceptions that escape Proceso_grabar are ignored here; update failures have already
        ' been shown to the user by Proceso_grabar itself.
        Cursor.Current = Cursors.WaitCursor
        Try
            Proceso_grabar()
        Catch exc As Exception
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub txtEmp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmp.TextChanged
        If bLoad Then Exit Sub
        ' The lookup runs only when the text reaches MaxLength. For example, if MaxLength is 5,
        ' typing 42 and pressing Enter pads it to 00042 in txtEmp_KeyDown, and this handler then
        ' fires with a length of 5.
        If Len(txtEmp.Text) = txtEmp.MaxLength Then
            'Verifica si existe el empleado
            Existe_Emp()

            If bolExisteEmp Then
                ErrorProv.SetError(txtEmp, "")

                'Activa-desactiva controles
                txtEmp.Enabled = False
                txtPsw1.Enabled = True
                txtPsw1.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtEmp, "No existe el empleado")
                txtEmp.Focus()
            End If
        End If
    End Sub

    Private Sub txtEmp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmp.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtEmp.Text) = 0 Then
                txtEmp.Focus()
            Else
                ' Left-pads with zeros to five characters: 42 becomes 00042. The resulting
                ' TextChanged event is what triggers the lookup.
                txtEmp.Text = StrDup(5 - Len(txtEmp.Text), "0") & txtEmp.Text
            End If
        End If
    End Sub

    Private Sub txtEmp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEmp.KeyPress
        ' Enter, Tab and Escape are swallowed explicitly because they are control characters and
        ' would otherwise pass the IsControl test below; other control keys such as Backspace
        ' still reach the box.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtPsw1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPsw1.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' Both sides are trimmed before comparing. When the employee has no stored password
            ' (strPsw is empty), an empty entry or one made only of spaces matches.
            strPsw1 = txtPsw1.Text.Trim
            ' The key is captured here because Leer_Emp reads strClave rather than the text box.
            strClave = txtEmp.Text.Trim
            If strPsw1 = strPsw Then
                ErrorProv.SetError(txtPsw1, "")
                txtPsw1.Enabled = False
                txtPsw2.Enabled = True
                ' Employee details are loaded only after the current password has been verified.
                Leer_Emp()
                txtPsw2.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtPsw1, "Contraseña incorrecta")
                txtPsw1.Focus()
            End If
        End If
    End Sub

    Private Sub txtPsw1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPsw1.KeyUp
        ' Up or Escape in any password box abandons the whole change through Proceso_cancelar,
        ' clearing every field and returning to the key.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Proceso_cancelar()
        End If
    End Sub

    Private Sub txtPsw2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPsw2.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' The new password is accepted without checks; it is only compared with the
            ' confirmation typed in txtPsw3.
            strPsw2 = txtPsw2.Text.Trim
            txtPsw2.Enabled = False
            txtPsw3.Enabled = True
            txtPsw3.Focus()
        End If
    End Sub

    Private Sub txtPsw2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPsw2.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Proceso_cancelar()
        End If
    End Sub

    Private Sub txtPsw3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPsw3.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            strPsw3 = txtPsw3.Text.Trim
            ' Trimmed values are compared, so two empty entries also match and enable saving.
            If strPsw2 = strPsw3 Then
                ErrorProv.SetError(txtPsw3, "")
                ' Both save controls become usable only at this point, after the confirmation
                ' matches.
                GuardarToolStripButton.Enabled = True
                btnGrabar.Visible = True
                btnGrabar.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtPsw3, "Contraseña incorrecta")
                txtPsw3.Focus()
            End If
        End If
    End Sub

    Private Sub txtPsw3_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPsw3.KeyUp
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Proceso_cancelar()
        End If
    End Sub

    Private Sub cmbEmpImg_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEmpImg.SelectedIndexChanged
        ' Fires for user selections and also when Leer_Emp assigns SelectedItem, so the employee's
        ' picture is shown automatically.
        Exhibe_Imagen()
    End Sub

    ''' <summary>
    ''' Confirms that the key exists and caches its password. Column ordinal 2 of NomEmp is read as
    ''' the stored password, and a null value falls back to an empty string. bolExisteEmp is cleared
    ''' first so that any query failure reports the employee as not found.
    ''' </summary>
    Private Sub Existe_Emp()
        Try
            bolExisteEmp = False
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            strEmp = "SELECT * " & _
                     "FROM NomEmp " & _
                     "WHERE NomEmp_Cve = @Cve"
            cmdEmp = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            ' PreparaStr trims the key and turns a blank key into DBNull.
            cmdEmp.Parameters.AddWithValue("@Cve", PreparaStr(txtEmp.Text.Trim))
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader

            'Verifica si existe el empleado
            If darEmp.HasRows Then
                If darEmp.Read Then
                    Try
                        strPsw = darEmp.GetString(2).Trim
                    Catch exc As Exception
                        strPsw = ""
                    End Try

                    'Indica que existe el empleado
                    bolExisteEmp = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            ' Command, reader and connection are released on every path, so the next lookup starts
            ' with a fresh Open.
            cmdEmp.Dispose()
            dapEmp.Dispose()
            darEmp?.Close()
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the display fields by column ordinal: 3, 4 and 5 are the name parts, 12 the picture
    ''' file name, and 17, 18 and 19 the position, department and group keys. Each read has its own
    ''' Try, so a null column blanks only that field.
    ''' </summary>
    Private Sub Leer_Emp()
        Try
            bolExisteEmp = False
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            strEmp = "SELECT * " & _
                     "FROM NomEmp " & _
                     "WHERE NomEmp_Cve = @Cve"
            cmdEmp = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            cmdEmp.Parameters.AddWithValue("@Cve", PreparaStr(strClave))
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader

            'Verifica si existe el empleado
            If darEmp.HasRows Then
                If darEmp.Read Then
                    Try
                        txtNom.Text = darEmp.GetString(3).Trim
                    Catch exc As Exception
                        txtNom.Text = ""
                    End Try
                    Try
                        txtPat.Text = darEmp.GetString(4).Trim
                    Catch exc As Exception
                        txtPat.Text = ""
                    End Try
                    Try
                        txtMat.Text = darEmp.GetString(5).Trim
                    Catch exc As Exception
                        txtMat.Text = ""
                    End Try
                    Try
                        strEmpImg = darEmp.GetString(12).Trim
                        ' Assigning SelectedItem selects something only if the file name is among
                        ' the names loaded into the combo at startup; otherwise the picture stays
                        ' empty.
                        cmbEmpImg.SelectedItem = strEmpImg
                    Catch exc As Exception
                    End Try

                    Try
                        txtPue.Text = darEmp.GetString(17).Trim
                        ' Leer_Pue, Leer_Dep and Leer_Gpo use their own connections while darEmp
                        ' is still open, because SqlClient allows only one open reader per
                        ' connection by default.
                        Leer_Pue()
                    Catch exc As Exception
                        txtPue.Text = ""
                    End Try

                    Try
                        txtDep.Text = darEmp.GetString(18).Trim
                        Leer_Dep()
                    Catch exc As Exception
                        txtDep.Text = ""
                    End Try

                    Try
                        txtGpo.Text = darEmp.GetString(19).Trim
                        Leer_Gpo()
                    Catch exc As Exception
                    End Try

                    'Indica que existe el empleado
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

    ''' <summary>
    ''' Clears every input, label, picture and error marker and hides btnGrabar. It is shared by
    ''' form load, save and cancel.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        'Inicializa los textos con el núm. de nóm.
        txtEmp.Text = ""
        txtPsw1.Text = ""
        txtPsw2.Text = ""
        txtPsw3.Text = ""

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

        btnGrabar.Visible = False

        'Inicializa error provider
        ErrorProv.SetError(txtEmp, "")
        ErrorProv.SetError(txtPsw1, "")
        ErrorProv.SetError(txtPsw2, "")
        ErrorProv.SetError(txtPsw3, "")

        ErrorProv.SetError(txtNom, "")

        ErrorProv.SetError(txtPue, "")
        ErrorProv.SetError(txtDep, "")
        ErrorProv.SetError(txtGpo, "")
    End Sub

    ''' <summary>
    ''' Toggles every entry control and the toolbar save button together; callers then re-enable
    ''' only txtEmp.
    ''' </summary>
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtEmp.Enabled = bolValor
        txtPsw1.Enabled = bolValor
        txtPsw2.Enabled = bolValor
        txtPsw3.Enabled = bolValor
        cmbEmpImg.Enabled = bolValor
        GuardarToolStripButton.Enabled = bolValor
    End Sub

    'Leer_Dep()
    Private Sub Leer_Dep()

        lblDep.Text = ""

        'Verifica si existe el departamento
        bolExisteDep = False
        Try
            cnnBDNomDep.ConnectionString = modstrcnnBDNom
            cnnBDNomDep.Open()
            strDep = "SELECT * " & _
                  "FROM NomDep " & _
               "WHERE NomDep_Cve = @Cve"
            cmdDep = New SqlClient.SqlCommand(strDep, cnnBDNomDep)
            cmdDep.Parameters.AddWithValue("@Cve", PreparaStr(txtDep.Text))
            dapDep.SelectCommand = New SqlClient.SqlCommand(strDep, cnnBDNomDep)
            darDep = cmdDep.ExecuteReader

            'Verifica si existe el departamento
            If darDep.HasRows Then
                If darDep.Read Then
                    Try
                        lblDep.Text = darDep.GetString(1).Trim
                    Catch exc As Exception
                        lblDep.Text = ""
                    End Try

                    'Indica que existe el departamento
                    bolExisteDep = True
                End If
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdDep.Dispose()
            dapDep.Dispose()
            darDep?.Close()
            cnnBDNomDep.Close()
            cnnBDNomDep.Dispose()
        End Try

    End Sub

    'Leer_Pue()
    Private Sub Leer_Pue()

        lblPue.Text = ""

        'Verifica si existe el puesto
        bolExistePue = False
        Try
            cnnBDNomPue.ConnectionString = modstrcnnBDNom
            cnnBDNomPue.Open()
            strPue = "SELECT * " & _
                  "FROM NomPue " & _
               "WHERE NomPue_Cve = @Cve"
            cmdPue = New SqlClient.SqlCommand(strPue, cnnBDNomPue)
            cmdPue.Parameters.AddWithValue("@Cve", PreparaStr(txtPue.Text))
            dapPue.SelectCommand = New SqlClient.SqlCommand(strPue, cnnBDNomPue)
            darPue = cmdPue.ExecuteReader

            'Verifica si existe el puesto
            If darPue.HasRows Then
                If darPue.Read Then
                    Try
                        lblPue.Text = darPue.GetString(1).Trim
                    Catch exc As Exception
                        lblPue.Text = ""
                    End Try

                    'Indica que existe el puesto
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

    'Leer_Gpo()
    Private Sub Leer_Gpo()

        lblGpo.Text = ""

        'Verifica si existe el grupo
        bolExisteGpo = False
        Try
            cnnBDNomGpo.ConnectionString = modstrcnnBDNom
            cnnBDNomGpo.Open()
            strGpo = "SELECT * " & _
                  "FROM NomGpo " & _
               "WHERE NomGpo_Cve = @Cve"
            cmdGpo = New SqlClient.SqlCommand(strGpo, cnnBDNomGpo)
            cmdGpo.Parameters.AddWithValue("@Cve", PreparaStr(txtGpo.Text))
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDNomGpo)
            darGpo = cmdGpo.ExecuteReader

            'Verifica si existe el grupo
            If darGpo.HasRows Then
                If darGpo.Read Then
                    Try
                        lblGpo.Text = darGpo.GetString(1).Trim
                    Catch exc As Exception
                        lblGpo.Text = ""
                    End Try

                    'Indica que existe el grupo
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
        'Para generar nombre completo
        Try
            ' The first character of modVecEys chooses the name order used in the audit text: 1
            ' gives paternal, maternal, given (P M N), and anything else gives given, paternal,
            ' maternal (N P M).
            If Mid(modVecEys, 1, 1) = "1" Then
                strNomCom = txtPat.Text.Trim & " " & txtMat.Text.Trim & " " & txtNom.Text.Trim
            Else
                strNomCom = txtNom.Text.Trim & " " & txtPat.Text.Trim & " " & txtMat.Text.Trim
            End If
        Catch exc As Exception
            strNomCom = ""
        End Try

        'Almacena en contraseña como a cofirmada en anteriores
        If txtPsw1.Text = "" Then
            Try
                strPsw1 = txtPsw2.Text
            Catch exc As Exception
                strPsw1 = ""
            End Try
        Else
            strPsw1 = txtPsw1.Text
        End If

        'Almacena en contraseña como a actual
        If strPsw <> "" Then
            strPsw4 = strPsw3
        Else
            strPsw4 = strPsw1
        End If

        'Graba en nómina
        Try
            strEmp = "UPDATE NomEmp SET " & _
                        "NomEmp_Psw = @Psw " & _
                       "WHERE NomEmp_Cve = @Cve"
            dapEmp.UpdateCommand = New SqlClient.SqlCommand(strEmp, cnnBDNom)

            'Actualiza datos
            strDatos = strEmp
            Actualiza_datos()

            'Registra seguridad
            strTipo = "M"
            strActividad = "Modificación: Contraseña Empleado " & txtEmp.Text.Trim & ", " & strNomCom.Trim
            Registra_seguridad()
            Beep()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEmp.Dispose()
        End Try

        ' The form is reset whether or not the update succeeded.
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
    ''' Runs the statement in strDatos with strPsw4 and the trimmed key as parameters; a blank
    ''' password is written as DBNull. Errors are rethrown so Proceso_grabar can report them, and
    ''' Finally still closes the connection.
    ''' </summary>
    Private Sub Actualiza_datos()
        'Actualiza el registro en nómina
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDNom)
            cmdDatos.Parameters.AddWithValue("@Psw", PreparaStr(strPsw4))
            cmdDatos.Parameters.AddWithValue("@Cve", PreparaStr(txtEmp.Text.Trim))
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            Throw
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    Private Sub Proceso_CargarImagenes()
        'Limpia imágenes de empleados
        cmbEmpImg.Items.Clear()
        Try
            'Carga imágenes de empleados
            strImg = modPathEmpleados & "\*.jpg"
            strImg = Dir(strImg)
            If Len(strImg) <> 0 Then
                cmbEmpImg.Items.Add(strImg)

                Do
                    strImg = Dir()
                    If strImg = "" Then Exit Do
                    cmbEmpImg.Items.Add(strImg)
                Loop Until strImg = ""
            End If

            '4.- Borra la primer imagen del combo
            cmbEmpImg.Text = ""
        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills the message table at indexes 0 to 7; MsgErr(10) declares 11 slots, so the remaining
    ''' slots stay empty.
    ''' </summary>
    Private Sub Msg_Error()
        'Ok ## Verificado 08/04/2004 12:29 p.m.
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
        Return True
    End Function

    ''' <summary>
    ''' Image.FromFile keeps its file open until the image is disposed, so the previous image is
    ''' disposed before the next one is loaded. Errors such as no selection or a missing file are
    ''' ignored.
    ''' </summary>
    Private Sub Exhibe_Imagen()
        Try
            'Libera la referencia a la imagen ya que esta cargada y se va 
            'a escribir en la misma.
            If Not IsNothing(imgImagen) Then
                picEmp.Hide()
                imgImagen.Dispose()
            End If
            imgImagen = System.Drawing.Image.FromFile(modPathEmpleados & cmbEmpImg.SelectedItem)
            picEmp.Image = imgImagen
            picEmp.Show()
        Catch exc As Exception
        End Try
    End Sub

    Private Sub Dispose_Imagen()
        Try
            'Libera la referencia a la imagen ya que esta cargada y se va 
            'a escribir en la misma.
            If Not IsNothing(imgImagen) Then
                picEmp.Hide()
                imgImagen.Dispose()
            End If
        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns the trimmed text, or DBNull for blank input. For example, "  07 " becomes "07", and
    ''' "   " becomes DBNull.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As Object
        'Entrada: Cadena a evaluar
        'Salida : Valor del parámetro para su consulta, inserción o actualización en la base de datos
        'Objetivo: Si la entrada está vacía devuelve DBNull, si no la cadena
        '          sin espacios en blanco al incio y final.

        If strValor.Trim = "" Then
            Return DBNull.Value
        End If

        Return strValor.Trim

    End Function

    Private Sub Exhibe_mensaje()
        ' Case 1 stores the Yes/No answer in Respuesta for the caller to test; case 2 only informs
        ' the user. Other values show nothing.
        Select Case intMensaje
            'Borrado de registro

            Case 1

                'Ok
                'Verificado 08/04/2004: 12:15 pm

                Respuesta = MessageBox.Show("Desea borrar el registro?", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

            Case 2

                'Ok
                'Verificado 08/04/2004: 12:16 pm

                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub

    Private Sub Carga_controles()
    End Sub

    Private Sub Autoriza_Opciones()
    End Sub
    Private Sub Autoriza_opcion()
    End Sub

    ''' <summary>
    ''' ChDir changes the process-wide current directory. The file is opened for random access with
    ''' a record length equal to the two-character record, and strTipDat is written as record 1
    ''' before closing.
    ''' </summary>
    Private Sub Grabar_IntSel()
        ChDir(strPathDocs)
        FileOpen(1, strTip2, OpenMode.Random, , , Len(RegCarpeta))
        RegCarpeta.Linea = strTipDat
        FilePut(1, RegCarpeta, 1)
        FileClose(1)
    End Sub

    ''' <summary>
    ''' The toolbar save button follows the same path as btnGrabar and is enabled only after the
    ''' confirmation matches.
    ''' </summary>
    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            Proceso_grabar()
        Catch exc As Exception
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Starts over by clearing the form without writing anything.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Try
            Proceso_cancelar()
        Catch exc As Exception
        End Try
    End Sub
End Class
