' Loads a user's menu permissions and the global parameters from two SQL Server catalogs, builds
' the connection strings for them, and animates a rotating logo on the main menu form.
' Define_conexion builds modstrCnnBDSEG and modstrcnnBDNom, and the readers and PruebaConexion
' functions open their connections with those strings. Leer_Opciones fills strVectorOpciones, a
' string of "0"/"1" flags that Autoriza_Opciones then maps onto menu items. Leer_Parametros reads
' the parameter row and calls Leer_Loc to find the location URL. Each reader opens a shared
' connection field, reads at most one row, and closes and disposes it in Finally.
Imports System.IO
Imports System.Management
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic

Partial Public Class frmEys_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the SegOpciones row for strUsuarioSistema. Column 1 holds the user name and column 2
    ''' holds the option vector. The vector is also stored in modOpciones so other code can use it.
    ''' </summary>
    Private Sub Leer_Opciones()

        Try

            cnnBDSEG.ConnectionString = modstrCnnBDSEG
            cnnBDSEG.Open()

            strOpciones = "SELECT * " _
                        & "FROM SegOpciones " _
                        & "WHERE SegOpciones_ClaveUsuarioSistema = @ClaveUsuario"
            cmdDatos = New SqlClient.SqlCommand(strOpciones, cnnBDSEG)
            cmdDatos.Parameters.AddWithValue("@ClaveUsuario", strUsuarioSistema.ToString())
            darTemp = cmdDatos.ExecuteReader

            If darTemp.HasRows Then
                If darTemp.Read Then

                    strNombre = darTemp.GetString(1).Trim
                    strVectorOpciones = darTemp.GetString(2)
                    intOpc = 0
                    ' Counts the enabled options among the first intMaxOpc positions. For example,
                    ' "1101" with intMaxOpc = 4 gives intOpc = 3. A position past the end of the
                    ' string yields "", and Val("") is 0, so a short vector counts as zeros.
                    For intI = 1 To intMaxOpc
                        intOpc = intOpc + Val(Mid(strVectorOpciones, intI, 1))
                    Next
                Else
                    MessageBox.Show("Error al leer registro: " & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else

                intOpc = 0
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose()
            darTemp.Close()
            cnnBDSEG.Close()
            cnnBDSEG.Dispose()

        End Try


        ' This runs after the connection is closed. It makes sure strVectorOpciones is never
        ' empty, so Autoriza_Opciones always has positions to test.
        If strNombre = "" Then

            bolExisteRegistro = False
            ' One hundred zeros means every option is off, which disables every menu item in
            ' Autoriza_Opciones.
            strVectorOpciones = StrDup(100, "0")
        Else
            bolExisteRegistro = True

            If strVectorOpciones = "" Then
                strVectorOpciones = StrDup(100, "0")
            End If
        End If

        modOpciones = strVectorOpciones

    End Sub

    Private Sub Nombre_Mes()

        ' Val turns "03" into 3. A value outside 1 to 12 matches no Case, so modNomMes keeps its
        ' previous value.
        Select Case Val(modMesOpe)
            Case 1
                modNomMes = "Enero"
            Case 2
                modNomMes = "Febrero"
            Case 3
                modNomMes = "Marzo"
            Case 4
                modNomMes = "Abril"
            Case 5
                modNomMes = "Mayo"
            Case 6
                modNomMes = "Junio"
            Case 7
                modNomMes = "Julio"
            Case 8
                modNomMes = "Agosto"
            Case 9
                modNomMes = "Septiembre"
            Case 10
                modNomMes = "Octubre"
            Case 11
                modNomMes = "Noviembre"
            Case 12
                modNomMes = "Diciembre"
        End Select

    End Sub

    ''' <summary>
    ''' Sets modDia to the last day of month modMesOpe. A month outside 1 to 12 leaves modDia
    ''' unchanged.
    ''' </summary>
    Private Sub Calcular_UltDia()

        Select Case Val(modMesOpe)
            Case 1, 3, 5, 7, 8, 10, 12
                modDia = 31
            Case 4, 6, 9, 11
                modDia = 30
            Case 2
                ' For "2024": 2024 - 1900 = 124, and 124 Mod 4 = 0, so February gets 29 days. For
                ' "2023": 123 Mod 4 = 3, so it gets 28.
                If ((Val(modAno) - 1900) Mod 4) = 0 Then
                    modDia = 29
                Else
                    modDia = 28
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Turns positions 1 to 24 of strVectorOpciones into the Enabled state of menu items. Only the
    ''' character "1" enables an item. Any other character, or a position past the end of the
    ''' string, disables it. Leer_Opciones must run first so the vector is filled.
    ''' </summary>
    Private Sub Autoriza_Opciones()

        'Operaciones
        If Mid(strVectorOpciones, 1, 1) = "1" Then
            AltaAutomáticoDePuntoDeVentaToolStripMenuItem.Enabled = True
        Else
            AltaAutomáticoDePuntoDeVentaToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 2, 1) = "1" Then
            AltaManualToolStripMenuItem1.Enabled = True
        Else
            AltaManualToolStripMenuItem1.Enabled = False
        End If

        If Mid(strVectorOpciones, 3, 1) = "1" Then
            AltaHuellaDigitalToolStripMenuItem.Enabled = True
        Else
            AltaHuellaDigitalToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 4, 1) = "1" Then
            ALtaEmpleadosToolStripMenuItem.Enabled = True
        Else
            ALtaEmpleadosToolStripMenuItem.Enabled = False
        End If

        'Catálogos
        If Mid(strVectorOpciones, 5, 1) = "1" Then
            AltaContraseñaToolStripMenuItem.Enabled = True
        Else
            AltaContraseñaToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 6, 1) = "1" Then
            ALtaEmpleadosToolStripMenuItem.Enabled = True
        Else
            ALtaEmpleadosToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 7, 1) = "1" Then
            AltaReportePersonalizadToolStripMenuItem.Enabled = True
        Else
            AltaReportePersonalizadToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 8, 1) = "1" Then
            AltaPuestosToolStripMenuItem.Enabled = True
        Else
            AltaPuestosToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 9, 1) = "1" Then
            AltaDepartamentssToolStripMenuItem.Enabled = True
        Else
            AltaDepartamentssToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 10, 1) = "1" Then
            AltaGruposToolStripMenuItem.Enabled = True
        Else
            AltaGruposToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 11, 1) = "1" Then
            AltaCiudadesToolStripMenuItem.Enabled = True
        Else
            AltaCiudadesToolStripMenuItem.Enabled = False
        End If

        'Reportes
        If Mid(strVectorOpciones, 12, 1) = "1" Then
            RepEmpleadosToolStripMenuItem1.Enabled = True
        Else
            RepEmpleadosToolStripMenuItem1.Enabled = False
        End If

        If Mid(strVectorOpciones, 13, 1) = "1" Then
            RepReportesPersonalizadosToolStripMenuItem1.Enabled = True
        Else
            RepReportesPersonalizadosToolStripMenuItem1.Enabled = False
        End If

        If Mid(strVectorOpciones, 14, 1) = "1" Then
            RepPuestosToolStripMenuItem1.Enabled = True
        Else
            RepPuestosToolStripMenuItem1.Enabled = False
        End If

        If Mid(strVectorOpciones, 15, 1) = "1" Then
            RepDepartamentosToolStripMenuItem1.Enabled = True
        Else
            RepDepartamentosToolStripMenuItem1.Enabled = False
        End If

        If Mid(strVectorOpciones, 16, 1) = "1" Then
            RepGruposToolStripMenuItem1.Enabled = True
        Else
            RepGruposToolStripMenuItem1.Enabled = False
        End If

        If Mid(strVectorOpciones, 17, 1) = "1" Then
            RepCiudadesToolStripMenuItem1.Enabled = True
        Else
            RepCiudadesToolStripMenuItem1.Enabled = False
        End If

        If Mid(strVectorOpciones, 18, 1) = "1" Then
            RepCardexToolStripMenuItem.Enabled = True
        Else
            RepCardexToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 19, 1) = "1" Then
            RepPorEmpleadoToolStripMenuItem.Enabled = True
        Else
            RepPorEmpleadoToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 20, 1) = "1" Then
            RepPorFechaToolStripMenuItem.Enabled = True
        Else
            RepPorFechaToolStripMenuItem.Enabled = False
        End If

        'Utilerias
        If Mid(strVectorOpciones, 21, 1) = "1" Then
            ParámetrosToolStripMenuItem.Enabled = True
        Else
            ParámetrosToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 22, 1) = "1" Then
            ConsultarSeguridadToolStripMenuItem.Enabled = True
        Else
            ConsultarSeguridadToolStripMenuItem.Enabled = False
        End If

        If Mid(strVectorOpciones, 23, 1) = "1" Then
            BorrarSeguridadToolStripMenuItem.Enabled = True
        Else
            BorrarSeguridadToolStripMenuItem.Enabled = False
        End If

        ' Position 24 controls two items at once: the annual close and deleting earlier years.
        If Mid(strVectorOpciones, 24, 1) = "1" Then
            CierreAnualToolStripMenuItem.Enabled = True
            BorrarAñosAnterioresToolStripMenuItem.Enabled = True
        Else
            CierreAnualToolStripMenuItem.Enabled = False
            BorrarAñosAnterioresToolStripMenuItem.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Reads parameter row "0001" from NomPrm, then resolves the location through Leer_Loc. The
    ''' defaults set first stay in place if no row is found. On return, bolExisteRegistro is True
    ''' only if the parameter row was read.
    ''' </summary>
    Private Sub Leer_Parametros()
        Try

            modNumLoc = "000"
            modClaveLoc = "000"
            bolExisteRegistro = False
            strClave = "0001"  'Registro de parámetros, como en frmEys_ManParametros
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            strPrm = "SELECT * " _
                   & "FROM     NomPrm " _
                   & "WHERE NomPrm_Cve = @Clave"

            cmdNom = New SqlClient.SqlCommand(strPrm, cnnBDNom)
            cmdNom.Parameters.AddWithValue("@Clave", strClave)
            ' dapNom gets its own command with the same query and key. The row itself is read
            ' through cmdNom.
            dapNom.SelectCommand = New SqlClient.SqlCommand(strPrm, cnnBDNom)
            dapNom.SelectCommand.Parameters.AddWithValue("@Clave", strClave)
            darNom = cmdNom.ExecuteReader

            If darNom.HasRows Then
                If darNom.Read Then

                    Try
                        ' Each column read has its own Try, so a value that GetString cannot
                        ' return, such as a database null, falls back to a default instead of
                        ' aborting the whole read. Here the default is thirty "0" flags.
                        modVecEys = darNom.GetString(7)

                    Catch exp As Exception
                        modVecEys = StrDup(30, "0")
                    End Try

                    Try

                        modNumLoc = darNom.GetString(8)

                    Catch exp As Exception
                        modNumLoc = ""
                    End Try

                    ' modClaveLoc keeps a copy of the location key as it was read here.
                    modClaveLoc = modNumLoc

                    Try
                        modNomLoc = darNom.GetString(9).Trim
                    Catch exp As Exception
                        modNomLoc = ""
                    End Try

                    ' Leer_Loc reads modNumLoc, so that value must be set before this call.
                    ' Leer_Loc also sets modUrl and resets bolExisteRegistro, which is why the
                    ' flag is set again below.
                    Leer_Loc()


                    ' "" and "000" both mean no location is assigned, so the label is left blank.
                    If modNumLoc = "" Or modNumLoc = "000" Then
                        lblLoc.Text = ""
                    Else
                        lblLoc.Text = modNumLoc & "  " & modNomLoc
                    End If

                    ' Only valid after Leer_Loc, which fills modUrl. That value is "" when no
                    ' location row exists.
                    modPathUrl = modUrl

                    Try
                        ' Column 77 holds a decimal maximum of hours. It becomes 0 if it cannot be
                        ' read as a Decimal.
                        mdecMaxHrs = darNom.GetDecimal(77)
                    Catch exp As Exception
                        mdecMaxHrs = 0
                    End Try

                    bolExisteRegistro = True
                End If
            End If

            ' Exit Sub inside Try still runs the Finally block, so the reader and connection are
            ' closed on every path.
            Exit Sub

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            cmdNom.Dispose()
            dapNom.Dispose()
            darNom.Close()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the NomLoc row for modNumLoc and stores its column 2, trimmed, in modUrl. modUrl is
    ''' cleared first, so it stays "" when there is no match.
    ''' </summary>
    Private Sub Leer_Loc()
        Try

            modUrl = ""
            bolExisteRegistro = False

            ' Uses the BDNom connection string on a separate connection object. This is needed
            ' because Leer_Parametros still has a reader open on cnnBDNom while it calls this
            ' method.
            cnnBDLoc.ConnectionString = modstrcnnBDNom
            cnnBDLoc.Open()

            strLoc = "SELECT * " _
                          & "FROM     NomLoc " _
                          & "WHERE NomLoc_Cve = @ClaveLoc"


            cmdLoc = New SqlClient.SqlCommand(strLoc, cnnBDLoc)
            cmdLoc.Parameters.AddWithValue("@ClaveLoc", modNumLoc)
            dapLoc.SelectCommand = New SqlClient.SqlCommand(strLoc, cnnBDLoc)
            dapLoc.SelectCommand.Parameters.AddWithValue("@ClaveLoc", modNumLoc)
            DarLoc = cmdLoc.ExecuteReader

            If DarLoc.HasRows Then
                If DarLoc.Read Then

                    Try
                        modUrl = DarLoc.GetString(2).Trim
                    Catch ex As Exception
                        modUrl = ""
                    End Try

                    bolExisteRegistro = True

                End If

            End If

            Exit Sub

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString())
        Finally
            cmdLoc.Dispose()
            dapLoc.Dispose()
            DarLoc.Close()
            cnnBDLoc.Close()
            cnnBDLoc.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Turns the PicLogoF image by one more degree on each tick and shows the result in PicLogo.
    ''' After a reset to 1, the following ticks draw the angles 1° through 360°, then Timer1 stops
    ''' itself.
    ''' </summary>
    Private Sub Timer1_Tick(
   ByVal sender As System.Object,
   ByVal e As System.EventArgs
   ) Handles Timer1.Tick
        ' Each tick turns the logo one degree further.
        intGrados = intGrados + 1

        ' Works on a copy, so the source image in PicLogoF is never changed. The copy is disposed
        ' after drawing.
        Dim img As New Bitmap(PicLogoF.Image)

        Dim wid As Single = img.Width
        Dim hgt As Single = img.Height
        ' Make an array of corner locations.
        Dim corners(0 To 3) As Point
        corners(0) = New Point(0, 0)
        corners(1) = New Point(CInt(wid), 0)
        corners(2) = New Point(0, CInt(hgt))
        corners(3) = New Point(CInt(wid), CInt(hgt))

        ' Translate to center the bounding box at the origin.
        Dim cx As Single = wid / 2
        Dim cy As Single = hgt / 2
        Dim i As Long
        ' Point coordinates are integers, so a half-pixel centre is rounded to a whole pixel here.
        For i = 0 To 3
            corners(i).X -= cx
            corners(i).Y -= cy
        Next i

        ' Rotate.
        Dim theta As Single = CSng((intGrados - 1) * Math.PI / 180.0)
        Dim sin_theta As Single = CSng(Math.Sin(theta))
        Dim cos_theta As Single = CSng(Math.Cos(theta))
        Dim X As Single
        Dim Y As Single
        For i = 0 To 3
            X = corners(i).X
            Y = corners(i).Y
            corners(i).X = CInt(X * cos_theta + Y * sin_theta)
            corners(i).Y = CInt(-X * sin_theta + Y * cos_theta)
        Next i

        ' Translate so X >= 0 and Y >= 0 for all corners.
        Dim xmin As Single = corners(0).X
        Dim ymin As Single = corners(0).Y
        ' The corners are symmetric about the origin, so xmin and ymin are minus half of the
        ' rotated bounding box. They are kept as the values from before the shift.
        For i = 1 To 3
            If xmin > corners(i).X Then xmin = corners(i).X
            If ymin > corners(i).Y Then ymin = corners(i).Y
        Next i
        For i = 0 To 3
            corners(i).X -= xmin
            corners(i).Y -= ymin
        Next i


        ' Create the result bitmap.
        Dim result As New Bitmap(CInt(-2 * xmin), CInt(-2 * ymin))
        Dim gr_result As Graphics = Graphics.FromImage(result)

        ' Draw the result onto the output bitmap.
        ReDim Preserve corners(2)
        gr_result.DrawImage(img, corners)
        gr_result.Dispose()
        img.Dispose()

        ' Display the result, releasing the image it replaces.
        If PicLogo.Image IsNot Nothing Then PicLogo.Image.Dispose()
        PicLogo.Image = result


        ' Stopping at 361, after the 360° frame, and resetting to 1 makes the next turn start
        ' again at 1°.
        If intGrados > 360 Then
            Timer1.Enabled = False

            intGrados = 1
        End If

    End Sub
    Private Sub Timer2_Tick(
   ByVal sender As System.Object,
   ByVal e As System.EventArgs
   ) Handles Timer2.Tick
        intSegTranscurridos = intSegTranscurridos + 1
        ' After intSegTranscurridos is reset to 1, Timer1 restarts intSegundos - 1 ticks later. For
        ' example, with intSegundos = 10 it restarts after 9 ticks.
        If intSegTranscurridos = intSegundos Then
            ' Timer1 left intGrados at 1 when it stopped, so re-enabling it starts a fresh full
            ' turn.
            Timer1.Enabled = True
            intSegTranscurridos = 1
        End If

    End Sub

    ''' <summary>
    ''' Opens the BDSeg connection only as a probe. It returns "" on success, or when the connection
    ''' was already open, which leaves that connection untouched. On failure it returns the
    ''' exception message.
    ''' </summary>
    Public Function PruebaConexion_BDSeg(Optional ByVal UserName As String = "",
                                 Optional ByVal Password As String = "",
                                 Optional ByVal DataSource As String = "") As String
        If cnnBDSEG.State <> ConnectionState.Open Then

            Try
                cnnBDSEG.ConnectionString = modstrCnnBDSEG
                cnnBDSEG.Open()

                Return ""

            Catch ex As Exception
                MessageBox.Show("No puede abrir la Base de Datos " & vbCr & cnnBDSEG.Database, "Error...",
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return ex.Message
            Finally
                ' Finally runs after either Return, so a successful probe still ends with the
                ' connection closed and disposed. Callers set ConnectionString again before each
                ' Open.
                cnnBDSEG.Close()
                cnnBDSEG.Dispose()
            End Try
        End If
        Return ""

    End Function

    ''' <summary>
    ''' Same probe as PruebaConexion_BDSeg, but for the BDNom connection. On failure the message box
    ''' shows the exception text.
    ''' </summary>
    Public Function PruebaConexion_BDNom(Optional ByVal UserName As String = "",
                                 Optional ByVal Password As String = "",
                                 Optional ByVal DataSource As String = "") As String
        If cnnBDNom.State <> ConnectionState.Open Then

            Try
                cnnBDNom.ConnectionString = modstrcnnBDNom
                cnnBDNom.Open()

                Return ""

            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error...",
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return ex.Message
            Finally
                cnnBDNom.Close()
                cnnBDNom.Dispose()
            End Try
        End If
        Return ""

    End Function

    ''' <summary>
    ''' Builds the two connection strings from modSvrSql and modPswSql as they stand after
    ''' claLic.Leer_servidor returns. It then shows the connection type and server in the status
    ''' bar.
    ''' </summary>
    Private Sub Define_conexion()

        claLic.Leer_servidor()

        modstrBDSEG = "BDSeg"

        ' POOLING=FALSE makes every Open create a new session, and every Close end it.
        modstrCnnBDSEG = "Data Source=" & modSvrSql & _
            ";User ID=sa;Password=" & modPswSql & _
            ";Initial Catalog=" & modstrBDSEG & _
            ";POOLING=FALSE"

        modstrBDNom = "BDNom"

        modstrcnnBDNom = "Data Source=" & modSvrSql & _
            ";User ID=sa;Password=" & modPswSql & _
            ";Initial Catalog=" & modstrBDNom & _
            ";POOLING=FALSE"

        Asigna_modCnx()

        ' Asigna_modCnx must run before this line because it sets strNomSvr.
        sbaPrincipal.Panels(4).Text = strNomSvr
        sbaPrincipal.Panels(5).Text = modSvrSql

    End Sub

    ''' <summary>
    ''' Maps the six-character access code in modAccBD to a connection type. For example, "010110"
    ''' gives modCnx = 1 with the label "Red". Any code not listed falls back to 0 and "Local".
    ''' </summary>
    Private Sub Asigna_modCnx()
        Dim strAcceso As String

        strAcceso = modAccBD

        Select Case strAcceso

            Case "010010"
                modCnx = 0
                strNomSvr = "Local"
            Case "010110"
                modCnx = 1
                strNomSvr = "Red"
            Case "011010"
                modCnx = 2
                strNomSvr = "Internet"
            Case Else
                modCnx = 0
                strNomSvr = "Local"

        End Select

        mTipCnx = strNomSvr

    End Sub

    Private Sub Modifica_LicSvr()

        claLic.Leer_servidor()

        ' Replaces the current SQL password with the new one. Connection strings built after this
        ' call use the new value.
        modPswSql = modPswSqlNew

    End Sub

    ''' <summary>
    ''' CreateDirectory also creates any missing parent folders, so "c:\Prueba2" is created together
    ''' with its subfolder.
    ''' </summary>
    Private Sub Crear_carpeta()


        If Not System.IO.Directory.Exists("c:\Prueba") Then
            System.IO.Directory.CreateDirectory("c:\Prueba")
        End If

        If Not System.IO.Directory.Exists("c:\Prueba2\SubPrueba") Then
            System.IO.Directory.CreateDirectory("c:\Prueba2\SubPrueba")
        End If

    End Sub


    Private Sub ModificaPasswordSql()
        Try

            cnnBDOpe.ConnectionString = strcnnBDOpe
            cnnBDOpe.Open()

            ' sp_password takes the old password, the new password and the login name, in that
            ' order. The parameters below are added in the same order.
            strParametros = "EXEC sp_password @PswAnterior, @PswNuevo, @Usuario"

            cmdParametros = New SqlClient.SqlCommand(strParametros, cnnBDOpe)
            cmdParametros.Parameters.AddWithValue("@PswAnterior", modPswSql)
            cmdParametros.Parameters.AddWithValue("@PswNuevo", modPswSqlNew)
            cmdParametros.Parameters.AddWithValue("@Usuario", modSa)
            dapParametros.UpdateCommand = New SqlClient.SqlCommand(strParametros, cnnBDSEG)

            cmdParametros.ExecuteNonQuery()

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

            dapParametros.Dispose()
            cmdParametros.Dispose()
            cnnBDOpe.Close()
            cnnBDOpe.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Blank or whitespace-only input returns the literal text NULL. Any other input has every
    ''' single quote removed and is then trimmed, so "  O'Brien " becomes "OBrien".
    ''' </summary>
    Private Function EliminaComillas(ByVal strValor As String) As String

        If strValor.Trim = "" Then
            Return "NULL"
        End If

        Return Replace(strValor, "'", "").Trim


    End Function

    ''' <summary>
    ''' ChDir changes the process's current directory to strPathDocs. This also changes the drive
    ''' that CurDir reports in Validar_CarpetaBdrive.
    ''' </summary>
    Private Sub Grabar_IntSel()

        ChDir(strPathDocs)

        ' Random mode with record length Len(RegCarpeta) lets FilePut overwrite record 1 in place
        ' without rewriting the rest of the file.
        FileOpen(1, strTip2, OpenMode.Random, , , Len(RegCarpeta))

        RegCarpeta.Linea = strTipDat

        FilePut(1, RegCarpeta, 1)
        FileClose(1)

    End Sub

    Private Sub Validar_CarpetaBdrive()
        ' The first two characters of CurDir are the drive, for example "C:", so this builds
        ' "C:\BDrive" on the current drive.
        strCarp = Mid(CurDir(), 1, 2) & "\BDrive"
        ExisteCarpeta = Directory.Exists(strCarp)

        ' strCarp and ExisteCarpeta are set for one folder level before each Graba_Carp call,
        ' working from the parent folder down.
        Call Graba_Carp()


        strCarp = Mid(CurDir(), 1, 2) & "\BDrive\ZBack"
        ExisteCarpeta = Directory.Exists(strCarp)

        Call Graba_Carp()


        ' modNumLoc is appended to the folder name rather than added as a subfolder. For example,
        ' "005" gives "C:\BDrive\ZBack005".
        strCarp = Mid(CurDir(), 1, 2) & "\BDrive\ZBack" & modNumLoc
        ExisteCarpeta = Directory.Exists(strCarp)

        Call Graba_Carp()

    End Sub

End Class
