' Edits one parameter row of table NomPrm, the row whose NomPrm_Cve equals strClave.
' Leer_Parametros loads four on/off flags packed into a character vector, a location key with its
' name and URL, and a maximum of worked hours into shared module variables. Exhibe_parametros then
' copies those variables onto the check boxes and labels, and Consultar_Locs loads the location
' view. Saving rebuilds the vector from the check boxes and writes everything in one UPDATE built
' as text through PreparaStr. Actualiza_datos runs that statement and reports failure through
' bolError; on success a security entry is logged and the form closes.
Imports System.Data.SqlClient
Public Class frmEys_ManParametros
    Dim claExhibeLogo As New claseExhibeLogo
    Dim cnnBDNom As New SqlConnection
    Dim cnnBDNomLoc As New SqlConnection
    Dim dapLoc As New SqlDataAdapter
    Dim dasLoc As New DataSet
    Dim cmdLoc As New SqlCommand
    Dim strLoc As String
    Dim davLoc As New DataView
    Dim datLoc As New DataTable
    Dim dapNom As New SqlDataAdapter
    Dim dasNom As New DataSet
    Dim darNom As SqlDataReader
    Dim cmdNom As New SqlCommand
    Dim davNom As New DataView
    Dim strPrm As String
    Dim cmdDatos As New SqlCommand
    Dim darDatos As SqlDataReader
    Dim strDatos As String
    Dim intColor As Integer 'Variable para alternar el color de fondo del control de textbox
    Dim intI As Integer 'Contador
    Dim intJ As Integer 'Contador
    Dim intMax As Integer = 8 'Número máximo de botones a mostrar
    Dim ctrlBtnS(8) As Control 'Vector para guardar los botones
    Dim ctrlLblS(8) As Control 'Vector para guardar los labels
    Dim strTip As String
    Dim strVecRep As String
    Dim strVecPrm As String 'Vector de parámetros
    Dim strSup As String
    Dim decIva As Decimal
    ''' <summary>
    ''' Key of the only NomPrm row this form reads and writes; every SELECT and UPDATE filters on
    ''' it.
    ''' </summary>
    Dim strClave As String = "0001"
    Dim bolExisteRegistro As Boolean
    Dim strUtiSie As String = "\Utilerias SIERRA" ' para actualizar version
    Dim strLbl As String
    Dim strPF As String
    Dim strPathWget As String
    Dim str1 As String
    Dim str2 As String
    Dim strManual As String
    Dim strManualAnt As String
    Dim strSistema As String
    Dim proProc As New Process
    ''' <summary>
    ''' Maximum hours as loaded, kept so Guardar can tell whether the user changed it.
    ''' </summary>
    Dim decMaxHrsTrab As Decimal
    Dim claLic As New claseLicenciamiento
    Dim bolError As Boolean 'Falló la última actualización
    ''' <summary>
    ''' Order matters: Leer_Parametros must fill the module variables before Exhibe_parametros shows
    ''' them, and Consultar_Locs must fill davLoc before Verifica_botones reads its count.
    ''' </summary>
    Private Sub frmEys_ManParametros_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        ' On an AMD64 processor the programfiles(x86) variable is taken, otherwise programfiles.
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        Leer_Parametros()
        Exhibe_parametros()
        Consultar_Locs()
        Verifica_botones()
        Dim claResizeForm As New claseResizeForm
        claResizeForm.ResizeForm(Me, mWidht, mHeight) 'Inicializa el tamaño y ubicación del formulario
        Me.CenterToScreen()
        Dim claLogoSierra As New claseLogoSierra
        claLogoSierra.clase_ExhibeLogo()
        ' A failure loading the logo image or icon is ignored, so the form still opens with its
        ' defaults.
        Try
            PicLogo.Image = claLogoSierra.clase_picLogo1c
        Catch ex As Exception

        End Try
        Try
            Me.Icon = claLogoSierra.clase_icon
        Catch ex As Exception

        End Try
    End Sub
    Private Sub btnLoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoc.Click
        Dim frmConsultaLoc As New frmEys_ConsultaLoc
        frmConsultaLoc.ShowDialog()
        ' A non-empty modClaveLoc after the dialog closes counts as a selection. The three
        ' location columns are written at once, before Guardar, using modUrl as it stands; an
        ' empty key changes nothing.
        If Not modClaveLoc = "" Then
            lblNumLoc.Text = modClaveLoc
            lblNombreLoc.Text = modNombreLoc
            strLoc = "UPDATE NomPrm SET " & _
                        "NomPrm_Loc = " & PreparaStr(modClaveLoc) & _
                        " ,NomPrm_NomLoc = " & PreparaStr(modNombreLoc) & _
                        " ,NomPrm_Url = " & PreparaStr(modUrl) & _
                        " WHERE NomPrm_Cve = " & PreparaStr(strClave)
            ' The statement actually runs through strDatos in Actualiza_datos.
            dapLoc.UpdateCommand = New SqlCommand(strLoc, cnnBDNom)
            strDatos = strLoc
            Actualiza_datos()
            Verifica_botones()
        End If
    End Sub 'Consulta las Loc disponibles
    Private Sub btnLoc2_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frmAltaLoc As New frmEys_AltaLoc
        frmAltaLoc.ShowDialog()
    End Sub 'Graba una nueva localización
    ''' <summary>
    ''' The transfer button is enabled only while a location key is shown, so clearing the location
    ''' with Borrar disables it.
    ''' </summary>
    Private Sub Verifica_botones()
        If Len(lblNumLoc.Text.Trim) > 0 Then
            TransfToolStripButton.Enabled = True
        Else
            TransfToolStripButton.Enabled = False
        End If
        If davLoc.Count > 0 Then
            btnLoc.Enabled = True
        Else
            btnLoc.Enabled = True
        End If
    End Sub 'Verifica qué botones se habilitaran/deshabilitarán
    ''' <summary>
    ''' Columns are read by ordinal: 7 flag vector, 8 location key, 9 name, 10 URL, 77 maximum
    ''' hours. Each read has its own Try, so a NULL or mistyped column yields "" or zero without
    ''' stopping the rest. With no matching row the module variables keep their previous values and
    ''' bolExisteRegistro stays False.
    ''' </summary>
    Private Sub Leer_Parametros()
        Try
            'Nota: Verifica si existe registro en BD - En caso de no existir lo crea en el procedimiento
            bolExisteRegistro = False 'Inicializa variable
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            strPrm = "SELECT * FROM NomPrm WHERE NomPrm_Cve = " & PreparaStr(strClave)
            cmdNom = New SqlCommand(strPrm, cnnBDNom)
            dapNom.SelectCommand = New SqlCommand(strPrm, cnnBDNom)
            darNom = cmdNom.ExecuteReader
            If darNom.HasRows Then
                If darNom.Read Then
                    Try
                        modVecEys = darNom.GetString(7)
                    Catch ex As Exception
                        modVecEys = ""
                    End Try
                    Try
                        modClaveLoc = darNom.GetString(8)
                    Catch ex As Exception
                        modClaveLoc = ""
                    End Try
                    Try
                        modNombreLoc = darNom.GetString(9).Trim
                    Catch ex As Exception
                        modNombreLoc = ""
                    End Try
                    Try
                        modUrl = darNom.GetString(10).Trim 'Url donde se encuentra publicada la BD
                    Catch ex As Exception
                        modUrl = ""
                    End Try
                    Try
                        mdecMaxHrs = darNom.GetDecimal(77) 'Máximo de horas trabajadas
                    Catch ex As Exception
                        ' Nothing assigned to a Decimal is zero, so a NULL column is shown as
                        ' 0.00.
                        mdecMaxHrs = Nothing
                    End Try
                    ' Snapshot used by Guardar to decide which audit text to write.
                    decMaxHrsTrab = mdecMaxHrs
                    bolExisteRegistro = True 'Ya existe registro
                End If
            End If
        Catch x As Exception 'Tratamiento de errores
            MessageBox.Show(x.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub 'Verifica existencia de parámetros
    Private Sub Exhibe_parametros()
        ' Positions 1 to 4 of modVecEys each drive one check box. Mid past the end returns "", so
        ' a short or empty vector leaves the remaining boxes unchecked; for example "1010" checks
        ' chkNomEmp and chkPdv only.
        If Mid(modVecEys, 1, 1) = "1" Then 'Exhibe empleados: ApPaterno, ApMaterno Nombre
            chkNomEmp.Checked = True
        Else
            chkNomEmp.Checked = False
        End If
        If Mid(modVecEys, 2, 1) = "1" Then 'Graba automáticamente al registrar huella digital
            chkGraHueDig.Checked = True
        Else
            chkGraHueDig.Checked = False
        End If
        lblNumLoc.Text = modClaveLoc
        lblNombreLoc.Text = modNombreLoc
        If Mid(modVecEys, 3, 1) = "1" Then 'Utiliza interfase Sierra SiePto Punto de Venta
            chkPdv.Checked = True
        Else
            chkPdv.Checked = False
        End If
        If Mid(modVecEys, 4, 1) = "1" Then 'Registro manual
            chkRegMan.Checked = True
        Else
            chkRegMan.Checked = False
        End If
        ' For example, 8 is shown as 8.00.
        txtMaxHrsTrab.Text = Format(mdecMaxHrs, "##0.00")
    End Sub 'Exhibe los parámetros actuales
    ''' <summary>
    ''' Runs whatever statement the caller left in strDatos, so strDatos must be set first. bolError
    ''' is reset on every call and reflects only the latest statement.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
            bolError = False
        Catch ex As Exception
            bolError = True
            MessageBox.Show("Error al actualizar datos:" & _
                            CStr(Err.Number) & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Errors are shown here and not rethrown; bolError tells Guardar that the update failed.
            cmdDatos.Dispose()
            cnnBDNom.Close()
        End Try
    End Sub 'Actualiza datos
    ''' <summary>
    ''' Turns the form's controls back into module variables and the NomPrm row.
    ''' </summary>
    Private Sub Grabar_parametros()
        ' The Mid statement replaces characters in place and never lengthens the string, so a
        ' vector shorter than the four flags (or none, from a NULL column) is padded with "0".
        If Len(modVecEys) < 4 Then modVecEys = Mid(modVecEys & "0000", 1, 4)
        If chkNomEmp.Checked Then 'exhibe empleados: ApPaterno, ApMaterno Nombre
            Mid(modVecEys, 1, 1) = "1"
        Else
            Mid(modVecEys, 1, 1) = "0"
        End If
        If chkGraHueDig.Checked Then 'Graba automáticamente al registrarse con huella digital
            Mid(modVecEys, 2, 1) = "1"
        Else
            Mid(modVecEys, 2, 1) = "0"
        End If
        If chkPdv.Checked Then 'Utiliza interfase Sierra SiePto Punto de Venta
            Mid(modVecEys, 3, 1) = "1"
        Else
            Mid(modVecEys, 3, 1) = "0"
        End If
        If chkRegMan.Checked Then 'Registro manual
            Mid(modVecEys, 4, 1) = "1"
        Else
            Mid(modVecEys, 4, 1) = "0"
        End If
        ' A blank key, or one Val reads as zero such as "000" or "ABC", clears the URL so no stale
        ' address is saved without a location.
        If lblNumLoc.Text.Trim = "" Or Val(lblNumLoc.Text) = 0 Then
            modUrl = ""
        End If
        ' The shown location and URL are also copied into modNumLoc, modNomLoc and modPathUrl.
        modNumLoc = lblNumLoc.Text.Trim
        modNomLoc = lblNombreLoc.Text.Trim
        modPathUrl = modUrl
        ' Text that CDec cannot convert, such as "abc", becomes zero and is saved as such.
        Try
            mdecMaxHrs = CDec(txtMaxHrsTrab.Text)
        Catch ex As Exception
            mdecMaxHrs = Nothing
        End Try
        Try
            ' The hours are sent as quoted text built by CStr; in a culture with a period
            ' separator 9.5 becomes '9.5'. Empty label values become NULL through PreparaStr.
            strPrm = "UPDATE NomPrm SET " & _
                        "NomPrm_VecEys = " & PreparaStr(modVecEys) & _
                        " ,NomPrm_Loc = " & PreparaStr(lblNumLoc.Text.Trim) & _
                        " ,NomPrm_NomLoc = " & PreparaStr(lblNombreLoc.Text.Trim) & _
                        " ,NomPrm_Url = " & PreparaStr(modUrl.Trim) & _
                        " ,NomPrm_MaxHrsTrab = " & PreparaStr(CStr(mdecMaxHrs)) & _
                        " WHERE NomPrm_Cve = " & PreparaStr(strClave)
            dapNom.UpdateCommand = New SqlCommand(strPrm, cnnBDNom)
            strDatos = strPrm
            Actualiza_datos()
            ' The beep signals success only; a failure has already been shown by Actualiza_datos.
            If Not bolError Then Beep()
        Catch ex As Exception 'Tratamiento de errores
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapNom.Dispose()
        End Try
    End Sub 'Graba los parámetros
    ''' <summary>
    ''' Uses its own connection, cnnBDNomLoc. davLoc keeps the default view of the filled table so
    ''' Verifica_botones can count the locations; if the query fails, davLoc keeps its previous
    ''' view.
    ''' </summary>
    Private Sub Consultar_Locs()
        Try
            cnnBDNomLoc.ConnectionString = modstrcnnBDNom
            cnnBDNomLoc.Open()
            strLoc = "SELECT * FROM vwLoc "
            dapLoc.SelectCommand = New SqlCommand(strLoc, cnnBDNomLoc)
            dasLoc = New DataSet()
            ' The location view is the default view of table "vwLoc".
            dapLoc.Fill(dasLoc, "vwLoc")
            datLoc = dasLoc.Tables("vwLoc")
            If Not dasLoc Is Nothing Then
                davLoc = dasLoc.Tables("vwLoc").DefaultView()
            End If
        Catch ex As Exception 'Tratamiento de errores
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapLoc.Dispose()
            dasLoc.Dispose()
            cnnBDNomLoc.Close()
            cnnBDNomLoc.Dispose()
        End Try
    End Sub 'Consulta localizaciones
    ''' <summary>
    ''' Blank or all-space input returns the unquoted word NULL. Otherwise single quotes are doubled
    ''' and the value is trimmed and wrapped in quotes, e.g. " L'Az " gives 'L''Az'. Callers must
    ''' not pass Nothing, since Trim on Nothing throws.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function 'Prepara un string para ser concatenado a la consulta SQL
    ''' <summary>
    ''' Builds the connection string for catalog BDCnr from the server name that
    ''' claLic.Leer_servidor leaves in modNomSvrSql.
    ''' </summary>
    Private Sub Define_conexion()
        claLic.Leer_servidor()
        modSvrSql = modNomSvrSql
        modstrBDCNR = "BDCnr"
        modstrCnnBDCNR = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDCNR & ";POOLING=FALSE"
    End Sub
    ''' <summary>
    ''' Stops when bolError shows the UPDATE failed. Otherwise strTipo and strActividad are set
    ''' before Registra_seguridad; when the hours changed from 8 to 9.5, the text reads De:8.00
    ''' a:9.50.
    ''' </summary>
    Private Sub GuardarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Try
            Grabar_parametros()
            If bolError Then Exit Sub
            If mdecMaxHrs <> decMaxHrsTrab Then
                strTipo = "M"
                strActividad = "Modificación: Parámetros MaxHrsTrab  De:" & Format(decMaxHrsTrab, "##0.00").ToString & _
                                "  a:" & Format(mdecMaxHrs, "##0.00").ToString
                Registra_seguridad()
            Else
                strTipo = "M"
                strActividad = "Modificación: Parámetros"
                Registra_seguridad()
            End If
            ' Reached only if the update worked and nothing above throws. An exception is shown and
            ' the form stays open.
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub 'Guardar datos
    ''' <summary>
    ''' Clears the location only in memory and on screen. The database changes when Guardar writes
    ''' the empty values, which PreparaStr turns into NULL.
    ''' </summary>
    Private Sub BorrarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BorrarToolStripButton.Click
        modClaveLoc = ""
        modNombreLoc = ""
        modUrl = ""
        lblNumLoc.Text = modClaveLoc
        lblNombreLoc.Text = modNombreLoc
        Verifica_botones()
    End Sub
    ''' <summary>
    ''' The view is reloaded after the add dialog so the location count includes any new entry.
    ''' </summary>
    Private Sub AltaLocToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AltaLocToolStripButton.Click
        Dim frmAltaLoc As New frmEys_AltaLoc
        frmAltaLoc.ShowDialog()
        Consultar_Locs()
        Verifica_botones()
    End Sub
    ''' <summary>
    ''' Reachable only while a location is shown, since Verifica_botones enables this button only
    ''' then.
    ''' </summary>
    Private Sub TransfToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TransfToolStripButton.Click
        Dim frmTraerVtaPorFecha As New frmEys_TraerVtaPorFecha
        frmTraerVtaPorFecha.ShowDialog()
    End Sub 'Transfiere ventas
End Class
