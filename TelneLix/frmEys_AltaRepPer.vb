Imports System.Data.SqlClient

''' <summary>
''' Altas > Reporte personalizado: defines a custom employee report in NomRep: its number (1 to 9,
''' the Empleados&lt;n&gt;.rpt that prints it), its title and the NomEmp columns it shows.
''' </summary>
Public Class frmEys_AltaRepPer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' One connection object serves both Leer_Rep and Proceso_grabar. Each sets the connection
    ''' string, opens the connection and closes it in Finally, so it is not left open between calls.
    ''' </summary>
    Private cnnBDNom As SqlClient.SqlConnection = New SqlClient.SqlConnection
    ''' <summary>
    ''' Replaced by a new command on every read or write and disposed in Finally.
    ''' </summary>
    Private cmdRep As SqlClient.SqlCommand = New SqlClient.SqlCommand
    Private darRep As SqlClient.SqlDataReader
    Private strRep As String

    'Ordinal en NomEmp de cada columna de clbCol: número, nombre, apellidos, imagen, puesto, depto., grupo
    Dim intCol() As Integer = {0, 3, 4, 5, 12, 17, 18, 19}
    ''' <summary>
    ''' Column vector as stored in NomRep_VecCol: one character per NomEmp ordinal, "1" where the
    ''' column is shown. Item i of clbCol is mapped to ordinal intCol(i), so the list items and
    ''' intCol must line up index by index.
    ''' </summary>
    Dim strVecCol As String

    ''' <summary>
    ''' Set by Leer_Rep when the key already has a row; Proceso_grabar reads it to choose UPDATE
    ''' over INSERT.
    ''' </summary>
    Dim bolExisteRep As Boolean
    Dim MsgErr(10) As String 'Arreglo de mensajes de error
    ''' <summary>
    ''' Loop counter shared by several methods; it carries no state from one method to another.
    ''' </summary>
    Dim intI As Integer
    ''' <summary>
    ''' True only while Load clears the fields, so the TextChanged raised by clearing txtRep does
    ''' not start a lookup.
    ''' </summary>
    Dim bLoad As Boolean = True

    Private Sub frmEys_AltaRepPer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Inicializar vector de mensajes
        Msg_Error()

        bLoad = True
        Inicializar_camposTxt()
        bLoad = False
        ' Everything is disabled and only the key box is reopened: title, columns and Guardar stay
        ' off until a key has been looked up.
        ActivarInactivar_campos(False)
        txtRep.Enabled = True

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
        txtRep.Focus()
    End Sub

    Private Sub txtRep_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRep.TextChanged
        If bLoad Then Exit Sub
        ' A lookup starts only when the key reaches the box's maximum length, so shorter
        ' keystrokes do nothing.
        If Len(txtRep.Text) = txtRep.MaxLength Then
            'El reporte 0 no existe: los reportes son Empleados1.rpt a Empleados9.rpt
            If txtRep.Text = "0" Then
                Beep()
                ErrorProv.SetError(txtRep, MsgErr(5))
                Exit Sub
            End If
            ErrorProv.SetError(txtRep, "")

            'Si existe el reporte se modifica; si no, se da de alta
            Leer_Rep()
            ' The key is locked after the lookup so the row read and the row written share the
            ' same NomRep_Cve; Proceso_cancelar unlocks it.
            txtRep.Enabled = False
            ActivarInactivar_campos(True)
            txtTit.Focus()
        End If
    End Sub

    Private Sub txtRep_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRep.KeyPress
        ' Only digits and control keys such as Backspace reach the box; any other key is
        ' swallowed.
        If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
        Else
            e.Handled = True
        End If
    End Sub

    Private Sub txtTit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTit.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            clbCol.Focus()
        End If
    End Sub

    Private Sub txtTit_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTit.KeyUp
        If e.KeyCode = Keys.Escape Then
            ' Escape discards the edit without saving and returns to an empty key.
            Proceso_cancelar()
        End If
    End Sub

    Private Sub Leer_Rep()
        Try
            ' Reset first so that a failed or empty lookup leads Proceso_grabar to INSERT.
            bolExisteRep = False
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strRep = "SELECT * " & _
                     "FROM NomRep " & _
                     "WHERE NomRep_Cve = @Cve"
            cmdRep = New SqlClient.SqlCommand(strRep, cnnBDNom)
            ' The key is trimmed here as in Proceso_grabar, so the lookup and the write target the
            ' same row.
            cmdRep.Parameters.AddWithValue("@Cve", txtRep.Text.Trim)
            darRep = cmdRep.ExecuteReader

            'Verifica si existe el reporte
            If darRep.Read Then
                ' Ordinal 1 of the NomRep row is the title and ordinal 2 the column vector.
                txtTit.Text = darRep(1).ToString.Trim
                strVecCol = darRep(2).ToString
                For intI = 0 To intCol.Length - 1
                    ' Mid is 1-based, hence the +1. Example: item 4 maps to ordinal 12 and reads
                    ' character 13; a vector shorter than that gives an empty Mid, which leaves
                    ' the item unchecked.
                    clbCol.SetItemChecked(intI, Mid(strVecCol, intCol(intI) + 1, 1) = "1")
                Next

                'Indica que existe el reporte
                bolExisteRep = True
            End If
            darRep.Close()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdRep.Dispose()
            cnnBDNom.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Clears key, title, every checked item and the error marks; called from Load and from
    ''' Proceso_cancelar.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        txtRep.Text = ""
        txtTit.Text = ""
        For intI = 0 To clbCol.Items.Count - 1
            clbCol.SetItemChecked(intI, False)
        Next

        'Inicializa error provider
        ErrorProv.SetError(txtRep, "")
        ErrorProv.SetError(txtTit, "")
        ErrorProv.SetError(clbCol, "")
    End Sub

    ''' <summary>
    ''' txtRep is switched along with the rest, so callers that want only the key open must
    ''' re-enable it afterwards, as Load and Proceso_cancelar do.
    ''' </summary>
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtRep.Enabled = bolValor
        txtTit.Enabled = bolValor
        clbCol.Enabled = bolValor
        GuardarToolStripButton.Enabled = bolValor
    End Sub

    Private Sub Proceso_grabar()
        'Valida los datos
        If txtTit.Text.Trim = "" Then
            Beep()
            ErrorProv.SetError(txtTit, MsgErr(0))
            txtTit.Focus()
            Exit Sub
        End If
        ErrorProv.SetError(txtTit, "")
        ' A report with no columns checked is refused before any write.
        If clbCol.CheckedIndices.Count = 0 Then
            Beep()
            ErrorProv.SetError(clbCol, MsgErr(6))
            clbCol.Focus()
            Exit Sub
        End If
        ErrorProv.SetError(clbCol, "")

        'Vector de columnas: un "1" o "0" por columna de NomEmp
        Dim chrCol() As Char = StrDup(20, "0").ToCharArray
        ' Example: checking items 0 and 4 sets characters 0 and 12, giving 10000000000010000000.
        ' The 20 characters cover 19, the highest ordinal in intCol.
        For Each intI In clbCol.CheckedIndices
            chrCol(intCol(intI)) = "1"c
        Next
        strVecCol = New String(chrCol)

        'Graba en nómina
        Try
            ' strTipo and strActividad are set for Registra_seguridad, which is reached only if
            ' ExecuteNonQuery did not throw.
            If bolExisteRep Then
                strRep = "UPDATE NomRep SET NomRep_Tit = @Tit, NomRep_VecCol = @VecCol WHERE NomRep_Cve = @Cve"
                strTipo = "M"
                strActividad = "Modificación: Reporte personalizado " & txtRep.Text.Trim & ", " & txtTit.Text.Trim
            Else
                strRep = "INSERT INTO NomRep (NomRep_Cve, NomRep_Tit, NomRep_VecCol) VALUES (@Cve, @Tit, @VecCol)"
                strTipo = "A"
                strActividad = "Alta: Reporte personalizado " & txtRep.Text.Trim & ", " & txtTit.Text.Trim
            End If
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdRep = New SqlClient.SqlCommand(strRep, cnnBDNom)
            cmdRep.Parameters.AddWithValue("@Cve", txtRep.Text.Trim)
            cmdRep.Parameters.AddWithValue("@Tit", txtTit.Text.Trim)
            cmdRep.Parameters.AddWithValue("@VecCol", strVecCol)
            cmdRep.ExecuteNonQuery()

            'Registra seguridad
            Registra_seguridad()
            Beep()
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdRep.Dispose()
            cnnBDNom.Close()
        End Try

        ' Runs whether or not the write succeeded, so the form always returns to an empty key.
        Proceso_cancelar()
    End Sub

    Private Sub Proceso_cancelar()
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtRep.Enabled = True
        txtRep.Focus()
    End Sub

    ''' <summary>
    ''' Only indices 0, 5 and 6 are filled; the other entries stay Nothing.
    ''' </summary>
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "Seleccione al menos una columna"
    End Sub

    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            ' Exceptions escaping Proceso_grabar are swallowed here, so the cursor is always
            ' restored.
            Proceso_grabar()
        Catch exc As Exception
        End Try
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Try
            ' Nuevo abandons any edit in progress without saving it.
            Proceso_cancelar()
        Catch exc As Exception
        End Try
    End Sub
End Class
