' Records a manual exit time for an employee whose entry in NomEys is still open, and stores the
' hours worked. Typing a full-length employee number triggers Existe_Emp. If the employee exists,
' Exhibe_Salida loads the name, photo, position, department and group (Leer_Emp, which calls
' Leer_Pue, Leer_Dep and Leer_Gpo) and then the open entry (Leer_Eys, the row whose NomEys_Hsa is
' "XXXXX"). The exit defaults to the current time; dtpFec, nudHor and nudMin can replace it, and
' Exhibe_Horas recalculates the hours. Proceso_grabar writes the exit through Actualiza_datos,
' logs the change and resets the form. Methods pass values to each other through form-level fields
' (datFen, datFsa, strHen, bolExisteEys, strClave, strDatos), so their call order matters.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient


Partial Public Class frmEys_SalMan
    Inherits System.Windows.Forms.Form

    'Declaración de los objetos de la pantalla para conectarse a la BD
    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Each lookup has its own connection. Leer_Emp calls Leer_Pue, Leer_Dep and Leer_Gpo while its
    ''' own reader is still open on cnnBDNomEmp, so those lookups need separate connections. Every
    ''' method sets the connection string just before Open and closes and disposes the connection in
    ''' its Finally.
    ''' </summary>
    Dim cnnBDNom As New SqlConnection
    Dim cnnBDNomEmp As New SqlConnection
    Dim cnnBDNomEys As New SqlConnection
    Dim cnnBDNomDep As New SqlConnection
    Dim cnnBDNomPue As New SqlConnection
    Dim cnnBDNomGpo As New SqlConnection

    Dim dapEmp As New SqlDataAdapter
    Dim darEmp As SqlDataReader
    Dim dasEmp As New DataSet
    Dim cmdEmp As New SqlCommand
    Dim strEmp As String
    Dim davEmp As New DataView
    Dim datEmp As New DataTable
    Dim dapEys As New SqlDataAdapter
    Dim darEys As SqlDataReader
    Dim dasEys As New DataSet
    Dim cmdEys As New SqlCommand
    Dim strEys As String
    Dim davEys As New DataView
    Dim datEys As New DataTable
    Dim dapGpo As New SqlDataAdapter
    Dim cmdGpo As New SqlCommand
    Dim darGpo As SqlDataReader
    Dim dasGpo As New DataSet
    Dim strGpo As String
    Dim dapDep As New SqlDataAdapter
    Dim cmdDep As New SqlCommand
    Dim darDep As SqlDataReader
    Dim dasDep As New DataSet
    Dim strDep As String
    Dim dapPue As New SqlDataAdapter
    Dim cmdPue As New SqlCommand
    Dim darPue As SqlDataReader
    Dim dasPue As New DataSet
    Dim strPue As String

    'Declaración del string de datos
    Dim strDatos As String
    Dim cmdDatos As New SqlCommand

    Dim frmMaxImg As New frmEys_MaxImg
    'controles para el dataset
    Dim dr1, dr2 As DataRow
    Dim imgImagen As Image
    Dim byteImagen As Byte

    Dim bolExisteIns As Boolean
    Dim bolExisteGpo As Boolean
    Dim bolExisteIva As Boolean
    Dim bolExisteUpc As Boolean
    Dim bolExisteEmp As Boolean
    Dim bolExistePue As Boolean
    Dim bolExisteDep As Boolean
    Dim bolExisteCiu As Boolean
    Dim bolExisteEys As Boolean

    Dim intMensaje As Integer
    Dim Respuesta As Object
    Dim bolError As Boolean
    Dim strTemporal As String
    Dim strClave As String
    Dim strFechaG As String
    Dim MsgErr(10) As String
    Dim intI, intJ As Integer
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

    Dim strPsw As String
    Dim strPsw1 As String
    Dim strPsw2 As String
    Dim strPsw3 As String
    Dim strPsw4 As String

    Dim decPco As Decimal
    Dim decPan As Decimal
    Dim decFco As Decimal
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
    Dim decPcd0 As Decimal
    Dim decPvd1 As Decimal
    Dim decPvd2 As Decimal
    Dim decPvd3 As Decimal
    Dim decPv4 As Decimal
    Dim decPv5 As Decimal

    Dim decHen As Decimal
    Dim decHsa As Decimal
    Dim decMen As Decimal
    Dim decMsa As Decimal
    Dim decHrs As Decimal
    Dim decMin As Decimal
    Dim decHorExt As Decimal
    Dim strHen As String
    Dim strHsa As String
    Dim strHrs As String
    Dim strHor As String
    Dim StrMin As String
    Dim strMen As String

    Dim intDia As Integer

    Dim decPes As Decimal = 0

    Dim ctrlSel(10) As CheckBox
    Dim intMax As Integer = 10
    Dim strMax As String = "010"
    Dim proProc As New Process
    Dim strInsA As String
    Dim strTablaIva As String
    Dim intAut As Integer
    Dim intMaxOpc As Integer = 2
    Dim ctrlMenu(2) As MenuItem

    Dim claRegSeg As New claseRegistraSeguridad

    ''' <summary>
    ''' Together with strTipDat and CARPETA, this gives Grabar_IntSel the file name and the
    ''' two-character record it writes.
    ''' </summary>
    Dim strTip2 As String = "Tip.Dat"
    Dim strTipDat As String = "02"
    ''' <summary>
    ''' The fixed length of 2 makes Len(RegCarpeta) the record length of the random-access file
    ''' written by Grabar_IntSel.
    ''' </summary>
    Public Structure CARPETA
        <VBFixedString(2)> Public Linea As String
    End Structure
    Dim RegCarpeta As CARPETA

    ''' <summary>
    ''' Takes the first two characters of the current directory, such as "C:", and appends
    ''' "\SierraDocs". The value is computed once, when the form is created.
    ''' </summary>
    Dim strPathDocs As String = Mid(CurDir, 1, 2) & "\" & "SierraDocs"
    Dim intSel As Integer
    Dim strLinea As String

    Dim strNomCom As String
    ''' <summary>
    ''' Stays True until initialization finishes. Every change handler checks it, so resetting
    ''' controls during load does not start a lookup or a recalculation.
    ''' </summary>
    Dim bLoad As Boolean = True

    Dim strNum As String
    Dim strHtr As String
    Dim strFec As String
    Dim strFen As String
    Dim strFsa As String
    Dim strFecG As String
    Dim strFenG As String
    Dim strFsaG As String
    Dim strCla As String
    ''' <summary>
    ''' The strings below hold the pieces of a time-worked calculation: strHen is the entry time as
    ''' "HHmm", strHrs is the exit time as "HHmm", and strHrsTra is the hours worked as "HHmm".
    ''' </summary>
    Dim strReg As String = "0"

    ''' <summary>
    ''' datFen is the entry date and time read by Leer_Eys. datFsa is the exit date and time, either
    ''' the current time or the time picked in the controls.
    ''' </summary>
    Dim datFec As DateTime
    Dim datFen As DateTime
    Dim datFsa As DateTime

    Dim decHor1, decHor2, decHtr, decMin3, decMtr, decHrsTra As Decimal
    Dim strMtr, strHrsTra As String
    Dim StrHorSal As String = ""

    Dim bolGra As Boolean


    Private Sub frmEys_SalMan_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Toma las variables de la ruta de archivos de la PC
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        ' On a 64-bit processor the x86 Program Files folder is chosen; otherwise the plain
        ' Program Files folder is used.
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If

        modClaveIns = ""

        'Llama a la subrutina donde se determinan los mensajes de error
        Msg_Error()

        'Inicializar campos de la pantalla
        bLoad = True
        bolGra = False

        Inicializar_camposTxt()
        bLoad = False

        Proceso_CargarImagenes()
        ' This disables txtEmp along with the other fields; it is enabled again further down so
        ' the user can type the employee number.
        ActivarInactivar_campos(False)

        strTablaIva = ""

        Carga_controles()

        'Llama a subrutina para autorizar opciones del menú
        Autoriza_Opciones()

        'Pone el focus en el campo Cve
        txtEmp.Enabled = True

        fraEntrada.Visible = False
        fraSalida.Visible = False
        intDia = Today.DayOfYear
        ' Starts the clock shown in lblHora, which Timer1_Tick refreshes.
        Timer1.Enabled = True

        'Muestra la figura del moño del cintillo
        Dim claResizeForm As New claseResizeForm
        claResizeForm.ResizeForm(Me, mWidht, mHeight)

        CenterToScreen()
        Dim claLogoSierra As New claseLogoSierra
        claLogoSierra.clase_ExhibeLogo()
        ' A missing logo or icon is ignored so the form still opens.
        Try
            PicLogo.Image = claLogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = claLogoSierra.clase_icon
        Catch ex As Exception
        End Try
        txtEmp.Focus()

    End Sub

    ''' <summary>
    ''' Releases the photo so its file is no longer held open, and stops the clock timer.
    ''' </summary>
    Private Sub frmEys_SalMan_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        'Libera los recursos del objeto imagen
        Dispose_Imagen()
        Timer1.Enabled = False

    End Sub


    Private Sub txtEmp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmp.TextChanged
        If Not bLoad Then
            ' The lookup runs only when the text reaches MaxLength. KeyDown's zero padding brings
            ' a short number up to that length.
            If Len(txtEmp.Text) = txtEmp.MaxLength Then

                Existe_Emp()
                If bolExisteEmp Then
                    ErrorProv.SetError(txtEmp, "")
                    ' Locks the number while its exit is shown, so the loaded entry cannot drift
                    ' away from what is typed.
                    txtEmp.Enabled = False
                    Exhibe_Salida()
                Else
                    Beep()
                    ErrorProv.SetError(txtEmp, "No existe el empleado")
                    txtEmp.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub txtEmp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmp.KeyDown
        If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Down Then
            If Len(txtEmp.Text) = 0 Then
                txtEmp.Focus()
            Else
                ' Left-pads with zeros to five characters; for example, "42" becomes "00042",
                ' which then triggers TextChanged and the lookup.
                txtEmp.Text = StrDup(5 - Len(txtEmp.Text), "0") & txtEmp.Text
            End If
        End If
    End Sub

    Private Sub txtEmp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEmp.KeyPress
        ' Enter, Tab and Esc are swallowed so they add nothing to the text. Any other key that is
        ' not a digit or a control key such as Backspace is rejected.
        If e.KeyChar = ChrW(13) Or e.KeyChar = ChrW(9) Or e.KeyChar = ChrW(27) Then
            e.Handled = True
        Else
            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub cmbEmpImg_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEmpImg.SelectedIndexChanged

        Exhibe_Imagen()

    End Sub

    ''' <summary>
    ''' Sets only bolExisteEmp and strPsw. Columns are read by position from SELECT *, so they
    ''' depend on the column order of NomEmp.
    ''' </summary>
    Private Sub Existe_Emp()
        'Subrutina en la que se indica si existe el número de empleado en la tabla del sistema de nóminas
        Try
            bolExisteEmp = False
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()

            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = " & PreparaStr(txtEmp.Text.Trim)
            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader
            If darEmp.HasRows Then
                If darEmp.Read Then
                    'Llena las datas con la información
                    Try
                        strPsw = darEmp.GetString(2).Trim()
                    Catch ex As Exception
                        strPsw = ""
                    End Try

                    bolExisteEmp = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            ' The null-conditional Close skips the call when no reader was ever assigned, for
            ' example when Open failed.
            darEmp?.Close()
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reads the employee named in strClave. Each column is read by position inside its own Try, so
    ''' one null or non-text column (GetString throws on DBNull) blanks only that field. The
    ''' position, department and group codes go into text boxes that Leer_Pue, Leer_Dep and Leer_Gpo
    ''' read next.
    ''' </summary>
    Private Sub Leer_Emp()
        Try
            bolExisteEmp = False

            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()

            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = " & PreparaStr(strClave)
            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader
            If darEmp.HasRows Then
                If darEmp.Read Then
                    'Llena las datas con la información
                    Try
                        txtNom.Text = (darEmp.GetString(3).Trim())
                    Catch ex As Exception
                        txtNom.Text = ""
                    End Try
                    Try
                        txtPat.Text = (darEmp.GetString(4).Trim())
                    Catch ex As Exception
                        txtPat.Text = ""
                    End Try
                    Try
                        txtMat.Text = (darEmp.GetString(5).Trim())
                    Catch ex As Exception
                        txtMat.Text = ""
                    End Try
                    Try
                        strEmpImg = (darEmp.GetString(12).Trim())
                        ' When the file name is in the list, setting SelectedItem fires
                        ' cmbEmpImg_SelectedIndexChanged, which loads the photo through
                        ' Exhibe_Imagen.
                        cmbEmpImg.SelectedItem = strEmpImg
                    Catch ex As Exception
                    End Try
                    Try
                        txtPue.Text = (darEmp.GetString(17).Trim())
                        Leer_Pue()
                    Catch ex As Exception
                        txtPue.Text = ""
                    End Try
                    Try
                        txtDep.Text = (darEmp.GetString(18).Trim())
                        Leer_Dep()
                    Catch ex As Exception
                        txtDep.Text = ""
                    End Try
                    Try
                        txtGpo.Text = (darEmp.GetString(19).Trim())
                        Leer_Gpo()
                    Catch ex As Exception
                    End Try

                    bolExisteEmp = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            darEmp.Close()
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Finds the employee's open entry, meaning the row whose exit column still holds "XXXXX",
    ''' which is the same condition the UPDATE in Proceso_grabar uses. Only the first matching row
    ''' is read.
    ''' </summary>
    Private Sub Leer_Eys()
        intDia = Today.DayOfYear

        cnnBDNomEys.ConnectionString = modstrcnnBDNom
        cnnBDNomEys.Open()

        ' These are defaults for when no open row is found. strHen gets the current time as
        ' "HHmm"; for example, 08:05 becomes "0805".
        datFen = Now
        strHen = Format(datFen, "HH:mm").ToString
        strHen = Replace(strHen, ":", "")

        Try
            bolExisteEys = False

            strEys = "SELECT * FROM NomEys WHERE (NomEys_Num = " & PreparaStr(txtEmp.Text.Trim) & ") AND (NomEys_Hsa = " & PreparaStr("XXXXX") & ")"
            cmdEys = New SqlCommand(strEys, cnnBDNomEys)
            dapEys.SelectCommand = New SqlCommand(strEys, cnnBDNomEys)
            darEys = cmdEys.ExecuteReader
            If darEys.HasRows Then
                If darEys.Read Then
                    'Llena las datas con la información
                    Try
                        ' Column 5 is the entry date and time. If it cannot be read, midnight of
                        ' today is used instead.
                        datFen = darEys.GetDateTime(5)
                    Catch ex As Exception
                        datFen = Today.Date
                    End Try
                    Try
                        ' Column 7 is the entry time as text. Exhibe_Horas and Proceso_grabar
                        ' split it into hours (characters 1–2) and minutes (characters 3–4), so it
                        ' must be in "HHmm" form.
                        strHen = darEys.GetString(7).Trim()
                    Catch ex As Exception
                        strHen = ""
                    End Try
                    bolExisteEys = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdEys.Dispose()
            dapEys.Dispose()
            darEys.Close()
            cnnBDNomEys.Close()
            cnnBDNomEys.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' dtpFec and the nudHor and nudMin controls are reset first, which fires their ValueChanged
    ''' handlers. The labels are cleared afterwards, so any recalculation those handlers do when
    ''' bLoad is False is wiped out. Clearing txtEmp fires TextChanged, but an empty text never
    ''' matches MaxLength.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        dtpFec.Value = Today.Date
        Asignar_Hora()
        lblFecEnt.Visible = False
        Label9.Visible = False
        txtEmp.Text = ""
        txtNom.Text = ""
        txtPat.Text = ""
        txtMat.Text = ""
        lblEnt.Text = ""
        lblSal.Text = ""
        lblHrs.Text = ""
        fraEntrada.Visible = False
        fraSalida.Visible = False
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
        ErrorProv.SetError(txtEmp, "")
        ErrorProv.SetError(txtNom, "")
        ErrorProv.SetError(txtPue, "")
        ErrorProv.SetError(txtDep, "")
        ErrorProv.SetError(txtGpo, "")
    End Sub

    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtEmp.Enabled = bolValor
        cmbEmpImg.Enabled = bolValor
        GuardarToolStripButton.Enabled = bolValor
    End Sub

    ''' <summary>
    ''' The label is cleared and the flag reset before the query, so a failed or empty lookup leaves
    ''' no stale description. Column 1 holds the description.
    ''' </summary>
    Private Sub Leer_Dep()
        lblDep.Text = ""
        bolExisteDep = False
        'Leer la tabla de departamentos del sistema de nóminas para tomar los datos
        Try
            cnnBDNomDep.ConnectionString = modstrcnnBDNom
            cnnBDNomDep.Open()

            strDep = "SELECT * FROM NomDep WHERE NomDep_Cve = " & PreparaStr(txtDep.Text)
            cmdDep = New SqlCommand(strDep, cnnBDNomDep)
            dapDep.SelectCommand = New SqlCommand(strDep, cnnBDNomDep)
            darDep = cmdDep.ExecuteReader
            If darDep.HasRows Then
                If darDep.Read Then
                    'Llena las datas con la información
                    Try
                        lblDep.Text = (darDep.GetString(1).Trim())
                    Catch ex As Exception
                        lblDep.Text = ""
                    End Try
                    bolExisteDep = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdDep.Dispose()
            dapDep.Dispose()
            darDep.Close()
            cnnBDNomDep.Close()
            cnnBDNomDep.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Works the same way as Leer_Dep but for the position code in txtPue, filling lblPue from
    ''' column 1.
    ''' </summary>
    Private Sub Leer_Pue()
        lblPue.Text = ""
        bolExistePue = False

        Try

            'Leer la tabla del sistema de nóminas para tomar los datos

            cnnBDNomPue.ConnectionString = modstrcnnBDNom
            cnnBDNomPue.Open()

            strPue = "SELECT * FROM NomPue WHERE NomPue_Cve = " & PreparaStr(txtPue.Text)
            cmdPue = New SqlCommand(strPue, cnnBDNomPue)
            dapPue.SelectCommand = New SqlCommand(strPue, cnnBDNomPue)
            darPue = cmdPue.ExecuteReader
            If darPue.HasRows Then
                If darPue.Read Then
                    'Llena las datas con la información
                    Try
                        lblPue.Text = (darPue.GetString(1).Trim())
                    Catch ex As Exception
                        lblPue.Text = ""
                    End Try
                    bolExistePue = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdPue.Dispose()
            dapPue.Dispose()
            darPue.Close()
            cnnBDNomPue.Close()
            cnnBDNomPue.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Works the same way as Leer_Dep but for the group code in txtGpo, filling lblGpo from column
    ''' 1.
    ''' </summary>
    Private Sub Leer_Gpo()
        lblGpo.Text = ""
        bolExisteGpo = False

        Try

            'Leer la tabla del sistema de nóminas para tomar los datos

            cnnBDNomGpo.ConnectionString = modstrcnnBDNom
            cnnBDNomGpo.Open()

            strGpo = "SELECT * FROM NomGpo WHERE NomGpo_Cve = " & PreparaStr(txtGpo.Text)
            cmdGpo = New SqlCommand(strGpo, cnnBDNomGpo)
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDNomGpo)
            darGpo = cmdGpo.ExecuteReader
            If darGpo.HasRows Then
                If darGpo.Read Then
                    'Llena las datas con la información
                    Try
                        lblGpo.Text = (darGpo.GetString(1).Trim())
                    Catch ex As Exception
                        lblGpo.Text = ""
                    End Try
                    bolExisteGpo = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            darGpo.Close()
            cnnBDNomGpo.Close()
            cnnBDNomGpo.Dispose()
        End Try
    End Sub

    Private Sub Proceso_grabar()

        ' Copia el dia actual y hora a las variables globales
        intDia = Today.DayOfYear

        Try
            ' When the first character of modVecEys is "1", the full name used in the log is built
            ' as txtPat, txtMat, txtNom; otherwise txtNom comes first.
            If Mid(modVecEys, 1, 1) = "1" Then
                strNomCom = txtPat.Text.Trim & " " & txtMat.Text.Trim & " " & txtNom.Text.Trim
            Else
                strNomCom = txtNom.Text.Trim & " " & txtPat.Text.Trim & " " & txtMat.Text.Trim
            End If
        Catch ex As Exception
            strNomCom = ""
        End Try

        ' The exit is formatted as "yyyyMMdd HH:mm:ss" for the NomEys_Fsa column and the log text.
        strFsaG = Format(datFsa, "yyyyMMdd HH:mm:ss").ToString

        strHor = Format(datFsa, "HH").ToString
        StrMin = Format(datFsa, "mm").ToString
        strHrs = strHor & StrMin

        ' Converts both "HHmm" clock times to decimal hours. When the entry is later than the
        ' exit, the shift is taken to cross midnight; for example, entry 22:30 (22.5) and exit
        ' 06:15 (6.25) give 24 − 22.5 + 6.25 = 7.75.
        decHor1 = CDec(Mid(strHen, 1, 2)) + (CDec(Mid(strHen, 3, 2)) / 60)
        decHor2 = CDec(Mid(strHrs, 1, 2)) + (CDec(Mid(strHrs, 3, 2)) / 60)
        If decHor1 > decHor2 Then
            decHrsTra = 24 - decHor1 + decHor2
        Else
            decHrsTra = decHor2 - decHor1
        End If
        ' Dividing minutes by 60 gives repeating decimals, so the value is rounded before it is
        ' split. For example, 7.75 splits into 7 hours and round(0.75 × 60) = 45 minutes, and
        ' strHrsTra becomes "0745".
        decHrsTra = Math.Round(decHrsTra, 6)
        decHtr = Int(decHrsTra)
        decMtr = Math.Round((decHrsTra - Int(decHrsTra)) * 60)
        strHtr = (StrDup(2 - Len(decHtr.ToString), "0")) + (decHtr.ToString)
        strMtr = (StrDup(2 - Len(decMtr.ToString), "0")) + (decMtr.ToString)
        strHrsTra = strHtr & strMtr
        strHtr = DateDiff(DateInterval.Hour, datFen, datFsa).ToString
        decHtr = strHtr
        strMtr = DateDiff(DateInterval.Minute, datFen, datFsa).ToString
        strMtr = CDec(strMtr) - (CDec(strHtr) * 60)
        decMtr = strMtr
        ' Caps the elapsed time at 99:59 so each part fits in two digits.
        If decHtr > 99 Then
            decHtr = 99
            decMtr = 59
        Else
            If decMtr > 59 Then
                decMtr = 59
            End If
        End If
        strHtr = (StrDup(2 - Len(decHtr.ToString), "0")) + (decHtr.ToString)
        strMtr = (StrDup(2 - Len(decMtr.ToString), "0")) + (decMtr.ToString)
        Try
            strFecG = Format(Now, "yyyyMMdd HH:mm:ss").ToString
            Try
                ' Turns strHrsTra back into decimal hours for NomEys_HorExt; for example, "0745"
                ' gives 7.75. Any parse failure stores 0.
                decHorExt = CDec(Mid(strHrsTra, 1, 2)) + (CDec(Mid(strHrsTra, 3, 2)) / 60)
            Catch ex As Exception
                decHorExt = 0
            End Try
            ' The WHERE clause matches every row for this employee whose exit is still "XXXXX",
            ' and fills in the exit time as "HHmm", a timestamp of when the record was written,
            ' the exit date and time, the hours as "HHmm" and the decimal hours.
            strEys = "UPDATE NomEys SET NomEys_Hsa = " & PreparaStr(strHrs) & " ,NomEys_Fec = " & PreparaStr(strFecG) & " ,NomEys_Fsa = " & PreparaStr(strFsaG) & " ,NomEys_Htr = " & PreparaStr(strHrsTra) & " ,NomEys_HorExt = " & PreparaStr(decHorExt) & " WHERE (NomEys_Num = " & PreparaStr(txtEmp.Text.Trim) & ") AND (NomEys_Hsa = " & PreparaStr("XXXXX") & ")"
            dapEys.UpdateCommand = New SqlCommand(strEys, cnnBDNom)
            ' strDatos is how the SQL reaches Actualiza_datos, which runs whatever string it
            ' holds.
            strDatos = strEys
            ' Actualiza_datos passes its errors on to the Catch below, which shows them, so a
            ' failed update is not logged; the reset below still runs.
            Actualiza_datos()

            'Registra el movimiento en la bitácora de seguridad
            strTipo = "M"
            strActividad = "Modificación: Salida " & txtEmp.Text.Trim & "   " & strNomCom.Trim & "   " & strFsaG & "   Hrs:" & strHrsTra & "   Aut:" & mCveAut
            Registra_seguridad()
            Beep()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEmp.Dispose()
        End Try

        bolGra = True
        ' The form is reset whether or not the update succeeded. txtEmp is then enabled again,
        ' because ActivarInactivar_campos(False) has just disabled it.
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        bolGra = False
        txtEmp.Enabled = True
        txtEmp.Focus()
    End Sub

    ''' <summary>
    ''' Clears the form without writing anything and sends the user back to the employee number.
    ''' </summary>
    Private Sub Proceso_cancelar()
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        'Pone el focus en la que debe ir ahora  
        txtEmp.Enabled = True
        txtEmp.Focus()
    End Sub

    ''' <summary>
    ''' Runs the statement in strDatos on cnnBDNom. Errors are rethrown to the caller, and the
    ''' connection is still closed in Finally.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()

            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            Throw
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the photo list with the names of the .jpg files in modPathEmpleados. The first Dir
    ''' call takes the pattern, each later call with no argument returns the next match, and an
    ''' empty string ends the loop. Only file names are stored, so modPathEmpleados must end with a
    ''' path separator for Exhibe_Imagen to join it correctly.
    ''' </summary>
    Private Sub Proceso_CargarImagenes()
        cmbEmpImg.Items.Clear()

        Try
            strImg = modPathEmpleados & "*.jpg"
            strImg = Dir(strImg)
            ' With Option Strict Off, the length is used as a Boolean: any non-zero length counts
            ' as True.
            If Len(strImg) Then
                cmbEmpImg.Items.Add(strImg)
                Do
                    'Lee siguiente entrada en populated argument.
                    strImg = Dir
                    If strImg = "" Then Exit Do
                    'Coloca las imagenes en el combo
                    cmbEmpImg.Items.Add(strImg)
                Loop While (strImg <> "")
            End If
            'Limpiar el dato del combo
            cmbEmpImg.Text = ""
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Fills entries 0 to 7 of MsgErr; the remaining slots of the 11-slot array stay Nothing.
    ''' </summary>
    Private Sub Msg_Error()
        'Descripción   : Carga la descripción de los  mensajes de error
        'Recibe        : Nada
        'Devuelve      : Nada

        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe el grupo"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    ''' <summary>
    ''' Returns True no matter what.
    ''' </summary>
    Private Function ValidaDesc() As Boolean
        ValidaDesc = True
    End Function

    ''' <summary>
    ''' The previous image is disposed before the new one is loaded, which releases the file that
    ''' Image.FromFile keeps open. If the load fails, for example because nothing is selected, the
    ''' error is ignored and picEmp stays hidden.
    ''' </summary>
    Private Sub Exhibe_Imagen()
        'Desplegar la imagen seleccionada en el combo

        Try
            If Not IsNothing(imgImagen) Then
                picEmp.Hide()
                imgImagen.Dispose()
            End If

            imgImagen = System.Drawing.Image.FromFile(modPathEmpleados & cmbEmpImg.SelectedItem)
            picEmp.Image = imgImagen
            picEmp.Show()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Releases the current photo and hides the picture box; it is called when the form closes.
    ''' </summary>
    Private Sub Dispose_Imagen()
        'Liberar los recursos del objeto imagen
        Try
            If Not IsNothing(imgImagen) Then
                picEmp.Hide()
                imgImagen.Dispose()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A blank value becomes an unquoted NULL. Otherwise single quotes are doubled and the trimmed
    ''' value is wrapped in quotes; for example, "O'Hara " becomes 'O''Hara'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        'Descripción : Prepara comillas el string
        'Recibe      : String a preparar
        'Devuelve    : String preparado

        'Pregunta si está vacio el string
        If strValor.Trim = "" Then
            PreparaStr = "NULL"
            Exit Function
        End If
        'Duplica comillas dentro de una cadena de texto.
        strValor = Replace(strValor, "'", "''")
        'Agrega la comilla al principio y al final del string
        PreparaStr = "'" & strValor.Trim & "'"
    End Function

    ''' <summary>
    ''' intMensaje chooses the prompt. Case 1 stores the Yes/No answer in Respuesta; case 2 only
    ''' shows a notice.
    ''' </summary>
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1      'Borra
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2      'Opción inválida
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub

    Private Sub Carga_controles()
    End Sub

    Private Sub Autoriza_Opciones()
    End Sub

    Private Sub Autoriza_opcion()
    End Sub

    ''' <summary>
    ''' Switches the process's current directory to strPathDocs, then writes strTipDat as record 1
    ''' of Tip.Dat using file number 1 and a record length of Len(RegCarpeta).
    ''' </summary>
    Private Sub Grabar_IntSel()
        ChDir(strPathDocs)
        FileOpen(1, strTip2, OpenMode.Random, , , Len(RegCarpeta))
        RegCarpeta.Linea = strTipDat
        FilePut(1, RegCarpeta, 1)
        FileClose(1)
    End Sub

    ''' <summary>
    ''' Refreshes the clock label each time the timer ticks.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        lblHora.Text = TimeOfDay.ToLongTimeString
    End Sub

    ''' <summary>
    ''' Passes the typed number to Leer_Emp through strClave, then runs Leer_Eys, which sets
    ''' bolExisteEys, datFen and strHen. Those values must be loaded before Exhibe_Horas can
    ''' calculate anything.
    ''' </summary>
    Private Sub Exhibe_Salida()
        strClave = txtEmp.Text
        Leer_Emp()
        Leer_Eys()
        Select Case bolExisteEys
            Case True
                fraFecSal.Visible = True
                fraSalida.Visible = True
                lblEnt.ForeColor = Color.Red
                lblSal.ForeColor = Color.Red
                lblHrs.ForeColor = Color.Red

                ' The exit defaults to the current time until dtpFec, nudHor or nudMin is changed.
                datFsa = Now
                Exhibe_Horas()
                lblFecEnt.Visible = True
                Label9.Visible = True
                ' datFen.ToString uses the current culture's date and time format.
                lblFecEnt.Text = datFen.ToString
                btnGrabar.Visible = True
                GuardarToolStripButton.Enabled = True
                btnGrabar.Focus()
            Case False
                Beep()
                MessageBox.Show("No hay registro de entrada.", "NO Autorizado.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' With no open entry there is nothing to close, so the form is reset to wait for
                ' another number.
                Inicializar_camposTxt()
                ActivarInactivar_campos(False)
                txtEmp.Enabled = True
                txtEmp.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Shows the exit held in datFsa and the hours worked since the entry.
    ''' </summary>
    Private Sub Exhibe_Horas()
        strFsaG = Format(datFsa, "yyyyMMdd HH:mm:ss").ToString

        ' The entry is shown with seconds; the exit only to the minute.
        lblEnt.Text = Format(datFen, "HH:mm:ss").ToString
        lblSal.Text = Format(datFsa, "HH:mm").ToString
        strHor = Format(datFsa, "HH").ToString
        StrMin = Format(datFsa, "mm").ToString
        strHrs = strHor & StrMin

        ' Same clock-only calculation as in Proceso_grabar; it fills strHrsTra, which ignores the
        ' date.
        decHor1 = CDec(Mid(strHen, 1, 2)) + (CDec(Mid(strHen, 3, 2)) / 60)
        decHor2 = CDec(Mid(strHrs, 1, 2)) + (CDec(Mid(strHrs, 3, 2)) / 60)
        If decHor1 > decHor2 Then
            decHrsTra = 24 - decHor1 + decHor2
        Else
            decHrsTra = decHor2 - decHor1
        End If
        decHrsTra = Math.Round(decHrsTra, 6)
        decHtr = Int(decHrsTra)
        decMtr = Math.Round((decHrsTra - Int(decHrsTra)) * 60)
        strHtr = (StrDup(2 - Len(decHtr.ToString), "0")) + (decHtr.ToString)
        strMtr = (StrDup(2 - Len(decMtr.ToString), "0")) + (decMtr.ToString)
        strHrsTra = strHtr & strMtr
        ' The displayed hours come from the full dates instead. DateDiff counts hour and minute
        ' boundaries crossed, and the minutes are the total minutes less the hours × 60. For
        ' example, entry 08:00 and exit 16:45 the same day give 8 and 525 − 480 = 45, shown as
        ' "08:45". Unlike strHrsTra, this calculation spans more than one day.
        strHtr = DateDiff(DateInterval.Hour, datFen, datFsa).ToString
        ' With Option Strict Off, the string is converted to Decimal implicitly.
        decHtr = strHtr
        strMtr = DateDiff(DateInterval.Minute, datFen, datFsa).ToString
        strMtr = CDec(strMtr) - (CDec(strHtr) * 60)
        decMtr = strMtr
        If decHtr > 99 Then
            decHtr = 99
            decMtr = 59
        Else
            If decMtr > 59 Then
                decMtr = 59
            End If
        End If
        strHtr = (StrDup(2 - Len(decHtr.ToString), "0")) + (decHtr.ToString)
        strMtr = (StrDup(2 - Len(decMtr.ToString), "0")) + (decMtr.ToString)

        lblHrs.Text = strHtr & ":" & strMtr
    End Sub

    ''' <summary>
    ''' The exit chosen with dtpFec, nudHor and nudMin replaces the current time while an entry is shown.
    ''' </summary>
    Private Sub Actualizar_Salida()
        ' Does nothing while no open entry is loaded, which is the case at startup and after a
        ' reset.
        If Not bolExisteEys Then Exit Sub
        ' Builds the exit from the chosen day plus the spinner values; for example, nudHor 17 and
        ' nudMin 5 give 17:05 on that day.
        datFsa = dtpFec.Value.Date.AddHours(nudHor.Value).AddMinutes(nudMin.Value)
        Exhibe_Horas()
    End Sub

    ''' <summary>
    ''' Sets the spinners to the current hour and minute, which fires their ValueChanged handlers.
    ''' strHor gets "HH:mm" text, such as "07:05".
    ''' </summary>
    Private Sub Asignar_Hora()
        Try
            nudHor.Value = Now.Hour
            nudMin.Value = Now.Minute
            strHor = Format(nudHor.Value, "00") & ":" & Format(nudMin.Value, "00")
        Catch ex As Exception
            strHor = ""
        End Try
    End Sub

    ''' <summary>
    ''' dtpFec, nudHor and nudMin all go through Actualizar_Salida, and none of them react while
    ''' bLoad is True.
    ''' </summary>
    Private Sub dtpFec_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpFec.ValueChanged
        If Not bLoad Then
            Actualizar_Salida()
        End If
    End Sub

    Private Sub nudHor_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudHor.ValueChanged
        If Not bLoad Then
            Actualizar_Salida()
        End If
    End Sub

    Private Sub nudMin_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudMin.ValueChanged
        If Not bLoad Then
            Actualizar_Salida()
        End If
    End Sub

    ''' <summary>
    ''' Proceso_grabar reports its own errors. The outer Try swallows anything left over so the
    ''' cursor is always restored.
    ''' </summary>
    Private Sub GuardarToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GuardarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor

        Try
            Proceso_grabar()
        Catch ex As Exception
        End Try

        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Does the same reset as btnCanc, with any error ignored.
    ''' </summary>
    Private Sub NuevoToolStripButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        'Limpia los controles del formulario
        Try
            Proceso_cancelar()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnCanc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCanc.Click
        'Limpia los controles del formulario
        Proceso_cancelar()
    End Sub

    ''' <summary>
    ''' Same save path as GuardarToolStripButton.
    ''' </summary>
    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        Cursor.Current = Cursors.WaitCursor

        Try
            Proceso_grabar()
        Catch ex As Exception
        End Try

        Cursor.Current = Cursors.Default
    End Sub

End Class
