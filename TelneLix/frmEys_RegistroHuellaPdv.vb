' Runs a fingerprint time clock. The DPFP verification control captures a finger, the capture is
' compared with every stored template in NomFgr, and the matching employee number is written into
' txtEmp. That text change drives the rest of the flow. The employee is read from NomEmp, together
' with the position, department and group names. NomEys is then searched for an open record whose
' exit hour is still 'XXXXX', and the punch is shown as an entry or an exit with the hours worked.
' Unless the elapsed hours exceed Module1.mdecMaxHrs, Proceso_grabar inserts a new open record or
' closes the open one, then logs the action through Module1.Registra_seguridad. Steps pass values
' through shared fields such as strClave, strHen, strHrsTra and bolExisteEys, so
' Exhibe_informacion must run before Proceso_grabar.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Drawing.Color

Public Class frmEys_RegistroHuellaPdv
    Inherits System.Windows.Forms.Form

    Private claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' Connection used by Actualiza_datos for every insert and update; like the lookup connections
    ''' below, it is reopened for each statement and closed and disposed afterwards.
    ''' </summary>
    Private cnnBDNom As New SqlConnection
    ''' <summary>
    ''' Each lookup has its own connection because Leer_Emp calls Leer_Pue, Leer_Dep and Leer_Gpo
    ''' while its NomEmp reader is still open on cnnBDNomEmp, and one SqlConnection carries one open
    ''' reader unless multiple active result sets are enabled.
    ''' </summary>
    Private cnnBDNomEmp As New SqlConnection
    Private cnnBDNomEys As New SqlConnection
    Private cnnBDNomDep As New SqlConnection
    Private cnnBDNomPue As New SqlConnection
    Private cnnBDNomGpo As New SqlConnection
    Private dapEmp As New SqlDataAdapter
    Private darEmp As SqlDataReader
    Private dasEmp As New DataSet
    Private cmdEmp As New SqlCommand
    Private strEmp As String
    Private davEmp As New DataView
    Private datEmp As New DataTable
    Private dapEys As New SqlDataAdapter
    Private darEys As SqlDataReader
    Private dasEys As New DataSet
    Private cmdEys As New SqlCommand
    Private strEys As String
    Private davEys As New DataView
    Private datEys As New DataTable
    Private dapGpo As New SqlDataAdapter
    Private cmdGpo As New SqlCommand
    Private darGpo As SqlDataReader
    Private dasGpo As New DataSet
    Private strGpo As String
    Private dapDep As New SqlDataAdapter
    Private cmdDep As New SqlCommand
    Private darDep As SqlDataReader
    Private dasDep As New DataSet
    Private strDep As String
    Private dapPue As New SqlDataAdapter
    Private cmdPue As New SqlCommand
    Private darPue As SqlDataReader
    Private dasPue As New DataSet
    Private strPue As String
    Private strDatos As String
    Private cmdDatos As New SqlCommand
    Private frmMaxImg As New frmEys_MaxImg
    Private dr1 As DataRow
    Private dr2 As DataRow
    Private imgImagen As Image
    Private byteImagen As Byte
    Private bolExisteIns As Boolean
    Private bolExisteGpo As Boolean
    Private bolExisteIva As Boolean
    Private bolExisteUpc As Boolean
    Private bolExisteEmp As Boolean
    Private bolExistePue As Boolean
    Private bolExisteDep As Boolean
    Private bolExisteCiu As Boolean
    ''' <summary>
    ''' True when Leer_Eys found an open NomEys record for the employee; Exhibe_informacion and
    ''' Proceso_grabar both branch on it, treating False as an entry and True as an exit.
    ''' </summary>
    Private bolExisteEys As Boolean
    Private intMensaje As Integer
    Private Respuesta As Object
    Private bolError As Boolean
    Private strTemporal As String
    ''' <summary>
    ''' Employee number read by Leer_Emp; the fingerprint handler sets it, and Exhibe_informacion
    ''' sets it again from txtEmp.
    ''' </summary>
    Private strClave As String
    Private strFechaG As String
    Private MsgErr(10) As String
    Private intI As Integer
    Private intJ As Integer
    Private strPF As String
    Private strImg As String
    Private strJ As String
    Private strCveCiu As String
    Private strNomCiu As String
    Private strNomEdo As String
    Private strEmpImg As String
    Private strCmbTra, strCmbPla, strCmbTip, strCmbTur, strCmbEmp, strCmbIms As String
    Private strCmbSex, strCmbEci, strCmbUni, strCmbBas As String
    Private strStaBaj As String
    Private strEmpImgAnt As String
    Private strFecNacG, strFecIngG, strFecBajG, strFecModG As String
    Private strPsw, strPsw1, strPsw2, strPsw3, strPsw4 As String
    Private decPco, decPan, decFco, decMax, decCanBas, decSuePer, decSueInt As Decimal
    Private decPreVta, decPreRev, decPreEsp As Decimal
    Private decPorVta, decPorRev, decPorEsp As Decimal
    Private decPcd0, decPvd1, decPvd2, decPvd3, decPv4, decPv5 As Decimal
    Private decHen, decHsa, decMen, decMsa, decHrs, decMin, decHorExt As Decimal
    ''' <summary>
    ''' strHen holds the entry time and strHrs the exit time, both as four-digit HHmm text such as
    ''' 0745; strHrs is written into NomEys_Hsa when the record is closed.
    ''' </summary>
    Private strHen, strHsa, strHrs, strHor, StrMin, strMen As String
    Private intDia As Integer
    Private decPes As Decimal = 0
    Private ctrlSel(10) As CheckBox
    Private intMax As Integer = 10
    Private strMax As String = "010"
    Private proProc As New System.Diagnostics.Process
    Private strInsA As String
    Private strTablaIva As String
    Private intAut As Integer
    Private intMaxOpc As Integer = 2
    Private ctrlMenu(2) As MenuItem
    Private claRegSeg As New claseRegistraSeguridad
    Private strTip2 As String = "Tip.Dat"
    Private strTipDat As String = "02"
    Private RegCarpeta As CARPETA
    ''' <summary>
    ''' Built once, at construction, from the drive letter of the current directory followed by
    ''' \SierraDocs.
    ''' </summary>
    Private strPathDocs As String = Mid(CurDir, 1, 2) & "\SierraDocs"
    Private intSel As Integer
    Private strLinea As String
    Private strNomCom As String
    ''' <summary>
    ''' Guard read by txtEmp_TextChanged; it stays True while the load resets the fields so that no
    ''' lookup can start.
    ''' </summary>
    Private bLoad As Boolean = True
    Private strNum As String
    Private strHtr As String
    Private strFec As String
    Private strFen As String
    Private strFsa As String
    ''' <summary>
    ''' strFecG, strFenG and strFsaG hold timestamps as yyyyMMdd HH:mm:ss text, the form in which
    ''' they are concatenated into NomEys statements.
    ''' </summary>
    Private strFecG As String
    Private strFenG As String
    Private strFsaG As String
    Private strCla As String
    ''' <summary>
    ''' Fourth value of every NomEys row that Proceso_grabar inserts.
    ''' </summary>
    Private strReg As String = "0"
    Private datFec As Date
    Private datFen As Date
    Private datFsa As Date
    Private decHor1 As Decimal
    Private decHor2 As Decimal
    Private decHtr As Decimal
    Private decMin3 As Decimal
    Private decMtr As Decimal
    Private decHrsTra As Decimal
    Private strMtr As String
    ''' <summary>
    ''' Hours worked as HHmm text, derived from clock times only; it is stored in NomEys_Htr and
    ''' converted to decimal hours for NomEys_HorExt.
    ''' </summary>
    Private strHrsTra As String
    Private StrHorSal As String = ""

    Dim strMsg As String
    Dim strDedo As String
    Dim strNumero As String
    Dim bolFinger As Boolean = True
    ''' <summary>
    ''' Rebuilt by getfingersTable on every capture; column 0 is read as the employee number and
    ''' columns 1 to 10 as serialized templates.
    ''' </summary>
    Dim dtFingers As New DataTable
    Dim bolHuella As Boolean
    Dim bolExcedeHrs As Boolean
    Dim i As Integer
    Dim strCve As String
    Dim strNumEmp As String

    ''' <summary>
    ''' Fixed two-character record, so Len(RegCarpeta) gives the record length that Grabar_IntSel
    ''' uses to open Tip.Dat.
    ''' </summary>
    Public Structure CARPETA
        <VBFixedString(2)> Public Linea As String
    End Structure

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub frmEys_RegistroHuellaPdv_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' strPF receives the 32-bit Program Files folder on a 64-bit processor and the standard
        ' one otherwise.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        Module1.modClaveIns = ""
        Msg_Error()
        bLoad = True
        Inicializar_camposTxt()
        bLoad = False
        Proceso_CargarImagenes()
        ' Leaves txtEmp disabled, so numbers arrive from the fingerprint handler; assigning Text
        ' from code still raises TextChanged on a disabled box.
        ActivarInactivar_campos(False)
        strTablaIva = ""
        Carga_controles()
        Autoriza_Opciones()
        txtEmp.Enabled = False
        fraEntrada.Visible = False
        fraSalida.Visible = False
        intDia = Today.DayOfYear
        ' Timer1 refreshes the date and clock labels on each tick; it is stopped when the form
        ' closes.
        Timer1.Enabled = True
        Dim claLogoSierra As claseLogoSierra
        Dim claResizeForm As New claseResizeForm
        claResizeForm.ResizeForm(Me, Module1.mWidht, Module1.mHeight)
        CenterToScreen()
        claLogoSierra = New claseLogoSierra
        claLogoSierra.clase_ExhibeLogo()
        ' Failures to load the logo or the icon are ignored, so the form still opens without them.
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

    Private Sub frmEys_RegistroHuellaPdv_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Releases the employee photo so that its file is no longer held open.
        Dispose_Imagen()
        Timer1.Enabled = False
    End Sub

    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' Proceso_grabar catches and reports its own errors; this Try only guarantees that the
        ' cursor is restored.
        Try
            Proceso_grabar()
        Catch ex As Exception
        End Try
        System.Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

    Private Sub txtEmp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmp.TextChanged
        ' Runs only once the text is as long as MaxLength, so partial typing and the empty text
        ' set by Inicializar_camposTxt start nothing. Order: Existe_Emp confirms the key, Leer_Emp
        ' fills the screen, Exhibe_informacion decides between entry and exit, and only then is
        ' the punch saved.
        If Not bLoad AndAlso Len(txtEmp.Text) = txtEmp.MaxLength Then
            Existe_Emp()
            If bolExisteEmp Then
                ' Leer_Emp reads by strClave, which the fingerprint handler has already set to the
                ' same padded number.
                Leer_Emp()
                Exhibe_informacion()
                ErrorProv.SetError(txtEmp, "")
                Beep()
                ' bolExcedeHrs is set only by the hours check in Exhibe_informacion. It is consumed once
                ' here, so the next lookup saves normally.
                If Not bolExcedeHrs Then
                    Proceso_grabar()
                    btnCanc.Visible = True
                Else
                    bolExcedeHrs = False
                End If
            Else
                Beep()
                ErrorProv.SetError(txtEmp, "No existe el empleado")
                txtEmp.Focus()
            End If
        End If
    End Sub

    Private Sub txtEmp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmp.KeyDown
        ' Enter or Down left-pads the number with zeros to five digits, so 42 becomes 00042; if
        ' that length equals MaxLength, TextChanged then handles it exactly like a fingerprint
        ' match.
        If e.KeyCode = Keys.Return Or e.KeyCode = Keys.Down Then
            If Len(txtEmp.Text) = 0 Then
                txtEmp.Focus()
            Else
                txtEmp.Text = StrDup(5 - Len(txtEmp.Text), "0") & txtEmp.Text
            End If
        End If
    End Sub

    Private Sub txtEmp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEmp.KeyPress
        ' Enter, Tab and Escape characters are swallowed, as is anything that is neither a digit
        ' nor a control character, so only digits and editing keys such as Backspace reach the
        ' box.
        If e.KeyChar = ControlChars.Cr Or e.KeyChar = ControlChars.Tab Or e.KeyChar = Chr(27) Then
            e.Handled = True
        Else
            If Not (Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar)) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub cmbEmpImg_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmpImg.SelectedIndexChanged
        ' Selecting a file name loads that photo, including when Leer_Emp assigns the employee's
        ' stored image name.
        Exhibe_Imagen()
    End Sub

    ''' <summary>
    ''' Confirms that txtEmp holds a NomEmp key and keeps column 2 in strPsw; bolExisteEmp is reset
    ''' first, so any failure reads as not found.
    ''' </summary>
    Private Sub Existe_Emp()
        Try
            bolExisteEmp = False
            ' The connection field was closed and disposed at the end of the previous call and is
            ' reused here, so its connection string is assigned before every Open; each lookup
            ' below repeats this pattern.
            cnnBDNomEmp.ConnectionString = Module1.modstrcnnBDNom
            cnnBDNomEmp.Open()
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = " & PreparaStr(txtEmp.Text.Trim)
            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader
            If darEmp.HasRows AndAlso darEmp.Read Then
                Try
                    strPsw = darEmp.GetString(2).Trim
                Catch ex As Exception
                    strPsw = ""
                End Try
                bolExisteEmp = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            ' Null-conditional, because darEmp was never assigned if Open or the query failed on
            ' the first call.
            darEmp?.Close()
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Each column is read in its own Try, so a NULL or non-string value blanks or skips just that
    ''' field. Columns 3 to 5 hold the name parts, column 12 the photo file name, and columns 17 to
    ''' 19 the position, department and group keys, each followed by a lookup that fills its label.
    ''' </summary>
    Private Sub Leer_Emp()
        Try
            bolExisteEmp = False
            cnnBDNomEmp.ConnectionString = Module1.modstrcnnBDNom
            cnnBDNomEmp.Open()
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = " & PreparaStr(strClave)
            cmdEmp = New SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlCommand(strEmp, cnnBDNomEmp)
            darEmp = cmdEmp.ExecuteReader
            If darEmp.HasRows AndAlso darEmp.Read Then
                Try
                    txtNom.Text = darEmp.GetString(3).Trim
                Catch ex As Exception
                    txtNom.Text = ""
                End Try
                Try
                    txtPat.Text = darEmp.GetString(4).Trim
                Catch ex As Exception
                    txtPat.Text = ""
                End Try
                Try
                    txtMat.Text = darEmp.GetString(5).Trim
                Catch ex As Exception
                    txtMat.Text = ""
                End Try
                Try
                    strEmpImg = darEmp.GetString(12).Trim
                    ' Raises cmbEmpImg.SelectedIndexChanged, which loads the photo.
                    cmbEmpImg.SelectedItem = strEmpImg
                Catch ex As Exception
                End Try
                Try
                    txtPue.Text = darEmp.GetString(17).Trim
                    ' Runs on its own connection while darEmp is still open.
                    Leer_Pue()
                Catch ex As Exception
                    txtPue.Text = ""
                End Try
                Try
                    txtDep.Text = darEmp.GetString(18).Trim
                    Leer_Dep()
                Catch ex As Exception
                    txtDep.Text = ""
                End Try
                Try
                    txtGpo.Text = darEmp.GetString(19).Trim
                    Leer_Gpo()
                Catch ex As Exception
                End Try
                bolExisteEmp = True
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
    ''' Finds the employee's open NomEys record, marked by 'XXXXX' in NomEys_Hsa. There is no date
    ''' filter, so an exit punch several days later still closes the earlier entry.
    ''' </summary>
    Private Sub Leer_Eys()
        intDia = Today.DayOfYear
        cnnBDNomEys.ConnectionString = Module1.modstrcnnBDNom
        cnnBDNomEys.Open()
        ' These defaults are kept when no open record exists: datFen is the current moment and
        ' strHen is the current time as HHmm, so 14:05 becomes 1405, which Proceso_grabar inserts
        ' as the entry hour.
        datFen = Now
        strHen = Format(datFen, "HH:mm").ToString
        strHen = Replace(strHen, ":", "")
        Try
            bolExisteEys = False
            strEys = "SELECT * FROM NomEys WHERE (NomEys_Num = " & PreparaStr(txtEmp.Text.Trim) & ") AND (NomEys_Hsa = " & PreparaStr("XXXXX") & ")"
            cmdEys = New SqlCommand(strEys, cnnBDNomEys)
            dapEys.SelectCommand = New SqlCommand(strEys, cnnBDNomEys)
            darEys = cmdEys.ExecuteReader
            If darEys.HasRows AndAlso darEys.Read Then
                Try
                    ' Indexes follow the value order of the positional INSERT in Proceso_grabar: 5
                    ' is the entry timestamp and 7 the entry HHmm text.
                    datFen = darEys.GetDateTime(5)
                Catch ex As Exception
                    datFen = Now
                End Try
                Try
                    strHen = darEys.GetString(7).Trim
                Catch ex As Exception
                    strHen = ""
                End Try
                bolExisteEys = True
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
    ''' Resets the screen for the next punch: it hides both frames and the save and cancel buttons,
    ''' and clears every error icon.
    ''' </summary>
    Private Sub Inicializar_camposTxt()
        btnCanc.Visible = False
        txtEmp.Text = ""
        txtPsw1.Text = ""
        txtNom.Text = ""
        txtPat.Text = ""
        txtMat.Text = ""
        lblEnt.Text = ""
        lblSal.Text = ""
        lblHrs.Text = ""
        fraEntrada.Visible = False
        fraSalida.Visible = False
        picEmp.Text = Nothing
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
        ErrorProv.SetError(txtPsw1, "")
        ErrorProv.SetError(txtNom, "")
        ErrorProv.SetError(txtPue, "")
        ErrorProv.SetError(txtDep, "")
        ErrorProv.SetError(txtGpo, "")
    End Sub

    ''' <summary>
    ''' Switches the entry boxes, the photo list and the New button on or off together.
    ''' </summary>
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)
        txtEmp.Enabled = bolValor
        txtPsw1.Enabled = bolValor
        cmbEmpImg.Enabled = bolValor
        NuevoToolStripButton.Enabled = bolValor
    End Sub

    ''' <summary>
    ''' Looks up txtDep's key in NomDep and shows column 1 as the department name; lblDep stays
    ''' blank if no row matches.
    ''' </summary>
    Private Sub Leer_Dep()
        lblDep.Text = ""
        bolExisteDep = False
        Try
            cnnBDNomDep.ConnectionString = Module1.modstrcnnBDNom
            cnnBDNomDep.Open()
            strDep = "SELECT * FROM NomDep WHERE NomDep_Cve = " & PreparaStr(txtDep.Text)
            cmdDep = New SqlCommand(strDep, cnnBDNomDep)
            dapDep.SelectCommand = New SqlCommand(strDep, cnnBDNomDep)
            darDep = cmdDep.ExecuteReader
            If darDep.HasRows AndAlso darDep.Read Then
                Try
                    lblDep.Text = darDep.GetString(1).Trim
                Catch ex As Exception
                    lblDep.Text = ""
                End Try
                bolExisteDep = True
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
    ''' Same pattern as Leer_Dep, reading NomPue into lblPue.
    ''' </summary>
    Private Sub Leer_Pue()
        lblPue.Text = ""
        bolExistePue = False
        Try
            cnnBDNomPue.ConnectionString = Module1.modstrcnnBDNom
            cnnBDNomPue.Open()
            strPue = "SELECT * FROM NomPue WHERE NomPue_Cve = " & PreparaStr(txtPue.Text)
            cmdPue = New SqlCommand(strPue, cnnBDNomPue)
            dapPue.SelectCommand = New SqlCommand(strPue, cnnBDNomPue)
            darPue = cmdPue.ExecuteReader
            If darPue.HasRows AndAlso darPue.Read Then
                Try
                    lblPue.Text = darPue.GetString(1).Trim
                Catch ex As Exception
                    lblPue.Text = ""
                End Try
                bolExistePue = True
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
    ''' Same pattern as Leer_Dep, reading NomGpo into lblGpo.
    ''' </summary>
    Private Sub Leer_Gpo()
        lblGpo.Text = ""
        bolExisteGpo = False
        Try
            cnnBDNomGpo.ConnectionString = Module1.modstrcnnBDNom
            cnnBDNomGpo.Open()
            strGpo = "SELECT * FROM NomGpo WHERE NomGpo_Cve = " & PreparaStr(txtGpo.Text)
            cmdGpo = New SqlCommand(strGpo, cnnBDNomGpo)
            dapGpo.SelectCommand = New SqlCommand(strGpo, cnnBDNomGpo)
            darGpo = cmdGpo.ExecuteReader
            If darGpo.HasRows AndAlso darGpo.Read Then
                Try
                    lblGpo.Text = darGpo.GetString(1).Trim
                Catch ex As Exception
                    lblGpo.Text = ""
                End Try
                bolExisteGpo = True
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
        intDia = Today.DayOfYear
        Try
            ' The first character of Module1.modVecEys sets the name order used only in the audit
            ' text: 1 puts both surnames before the given name, and any other value puts the given
            ' name first.
            If Mid(Module1.modVecEys, 1, 1) = "1" Then
                strNomCom = txtPat.Text.Trim & " " & txtMat.Text.Trim & " " & txtNom.Text.Trim
            Else
                strNomCom = txtNom.Text.Trim & " " & txtPat.Text.Trim & " " & txtMat.Text.Trim
            End If
        Catch ex As Exception
            strNomCom = ""
        End Try
        Try
            If bolExisteEys Then
                Try
                    ' Converts HHmm to decimal hours, so 0745 gives 7 + 45/60 = 7.75; text that
                    ' cannot be parsed gives 0.
                    decHorExt = CDec(Mid(strHrsTra, 1, 2)) + CDec(Mid(strHrsTra, 3, 2)) / 60
                Catch ex As Exception
                    decHorExt = 0
                End Try
                ' Closes every open record of this employee with the exit hour, the exit
                ' timestamp, the HHmm worked and the decimal hours. Once NomEys_Hsa is set, the
                ' row no longer matches the 'XXXXX' filter in Leer_Eys.
                strEys = "UPDATE NomEys SET NomEys_Hsa = " & PreparaStr(strHrs) & _
                         " ,NomEys_Fsa = " & PreparaStr(strFsaG) & _
                         " ,NomEys_Htr = " & PreparaStr(strHrsTra) & _
                         " ,NomEys_HorExt = " & PreparaStr(CStr(decHorExt)) & _
                         " WHERE (NomEys_Num = " & PreparaStr(txtEmp.Text.Trim) & _
                         ") AND (NomEys_Hsa = " & PreparaStr("XXXXX") & ")"
                dapEys.UpdateCommand = New SqlCommand(strEys, cnnBDNom)
                strDatos = strEys
                ' Actualiza_datos rethrows, so after a failed write the audit entry and the beep
                ' are skipped and the Catch below shows the error.
                Actualiza_datos()
                Module1.strTipo = "M"
                Module1.strActividad = "Modificación: Salida " & txtEmp.Text.Trim & ", " & strNomCom.Trim
                Module1.Registra_seguridad()
                Beep()
            Else
                decHorExt = 0
                ' Positional insert: the values must follow the NomEys column order, which
                ' Leer_Eys also relies on when it reads by index. The 'XXXXX' placeholders mark
                ' the row as open, and both Leer_Eys and the exit UPDATE filter on that marker.
                strEys = "INSERT INTO NomEys VALUES (" & PreparaStr(CStr(intDia)) & "," & _
                         PreparaStr(txtEmp.Text.Trim) & "," & _
                         PreparaStr(txtPue.Text.Trim) & "," & _
                         PreparaStr(strReg) & "," & _
                         PreparaStr(strFecG) & "," & _
                         PreparaStr(strFenG) & "," & _
                         PreparaStr(strFsaG) & "," & _
                         PreparaStr(strHen) & "," & _
                         PreparaStr("XXXXX") & "," & _
                         PreparaStr("XXXXX") & "," & _
                         PreparaStr(CStr(decHorExt)) & "," & _
                         PreparaStr(Module1.modClaveLoc) & ")"
                dapEys.UpdateCommand = New SqlCommand(strEys, cnnBDNom)
                strDatos = strEys
                Actualiza_datos()
                ' strTipo A records an addition and M a modification in the audit entry written by
                ' Registra_seguridad.
                Module1.strTipo = "A"
                Module1.strActividad = "Alta: Entrada " & txtEmp.Text.Trim & ", " & strNomCom.Trim
                Module1.Registra_seguridad()
                Beep()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            dapEmp.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the form to its idle state, with txtEmp disabled, to wait for the next fingerprint.
    ''' </summary>
    Private Sub Proceso_cancelar()
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtEmp.Enabled = False
        txtEmp.Focus()
    End Sub

    ''' <summary>
    ''' Executes the statement in strDatos on cnnBDNom, so callers must set strDatos first.
    ''' </summary>
    Private Sub Actualiza_datos()
        Try
            cnnBDNom.ConnectionString = Module1.modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch ex As Exception
            ' Rethrows so that the caller's handler reports the error and skips its follow-up
            ' steps.
            Throw
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills cmbEmpImg with every .jpg file name in Module1.modPathEmpleados. Dir is first called
    ''' with the pattern; each later Dir() call with no argument returns the next match, and an
    ''' empty string ends the list. The path is joined directly to the pattern, so it must end with
    ''' a separator.
    ''' </summary>
    Private Sub Proceso_CargarImagenes()
        cmbEmpImg.Items.Clear()
        Try
            strImg = Module1.modPathEmpleados & "*.jpg"
            strImg = Dir(strImg, FileAttribute.Normal)
            If Len(strImg) <> 0 Then
                cmbEmpImg.Items.Add(strImg)
                Do
                    strImg = Dir()
                    If strImg = "" Then Exit Do
                    cmbEmpImg.Items.Add(strImg)
                Loop While strImg <> ""
            End If
            cmbEmpImg.Text = ""
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills slots 0 to 7 of MsgErr.
    ''' </summary>
    Private Sub Msg_Error()
        MsgErr(0) = "Este campo requiere información"
        MsgErr(1) = "No se permite la comilla"
        MsgErr(2) = "Sólo números"
        MsgErr(3) = "Sólo letras"
        MsgErr(4) = "Seleccione una fecha"
        MsgErr(5) = "Opción inválida"
        MsgErr(6) = "No existe el grupo"
        MsgErr(7) = "No existe la tabla de iva"
    End Sub

    Private Sub Exhibe_Imagen()
        Try
            ' The previous image is disposed before the next one loads, because Image.FromFile
            ' keeps its file locked until disposal; if loading then fails, the picture box stays
            ' hidden.
            If Not IsNothing(imgImagen) Then
                picEmp.Hide()
                imgImagen.Dispose()
            End If
            imgImagen = Image.FromFile(CStr(Module1.modPathEmpleados & cmbEmpImg.SelectedItem))
            picEmp.Image = imgImagen
            picEmp.Show()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Dispose_Imagen()
        Try
            If Not IsNothing(imgImagen) Then
                picEmp.Hide()
                imgImagen.Dispose()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds an SQL literal for string concatenation, and every query in this form passes its
    ''' values through here. Blank or whitespace-only input becomes unquoted NULL. Otherwise single
    ''' quotes are doubled and the trimmed value is quoted, so  ab'c  becomes 'ab''c'.
    ''' </summary>
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function

    Private Sub Exhibe_mensaje()
        ' intMensaje selects the dialog: 1 asks to confirm a deletion and stores the answer in
        ' Respuesta, and 2 reports a related record; any other value shows nothing.
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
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
    ''' Changes the process's current directory to strPathDocs, then writes strTipDat as record 1 of
    ''' Tip.Dat, a random-access file whose record length is the two-character CARPETA. File number
    ''' 1 is fixed, so it must not already be open.
    ''' </summary>
    Private Sub Grabar_IntSel()
        ChDir(strPathDocs)
        FileOpen(1, strTip2, OpenMode.Random, , , Len(RegCarpeta))
        RegCarpeta.Linea = strTipDat
        FilePut(1, RegCarpeta, 1)
        FileClose(1)
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        lblFecha.Text = Today.Date.ToShortDateString
        lblHora.Text = TimeOfDay.ToLongTimeString
    End Sub

    ''' <summary>
    ''' Compares the captured feature set with every non-null template in columns 1 to 10 of each
    ''' NomFgr row, and leaves both loops at the first match.
    ''' </summary>
    Private Sub VerificationControl_OnComplete(ByVal Control As Object, ByVal FeatureSet As DPFP.FeatureSet, ByRef EventHandlerStatus As DPFP.Gui.EventHandlerStatus) Handles VerificationControl.OnComplete
        Dim bolVerificado As Boolean
        Dim bytTemplate As Byte()
        Dim msTemplate As System.IO.MemoryStream
        Dim resultado As New DPFP.Verification.Verification.Result()
        Dim verificador As New DPFP.Verification.Verification()
        bolVerificado = False
        getfingersTable()
        strNumEmp = "0000"
        For Each drHuella As DataRow In dtFingers.Rows
            For i = 1 To 10
                If Not IsDBNull(drHuella(i)) Then
                    ' Each cell holds a serialized DPFP template, which is rebuilt from a memory
                    ' stream before Verify.
                    bytTemplate = CType(drHuella(i), Byte())
                    msTemplate = New System.IO.MemoryStream(bytTemplate)
                    Dim template As New DPFP.Template(msTemplate)
                    verificador.Verify(FeatureSet, template, resultado)
                    If resultado.Verified Then
                        EventHandlerStatus = DPFP.Gui.EventHandlerStatus.Success
                        ' Column 0 is the employee number; it is left-padded to five digits, so
                        ' 123 becomes 00123, and copied into strClave for Leer_Emp.
                        strNumEmp = CStr(drHuella(0))
                        strNumEmp = StrDup(5 - Len(strNumEmp), "0") & strNumEmp
                        strClave = strNumEmp
                        bolVerificado = True
                        Exit For
                    End If
                End If
                If bolVerificado Then Exit For
            Next
            If bolVerificado Then Exit For
        Next
        ' resultado is reused for every comparison, so after the loops it holds the last one,
        ' which is the match whenever one was found.
        If Not resultado.Verified Then
            EventHandlerStatus = DPFP.Gui.EventHandlerStatus.Failure
            bolHuella = False
            ' On failure, four zeros are stored in Module1.mEmp and the control is told that the
            ' capture failed.
            Module1.mEmp = "0000"
        Else
            bolHuella = True
            Module1.mEmp = strNumEmp
        End If
        If bolHuella Then
            strCve = Module1.mEmp
            ' Writing the number into txtEmp fires TextChanged, which performs the lookup and the
            ' save. The box is emptied first, so the number still in it from the last punch fires
            ' it too. A failed read leaves the box untouched.
            txtEmp.Text = ""
            txtEmp.Text = Module1.mEmp
        End If
    End Sub

    ''' <summary>
    ''' Loads the whole NomFgr table into a fresh dtFingers on every call; on error the message is
    ''' shown and the table stays empty, so no fingerprint can match.
    ''' </summary>
    Public Sub getfingersTable()
        dtFingers = New DataTable
        Dim cnnHuellas As New SqlConnection(Module1.modstrcnnBDNom)
        Try
            cnnHuellas.Open()
            Dim strSql As String = "SELECT * FROM NomFgr"
            Dim cmdHuellas As New SqlCommand(strSql, cnnHuellas)
            Dim dapHuellas As New SqlDataAdapter(cmdHuellas)
            dapHuellas.Fill(dtFingers)
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        Finally
            cnnHuellas.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Re-reads the employee and the open NomEys record, then prepares either an entry or an exit,
    ''' together with the values Proceso_grabar writes.
    ''' </summary>
    Private Sub Exhibe_informacion()
        strPsw1 = txtPsw1.Text.Trim
        strClave = txtEmp.Text.Trim
        ErrorProv.SetError(txtPsw1, "")
        txtPsw1.Enabled = False
        Leer_Emp()
        Leer_Eys()
        Select Case bolExisteEys
            Case False
                fraEntrada.Visible = True
                lblEnt.ForeColor = Color.Green
                lblSal.ForeColor = Color.Green
                lblHrs.ForeColor = Color.Green
                datFen = Now
                ' On an entry all three timestamps get the same moment; the exit timestamp is
                ' replaced when the record is closed.
                strFecG = Format(datFen, "yyyyMMdd HH:mm:ss").ToString
                strFenG = Format(datFen, "yyyyMMdd HH:mm:ss").ToString
                strFsaG = Format(datFen, "yyyyMMdd HH:mm:ss").ToString
                lblEnt.Text = Format(datFen, "HH:mm").ToString
                strHsa = ""
                strHtr = ""
                decHtr = 0
                decMtr = 0
            Case True
                fraSalida.Visible = True
                lblEnt.ForeColor = Color.Red
                lblSal.ForeColor = Color.Red
                lblHrs.ForeColor = Color.Red
                datFsa = Now
                strFsaG = Format(datFsa, "yyyyMMdd HH:mm:ss").ToString
                lblEnt.Text = Format(datFen, "HH:mm:ss").ToString
                lblSal.Text = Format(datFsa, "HH:mm:ss").ToString
                strHor = Format(datFsa, "HH").ToString
                StrMin = Format(datFsa, "mm").ToString
                strHrs = strHor & StrMin
                ' Converts the HHmm clock times to decimal hours. When the entry hour is later
                ' than the exit hour, the shift is taken to cross midnight, so entry 2230 (22.5)
                ' and exit 0615 (6.25) give 24 - 22.5 + 6.25 = 7.75 hours.
                decHor1 = CDec(Mid(strHen, 1, 2)) + CDec(Mid(strHen, 3, 2)) / 60
                decHor2 = CDec(Mid(strHrs, 1, 2)) + CDec(Mid(strHrs, 3, 2)) / 60
                If decHor1 > decHor2 Then
                    decHrsTra = 24 - decHor1 + decHor2
                Else
                    decHrsTra = decHor2 - decHor1
                End If
                decHrsTra = Math.Round(decHrsTra, 6)
                ' Splits 7.75 into 7 hours and round(0.75 × 60) = 45 minutes, padded to strHrsTra
                ' = 0745; because this value ignores the date, it always stays below 24 hours.
                decHtr = Int(decHrsTra)
                decMtr = Math.Round((decHrsTra - Int(decHrsTra)) * 60)
                strHtr = StrDup(2 - Len(decHtr.ToString), "0") & decHtr.ToString
                strMtr = StrDup(2 - Len(decMtr.ToString), "0") & decMtr.ToString
                strHrsTra = strHtr & strMtr
                ' The label and the hours limit use DateDiff over the full stored entry timestamp
                ' instead, so whole days count. Entry at 08:00 and exit at 09:30 two days later
                ' give 49 hours here, but only 0130 in strHrsTra. DateDiff counts the hour and
                ' minute boundaries crossed between the two timestamps.
                strHtr = DateDiff(DateInterval.Hour, datFen, datFsa).ToString
                decHtr = CDec(strHtr)
                strMtr = DateDiff(DateInterval.Minute, datFen, datFsa).ToString
                strMtr = CStr(CDec(strMtr) - CDec(strHtr) * 60)
                decMtr = CDec(strMtr)
                ' Caps the label at 99:59 so that both parts stay within the two-digit padding
                ' below.
                If decHtr > 99 Then
                    decHtr = 99
                    decMtr = 59
                ElseIf decMtr > 59 Then
                    decMtr = 59
                End If
                strHtr = StrDup(2 - Len(decHtr.ToString), "0") & decHtr.ToString
                strMtr = StrDup(2 - Len(decMtr.ToString), "0") & decMtr.ToString
                lblHrs.Text = strHtr & ":" & strMtr
        End Select
        ' On an entry decHtr was reset to 0, so in practice this only stops exits. Setting bolExcedeHrs
        ' tells txtEmp_TextChanged to skip Proceso_grabar after this returns. The flag must be set
        ' here, after Inicializar_camposTxt, which clears txtEmp and fires TextChanged with an
        ' empty text that triggers nothing.
        If decHtr > Module1.mdecMaxHrs Then
            Beep()
            MessageBox.Show("Excede horas trabajadas." & vbCr & "Llame al Gerente.", "NO Autorizado. " & lblHrs.Text.ToString & " horas", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Inicializar_camposTxt()
            bolExcedeHrs = True
            Exit Sub
        End If
        NuevoToolStripButton.Enabled = True
        btnGrabar.Focus()
    End Sub

    ''' <summary>
    ''' Cancel and New both run Proceso_cancelar, and any exception is ignored.
    ''' </summary>
    Private Sub btnCanc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCanc.Click
        Try
            Proceso_cancelar()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub NuevoToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NuevoToolStripButton.Click
        Try
            Proceso_cancelar()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SalidaManualToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalidaManualToolStripButton.Click
        ' The manual-exit form opens only if Module1.mAut equals 1 after the authorization dialog
        ' closes.
        Dim frmAut As New frmEys_Autorizar
        frmAut.ShowDialog()
        If Module1.mAut = 1 Then
            Dim frmSal As New frmEys_SalMan
            frmSal.ShowDialog()
        Else
            Beep()
            MessageBox.Show("Opción no autorizada", "NO autorizado.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
End Class
