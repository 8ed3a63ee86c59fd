Imports System.Data.SqlClient
Public Class frmEys_Autorizar
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Dim claExhibeLogo As New claseExhibeLogo

    'Variables a utilizar
    Dim cnnBDSEG As New SqlConnection
    'Variables para el Manejo de datos (SEG.MDF)
    Dim dapUsuarios As New SqlDataAdapter, dasUsuarios As New DataSet

    Dim strUsuarios As String
    Dim strDatos As String
    ''' <summary>
    ''' Command and reader shared by the read and update methods; each method builds a new command
    ''' on cnnBDSEG, then disposes it and closes the connection in its Finally block.
    ''' </summary>
    Dim cmdDatos As New SqlCommand, darTemp As SqlDataReader
    Dim strNombre As String
    Dim strPassword As String
    Dim strAutorizaciones As String
    Dim strAnos As String
    Dim strVectorAnos As String
    Dim dapAnos As New SqlDataAdapter

    'Variables a utilizar
    Dim intI As Integer
    Dim intJ As Integer
    Dim intMensaje As Integer
    'Manejo de errores
    Dim MsgErr(10) As String
    Dim bolError As Boolean
    ''' <summary>
    ''' Set by Leer_usuario from whether a name was read, and checked by btnAceptar_Click before it
    ''' compares the password.
    ''' </summary>
    Dim bolExisteUsuario As Boolean
    Dim strTemporal As String
    Dim strClaveUsuario As String

    'Cve de usuario
    Dim strClaveUsuarioAcceso As String
    Dim strOpciones As String
    ''' <summary>
    ''' Options string read from SegOpciones; btnAceptar_Click takes its 26th character as the
    ''' authorization level.
    ''' </summary>
    Dim strVectorOpciones As String

#End Region 'Windows Form Designer generated code

    ''' <summary>
    ''' Resets the main-menu flag and the attempt counter and loads the error texts, then sizes and
    ''' centers the form before loading the logo and icon.
    ''' </summary>
    Private Sub frmEys_Autorizar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        modPassword = False  'Inicializa bandera bera de activción de menú principal
        Msg_Error() 'Asigna mensajes de error
        intI = 0
        Dim claResizeForm As New claseResizeForm
        claResizeForm.ResizeForm(Me, mWidht, mHeight)
        Call CenterToScreen()
        Dim claLogoSierra As New claseLogoSierra
        claLogoSierra.clase_ExhibeLogo()    'Llamada para obtener información del Logo.
        ' Logo and icon are set in separate Try blocks so a failure on one still lets the other
        ' load; errors are ignored and the form opens without them.
        Try
            PicLogo.Image = claLogoSierra.clase_picLogo1c    'Asigna información de Logo.
        Catch ex As Exception
        End Try
        Try
            Me.Icon = claLogoSierra.clase_icon   'Asigna información de Icono.
        Catch ex As Exception
        End Try
        txtPassword.Focus()
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        If Not ValidaCampos() Then
            Exit Sub
        End If
        Leer_usuario()  'Lee información en la tabla de usuarios
        ' mAut and mCveAut are cleared before any check, so every path that does not reach a
        ' password match leaves them at 0 and empty.
        mAut = 0   'No tiene ni siquiera acceso
        mCveAut = ""
        If bolExisteUsuario Then
            ' Compares the typed text, untrimmed, against the trimmed stored password, so case and
            ' trailing spaces in the box matter.
            If txtPassword.Text = strPassword Then
                Leer_Opciones() 'Lee autorizacines "Acceso de Opciones de Entradas y Salidas si o no"
                mCveAut = txtUsuario.Text
                ' Mid is 1-based, so this takes character 26; if no options row was found, the
                ' default vector of zeros yields "0".
                mAut = Mid(strVectorOpciones, 26, 1)
                ' The form closes on every branch, so callers read mAut and mCveAut after it
                ' closes.
                Me.Close()
            Else
                Call Beep()
                MessageBox.Show("Contraseña inválida.", "NO autorizado.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            End If
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Runs whatever SQL text is in strDatos as a non-query on the security database; errors are
    ''' shown in a message box, not rethrown.
    ''' </summary>
    Private Sub Actualiza_Datos()
        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDSEG)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDSEG.Close()
            cnnBDSEG.Dispose()
        End Try
    End Sub

    Private Sub Leer_usuario()
        'Lee información del usuario asignado.
        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            strUsuarios = "SELECT * FROM SegUsuarios WHERE SegUsuarios_ClaveUsuario = @ClaveUsuario"
            cmdDatos = New SqlCommand(strUsuarios, cnnBDSEG)
            ' The key is trimmed and sent as a parameter rather than built into the SQL text; a
            ' blank key is sent as DBNull.
            cmdDatos.Parameters.AddWithValue("@ClaveUsuario", PreparaParametro(txtUsuario.Text.ToString))
            darTemp = cmdDatos.ExecuteReader()
            If darTemp.HasRows Then
                If darTemp.Read Then
                    ' Columns are read by ordinal: 2 as name, 4 as password, 6 as authorizations;
                    ' a NULL in any of them throws and is reported by the Catch.
                    strNombre = darTemp.GetString(2).Trim
                    strPassword = darTemp.GetString(4).Trim
                    strAutorizaciones = darTemp.GetString(6)
                    'Versión resumida
                    strClaveUsuario = txtUsuario.Text 'No tiene cero a la izquierda, como + 10, + 15.
                    strClaveUsuarioAcceso = txtUsuario.Text
                Else
                    MessageBox.Show("Error al leer registro: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                MessageBox.Show("No existe el usuaro: " & txtUsuario.Text, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            ' Null-conditional because the reader is not created if opening the connection or
            ' running the query fails.
            darTemp?.Close()
            cnnBDSEG.Close()
            cnnBDSEG.Dispose()
        End Try
        ' Existence rests only on strNombre being non-empty after the read, so a row whose name is
        ' blank counts as no user.
        If strNombre = "" Then
            bolExisteUsuario = False
        Else
            bolExisteUsuario = True
        End If
    End Sub

    ''' <summary>
    ''' Accepts only text IsNumeric accepts: "15" passes, while "" or "abc" fails and shows
    ''' MsgErr(2) beside the field; success clears that error.
    ''' </summary>
    Private Function ValidaCampos() As Boolean
        'Revisa si se capturó el usuario.
        If Not IsNumeric(txtUsuario.Text) Then
            Call Beep()
            ErrorProv.SetError(txtUsuario, MsgErr(2))
            Return False
        End If
        ErrorProv.SetError(txtUsuario, "")
        Return True
    End Function

    ''' <summary>
    ''' Counts failed passwords from the count reset in Load: the first and second failures show
    ''' message 2 and clear the password box, and the third shows message 1 and clears modPassword.
    ''' </summary>
    Private Sub Numero_Intentos()
        intI += 1
        If intI = 3 Then
            intMensaje = 1
            Exhibe_mensaje()
            modPassword = False   'False
        Else
            intMensaje = 2
            Exhibe_mensaje()
            txtPassword.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Builds a SQL literal: blank text gives NULL unquoted; otherwise single quotes are doubled
    ''' and the trimmed text is wrapped, so a'b becomes 'a''b'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        'Prepara cadena para ser enviada a la BD
        If strValor.Trim = "" Then 'Condición
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function

    ''' <summary>
    ''' Parameter form of PreparaStr: blank gives DBNull.Value, otherwise the trimmed text, so " 15
    ''' " becomes "15".
    ''' </summary>
    Private Function PreparaParametro(ByVal strValor As String) As Object
        'Prepara valor para ser enviado a la BD como parámetro
        If strValor.Trim = "" Then
            Return DBNull.Value
        End If
        Return strValor.Trim
    End Function

    ''' <summary>
    ''' Only slots 0 to 4 of the eleven are filled; the rest stay Nothing.
    ''' </summary>
    Private Sub Msg_Error()
        'Carga de mensajes.
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
    End Sub

    ''' <summary>
    ''' Shows the warning for intMensaje 1, 2 or 3; any other value shows nothing.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        'Case 1       End Form
        'Case 2       Limpia campo  clave de acceso
        'Case 3       Acceso no autorizado.
        Select Case intMensaje
            Case 1
                MessageBox.Show("Clave de acceso inválida, 3 intentos ", "Acceso no autorizado!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("Clave de acceso inválida ", "Clave de acceso!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Case 3
                MessageBox.Show("Sistema no autorizado ", "Acceso no autorizado!", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Select
    End Sub

    ''' <summary>
    ''' Fills strVectorOpciones with 100 zeros first, so a missing row or a failed query still
    ''' leaves a vector long enough for the read at character 26; it then looks up the row for this
    ''' user and system.
    ''' </summary>
    Private Sub Leer_Opciones()
        'Lee información del usuario asignado.
        strVectorOpciones = StrDup(100, "0")
        Try
            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()
            strOpciones = "SELECT * FROM SegOpciones WHERE SegOpciones_ClaveUsuarioSistema = @ClaveUsuarioSistema"
            cmdDatos = New SqlCommand(strOpciones, cnnBDSEG)
            ' The key is the user key with modSistema appended, so user 15 gives "15" followed by
            ' modSistema's text.
            cmdDatos.Parameters.AddWithValue("@ClaveUsuarioSistema", PreparaParametro(txtUsuario.Text.ToString & modSistema))
            darTemp = cmdDatos.ExecuteReader()
            If darTemp.HasRows Then
                If darTemp.Read Then
                    ' Overwrites strNombre, which Leer_usuario already used for the existence
                    ' check.
                    strNombre = darTemp.GetString(1).Trim
                    strVectorOpciones = darTemp.GetString(2)
                Else
                    MessageBox.Show("Error al leer registro: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            darTemp.Close()
            cnnBDSEG.Close()
            cnnBDSEG.Dispose()
        End Try
    End Sub

End Class
