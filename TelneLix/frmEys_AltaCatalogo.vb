Imports System.Data.SqlClient

''' <summary>
''' Add, change and delete one row of a key-and-description catalog of BDNom (NomPue, NomDep,
''' NomGpo, NomCiu, NomLoc) by its key. Ordinal 0 is the key, 1 the description and 2, where the
''' catalog has it, a second field. Each catalog is its own form (frmEys_AltaPuestos...) that
''' inherits this one and names its table; a key that an employee still uses is not deleted.
''' </summary>
Public Class frmEys_AltaCatalogo

    ''' <summary>
    ''' One connection object is reused by every method; each method sets its connection string,
    ''' opens it and closes it in Finally, so none leaves it open.
    ''' </summary>
    Private cnnBDNom As SqlClient.SqlConnection = New SqlClient.SqlConnection
    Private cmdDatos As SqlClient.SqlCommand = New SqlClient.SqlCommand
    Private darCat As SqlClient.SqlDataReader
    Private dapCat As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
    Private dasCat As DataSet = New DataSet
    Private strDatos As String

    Private strTabla As String 'Tabla del catálogo, p.ej. NomPue
    Private strNombre As String 'Nombre del registro en la seguridad, p.ej. Puesto
    Private strRelacion As String 'Columna de NomEmp que usa la clave ("" si ninguna)
    ''' <summary>
    ''' strColumnas(0) is the description column and strColumnas(1), if given, the second field;
    ''' their count decides bolDes2.
    ''' </summary>
    Private strColumnas() As String 'Columnas después de la clave
    Private bolDes2 As Boolean 'El catálogo tiene segundo dato (ordinal 2)

    Dim bolExisteRegistro As Boolean
    Dim intMensaje As Integer
    Dim Respuesta
    Dim MsgErr(10) As String 'Arreglo de mensajes de error

    ''' <summary>
    ''' Subclasses pass the table, the name used in log text, the NomEmp column that refers to the
    ''' key ("" for none) and one or two column names. For frmEys_AltaCiudades these are table
    ''' NomCiu, key column NomCiu_Cve, and columns NomCiu_Nom and NomCiu_Edo. These names go into
    ''' SQL text, not parameters, so they must be valid identifiers.
    ''' </summary>
    Protected Sub New(ByVal strTab As String, ByVal strNom As String, ByVal strRel As String, ByVal ParamArray strCols() As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        strTabla = strTab
        strNombre = strNom
        strRelacion = strRel
        strColumnas = strCols
        bolDes2 = strCols.Length > 1
        lblDes.Text = strNom
        lblDes2.Visible = bolDes2
        txtDes2.Visible = bolDes2
        tsCat.MappingName = strTab
        colCve.MappingName = strTab & "_Cve"
        ' At least one column name is required, since strCols(0) is read unconditionally.
        colDes.MappingName = strCols(0)
        ' A one-column catalog drops the second grid column entirely instead of showing it empty.
        If bolDes2 Then colDes2.MappingName = strCols(1) Else tsCat.GridColumnStyles.Remove(colDes2)
    End Sub

    Private Sub frmEys_AltaCatalogo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Msg_Error()
        ' Headers are copied here rather than in the constructor because a subclass sets
        ' lblDes2.Text after MyBase.New returns, as frmEys_AltaCiudades does with "Estado".
        colDes.HeaderText = lblDes.Text
        colDes2.HeaderText = lblDes2.Text
        ' The grid is filled before Proceso_cancelar puts the form into its key-entry state.
        Consultar_registros()
        Proceso_cancelar()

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
        txtCve.Focus()
    End Sub

    Private Sub txtCve_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCve.KeyDown
        ' Down acts like Enter, so either key confirms the key value.
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtCve.Text.Trim) = 0 Then
                Beep()
                ErrorProv.SetError(txtCve, MsgErr(0))
                txtCve.Focus()
                Exit Sub
            End If
            ' The key is left-padded with zeros to txtCve.MaxLength: with a MaxLength of 3, "7"
            ' becomes "007", so the same number always yields the same key text.
            txtCve.Text = StrDup(txtCve.MaxLength - Len(txtCve.Text.Trim), "0") & txtCve.Text.Trim
            ErrorProv.SetError(txtCve, "")
            Leer_registro()

            'Activa-desactiva controles
            txtCve.Enabled = False
            ActivarInactivar_campos(True)
            ' ActivarInactivar_campos has just enabled Borrar; it is turned back off when the key
            ' is new, as there is nothing to delete.
            BorrarToolStripButton.Enabled = bolExisteRegistro
            txtDes.Focus()
        End If
    End Sub

    Private Sub txtCve_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCve.KeyPress
        ' Enter, Tab and Escape characters are swallowed, as are all others except digits and
        ' control characters such as Backspace; Enter still reaches txtCve_KeyDown, which acts on
        ' the key press, not the character.
        If e.KeyChar = Chr(13) Or e.KeyChar = Chr(9) Or e.KeyChar = Chr(27) Then
            e.Handled = True
        ElseIf Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtDes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes.KeyDown, txtDes2.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            ' In a two-field catalog, Enter on the description moves to the second field; Enter on
            ' the last field saves.
            If sender Is txtDes And bolDes2 Then
                txtDes2.Focus()
            Else
                Proceso_grabar()
            End If
        End If
    End Sub

    Private Sub txtDes_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDes.KeyUp, txtDes2.KeyUp
        ' Up or Escape in either field discards the edits and returns to key entry without saving.
        If e.KeyCode = Keys.Up Or e.KeyCode = Keys.Escape Then
            Proceso_cancelar()
        End If
    End Sub

    Private Sub Leer_registro()
        bolExisteRegistro = False
        txtDes.Text = ""
        txtDes2.Text = ""
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            ' Only the key value is a parameter; the table and column names come from the
            ' constructor.
            cmdDatos = New SqlClient.SqlCommand("SELECT * FROM " & strTabla & " WHERE " & strTabla & "_Cve = @Cve", cnnBDNom)
            cmdDatos.Parameters.AddWithValue("@Cve", txtCve.Text)
            darCat = cmdDatos.ExecuteReader
            If darCat.Read Then
                ' Ordinals are positional: 1 is the description and 2 the second field, as SELECT
                ' * returns them.
                txtDes.Text = darCat(1).ToString.Trim
                If bolDes2 Then txtDes2.Text = darCat(2).ToString.Trim

                'Indica que existe el registro
                bolExisteRegistro = True
            End If
            darCat.Close()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
        End Try
    End Sub

    Private Sub Consultar_registros()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            ' Fill opens and closes the connection itself, and a fresh DataSet replaces the grid's
            ' source so deleted rows vanish.
            dapCat.SelectCommand = New SqlClient.SqlCommand("SELECT * FROM " & strTabla & " ORDER BY " & strTabla & "_Cve", cnnBDNom)
            dasCat = New DataSet
            dapCat.Fill(dasCat, strTabla)
            grdCat.DataSource = dasCat.Tables(strTabla)
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapCat.Dispose()
            cnnBDNom.Close()
        End Try
    End Sub

    Private Function Relacionado() As Boolean
        'Verifica si algún empleado usa la clave
        If strRelacion = "" Then Return False
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlClient.SqlCommand("SELECT COUNT(*) FROM NomEmp WHERE " & strRelacion & " = @Cve", cnnBDNom)
            cmdDatos.Parameters.AddWithValue("@Cve", txtCve.Text)
            Return CInt(cmdDatos.ExecuteScalar) > 0
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' If the count cannot be read, the key is treated as used, so the delete is refused.
            Return True
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
        End Try
    End Function

    Private Sub Proceso_grabar()
        If txtDes.Text.Trim = "" Then
            Beep()
            ErrorProv.SetError(txtDes, MsgErr(0))
            txtDes.Focus()
            Exit Sub
        End If
        ErrorProv.SetError(txtDes, "")

        ' bolExisteRegistro comes from the last Leer_registro, so the choice between UPDATE and
        ' INSERT reflects the row as it stood when the key was entered.
        If bolExisteRegistro Then
            strDatos = "UPDATE " & strTabla & " SET " & strColumnas(0) & " = @Des" & _
                       If(bolDes2, ", " & strColumnas(1) & " = @Des2", "") & _
                       " WHERE " & strTabla & "_Cve = @Cve"
            strTipo = "M"
            strActividad = "Modificación: "
        Else
            ' The INSERT has no column list, so the table's columns must be exactly key,
            ' description and, if bolDes2, the second field, in that order.
            strDatos = "INSERT INTO " & strTabla & " VALUES (@Cve, @Des" & If(bolDes2, ", @Des2", "") & ")"
            strTipo = "A"
            strActividad = "Alta: "
        End If
        Actualiza_datos()
    End Sub

    Private Sub Proceso_borrar()
        If Relacionado() Then
            intMensaje = 2
            Exhibe_mensaje()
            Exit Sub
        End If
        intMensaje = 1
        Exhibe_mensaje()
        ' Respuesta is set by Exhibe_mensaje case 1; any answer but Yes cancels.
        If Respuesta <> DialogResult.Yes Then Exit Sub

        strDatos = "DELETE FROM " & strTabla & " WHERE " & strTabla & "_Cve = @Cve"
        strTipo = "B"
        strActividad = "Baja: "
        Actualiza_datos()
    End Sub

    Private Sub Proceso_cancelar()
        txtCve.Text = ""
        txtDes.Text = ""
        txtDes2.Text = ""
        ErrorProv.SetError(txtCve, "")
        ErrorProv.SetError(txtDes, "")
        ' The description fields stay locked until a new key is confirmed.
        ActivarInactivar_campos(False)
        txtCve.Enabled = True
        txtCve.Focus()
    End Sub

    ''' <summary>
    ''' Borrar is enabled along with the rest; txtCve_KeyDown narrows it to keys that exist.
    ''' </summary>
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtDes.Enabled = bolValor
        txtDes2.Enabled = bolValor
        GuardarToolStripButton.Enabled = bolValor
        BorrarToolStripButton.Enabled = bolValor
    End Sub

    Private Sub Actualiza_datos()
        'Actualiza el registro en nómina, registra seguridad (strTipo, strActividad) y limpia la forma
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDNom)
            cmdDatos.Parameters.AddWithValue("@Cve", txtCve.Text)
            cmdDatos.Parameters.AddWithValue("@Des", txtDes.Text.Trim)
            If bolDes2 Then cmdDatos.Parameters.AddWithValue("@Des2", txtDes2.Text.Trim)
            cmdDatos.ExecuteNonQuery()

            ' The log line appends the name, key and description, for example "Alta: Ciudad 007,
            ' Monterrey".
            strActividad = strActividad & strNombre & " " & txtCve.Text & ", " & txtDes.Text.Trim
            ' Logging runs only after ExecuteNonQuery succeeds; a failed write skips it.
            Registra_seguridad()
            Beep()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
        End Try
        ' The refresh and clearing happen after success or failure alike, so the typed values are
        ' gone either way.
        Consultar_registros()
        Proceso_cancelar()
    End Sub

    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
    End Sub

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
        Proceso_grabar()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub BorrarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Proceso_borrar()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Proceso_cancelar()
    End Sub
End Class
