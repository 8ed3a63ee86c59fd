Imports System
Imports System.Data
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.IO

Partial Public Class frmEys_MenuPrincipal
    Inherits System.Windows.Forms.Form

    'Proc Crear archivos.
    Dim Respuesta As Object

    ''' <summary>
    ''' Builds three folders on the drive of the current directory, where Mid(CurDir, 1, 2) keeps
    ''' only the drive part (a current directory of "D:\App" gives "D:\TrfCnr"). The parent folder
    ''' is handled before its two subfolders. Each step stores the path in strCarp and its existence
    ''' in ExisteCarpeta, which Graba_Carp reads, so both must be set before each call.
    ''' </summary>
    Private Sub Validar_CarpetaTrf()
        strCarp = Mid(CurDir, 1, 2) & "\TrfCnr"
        ExisteCarpeta = Directory.Exists(strCarp)
        Call Graba_Carp()

        strCarp = Mid(CurDir, 1, 2) & "\TrfCnr\Baks"
        ExisteCarpeta = Directory.Exists(strCarp)
        Call Graba_Carp()

        strCarp = Mid(CurDir, 1, 2) & "\TrfCnr\Transf"
        ExisteCarpeta = Directory.Exists(strCarp)
        Call Graba_Carp()

        ' Both installed files under strPF & strDirSie must exist; if either is missing, the user
        ' is told to reinstall, the form closes and the method returns before any utility is
        ' copied.
        strFue = strPF & strDirSie & "\Entradas y Salidas\SNC_Export.exe"
        If Not File.Exists(strFue) Then
            MessageBox.Show("No exite la utileria SNC_Export.exe" & Chr(13) & "Reinstale el software.", "Proceso cancelado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If

        strFue = strPF & strDirSie & "\Entradas y Salidas\POSB_CSV"
        If Not File.Exists(strFue) Then
            MessageBox.Show("No exite el archivo POSB_CSV" & Chr(13) & "Reinstale el software.", "Proceso cancelado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If


        ' The two utilities are copied from the utilities folder only when absent, so a copy
        ' already in Transf is never overwritten.
        strArch = Mid(CurDir, 1, 2) & "\TrfCnr\Transf\notepad.exe"
        ExisteArchivo = File.Exists(strArch)
        If ExisteArchivo = False Then
            FileCopy(strPF & strDirUti & "notepad.exe", strArch)
        End If

        strArch = Mid(CurDir, 1, 2) & "\TrfCnr\Transf\wget.exe"
        ExisteArchivo = File.Exists(strArch)
        If ExisteArchivo = False Then
            FileCopy(strPF & strDirUti & "wget.exe", strArch)
        End If
    End Sub


    ''' <summary>
    ''' Creates only the folder named in strCarp, and only when the caller found it missing; any
    ''' error from MkDir is swallowed, so a failed creation shows no message.
    ''' </summary>
    Private Sub Graba_Carp()
        If ExisteCarpeta = False Then
            Try
                MkDir(strCarp)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' MkDir throws when the folder already exists, and the empty Catch blocks turn that into a
    ''' no-op, so these calls can run on every start.
    ''' </summary>
    Private Sub Validar_CarpetaNom()
        Try
            MkDir(Mid(CurDir, 1, 2) & "\TrfNom")
        Catch ex As Exception
        End Try
        Try
            MkDir(Mid(CurDir, 1, 2) & "\TrfNom\Bak")
        Catch ex As Exception
        End Try

        ' Dir returns an empty string when no file matches, so each file is copied from the
        ' install folder only on the first run or after it was deleted.
        If Dir(Mid(CurDir, 1, 2) & "\TrfNom\SNC_Export.exe") = "" Then
            'Copiar el archivo SNC_Export.exe
            FileCopy(strPF & strDirSie & "\Entradas y Salidas\SNC_Export.exe", Mid(CurDir, 1, 2) & "\TrfNom\SNC_Export.exe")
        End If

        If Dir(Mid(CurDir, 1, 2) & "\TrfNom\POSB_CSV") = "" Then
            'Copiar el archivo POSB_CSV
            FileCopy(strPF & strDirSie & "\Entradas y Salidas\POSB_CSV", Mid(CurDir, 1, 2) & "\TrfNom\POSB_CSV")
        End If
    End Sub

    ''' <summary>
    ''' The key file holds one encrypted line. After decryption it is read as fixed-width fields:
    ''' characters 1–6 are the license key, 7–86 the company name and 87–94 a code. For example, a
    ''' decrypted line starting "A1B2C3" gives modClaveLicencia = "A1B2C3". Leer_Licencia_SSkey
    ''' builds its file name from modClaveLicencia, so this method must run first.
    ''' </summary>
    Private Sub Leer_LicenciaTemporal()
        'Archivo Licencia
        strLicencia = Mid(CurDir, 1, 2) & "\WinLic\SS000000.key"

        Try
            objStreamReader = New StreamReader(strLicencia)
            strLinea = objStreamReader.ReadLine()
            objDesencriptado = FuncCls.DecryptPassword(strLinea) 'Acepta String y muestra Object
            strLinea = objDesencriptado.ToString
            modClaveLicencia = Mid(strLinea, 1, 6).Trim
            modNombreEmpresa = Mid(strLinea, 7, 80).Trim
            modCodigo = Mid(strLinea, 87, 8).Trim
            objStreamReader.Close()

        Catch ex As Exception
            objStreamReader.Close()
            MessageBox.Show(ex.Message.ToString & Chr(13) & "Licencia temporal.", "Acceso no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens SS&lt;license key&gt;.key under modPathLics and slices the decrypted line at fixed
    ''' offsets. Fields include authorizations (103–152), demo status (153–202), two 2-character
    ''' counters (703–706), a 3-character field (707–709) and the PC license (710–715). Some fields
    ''' are copied both to str…SS variables and to mod/m variables. mExisteLicSs ends True only when
    ''' every step succeeds; any exception sets it False and shows the message.
    ''' </summary>
    Private Sub Leer_Licencia_SSkey()
        'Archivo Licencia
        strClaveLicencia = modClaveLicencia
        strLicencia = modPathLics & "\SS" & strClaveLicencia & ".key"

        Try
            objStreamReader = New StreamReader(strLicencia)
            strLinea = objStreamReader.ReadLine()
            objDesencriptado = FuncCls.DecryptPassword(strLinea) 'Acepta String y muestra Object
            strLinea = objDesencriptado.ToString
            strLicenciaSS = Mid(strLinea, 1, 6).Trim
            strNombreFiscalSS = Mid(strLinea, 7, 80).Trim
            strCodigoSS = Mid(strLinea, 87, 8).Trim
            strClaveSS = Mid(strLinea, 95, 8).Trim
            strAutorizacionesSS = Mid(strLinea, 103, 50).Trim

            strStatusPruebaSS = Mid(strLinea, 153, 50).Trim
            strFechaPruebaSS = Mid(strLinea, 203, 500).Trim

            strNumeroAutSS = Mid(strLinea, 703, 2).Trim
            strNumeroStaSS = Mid(strLinea, 705, 2).Trim

            'Para los codigos de acceso
            mLicAutPc = Mid(strLinea, 710, 6).Trim
            ' modLicPc is joined with modClaveLicencia to form the key that Leer_StatusActivo and
            ' Verificar_Uso use to query the license tables.
            modLicPc = Mid(strLinea, 710, 6).Trim
            modAutorizaciones = Mid(strLinea, 103, 50).Trim
            modAutorizacionesDemo = Mid(strLinea, 153, 50).Trim
            modCnr = Mid(strLinea, 707, 3).Trim
            mCod = Mid(strLinea, 87, 8).Trim
            mCve = Mid(strLinea, 95, 8).Trim

            objStreamReader.Close()
            mExisteLicSs = True

        Catch ex As Exception
            mExisteLicSs = False
            MessageBox.Show(ex.Message.ToString, "Acceso no autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The wait cursor covers form construction. ShowDialog blocks, so the default cursor comes
    ''' back only after the dialog closes.
    ''' </summary>
    Private Sub mnuRegEntSal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Cursor.Current = Cursors.WaitCursor
        Dim frmForma As New frmEys_RegistroHuellaPdv
        frmForma.ShowDialog()
        Cursor.Current = Cursors.Default

    End Sub


    Private Sub picNet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


        ' Changing the current directory first makes the external program start with strDirAtw as
        ' its working folder. Because CurDir changes here, later Mid(CurDir, 1, 2) calls use that
        ' folder's drive.
        ChDir(strDirAtw)
        Try
            proProc = New Process
            proProc.StartInfo.FileName = strPathAtw
            proProc.StartInfo.Arguments = " -S -E"
            proProc.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            proProc.Start()
            ' WaitForExit blocks this form until the external program ends.
            proProc.WaitForExit()
            proProc.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString & Chr(13) & "Aplicación no instalada ", "Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim objHuella As New LectorHuellaSDK.LectorHuellaDigital
        objHuella.MuestraPantallaLector()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim objHuella As New LectorHuellaSDK.LectorHuellaDigital
        objHuella.MuestraPantallaUsuarios()
    End Sub

    ''' <summary>
    ''' Runs the SQL text the caller left in strDatos against cnnBDNom and reports the result
    ''' through bolError (False on success, True on failure). Callers must set strDatos first and
    ''' check bolError afterward. The connection is opened here and closed in Finally, so it is not
    ''' left open between calls.
    ''' </summary>
    Private Sub Actualiza_datosNom()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
            bolError = False

        Catch
            bolError = True
            ' The bare Catch with no exception variable relies on the VB Err object for the number
            ' and description shown to the user.
            MessageBox.Show("Error al actualizar datos:" & Err.Number & " " & Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdDatos.Dispose() 'Liberar recursos
            cnnBDNom.Close() 'Cerrar conexión            
            cmdDatos.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' mCieAnu is reset to 0 before the dialog opens, so only a value of 1 set during this run of
    ''' the year-end form closes the main menu and shows frmfin.
    ''' </summary>
    Private Sub mnuCierreAnual_Click(sender As System.Object, e As System.EventArgs)
        Cursor.Current = Cursors.WaitCursor
        Dim frmForma As New frmEys_ManCierreAnual
        mCieAnu = 0
        frmForma.ShowDialog()
        Cursor.Current = Cursors.Default
        If mCieAnu = 1 Then
            Me.Visible = False
            Me.Close()
            frmfin.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' ss.dat holds one encrypted line of fixed 10-character fields: field 1 starts at character 1,
    ''' field 2 at 11, and so on up to the ninth at 81. Six of the variables are cleared first, so
    ''' if the file cannot be read they stay empty rather than keeping older values.
    ''' </summary>
    Private Sub Leer_SsDat()
        mPswUsr = ""
        mPswDoc = ""
        mPswSft = ""
        mPswUti = ""
        mPswSql = ""
        mPswLic = ""
        strVerSft = strPF & strDirUti & "ss.dat"
        Try
            objStreamReader = New StreamReader(strVerSft)
            strLinea = objStreamReader.ReadLine()
            objDesencriptado = FuncCls.DecryptPassword(strLinea)
            strLinea = objDesencriptado.ToString

            mPswUsr = Mid(strLinea, 1, 10).Trim
            mPswDoc = Mid(strLinea, 11, 10).Trim
            mPswSft = Mid(strLinea, 21, 10).Trim
            mPswUti = Mid(strLinea, 31, 10).Trim
            mPswSql = Mid(strLinea, 41, 10).Trim
            mPswBd = Mid(strLinea, 51, 10).Trim
            mPswSrv = Mid(strLinea, 61, 10).Trim
            mPswLic = Mid(strLinea, 71, 10).Trim
            mFecVal = Mid(strLinea, 81, 10).Trim

            mstrPathSvrSqlSft = "http://" & mPswUsr & ":" & mPswSft & "@" & mSvr
            mstrUrl = "http://" & mPswUsr & ":" & mPswDoc & "@" & mSvr

            objStreamReader.Close()

        Catch ex As Exception
            objStreamReader?.Close()  'Sin ss.dat no se abrió el archivo
        End Try
    End Sub

    ''' <summary>
    ''' bolError starts True and becomes False only when a matching row is read, so a missing
    ''' license row or a failed query both leave it True. The query uses cnnBDAut as it stands, so
    ''' that connection must already be open. The key is the license key followed by the PC license,
    ''' so "A1B2C3" and "000123" give "A1B2C3000123".
    ''' </summary>
    Private Sub Leer_StatusActivo()
        bolError = True
        strSvrSqlCnx = mSvr & ",1433"
        Try
            strLic = "SELECT * FROM AutLicencias WHERE AutLicencias_Cve = " & PreparaStr(modClaveLicencia & modLicPc)
            cmdLic = New SqlCommand(strLic, cnnBDAut)
            dapLic.SelectCommand = New SqlCommand(strLic, cnnBDAut)
            darLic = cmdLic.ExecuteReader

            If darLic.HasRows Then
                If darLic.Read() = True Then
                    Try
                        ' Column 1 is read as a 16-bit integer; if it is NULL or of another type,
                        ' the status falls back to "0" while the row still counts as found.
                        mSta = darLic.GetInt16(1).ToString
                    Catch ex As Exception
                        mSta = "0"
                    End Try
                    bolError = False
                End If
            End If

        Catch ex As Exception

        Finally
            cmdLic.Dispose() 'Liberar recursos
            dapLic.Dispose() 'Liberar recursos
            darLic.Close()

        End Try
    End Sub

    ''' <summary>
    ''' Records that this license, PC and system have been used. It inserts a row the first time and
    ''' otherwise updates that row's timestamp. The reader is closed in Finally before the INSERT or
    ''' UPDATE runs on the same connection, because an open data reader blocks further commands on
    ''' that connection.
    ''' </summary>
    Private Sub Verificar_Uso()
        bolexisteUso = False
        Try
            strLic = "SELECT * FROM AutUso WHERE AutUso_LicSie = " & PreparaStr(modClaveLicencia) & " AND AutUso_LicPc = " & PreparaStr(modLicPc) & " AND AutUso_Sis = " & PreparaStr(strSis)
            cmdLic = New SqlCommand(strLic, cnnBDAut)
            dapLic.SelectCommand = New SqlCommand(strLic, cnnBDAut)
            darLic = cmdLic.ExecuteReader

            If darLic.HasRows Then
                If darLic.Read() = True Then
                    bolexisteUso = True
                End If
            End If
        Catch ex As Exception
        Finally
            cmdLic.Dispose() 'Liberar recursos
            dapLic.Dispose() 'Liberar recursos
            darLic.Close()
        End Try
        Select Case bolexisteUso
            Case False
                Try
                    ' The timestamp is written as a "yyyyMMdd HH:mm:ss" string, a year-month-day
                    ' form that SQL Server reads the same way regardless of language settings.
                    strLic = "INSERT INTO AutUso VALUES (" & PreparaStr(modClaveLicencia) & "," & PreparaStr(modLicPc) & "," & PreparaStr(strSis) & "," & PreparaStr(Format(Now(), "yyyyMMdd HH:mm:ss").ToString) & ")"
                    dapLic.InsertCommand = New SqlCommand(strLic, cnnBDAut) 'Agregar
                    cmdLic = New SqlCommand(strLic, cnnBDAut)
                    cmdLic.ExecuteNonQuery()
                Catch ex As Exception
                Finally
                    dapLic.Dispose() 'Liberar recursos
                End Try
            Case True
                Try
                    strLic = "UPDATE AutUso SET AutUso_Fec = " & PreparaStr(Format(Now(), "yyyyMMdd HH:mm:ss").ToString) & " WHERE AutUso_LicSie = " & PreparaStr(modClaveLicencia) & " AND AutUso_LicPc = " & PreparaStr(modLicPc) & " AND AutUso_Sis = " & PreparaStr(strSis)
                    dapLic.UpdateCommand = New SqlCommand(strLic, cnnBDAut) 'Actualizar
                    cmdLic = New SqlCommand(strLic, cnnBDAut)
                    cmdLic.ExecuteNonQuery()
                Catch ex As Exception
                    dapLic.Dispose() 'Liberar recursos
                End Try
        End Select
    End Sub

    Private Sub PicLogo_Click(sender As System.Object, e As System.EventArgs) Handles PicLogo.Click
        ' A supervisor authorised for entries and exits (frmEys_Autorizar leaves mAut at 1) runs the delete.
        Dim frmAut As New frmEys_Autorizar
        frmAut.ShowDialog()
        Select Case mAut
            Case 1
            Case Else
                Beep()
                MessageBox.Show("Contraseña inválida", "No autorizado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
        End Select

        ' MessageBox returns a DialogResult stored in an Object, and the comparison below works
        ' because its Yes value matches MsgBoxResult.Yes. The default button is No, so pressing
        ' Enter cancels.
        Respuesta = MessageBox.Show("Este proceso borra todas las entrada " & Chr(13) & "que no tienen salidas." & Chr(13) & Chr(13) & "Confirmar...", "Status", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        If Respuesta = MsgBoxResult.Yes Then
            'Verificar si ya está dada de alta. Dar de baja.
            Try
                ' Removes every NomEyS row whose NomEys_Hsa holds the literal marker value; the
                ' confirmation text describes these rows as entries without an exit.
                strNom = "DELETE FROM NomEyS WHERE NomEys_Hsa = " & PreparaStr("XXXXX")
                dapNom.InsertCommand = New SqlCommand(strNom, cnnBDNom) 'Agregar
                strDatos = strNom
                Call Actualiza_datosNom()
            Catch ex As Exception
                MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                dapNom.Dispose() 'Liberar recursos
            End Try
            ' bolError comes from Actualiza_datosNom, so the success message appears only when the
            ' DELETE actually ran.
            If bolError Then Exit Sub
            Beep()
            MessageBox.Show("Registros de entrada sin salida borrados.", "Fin de proceso.", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Argument 0 is the program path, so a count of 1 means no arguments and mMet becomes 0. Only
    ''' the first real argument is used: "app.exe 2 9" sets mMet from "2" and ignores "9".
    ''' PadLeft(1, "0"c) changes only an empty string, which becomes "0". If the argument cannot be
    ''' assigned to mMet, mMet falls back to 0.
    ''' </summary>
    Private Sub Leer_mMet()
        'Gravar su método de dispensación.
        If Environment.GetCommandLineArgs.Count = 1 Then
            mMet = 0
        Else
            For i As Integer = 1 To Environment.GetCommandLineArgs.Count - 1
                Select Case i
                    Case 1
                        Try
                            mMet = Environment.GetCommandLineArgs(i).PadLeft(1, "0"c)
                        Catch ex As Exception
                            mMet = 0
                        End Try
                End Select
            Next
        End If
    End Sub

    Private Sub PictureBox2_Click(sender As System.Object, e As System.EventArgs)
        ' Lists five database names, each paired with the same modSvrSql instance, so all five
        ' connections are shown as using one server.
        MessageBox.Show(modstrBDPdv & "  -  " & modSvrSql & Chr(13) & Chr(13) & modstrBDOpe & "  -  " & modSvrSql & Chr(13) & Chr(13) & modstrBDCxp & "  -  " & modSvrSql & Chr(13) & Chr(13) & modstrBDCnt & "  -  " & modSvrSql & Chr(13) & Chr(13) & modstrBDNom & "  -  " & modSvrSql, "Conexiones. BD e Instancia")
    End Sub

    ''' <summary>
    ''' User.dat is laid out as a 4-character user key, a 10-character date in characters 5–14, and
    ''' the name from character 15 to the end. intUsr ends as 1 only when the file is read and its
    ''' date equals today; an unparsable date becomes yesterday, which forces intUsr back to 0.
    ''' </summary>
    Private Sub Verifica_Usr()
        'Verificar si existe el archivo de usuario.
        intUsr = 0
        Try
            strLinea = Mid(CurDir, 1, 2) & "\VortanaDocs\User.dat"
            objStreamReader = New StreamReader(strLinea)
            strLinea2 = objStreamReader.ReadLine()
            objStreamReader.Close()
            Try
                modClaveUsuarioAcceso = Mid(strLinea2, 1, 4)
            Catch ex As Exception
                modClaveUsuarioAcceso = ""
            End Try
            modClaveUsuario = modClaveUsuarioAcceso
            Try
                datFecUsr = CDate(Mid(strLinea2, 5, 10))
            Catch ex As Exception
                datFecUsr = Today.AddDays(-1)
            End Try
            Try
                modNombreUsuarioAcceso = Mid(strLinea2, 15)
            Catch ex As Exception
                modNombreUsuarioAcceso = ""
            End Try
            modNombreUsuario = modNombreUsuarioAcceso
            intUsr = 1
        Catch ex As Exception
            objStreamReader.Close()
        End Try
        'Capturar Usuario
        If datFecUsr <> Now.Date Then : intUsr = 0 : End If
    End Sub

    ''' <summary>
    ''' Writes the layout that Verifica_Usr reads back, so modClaveUsuario must be exactly 4
    ''' characters and the short date 10 characters (as in dd/MM/yyyy). Otherwise the date and name
    ''' offsets shift on the next read.
    ''' </summary>
    Private Sub Actualiza_Usr()
        Try
            objStreamWriter = My.Computer.FileSystem.OpenTextFileWriter(Mid(CurDir, 1, 2) & "\VortanaDocs\User.dat", False)
            strLinea = modClaveUsuario & Now.ToShortDateString & modNombreUsuarioAcceso
            objStreamWriter.WriteLine(strLinea)
            objStreamWriter.Close()
        Catch ex As Exception
            objStreamWriter.Close()
        End Try
    End Sub

    Private Sub RegistrarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RegistrarToolStripMenuItem.Click
        Cursor.Current = Cursors.WaitCursor
        ' The third character of modVecEys selects the registration form: for example "001…" opens
        ' the Pdv variant, and any other value opens the standard one.
        If Mid(modVecEys, 3, 1) = "1" Then
            Cursor.Current = Cursors.WaitCursor
            Dim frmForma As New frmEys_RegistroHuellaPdv
            frmForma.ShowDialog()
        Else
            Dim frmForma As New frmEys_RegistroHuella
            frmForma.ShowDialog()
        End If
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub CalculadoraToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalculadoraToolStripMenuItem.Click
        ' Starts the calculator from the program's own utilities folder; if launching fails, the
        ' error text is shown.
        strPathCalc = strPF & strDirUti & "Calc.exe"

        Try
            Process.Start(strPathCalc)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ManualDeoperaciónToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManualDeoperaciónToolStripMenuItem.Click

        Cursor.Current = Cursors.WaitCursor
        ' These two module values tell claManUsu.Proc_ManualUsuario which manual to open and where
        ' it sits, so they must be set before the call. Any failure in that call is ignored.
        modManualSis = "Man_EntradasYsalidas.pdf"
        modPathMan = "/VortanaDocumentacion/Vortana/Manuales/Software/Administracion/"

        Try
            claManUsu.Proc_ManualUsuario()
        Catch ex As Exception
        End Try

        Cursor.Current = Cursors.Default
    End Sub
End Class
