Imports System.Data.SqlClient
''' <summary>
''' Acceso: the login the menu shows at the start. The user number and password are checked
''' against SegUsuarios; a right one sets modPassword and the user globals, three wrong tries
''' close the form with modPassword False.
''' </summary>
Public Class frmEys_Acceso

    'Variables a utilizar
    Dim cnnBDSEG As New SqlConnection
    ''' <summary>
    ''' cmdDatos and darTemp are shared by Leer_usuario and Leer_Opciones; each method replaces
    ''' cmdDatos and disposes it in its own Finally.
    ''' </summary>
    Dim cmdDatos As New SqlCommand, darTemp As SqlDataReader
    Dim strUsuarios As String
    Dim strOpciones As String
    Dim strNombre As String
    Dim strPassword As String
    Dim strClaveUsuario As String
    Dim strVectorOpciones As String

    'Manejo de errores
    Dim intI As Integer
    Dim intMensaje As Integer
    ''' <summary>
    ''' Eleven slots, 0 through 10; Msg_Error fills only 0 to 2.
    ''' </summary>
    Dim MsgErr(10) As String
    Dim bolExisteUsuario As Boolean

    Private Sub frmEys_Acceso_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cleared first so that any close other than a successful login, including btnSalir or the
        ' window's close box, leaves modPassword False for the caller.
        modPassword = False  'Inicializa bandera de activación de menú principal
        Msg_Error() 'Asigna mensajes de error
        ' intI counts failed tries for this form instance; Numero_Intentos and btnAceptar_Click
        ' close the form on the third.
        intI = 0
        Me.CenterToScreen()
        Dim claLogoSierra As New claseLogoSierra
        claLogoSierra.clase_ExhibeLogo()
        Try
            PicLogo.Image = claLogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = claLogoSierra.clase_icon
        Catch ex As Exception
        End Try
        txtUsuario.Focus()
    End Sub

    Private Sub txtPassword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPassword.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter in the password box runs the same validation and lookup as the button.
            btnAceptar.PerformClick()
        End If
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        ' A non-numeric user key is rejected before any query and does not count as a failed try.
        If Not ValidaCampos() Then
            Exit Sub
        End If
        Leer_usuario()  'Lee información en la tabla de usuarios
        ' bolExisteUsuario is needed because an unknown user leaves strPassword as "", which an
        ' empty password box would otherwise match.
        If bolExisteUsuario AndAlso txtPassword.Text = strPassword Then
            ' Leer_Opciones reads strClaveUsuario, which Leer_usuario set, so it must run after
            ' that lookup and before the globals are copied.
            Leer_Opciones() 'Opciones del usuario en este sistema
            modClaveUsuarioAcceso = strClaveUsuario
            modNombreUsuarioAcceso = strNombre
            modClaveUsuario = strClaveUsuario
            modNombreUsuario = strNombre
            modOpciones = strVectorOpciones
            modPassword = True
            Me.Close()
        Else
            Call Beep()
            Numero_Intentos()
            If intI = 3 Then
                Me.Close()
            End If
        End If
    End Sub

    Private Sub Leer_usuario()
        'Lee información del usuario asignado.
        strNombre = ""
        strPassword = ""
        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            strUsuarios = "SELECT * FROM SegUsuarios WHERE SegUsuarios_ClaveUsuario = @ClaveUsuario"
            cmdDatos = New SqlCommand(strUsuarios, cnnBDSEG)
            cmdDatos.Parameters.AddWithValue("@ClaveUsuario", txtUsuario.Text.Trim)
            darTemp = cmdDatos.ExecuteReader()
            If darTemp.Read Then
                ' SELECT * is read by position: ordinal 4 is the password and 2 the name, so the
                ' column order of SegUsuarios must not change.
                strPassword = darTemp.GetString(4).Trim
                strNombre = darTemp.GetString(2).Trim
                strClaveUsuario = txtUsuario.Text.Trim
            End If
            darTemp.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDSEG.Close()
        End Try
        ' Existence is judged by a non-blank name: a row whose name trims to "" counts as no user,
        ' and so does a query error.
        bolExisteUsuario = (strNombre <> "")
    End Sub

    Private Sub Leer_Opciones()
        'Opciones del usuario: clave de usuario & sistema
        strVectorOpciones = StrDup(100, "0")
        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            strOpciones = "SELECT * FROM SegOpciones WHERE SegOpciones_ClaveUsuarioSistema = @ClaveUsuarioSistema"
            cmdDatos = New SqlCommand(strOpciones, cnnBDSEG)
            ' The key is the user key with modSistema appended as text: user "12" in system 1
            ' looks up "121".
            cmdDatos.Parameters.AddWithValue("@ClaveUsuarioSistema", strClaveUsuario & modSistema)
            darTemp = cmdDatos.ExecuteReader()
            If darTemp.Read Then
                strVectorOpciones = darTemp.GetString(2)
            End If
            darTemp.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDSEG.Close()
        End Try
    End Sub

    Private Function ValidaCampos() As Boolean
        'Revisa si se capturó el usuario.
        If Not IsNumeric(txtUsuario.Text) Then
            Call Beep()
            ErrorProv.SetError(txtUsuario, MsgErr(2))
            txtUsuario.Focus()
            Return False
        End If
        ErrorProv.SetError(txtUsuario, "")
        Return True
    End Function

    Private Sub Numero_Intentos()
        intI += 1
        ' The third failure shows the final message and leaves modPassword False; btnAceptar_Click
        ' then closes the form.
        If intI = 3 Then
            intMensaje = 1
            Exhibe_mensaje()
            modPassword = False
        Else
            intMensaje = 2
            Exhibe_mensaje()
            ' Only earlier tries clear the password box and return focus for another attempt.
            txtPassword.Text = ""
            txtPassword.Focus()
        End If
    End Sub

    Private Sub Msg_Error()
        'Carga de mensajes.
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
    End Sub

    Private Sub Exhibe_mensaje()
        'Case 1       End Form
        'Case 2       Limpia campo  clave de acceso
        Select Case intMensaje
            Case 1
                MessageBox.Show("Clave de acceso inválida, 3 intentos ", "Acceso no autorizado!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("Clave de acceso inválida ", "Clave de acceso!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub

    Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
        Me.Close()
    End Sub
End Class
