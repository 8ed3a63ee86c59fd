' Startup of the main menu form: the Load handler runs a long chain of gates (single instance, key
' check, ss.dat file and content, validity date, date format, SQL connection, licence files, MAC
' licence, version, user login, assigned options), and any failed gate closes the form and exits.
' Once past them, it builds the year-specific database names, checks the payroll database, logs
' the entry, sets paths and UI, and on mode 1 runs one dialog and closes. Module-level variables
' carry all state between calls, so order matters: Leer_mMet must run before any mMet test, and
' Define_conexion before any connection test. The Closed handler logs the exit. The menu handlers
' start an external program and wait for it. The helpers read the years vector, run non-query SQL
' on a connection and quote strings for SQL.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.IO

Partial Public Class frmEys_MenuPrincipal
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' In every Select Case on mMet below, only mode 0 beeps or shows a message; modes 1 to 3 fall
    ''' through to the Close with no feedback.
    ''' </summary>
    Private Sub frmEys_MenuPrincipal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim claLogoSierra As claseLogoSierra
        Dim claResizeForm As claseResizeForm
        Dim dtmFecVal As Date
        ' Leer_mMet must run first, because mMet decides the single-instance test, message
        ' display, login and the final developer dialogs.
        Leer_mMet() '50

        ' The single-instance test runs only in mode 0 and only when sierra.txt is absent. The
        ' current process counts itself, so a length above 1 means another copy with the same
        ' process name is running.
        If mMet = 0 Then
            If Not File.Exists(strPathDocs & "\sierra.txt") Then
                If Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName).Length > 1 Then
                    Beep()
                    MessageBox.Show("Este sistema ya está en ejecución...", "Entradas y Salidas", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.Close()
                    Exit Sub
                End If
            End If
        End If

        ' strPF becomes the Program Files root used for the ss.dat path. When the architecture
        ' variable reads AMD64, the x86 folder is used instead.
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then      '64 bits
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else                         '32 bit
            strPF = System.Environment.GetEnvironmentVariable("programfiles")
        End If

        ' ValidarUtiKeyDoc reports through mBolValUtiKeyDoc, and True means stop.
        Call claValUtiKeyDoc.ValidarUtiKeyDoc()
        If mBolValUtiKeyDoc Then
            Me.Close()
            Exit Sub
        End If

        InstServSierra.Instalar_ServicioSierra()

        mPathUrl = "http://" & mSvr

        ' Installing first means Leer_SsDat finds the file. Leer_SsDat supplies mPswUsr and
        ' mFecVal, which the next checks test.
        ActualizaSsDat.Instalar_SsDat() '   Con esto ya no marca error de falta ss.dat

        Leer_SsDat() '58 Para leer registro BDA en ss.dat

        ' No separator is added here, so strDirUtiSs must already end with one for the path to
        ' resolve.
        strPathSsDat = strPF & strDirUtiSs & "ss.dat"

        '67 Verificar si está presente el ss.dat
        If Not File.Exists(strPathSsDat) Then
            Select Case mMet
                Case 0
                    Beep()
                    MessageBox.Show("No localizó el archivo ss.dat" & Chr(13) & _
                           "Comuniquese a Grupo Orion...", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Case 1

                Case 2


                Case 3

            End Select
            Me.Close()

            Exit Sub
        End If

        ' An ss.dat that exists but gives an empty mPswUsr is treated exactly like a missing file,
        ' with the same message.
        If mPswUsr = "" Then    '75 Verificar si ss.dat dio valor

            Select Case mMet
                Case 0
                    Beep()
                    MessageBox.Show("No localizó el archivo ss.dat" & Chr(13) & _
                           "Comuniquese a Grupo Orion...", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)

                Case 1

                Case 2


                Case 3

            End Select
            Close()
            Exit Sub

        End If

        ' CDate uses the current culture. An unparsable mFecVal falls back to today, and the test
        ' below then passes because today is not earlier than today.
        Try
            dtmFecVal = CDate(mFecVal)
        Catch expFecha As Exception
            dtmFecVal = Today.Date
        End Try

        ' This rejects a clock set before the stored date. For example, a stored 2030-12-31 with
        ' the clock in 2025 closes the form.
        If Today.Date < dtmFecVal Then    '== chkeca la fecha a la de vigencia
            Select Case mMet
                Case 0
                    Beep()
                    MessageBox.Show("La fecha de su computadora es incorrecta..." & Chr(13) & _
                  "Comuniquese a Grupo Orion...", "No autorizado", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Case 1

                Case 2


                Case 3

            End Select
            Close()
            Exit Sub
        End If

        ' strVerSO holds the OS major version and is compared in Leer_mLicPc. strClaveAnos is the
        ' SegAnos key read by Leer_VectorAnos. modVectorAnos stays 200 spaces until that read
        ' succeeds.
        windir = System.Environment.GetEnvironmentVariable("windir")
        strVerSO = System.Environment.OSVersion.Version.Major
        strClaveAnos = "0001"
        modVectorAnos = Space(200)

        ' Later steps depend on the connection strings set here, such as modstrCnnBDSEG in
        ' Leer_VectorAnos and the test in PruebaConexion_BDSeg.
        Define_conexion() '114   Definir todas las strings de conexión y pedir conexiones activas

        Call claValFormatoFecha.ValidaFormatoFecha()
        bolAutorizafecha = claValFormatoFecha.bolAutorizaFecha

        If Not bolAutorizafecha Then
            Me.Close()
            Exit Sub
        End If

        ' The progress form is closed on both outcomes. A non-empty return from the test means it
        ' failed.
        frmMsgConecSql.Show("Conectando a servidor SQL")
        '119  Prueba de conexion al servidor SQL
        If PruebaConexion_BDSeg("", "", "") <> "" Then

            frmMsgConecSql.Close()

            modAccesoAutorizado = False
            Close()

            Exit Sub

        Else

            frmMsgConecSql.Close()

        End If

        Carga_ParametrosImagenes() '130

        ' These two reads set mExisteLicSs. Without a licence the form closes, because temporary
        ' licences also need ss.dat.
        Leer_LicenciaTemporal()
        Leer_Licencia_SSkey() 'busca licencia actualizada en SSserver.key

        '=== Si no existe la licencia, hay que actualizar el ss.dat de la pc
        '=== sin ss.dat no arrancan las licencias temporales

        If Not mExisteLicSs Then
            Me.Close()
            Exit Sub

        End If

        ' Example: modClaveLicencia "ABC123" and modLicPc "X9" give strKey "ABC123_X9".
        strKey = modClaveLicencia & "_" & modLicPc

        Call ActualizaSsKey.AutSsKey(strKey, modAccBD, modClaveLicencia, modNomSvrSql)

        ' LeerSSkey runs after AutSsKey, so modAutorizaciones reflects the key as just updated.
        claLeerSSkey.LeerSSkey()
        modAutorizaciones = strAutorizacionesSS

        If modCnx = 2 Then
        End If

        InstalaLicencia.Instala_licencia()

        ' strCnx saves modCnx for restoring after the block below. mSta is preset to "1", so the
        ' licence counts as active unless Leer_StatusActivo changes it.
        strCnx = modCnx
        mSta = "1"

        ' The Catch is empty. If the authorization database cannot be opened or read, startup
        ' continues without the status check and without Verificar_Uso.
        Try
            strCnnBDAut = "Data Source=licencias.example,1433;User ID=sa;Password=" & modPswSql & ";Initial Catalog=BDAut"
            cnnBDAut.ConnectionString = strCnnBDAut
            cnnBDAut.Open()

            Leer_StatusActivo()
            ' An inactive licence stops startup only in mode 0. Other modes go on to
            ' Verificar_Uso.
            If mSta = "0" Then
                Select Case mMet
                    Case 0
                        MessageBox.Show("Su licencia no está activa." & Chr(13) & _
                                "Comuniquese a Grupo Orion...", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)

                        cnnBDAut.Close()
                        cnnBDAut.Dispose()
                        Me.Close()
                        Exit Sub
                    Case 1

                    Case 2


                    Case 3

                End Select
            End If
            Verificar_Uso() '192 Revisar y actualizar uso de licencia

            cnnBDAut.Close()
            cnnBDAut.Dispose()

        Catch expBDAut As Exception

        End Try

        modCnx = strCnx

        ' The restored strCnx is overwritten here. The modAccBD code maps to a connection mode:
        ' "010010" gives 0, "010110" gives 1, "011010" gives 2, and anything else gives 0. So
        ' modCnx is always 0, 1 or 2 from here on.
        Select Case modAccBD
            Case "010010"
                modCnx = 0
            Case "010110"
                modCnx = 1
            Case "011010"
                modCnx = 2
            Case Else
                modCnx = 0
        End Select

        ' Leer_LicenciaMac supplies mLicAutPc. This mismatch message shows in every mode, not only
        ' mode 0.
        claLeerLicmacAdr.Leer_LicenciaMac() '    Para leer la licencia mac instalada

        If mLicPc <> mLicAutPc Then
            MessageBox.Show("Este sistema no está autorizado" & Chr(13) & _
                   "para operar en esta pc." & Chr(13) & _
                   "La licencia de esta pc es " & mLicPc.ToString() & "", "Sistema no autorizado ", MessageBoxButtons.OK, MessageBoxIcon.Error)

            Me.Close()
            Exit Sub
        End If

        sbaPrincipal.Panels(6).Text = mLicPc

        modAutorizaLicencia = False
        ' claLic needs all four inputs set before Autoriza_Licencia, and its result is read back
        ' from bolAutorizaLicencia.
        claLic.ClaveLicencia = modClaveLicencia
        claLic.NombreFiscal = modNombreEmpresa
        claLic.Codigo = modCodigo
        claLic.Sistema = modSistema
        claLic.Autoriza_Licencia()
        bolAutorizaLicencia = claLic.bolAutorizaLicencia

        If Not bolAutorizaLicencia Then
            modAccesoAutorizado = False
            Close()
            Exit Sub
        End If

        ' Validar_VersionAut signals failure by clearing modAccesoAutorizado.
        claVersionAut.Validar_VersionAut()
        If Not modAccesoAutorizado Then
            Close()
            Exit Sub
        End If

        ' In mode 0, Verifica_Usr sets intUsr. A value of 0 means there is no active session, so
        ' the login dialog must set modPassword before Actualiza_Usr records the user. A non-zero
        ' value skips login. Every other mode runs as the fixed supervisor "9999".
        Select Case mMet
            Case 0
                Verifica_Usr() '   Verificar si usuario ya se conectó
                If intUsr = 0 Then
                    frmAcceso.ShowDialog()
                    If Not modPassword Then
                        modAccesoAutorizado = False
                        Me.Close()
                        Exit Sub
                    End If
                    Actualiza_Usr()
                End If
            Case Else
                modClaveUsuario = "9999"
                modClaveUsuarioAcceso = "9999"
                modNombreUsuario = "SUPERVISOR"
                modNombreUsuarioAcceso = "SUPERVISOR"
        End Select

        Timer2.Enabled = True

        sbaPrincipal.Panels(0).Text = modClaveLicencia
        sbaPrincipal.Panels(1).Text = modNombreEmpresa
        sbaPrincipal.Panels(2).Text = modClaveUsuarioAcceso
        sbaPrincipal.Panels(3).Text = modNombreUsuarioAcceso

        ' Example: user "0005" and system 3 give "00053".
        strUsuarioSistema = modClaveUsuario & modSistema

        ' Leer_Opciones sets intOpc and modOpciones. Having no options closes the form in every
        ' mode.
        Leer_Opciones() 'obtiene el vector de opciones asignadas para este sistema y del respectivo usuario
        If intOpc = 0 Then
            MessageBox.Show("No tiene opciones asignadas." & Chr(13) & _
                     "El supervisor debe autorizarle opciones, " & Chr(13) & _
                      "en el Sistema de Seguridad.", "Status", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.Close()
            Exit Sub
        End If
        strVectorOpciones = modOpciones

        Leer_VectorAnos()

        ' The years vector holds four characters per system. For modSistema 3, Mid starts at
        ' position 9, so "2019202020212022" yields "2021".
        modAno = Mid(strVectorAnos, (4 * (modSistema - 1)) + 1, 4)

        ' Example: licence "ABC123" and year "2021" give "BDNom_ABC123_2021".
        modstrBDNom = "BDNom_" & modClaveLicencia & "_" & modAno
        modstrcnnBDNom = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDNom & ";POOLING=FALSE"

        ' intAA is the option position for year opening. With an existing session, the year
        ' becomes the current one. Mid(...,1,13) keeps "BDNom_ABC123_" for a six-character licence
        ' and appends the year. The same pattern is applied to the accounting and payables names.
        If mMet = 0 Then
            'si tiene opcion=1 procesar apertura de año
            If Mid$(strVectorOpciones, intAA, 1) = "1" Then
                '   EXHIBE FORMA QUE CAPTURE EL AÑO DE OPERACIÓN
                If intUsr = 0 Then
                    frmAnoOperacion.ShowDialog()
                Else
                    modAno = Today.Year
                    Try
                        modstrBDNom = Mid(modstrBDNom, 1, 13) & modAno
                    Catch expBDNom As Exception

                    End Try
                    Try
                        modstrBDCnt = Mid(modstrBDCnt, 1, 13) & modAno
                    Catch expBDCnt As Exception

                    End Try
                    Try
                        modstrBDCxp = Mid(modstrBDCxp, 1, 13) & modAno
                    Catch expBDCxp As Exception

                    End Try
                End If
                ' The connection string is rebuilt so it uses whatever modstrBDNom holds after the
                ' dialog or the year change.
                modstrcnnBDNom = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDNom & ";POOLING=FALSE"
            End If
        End If

        'iniciar atos para obtener el error en los strings de conexión
        '   Prueba de conexion a las dbs de autos si hay licencia
        If PruebaConexion_BDNom("", "", "") <> "" Then
            frmMsgConecSql.Close()
            modAccesoAutorizado = False
            Close()
            Exit Sub
        End If

        ' AutVerNom returns True when the installed software cannot work with the database. Only
        ' mode 0 stops; other modes beep and continue.
        bolError = ActualizaBDNom.AutVerNom(modstrcnnBDCnt, modstrcnnBDNom)
        If bolError Then
            Select Case mMet
                Case 0
                    MessageBox.Show("La versión instalada de su software no puede operar con esta Base de Datos." & Chr(13) & _
                        "Instale la versión mas actualizada de software.", "Versión de software no compatible")
                    Me.Close()
                    Exit Sub
                Case Else
                    Beep()
            End Select
        End If

        Autoriza_Opciones()

        ' Registra_seguridad consumes strTipo and strActividad. modAccesoAutorizado becomes True
        ' only after this entry record, and the Closed handler writes an exit record only when it
        ' is True.
        strTipo = "E"
        If modCnx = 2 Then
            strActividad = "Entradas"
        Else
            strActividad = "Entrada"
        End If

        Registra_seguridad()

        modAccesoAutorizado = True

        Leer_Parametros()

        Nombre_Mes()
        Calcular_UltDia()

        Autoriza_botones()

        ' strPF is recomputed the same way as at the start before building the SieAtw paths.
        strPF = System.Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then      '64 bits
            strPF = System.Environment.GetEnvironmentVariable("programfiles(x86)")
        Else                         '32 bit
            strPF = System.Environment.GetEnvironmentVariable("programfiles")
        End If

        strDirAtw = strPF & strDirSie & "\Entradas y Salidas"
        strPathAtw = strPF & strDirSie & "\Entradas y Salidas\SieAtw.exe"

        ' Modes 0 and 2 use the drive of the current directory (the first two characters, such as
        ' "C:"). Mode 1 uses a share on the SQL server named by modNomSvrSql.
        Select Case modCnx
            Case 0
                modPathEmpleados = Mid$(CurDir(), 1, 2) & "\SierraDocs\BitMaps\Empleados\"
                mPathReloj = Mid$(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\NominaReloj\"
            Case 1
                modPathEmpleados = "\\" & modNomSvrSql & "\c\SierraDocs\BitMaps\Empleados\"
                mPathReloj = "\\" & modNomSvrSql & "\c\SierraDocs\FE\Nomina\NominaReloj\"
            Case 2
                modPathEmpleados = Mid$(CurDir(), 1, 2) & "\SierraDocs\BitMaps\Empleados\"
                mPathReloj = Mid$(CurDir(), 1, 2) & "\SierraDocs\FE\Nomina\NominaReloj\"
        End Select

        strAllUsers = System.Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
        Validar_CarpetaBdrive() '13072013
        Validar_CarpetaNom()
        Validar_CarpetaTrf()


        ' The third character of modVecEys chooses between the two backup folder sets. Each folder
        ' set has a Windows-style path and a slash-style path.
        If Mid(modVecEys, 3, 1) = "1" Then
            modPathVenta = "C:\SierraBDBak\Pdv"
            modPathVenta2 = "/SierraBDBak/Pdv"
            modPathVentaStd = "C:\SierraBDBak\Pdv"
            modPathVentaStd2 = "/SierraBDBak/Pdv"
            modPathVentaRes = "C:\ManSft\BDBak\"
            modPathVentaRes2 = "/BDrive/ZBack2/ZBack"
        Else
            modPathVenta = "C:\BDrive\ZBack"
            modPathVenta2 = "/BDrive/ZBack"
            modPathVentaStd = "C:\BDrive\ZBack"
            modPathVentaStd2 = "/BDrive/ZBack"
            modPathVentaRes = "C:\BDrive\ZBack2\ZBack"
            modPathVentaRes2 = "/BDrive/ZBack2/ZBack"
        End If

        '-- Exhibir versión de software
        strPath = "\Sistemas SIERRA\Entradas y Salidas\"
        ' lblVer shows the file version of the installed executable, not of the running assembly.
        strSft = "TelneLix.Exe"
        strSft = strPF & strPath & strSft
        ' TelneLix.Exe must exist at this path, or GetVersionInfo throws FileNotFoundException.
        lblVer.Text = FileVersionInfo.GetVersionInfo(strSft).FileVersion()

        intDia = Today.DayOfYear
        ' Only on days 8 to 14 of the year, this clears NomEyS rows for days 359 to 366 of the
        ' previous year-end. The statement travels both as dapNom.InsertCommand and in strDatos
        ' for Actualiza_datosNom.
        If intDia > 7 And intDia < 15 Then
            Try
                strNom = "DELETE FROM NomEyS WHERE (NomEys_Dia >= '359' AND NomEys_Dia <= '366')"
                dapNom.InsertCommand = New SqlClient.SqlCommand(strNom, cnnBDNom)
                strDatos = strNom
                Actualiza_datosNom()
            Catch expNom As Exception
                MessageBox.Show(expNom.Message.ToString(), "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapNom.Dispose()
            End Try
        End If

        claResizeForm = New claseResizeForm
        ' The form is resized to mWidht and mHeight before centering, so the centering uses the
        ' final size.
        claResizeForm.ResizeForm(Me, mWidht, mHeight)

        Me.CenterToScreen()

        claLogoSierra = New claseLogoSierra
        claLogoSierra.clase_ExhibeLogo()

        ' A missing logo or icon is ignored, and the form keeps its default image or icon.
        Try
            picLogoM.Image = claLogoSierra.clase_picLogo2m
        Catch expPic As Exception

        End Try


        Try
            Me.Icon = claLogoSierra.clase_icon
        Catch expIcon As Exception

        End Try

        Verificar_Version()

        '*** Crear ALTAS y/o MANTENIMIENTO para el desarrollador
        If mMet = 1 Then
            If Mid$(modVecEys, 4, 1) = "1" Then

                Cursor.Current = Cursors.WaitCursor
                Dim frmAltMan As New frmEys_SalMan
                frmAltMan.ShowDialog()
                Cursor.Current = Cursors.Default

            Else
                Cursor.Current = Cursors.WaitCursor
                Dim frmE As New frmEys_RegistroHuellaPdv
                frmE.ShowDialog()
                Cursor.Current = Cursors.Default
            End If
            Me.Close()

        End If


    End Sub

    ''' <summary>
    ''' Only mode 0 shows the close-session dialog. When mCerSes is 1, User.dat on the current drive
    ''' is deleted (errors are ignored) and the exit log reads "CS:Si"; otherwise it reads "CS:No".
    ''' The Beep runs in every mode.
    ''' </summary>
    Private Sub frmEys_MenuPrincipal_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        If mMet = 0 Then
            Cursor.Current = Cursors.WaitCursor
            Dim frmCerSes As New frmEys_CerrarSesion
            frmCerSes.ShowDialog()
            frmCerSes.Dispose()
            Cursor.Current = Cursors.Default
            strSiNo = "No"
            If mCerSes = 1 Then
                Try
                    Kill(Mid$(CurDir(), 1, 2) & "\VortanaDocs\User.dat")
                Catch expFile As Exception

                End Try
                'Strig que cerro la sesion y borró el archivo
                strSiNo = "Si"
            End If
            If modAccesoAutorizado Then
                strTipo = "S"
                strActividad = "Salida  -  CS:" & strSiNo
                Registra_seguridad()
            End If
            Me.Visible = False
        End If
        Beep()
    End Sub

    ''' <summary>
    ''' The first character of modOpciones being "1" enables the Registrar menu item; any other
    ''' value disables it.
    ''' </summary>
    Private Sub Autoriza_botones()
        'obtiene opciones asignadas segun archivo seguridad
        '-- ENTRADAS ----------------------
        If Mid(modOpciones, 1, 1) = "1" Then
            RegistrarToolStripMenuItem.Enabled = True
        Else
            RegistrarToolStripMenuItem.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' The three menu handlers differ only in the second switch passed to SieAtw.exe: -E, -I or -D.
    ''' ChDir makes the program folder the current directory first. WaitForExit blocks this form
    ''' until the program ends. Any failure, such as a missing executable, shows the exception text
    ''' plus "Aplicación no instalada".
    ''' </summary>
    Private Sub mnuAltaAtw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            ChDir(strDirAtw)
            proProc = New Diagnostics.Process
            proProc.StartInfo.FileName = strPathAtw
            proProc.StartInfo.Arguments = " " & "-S -E"
            proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proProc.Start()
            proProc.WaitForExit()
            proProc.Close()
        Catch expEx As Exception
            MessageBox.Show(expEx.Message.ToString & Chr(13) & _
                  "Aplicación no instalada ", "Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    Private Sub mnuEysAtw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            ChDir(strDirAtw)
            proProc = New Diagnostics.Process
            proProc.StartInfo.FileName = strPathAtw
            proProc.StartInfo.Arguments = " " & "-S -I"
            proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proProc.Start()
            proProc.WaitForExit()
            proProc.Close()
        Catch expEx As Exception
            MessageBox.Show(expEx.Message.ToString & Chr(13) & _
                  "Aplicación no instalada ", "Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    Private Sub mnuBasDat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            ChDir(strDirAtw)
            proProc = New Diagnostics.Process
            proProc.StartInfo.FileName = strPathAtw
            proProc.StartInfo.Arguments = " " & "-S -D"
            proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proProc.Start()
            proProc.WaitForExit()
            proProc.Close()

        Catch expEx As Exception
            MessageBox.Show(expEx.Message.ToString & Chr(13) & _
                "Aplicación no instalada ", "Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' This reads the SegAnos row keyed by strClaveAnos and takes column index 1 as the years
    ''' vector. With no row, or a failed read, a message is shown and modVectorAnos keeps its 200
    ''' spaces, so modAno then comes out blank. The Finally block runs on every path, including the
    ''' Exit Sub paths.
    ''' </summary>
    Private Sub Leer_VectorAnos()
        '   Para leer la opción correspondiente
        Try

            cnnBDSEG.ConnectionString() = modstrCnnBDSEG
            cnnBDSEG.Open()

            strAnos = "SELECT * FROM SegAnos WHERE SegAnos_Clave = " & PreparaStr(strClaveAnos.ToString)

            cmdDatos = New SqlCommand(strAnos, cnnBDSEG)
            darTemp = cmdDatos.ExecuteReader

            If darTemp.HasRows Then '       Si encuentra el código
                If darTemp.Read Then
                    strVectorAnos = darTemp.GetString(1)
                    modVectorAnos = strVectorAnos
                Else
                    MessageBox.Show("Error al leer registro: " & CStr(Err.Number) & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub

                End If

            Else
                MessageBox.Show("No existe: " & CStr(Err.Number) & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

        Catch expFile As Exception

            MessageBox.Show("Error al leer registro: " & CStr(Err.Number) & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            cmdDatos.Dispose()
            darTemp.Close()
            cnnBDSEG.Close()
            cnnBDSEG.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' The caller must set strDatos beforehand. The statement runs as a non-query on the security
    ''' database, and errors are shown rather than raised.
    ''' </summary>
    Private Sub Actualiza_datos()   '       Actualiza tablas en la BD

        Try
            cnnBDSEG.ConnectionString() = modstrCnnBDSEG
            cnnBDSEG.Open()

            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDSEG)
            cmdDatos.ExecuteNonQuery()

        Catch expFil As Exception
            MessageBox.Show("Error al actualizar datos:" & CStr(Err.Number) & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            cmdDatos.Dispose()
            cnnBDSEG.Close()
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' This works the same way as Actualiza_datos but targets the operations database through
    ''' modstrcnnBDOpe.
    ''' </summary>
    Private Sub Actualiza_datosOpe()   '       Actualiza tablas en la BD

        Try
            cnnBDOpe.ConnectionString() = modstrcnnBDOpe
            cnnBDOpe.Open()

            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDOpe)
            cmdDatos.ExecuteNonQuery()

        Catch expFil As Exception
            MessageBox.Show("Error al actualizar datos:" & CStr(Err.Number) & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            cmdDatos.Dispose()
            cnnBDOpe.Close()
            cmdDatos.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' A blank value becomes the unquoted NULL. Anything else has each quote doubled, is trimmed
    ''' and is wrapped in quotes, so O'Neil becomes 'O''Neil'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String

        If strValor.Trim = "" Then              ' Si el valor es cadena vacia
            PreparaStr = "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim() & "'"   ' Si el valor son caracteres
        End If

    End Function

    ''' <summary>
    ''' These logo paths all depend on modPathImag being set earlier.
    ''' </summary>
    Private Sub Carga_ParametrosImagenes()

        modLogoChico = modPathImag & "\Sierra1x.png"                      '--  Memoria
        modLogoGrande = modPathImag & "\Sierra1.png"                      '--  Memoria
        modLogoSolo = modPathImag & "\Sierra6.jpg" '--  Memoria
        modLogoSierra = modPathImag & "\Sierra4.jpg" '--  Memoria
        modSierraNet = modPathImag & "\SierraNet.png" '--  Memoria

    End Sub

    ''' <summary>
    ''' In mode 1 the check is skipped and treated as found. Otherwise, up to 10 entries filled by
    ''' Licencia_MacAdr are compared with mLicPc. If none match and strVerSO is at least "6", a
    ''' second fill by Licencia_MacAdrVista is compared the same way.
    ''' </summary>
    Private Sub Leer_mLicPc()

        bolExisteLicPc = False

        If modCnx = 1 Then      '== Si esta conectado a un servidor, no verificar la licencia mac, ya que puede estar capturada en el servidor

            bolExisteLicPc = True

        Else
            '== La licencia no corresponde a la Licencia Mac de la computadora
            '-- Primero revisar computadora en la que se esta ejecutando el sistema
            Call claLicMacAdr.Licencia_MacAdr()

            For intI = 1 To 10
                If modLicMacAdr(intI) = mLicPc Then
                    bolExisteLicPc = True
                    Exit For
                End If
            Next intI

            If bolExisteLicPc = False Then
                If strVerSO >= "6" Then
                    '-- Revisar Windows 7 
                    Call claLicMacAdrVista.Licencia_MacAdrVista()
                    For intI = 1 To 10
                        If modLicMacAdr(intI) = mLicPc Then
                            bolExisteLicPc = True
                            Exit For
                        End If
                    Next intI
                End If
            End If

        End If

    End Sub

End Class
