Imports System.Data.SqlClient

''' <summary>
''' Altas > Empleados > Empleados: adds, changes and deletes an employee of NomEmp (number, name,
''' surnames, image, position, department and group). The password is frmEys_AltPsw's job.
''' </summary>
Public Class frmEys_AltaEmpleados

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' cnnBDNom serves both the employee and the catalog lookups; cmdEmp/darEmp and cmdCat/darCat
    ''' keep the two apart, but each lookup opens and closes the one connection in turn.
    ''' </summary>
    Private cnnBDNom As SqlClient.SqlConnection = New SqlClient.SqlConnection
    Private cmdEmp As SqlClient.SqlCommand = New SqlClient.SqlCommand
    Private darEmp As SqlClient.SqlDataReader
    Private strEmp As String
    Private cmdCat As SqlClient.SqlCommand = New SqlClient.SqlCommand
    Private darCat As SqlClient.SqlDataReader

    'Imagen del empleado
    Dim imgImagen As System.Drawing.Image

    ''' <summary>
    ''' bolExisteEmp decides UPDATE versus INSERT in Proceso_grabar and whether Borrar stays
    ''' enabled.
    ''' </summary>
    Dim bolExisteEmp As Boolean
    Dim intMensaje As Integer
    Dim Respuesta
    Dim MsgErr(10) As String 'Arreglo de mensajes de error
    Dim strImg As String
    Dim strNomCom As String
    ''' <summary>
    ''' While this is True, txtEmp_TextChanged ignores changes, so clearing the fields cannot start
    ''' an employee lookup.
    ''' </summary>
    Dim bLoad As Boolean = True

    Private Sub frmEys_AltaEmpleados_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Inicializar vector de mensajes
        Msg_Error()

        ' Inicializar_camposTxt sets txtEmp.Text, which raises TextChanged; bLoad brackets the
        ' call so the handler does nothing.
        bLoad = True
        Inicializar_camposTxt()
        bLoad = False
        ' The picture list is built once, at load; files added later appear only when the form is
        ' opened again.
        Proceso_CargarImagenes()

        ActivarInactivar_campos(False)
        txtEmp.Enabled = True

        Dim claResizeForm As claseResizeForm = New claseResizeForm
        claResizeForm.ResizeForm(Me, mWidht, mHeight)
        Me.CenterToScreen()

        Dim claLogoSierra As claseLogoSierra = New claseLogoSierra
        claLogoSierra.clase_ExhibeLogo()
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

    Private Sub frmEys_AltaEmpleados_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Releases the picture so its file is no longer held open after the form closes.
        Dispose_Imagen()
    End Sub

    Private Sub txtEmp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmp.TextChanged
        If bLoad Then Exit Sub
        ' The lookup starts by itself once the key reaches MaxLength, without Enter.
        ' txtEmp_KeyDown's padding to 5 digits sets the text, which raises this event again; with
        ' a MaxLength of 5, Enter on "42" yields "00042" and then the lookup.
        If Len(txtEmp.Text) = txtEmp.MaxLength Then
            'Si existe el empleado se modifica o se borra; si no, se da de alta
            Leer_Emp()

            'Activa-desactiva controles
            txtEmp.Enabled = False
            ActivarInactivar_campos(True)
            BorrarToolStripButton.Enabled = bolExisteEmp
            txtNom.Focus()
        End If
    End Sub

    Private Sub txtEmp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmp.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' An empty key keeps the focus in place instead of being padded to "00000".
            If Len(txtEmp.Text) = 0 Then
                txtEmp.Focus()
            Else
                txtEmp.Text = StrDup(5 - Len(txtEmp.Text), "0") & txtEmp.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' One handler filters all four numeric boxes: Enter, Tab and Escape characters, and anything
    ''' other than digits or control characters, are swallowed.
    ''' </summary>
    Private Sub txtNum_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEmp.KeyPress, txtPue.KeyPress, txtDep.KeyPress, txtGpo.KeyPress
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtNombre_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNom.KeyDown, txtPat.KeyDown, txtMat.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' SelectNextControl moves forward in tab order, skipping controls that cannot take
            ' focus and wrapping past the end.
            Me.SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    Private Sub txtCat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPue.KeyDown, txtDep.KeyDown, txtGpo.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' sender is Object, so Text is reached late-bound. A key is padded to 3 digits, so "5"
            ' becomes "005"; an empty one is left for Valida_Cat to reject.
            If Len(sender.Text) <> 0 Then
                sender.Text = StrDup(3 - Len(sender.Text), "0") & sender.Text
            End If
            ' Focus moves on only when the key exists in its catalog; otherwise Valida_Cat keeps
            ' it in the field.
            If Valida_Cat(sender) Then
                Me.SelectNextControl(sender, True, True, True, True)
            End If
        End If
    End Sub

    Private Sub txtCampos_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNom.KeyUp, txtPat.KeyUp, txtMat.KeyUp, txtPue.KeyUp, txtDep.KeyUp, txtGpo.KeyUp
        ' Escape in any data field drops all edits and returns to the employee number.
        If e.KeyCode = Keys.Escape Then
            Proceso_cancelar()
        End If
    End Sub

    Private Sub cmbEmpImg_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEmpImg.SelectedIndexChanged
        Exhibe_Imagen()
    End Sub

    Private Sub Leer_Emp()
        Try
            ' For a new employee the fields stay as Proceso_cancelar or the load left them,
            ' cleared.
            bolExisteEmp = False
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strEmp = "SELECT * " & _
                     "FROM NomEmp " & _
                     "WHERE NomEmp_Cve = @Cve"
            cmdEmp = New SqlClient.SqlCommand(strEmp, cnnBDNom)
            ' PreparaStr trims the key, turning a blank one into DBNull.
            cmdEmp.Parameters.AddWithValue("@Cve", PreparaStr(txtEmp.Text))
            darEmp = cmdEmp.ExecuteReader

            'Verifica si existe el empleado
            If darEmp.Read Then
                ' Columns are read by position in SELECT *: 3, 4 and 5 are the name and surnames,
                ' 12 the image file, and 17, 18 and 19 the position, department and group.
                txtNom.Text = darEmp(3).ToString.Trim
                txtPat.Text = darEmp(4).ToString.Trim
                txtMat.Text = darEmp(5).ToString.Trim
                ' When this name is in the list, the selection change loads the picture through
                ' cmbEmpImg_SelectedIndexChanged.
                cmbEmpImg.SelectedItem = darEmp(12).ToString.Trim
                txtPue.Text = darEmp(17).ToString.Trim
                txtDep.Text = darEmp(18).ToString.Trim
                txtGpo.Text = darEmp(19).ToString.Trim

                'Indica que existe el empleado
                bolExisteEmp = True
            End If
            darEmp.Close()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdEmp.Dispose()
            cnnBDNom.Close()
        End Try

        'Descripciones del puesto, departamento y grupo
        If bolExisteEmp Then
            ' Catalog descriptions are read only after the employee reader is closed, since each
            ' Leer_Cat reopens the same connection.
            Leer_Cat("NomPue", txtPue, lblPue)
            Leer_Cat("NomDep", txtDep, lblDep)
            Leer_Cat("NomGpo", txtGpo, lblGpo)
        End If
    End Sub

    'Lee la clave en su catálogo (NomPue, NomDep o NomGpo) y exhibe su descripción
    Private Function Leer_Cat(ByVal strTabla As String, ByVal txtCve As TextBox, ByVal lblDes As Label) As Boolean
        lblDes.Text = ""
        ' Returns False both when the key is not in the catalog and when the query fails.
        Leer_Cat = False
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdCat = New SqlClient.SqlCommand("SELECT * FROM " & strTabla & " WHERE " & strTabla & "_Cve = @Cve", cnnBDNom)
            cmdCat.Parameters.AddWithValue("@Cve", PreparaStr(txtCve.Text))
            darCat = cmdCat.ExecuteReader
            If darCat.Read Then
                lblDes.Text = darCat(1).ToString.Trim
                Leer_Cat = True
            End If
            darCat.Close()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdCat.Dispose()
            cnnBDNom.Close()
        End Try
    End Function

    'Valida el puesto, el departamento o el grupo contra su catálogo
    Private Function Valida_Cat(ByVal txtCve As TextBox) As Boolean
        ' txtPue, txtDep and txtGpo map to index 0, 1 and 2, which picks the label, table and
        ' message: txtDep gives lblDep, NomDep and MsgErr(7), "No existe el departamento". Any
        ' other box gives -1 and fails the indexing.
        Dim intCat As Integer = Array.IndexOf(New TextBox() {txtPue, txtDep, txtGpo}, txtCve)
        Dim lblDes As Label = New Label() {lblPue, lblDep, lblGpo}(intCat)
        ' A blank key is an error too, so all three catalogs are required for a save.
        If txtCve.Text.Trim = "" Then
            lblDes.Text = ""
            ErrorProv.SetError(txtCve, MsgErr(0))
        ElseIf Leer_Cat(New String() {"NomPue", "NomDep", "NomGpo"}(intCat), txtCve, lblDes) Then
            ErrorProv.SetError(txtCve, "")
            Return True
        Else
            ErrorProv.SetError(txtCve, MsgErr(6 + intCat))
        End If
        Beep()
        txtCve.Focus()
        Return False
    End Function

    'Relacionado: tiene entradas y salidas (NomEys) o huellas (NomFgr)
    Private Function Empleado_relacionado() As Boolean
        ' Starts True so that a failed count blocks the delete.
        Empleado_relacionado = True
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            ' The two counts are summed into one number; NomEys is matched on the key text and
            ' NomFgr on its integer value, so "00042" is matched against 42.
            strEmp = "SELECT (SELECT COUNT(*) FROM NomEys WHERE NomEys_Num = @Cve) + " & _
                            "(SELECT COUNT(*) FROM NomFgr WHERE NomFgr_Num = @Num)"
            cmdEmp = New SqlClient.SqlCommand(strEmp, cnnBDNom)
            cmdEmp.Parameters.AddWithValue("@Cve", txtEmp.Text.Trim)
            ' CInt needs a numeric key; txtNum_KeyPress lets only digits and control characters
            ' into txtEmp.
            cmdEmp.Parameters.AddWithValue("@Num", CInt(txtEmp.Text))
            Empleado_relacionado = CInt(cmdEmp.ExecuteScalar) > 0
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdEmp.Dispose()
            cnnBDNom.Close()
        End Try
    End Function

    Private Sub Inicializar_camposTxt()
        txtEmp.Text = ""
        txtNom.Text = ""
        txtPat.Text = ""
        txtMat.Text = ""

        ' The old picture is disposed before the PictureBox is cleared, freeing its file.
        Dispose_Imagen()
        picEmp.Image = Nothing
        cmbEmpImg.SelectedItem = Nothing

        txtPue.Text = ""
        lblPue.Text = ""
        txtDep.Text = ""
        lblDep.Text = ""
        txtGpo.Text = ""
        lblGpo.Text = ""

        'Inicializa error provider
        ErrorProv.SetError(txtNom, "")
        ErrorProv.SetError(txtPue, "")
        ErrorProv.SetError(txtDep, "")
        ErrorProv.SetError(txtGpo, "")
    End Sub

    ''' <summary>
    ''' Borrar is enabled with the rest; txtEmp_TextChanged then limits it to existing employees.
    ''' </summary>
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtNom.Enabled = bolValor
        txtPat.Enabled = bolValor
        txtMat.Enabled = bolValor
        cmbEmpImg.Enabled = bolValor
        txtPue.Enabled = bolValor
        txtDep.Enabled = bolValor
        txtGpo.Enabled = bolValor
        GuardarToolStripButton.Enabled = bolValor
        BorrarToolStripButton.Enabled = bolValor
    End Sub

    Private Sub Nombre_completo()
        'Para generar nombre completo
        If Mid(modVecEys, 1, 1) = "1" Then
            strNomCom = txtPat.Text.Trim & " " & txtMat.Text.Trim & " " & txtNom.Text.Trim
        Else
            strNomCom = txtNom.Text.Trim & " " & txtPat.Text.Trim & " " & txtMat.Text.Trim
        End If
    End Sub

    Private Sub Proceso_grabar()
        'Valida los datos
        If txtNom.Text.Trim = "" Then
            Beep()
            ErrorProv.SetError(txtNom, MsgErr(0))
            txtNom.Focus()
            Exit Sub
        End If
        ErrorProv.SetError(txtNom, "")
        ' AndAlso stops at the first invalid catalog key, which keeps the focus and the error
        ' mark.
        If Not (Valida_Cat(txtPue) AndAlso Valida_Cat(txtDep) AndAlso Valida_Cat(txtGpo)) Then
            Exit Sub
        End If
        ' strNomCom is built only for the log text; NomEmp stores the parts.
        Nombre_completo()

        'Graba en nómina
        Try
            If bolExisteEmp Then
                strEmp = "UPDATE NomEmp SET " & _
                            "NomEmp_Nom = @Nom, NomEmp_Pat = @Pat, NomEmp_Mat = @Mat, NomEmp_Img = @Img, " & _
                            "NomEmp_Pue = @Pue, NomEmp_Dep = @Dep, NomEmp_Gpo = @Gpo " & _
                           "WHERE NomEmp_Cve = @Cve"
                strTipo = "M"
                strActividad = "Modificación: Empleado " & txtEmp.Text.Trim & ", " & strNomCom
            Else
                strEmp = "INSERT INTO NomEmp (NomEmp_Cve, NomEmp_Nom, NomEmp_Pat, NomEmp_Mat, NomEmp_Img, " & _
                            "NomEmp_Pue, NomEmp_Dep, NomEmp_Gpo) " & _
                         "VALUES (@Cve, @Nom, @Pat, @Mat, @Img, @Pue, @Dep, @Gpo)"
                strTipo = "A"
                strActividad = "Alta: Empleado " & txtEmp.Text.Trim & ", " & strNomCom
            End If
            ' Actualiza_datos has no Catch, so a failed write jumps to the Catch here and
            ' Registra_seguridad is skipped.
            Actualiza_datos()

            'Registra seguridad
            Registra_seguridad()
            Beep()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Runs after success or failure alike, so the form returns to an empty employee number
        ' either way.
        Proceso_cancelar()
    End Sub

    Private Sub Proceso_borrar()
        'Un empleado con entradas y salidas o con huellas no se borra
        If Empleado_relacionado() Then
            intMensaje = 2
            Exhibe_mensaje()
            Exit Sub
        End If

        intMensaje = 1
        Exhibe_mensaje()
        ' Respuesta holds the Yes/No answer from Exhibe_mensaje case 1.
        If Respuesta <> DialogResult.Yes Then Exit Sub

        Nombre_completo()
        Try
            strEmp = "DELETE FROM NomEmp WHERE NomEmp_Cve = @Cve"
            ' Actualiza_datos adds all eight parameters; this DELETE uses only @Cve.
            Actualiza_datos()

            'Registra seguridad
            strTipo = "B"
            strActividad = "Baja: Empleado " & txtEmp.Text.Trim & ", " & strNomCom
            Registra_seguridad()
            Beep()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Proceso_cancelar()
    End Sub

    Private Sub Proceso_cancelar()
        Inicializar_camposTxt()
        ' Only the employee number stays editable until the next lookup.
        ActivarInactivar_campos(False)
        txtEmp.Enabled = True
        txtEmp.Focus()
    End Sub

    Private Sub Actualiza_datos()
        'Actualiza el registro en nómina
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdEmp = New SqlClient.SqlCommand(strEmp, cnnBDNom)
            ' Every field goes through PreparaStr, so blank optional fields such as the second
            ' surname are written as NULL.
            cmdEmp.Parameters.AddWithValue("@Cve", PreparaStr(txtEmp.Text))
            cmdEmp.Parameters.AddWithValue("@Nom", PreparaStr(txtNom.Text))
            cmdEmp.Parameters.AddWithValue("@Pat", PreparaStr(txtPat.Text))
            cmdEmp.Parameters.AddWithValue("@Mat", PreparaStr(txtMat.Text))
            cmdEmp.Parameters.AddWithValue("@Img", PreparaStr(cmbEmpImg.Text))
            cmdEmp.Parameters.AddWithValue("@Pue", PreparaStr(txtPue.Text))
            cmdEmp.Parameters.AddWithValue("@Dep", PreparaStr(txtDep.Text))
            cmdEmp.Parameters.AddWithValue("@Gpo", PreparaStr(txtGpo.Text))
            cmdEmp.ExecuteNonQuery()
        Finally
            cmdEmp.Dispose()
            cnnBDNom.Close()
        End Try
    End Sub

    Private Sub Proceso_CargarImagenes()
        'Limpia imágenes de empleados
        cmbEmpImg.Items.Clear()
        Try
            'Carga imágenes de empleados
            strImg = modPathEmpleados & "\*.jpg"
            ' Dir returns bare file names, one per call, and "" after the last; the list holds
            ' names without the folder.
            strImg = Dir(strImg)
            Do Until strImg = ""
                cmbEmpImg.Items.Add(strImg)
                strImg = Dir()
            Loop
        Catch exc As Exception
        End Try
    End Sub

    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(6) = "No existe el puesto"
        MsgErr(7) = "No existe el departamento"
        MsgErr(8) = "No existe el grupo"
    End Sub

    Private Sub Exhibe_Imagen()
        Try
            'Libera la referencia a la imagen ya que esta cargada y se va 
            'a escribir en la misma.
            Dispose_Imagen()
            ' The file name is joined to modPathEmpleados with no separator added, so that path
            ' must end in one.
            imgImagen = System.Drawing.Image.FromFile(modPathEmpleados & cmbEmpImg.SelectedItem)
            picEmp.Image = imgImagen
            picEmp.Show()
        Catch exc As Exception
        End Try
    End Sub

    Private Sub Dispose_Imagen()
        Try
            If Not IsNothing(imgImagen) Then
                ' The PictureBox is hidden while the image is freed; Exhibe_Imagen shows it again
                ' after loading the next one.
                picEmp.Hide()
                imgImagen.Dispose()
                imgImagen = Nothing
            End If
        Catch exc As Exception
        End Try
    End Sub

    Private Function PreparaStr(ByVal strValor As String) As Object
        'Si la entrada está vacía devuelve DBNull, si no la cadena sin espacios al inicio y final.
        If strValor.Trim = "" Then
            ' Blank or whitespace-only input becomes DBNull; for example, an empty txtMat stores
            ' NULL in NomEmp_Mat.
            Return DBNull.Value
        End If

        Return strValor.Trim

    End Function

    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            'Borrado de registro
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Select
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        ' Any exception from saving is swallowed here, and the cursor is always reset.
        Try
            Proceso_grabar()
        Catch exc As Exception
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub BorrarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarToolStripButton.Click
        ' Deletion errors not handled inside Proceso_borrar are swallowed silently.
        Try
            Proceso_borrar()
        Catch exc As Exception
        End Try
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Try
            Proceso_cancelar()
        Catch exc As Exception
        End Try
    End Sub
End Class
