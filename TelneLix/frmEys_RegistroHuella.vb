Option Explicit On

Imports System.Data
Imports System.Data.SqlClient
Imports System.Data.Common
Imports CrystalDecisions.CrystalReports.Engine
Imports LectorHuellaSDK
Public Class frmEys_RegistroHuella
    Inherits System.Windows.Forms.Form

    Public Structure CARPETA
        <VBFixedString(2)> Dim Linea As String
    End Structure

    Dim claExhibeLogo As New claseExhibeLogo 'Declarar una instancia de la clase claseExhibeLogo

    Dim cnnBDNom As New SqlClient.SqlConnection 'Declara conexión SqlClient a la Base de Datos Nom (nómina)
    Dim cnnBDNomEmp As New SqlClient.SqlConnection 'Declara conexión SqlClient a la Base de Datos Nom (nómina)
    Dim cnnBDNomEys As New SqlClient.SqlConnection 'Declara conexión SqlClient a la Base de Datos Nom (nómina)
    Dim cnnBDNomDep As New SqlClient.SqlConnection 'Declara conexión SqlClient a la Base de Datos Nom (nómina)
    Dim cnnBDNomPue As New SqlClient.SqlConnection 'Declara conexión SqlClient a la Base de Datos Nom (nómina)
    Dim cnnBDNomGpo As New SqlClient.SqlConnection 'Declara conexión SqlClient a la Base de Datos Nom (nómina)

    Dim dapEmp As New SqlClient.SqlDataAdapter
    Dim darEmp As SqlDataReader
    Dim dasEmp As New DataSet
    Dim cmdEmp As New SqlClient.SqlCommand
    Dim strEmp As String
    Dim davEmp As New DataView
    Dim datEmp As New DataTable

    Dim dapEys As New SqlClient.SqlDataAdapter
    Dim darEys As SqlDataReader
    Dim dasEys As New DataSet
    Dim cmdEys As New SqlClient.SqlCommand
    Dim strEys As String
    Dim davEys As New DataView
    Dim datEys As New DataTable


    Dim dapGpo As New SqlClient.SqlDataAdapter
    Dim cmdGpo As New SqlClient.SqlCommand
    Dim darGpo As SqlDataReader
    Dim dasGpo As New DataSet
    Dim strGpo As String

    Dim dapDep As New SqlClient.SqlDataAdapter
    Dim cmdDep As New SqlClient.SqlCommand
    Dim darDep As SqlDataReader
    Dim dasDep As New DataSet
    Dim strDep As String

    Dim dapPue As New SqlClient.SqlDataAdapter
    Dim cmdPue As New SqlClient.SqlCommand
    Dim darPue As SqlDataReader
    Dim dasPue As New DataSet
    Dim strPue As String


    Dim strDatos As String 'Cadena usada para grabar datos
    Dim cmdDatos As New SqlClient.SqlCommand
    'Declarar instancia de la forma frmEys_MaxImg
    Dim frmMaxImg As New frmEys_MaxImg

    Dim dr1 As DataRow
    Dim dr2 As DataRow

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
    Dim Respuesta As Object 'Respuesta del mensaje   
    Dim bolError As Boolean 'Bandera que identifica si hay un error
    Dim strTemporal As String 'Variable temporal
    Dim strClave As String
    Dim strFechaG As String 'Variable temporal
    Dim MsgErr(10) As String
    Dim intI As Integer
    Dim intJ As Integer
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

    'Variables para control de usuarios y contraseña
    Dim strPsw As String
    Dim strPsw1 As String
    Dim strPsw2 As String
    Dim strPsw3 As String
    Dim strPsw4 As String


    'Variables para formatos decimales
    Dim decPco As Decimal 'Precisión costo 
    Dim decPan As Decimal 'Precisión cantidad
    Dim decFco As Decimal 'Factor costo
    Dim decMax As Decimal

    Dim decCanBas As Decimal 'Cantidad base
    Dim decSuePer As Decimal 'Salario Normal Pervigente
    Dim decSueInt As Decimal 'Salario Normal Interino
    Dim decPreVta As Decimal 'Precio venta normal
    Dim decPreRev As Decimal 'Precio revuelta normal
    Dim decPreEsp As Decimal 'Precio especial normal
    Dim decPorVta As Decimal 'Porcentaje de utilidad precio venta
    Dim decPorRev As Decimal 'Porcentaje de utilidad precio revuelta
    Dim decPorEsp As Decimal 'Porcentaje de utilidad precio especial
    Dim decPcd0 As Decimal 'Crédito convenido,  Crédito vacaciones,  Crédito Fonacot
    Dim decPvd1 As Decimal 'Vacaciones utilizadas, Adeudo aguinaldos, Interés Fonacot, Pres5.Por.Vento
    Dim decPvd2 As Decimal 'Vacaciones pendientes, Adeudo prestaciones, Subsidio Fonacot, Pres.Prod.Revue
    Dim decPvd3 As Decimal 'Aguinaldo no proporcional, Impuesto Fonacot, Pres.Prod.Especi
    Dim decPv4 As Decimal 'Interés convenido, Vigencia Fonacot, Gtia.Cheq.Prest
    Dim decPv5 As Decimal

    Dim decHen As Decimal
    Dim decHsa As Decimal
    Dim decMen As Decimal
    Dim decMsa As Decimal
    Dim decHrs As Decimal
    Dim decMin As Decimal

    Dim strHen As String
    Dim strHsa As String
    Dim strHrs As String
    Dim strHor As String
    Dim StrMin As String
    Dim strMen As String
    Dim intDia As Integer
    Dim decPes As Decimal = 0

    Dim ctrlSel(10) As CheckBox 'Arreglo para las opciones de seleccionar
    Dim intMax As Integer = 10 'Total de campos de control
    Dim strMax As String = "010" 'Total de campos de control

    Dim proProc As New Process 'Variable para exhibición de imágenes en crystal reports

    Dim strInsA As String
    Dim strTablaIva As String
    Dim intAut As Integer

    'Declarar conjunto de opciones que se permitirán dar de alta
    Dim intMaxOpc As Integer = 2
    Dim ctrlMenu(2) As MenuItem

    'Declarar y crear una instancia de la clase claseRegistraSeguridad
    Dim claRegSeg As New claseRegistraSeguridad

    'Variables para control del archivo de su ubicación
    Dim strTip2 As String = "Tip.Dat"
    Dim strTipDat As String = "02"
    Dim strPathDocs As String = Mid(CurDir(), 1, 2) & "\SierraDocs"
    Dim RegCarpeta As CARPETA
    Dim intSel As Integer
    'Fin Variables control del archivo de su ubicación
    Dim strLinea As String
    Dim strNomCom As String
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
    Dim strReg As String = "0"
    Dim datFec As Date
    Dim datFen As Date
    Dim datFsa As Date
    Dim decHor1 As Decimal
    Dim decHor2 As Decimal
    Dim decHtr As Decimal
    Dim decMin3 As Decimal
    Dim decMtr As Decimal
    Dim decHrsTra As Decimal
    Dim strMtr As String
    Dim strHrsTra As String
    Dim StrHorSal As String = ""
    Dim strMsg As String
    Dim strDedo As String
    Dim strNumero As String

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    '   frmEys_RegistroHuella_Load(sender, e)
    '   Carga inicial del formulario
    Private Sub frmEys_RegistroHuella_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        modClaveIns = ""
        Msg_Error()
        bLoad = True
        Inicializar_camposTxt()
        bLoad = False
        Proceso_CargarImagenes()
        ActivarInactivar_campos(False)
        strTablaIva = ""
        Carga_controles()
        Autoriza_Opciones()
        txtEmp.Enabled = False
        fraEntrada.Visible = False
        fraSalida.Visible = False
        intDia = Today.DayOfYear
        Timer1.Enabled = True
        txtEmp.Focus()
    End Sub

    '   frmEys_RegistroHuella_Closed(sender, e)
    '   Libera la imagen y detiene el reloj al cerrar el formulario
    Private Sub frmEys_RegistroHuella_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        Dispose_Imagen()
        Timer1.Enabled = False
    End Sub

    ' tbaPrincipal_ButtonClick(sender, e)
    ' Tomar opción del botón presionado y desplegar panel indicado
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        Select Case tbaPrincipal.Buttons.IndexOf(e.Button)
            Case 2
                Cursor.Current = Cursors.WaitCursor
                Try
                    Proceso_grabar()
                Catch exc As Exception
                End Try
                Cursor.Current = Cursors.Default

            Case 4
                Try
                    Proceso_cancelar() 'Cancelar
                Catch exc As Exception
                End Try
        End Select
    End Sub

    ' btnGrabar_Click(sender, e) 
    ' Rutina que llama a la rutina de grabar
    Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            Proceso_grabar()
        Catch exc As Exception
        End Try
        Cursor.Current = Cursors.Default
    End Sub


    '   txtEmp_TextChanged(sender, e)
    '   Evento que comprueba si ya está dado de alta, 
    '   carga y exhibe los datos del empleado
    Private Sub txtEmp_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEmp.TextChanged
        If Not bLoad Then 'Si no está en enmedio de una carga masiva
            If Len(txtEmp.Text) = txtEmp.MaxLength Then 'El código tiene 5 posiciones
                Existe_Emp()
                If bolExisteEmp Then
                    btnRegHuella.Enabled = False
                    ErrorProv.SetError(txtEmp, "")
                    txtEmp.Enabled = False
                    txtPsw1.Enabled = False
                    txtPsw1.Focus()
                Else
                    btnRegHuella.Enabled = True
                    Beep()
                    ErrorProv.SetError(txtEmp, "No existe el empleado")
                    txtEmp.Focus()
                End If
            End If
        End If
    End Sub


    '   txtEmp_KeyDown(sender, e)
    '   Evento para rellenar de ceros a la izquierda
    Private Sub txtEmp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmp.KeyDown
        If e.KeyCode = 13 Or e.KeyCode = 40 Then 'Enter o Flecha Abajo
            If Len(txtEmp.Text) = 0 Then
                txtEmp.Focus() 'No hace nada, no brinca de campo
            Else
                txtEmp.Text = StrDup(5 - Len(txtEmp.Text), "0") & txtEmp.Text
            End If
        End If
    End Sub


    '   txtEmp_KeyPress(sender, e)
    '   Evento que comprueba si la tecla presionada es válida
    Private Sub txtEmp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtEmp.KeyPress
        If e.KeyChar <> ChrW(13) And _
        e.KeyChar <> ControlChars.Tab And _
        e.KeyChar <> ChrW(27) Then

            If Char.IsNumber(e.KeyChar) Or Char.IsControl(e.KeyChar) Then
            Else
                e.Handled = True
            End If
        Else
            e.Handled = True
        End If
    End Sub


    '   txtPsw1_KeyDown(sender, e)
    '   Evento para validar contraseña y carga parámetros del empleado
    Private Sub txtPsw1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPsw1.KeyDown
        If e.KeyCode = 13 Or e.KeyCode = 40 Then 'Enter o Flecha Abajo
            strPsw1 = txtPsw1.Text.Trim()
            strClave = txtEmp.Text.Trim()
            If strPsw1 = strPsw Then
                ErrorProv.SetError(txtPsw1, "")
                txtPsw1.Enabled = False
                Leer_Emp()
                Leer_Eys()
                strHor = TimeOfDay.Hour.ToString
                strHor = StrDup(2 - Len(strHor.Trim), "0") & strHor.Trim
                StrMin = TimeOfDay.Minute.ToString
                StrMin = StrDup(2 - Len(StrMin.Trim), "0") & StrMin.Trim
                strHrs = strHor & StrMin
                If bolExisteEys Then
                    fraSalida.Visible = True
                    lblEnt.ForeColor = Color.Red
                    lblSal.ForeColor = Color.Red
                    lblHrs.ForeColor = Color.Red
                    lblEnt.Text = Mid(strHen, 1, 2) & ":" & Mid(strHen, 3, 2)
                    lblSal.Text = Mid(strHrs, 1, 2) & ":" & Mid(strHrs, 3, 2)
                    decHor1 = CDec(Mid(strHen, 1, 2)) + (CDec(Mid(strHen, 3, 2)) / 60)
                    decHor2 = CDec(Mid(strHrs, 1, 2)) + (CDec(Mid(strHrs, 3, 2)) / 60)
                    If decHor1 > decHor2 Then
                        decHrsTra = ((24 - decHor1) + decHor2)
                    Else
                        decHrsTra = decHor2 - decHor1
                    End If

                    decHrsTra = Math.Round(decHrsTra, 6)
                    decHtr = Int(decHrsTra)
                    decMtr = Math.Round((decHrsTra - Int(decHrsTra)) * 60)
                    strHtr = StrDup(2 - Len(decHtr.ToString), "0") & decHtr.ToString
                    strMtr = StrDup(2 - Len(decMtr.ToString), "0") & decMtr.ToString
                    strHrsTra = strHtr & strMtr
                    lblHrs.Text = strHtr & ":" & strMtr

                Else
                    fraEntrada.Visible = True
                    lblEnt.ForeColor = Color.Green
                    lblSal.ForeColor = Color.Green
                    lblHrs.ForeColor = Color.Green
                    lblEnt.Text = Mid(strHrs, 1, 2) & ":" & Mid(strHrs, 3, 2)
                    strHen = strHrs
                    strHsa = ""
                    strHtr = ""
                End If
                btnGrabar.Visible = True
                tbaPrincipal.Buttons(2).Enabled = True
                btnGrabar.Focus()
            Else
                Beep()
                ErrorProv.SetError(txtPsw1, "Contraseña incorrecta")
                txtPsw1.Focus()
            End If
        End If
    End Sub


    '   txtPsw1_KeyUp(sender, e)
    '   Evento para cancelar el proceso
    Private Sub txtPsw1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPsw1.KeyUp
        If e.KeyCode = 38 Or e.KeyCode = 27 Then 'flecha arriba o escape
            Proceso_cancelar()
        End If
    End Sub


    '   cmbEmpImg_SelectedIndexChanged(sender, e)
    '   Rutina de exhibición de imagen
    Private Sub cmbEmpImg_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEmpImg.SelectedIndexChanged
        Exhibe_Imagen()
    End Sub


    '   Existe_Emp()
    '   Realiza la apertura de tabla y pasa las instrucciones para su lectura
    '   Es_salida
    Private Sub Existe_Emp()

        Try
            bolExisteEmp = False
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()

            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = " & PreparaStr(txtEmp.Text.Trim)
            cmdEmp = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)

            darEmp = cmdEmp.ExecuteReader()

            If darEmp.HasRows Then
                If darEmp.Read() Then
                    Try
                        strPsw = darEmp.GetString(2).Trim
                    Catch Exc As Exception
                        strPsw = ""
                    End Try
                    bolExisteEmp = True
                End If
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            darEmp?.Close()
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
        End Try

    End Sub
    '   Leer_Emp()
    '   Realiza la apertura de tabla y pasa las instrucciones para su lectura
    '   Es_salida
    Private Sub Leer_Emp()

        Try
            bolExisteEmp = False
            cnnBDNomEmp.ConnectionString = modstrcnnBDNom
            cnnBDNomEmp.Open()
            strEmp = "SELECT * FROM NomEmp WHERE NomEmp_Cve = " & PreparaStr(strClave)
            cmdEmp = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNomEmp)

            darEmp = cmdEmp.ExecuteReader()
            If darEmp.HasRows Then
                If darEmp.Read() Then
                    Try
                        txtNom.Text = darEmp.GetString(3).Trim
                    Catch Exc As Exception
                        txtNom.Text = ""
                    End Try
                    Try
                        txtPat.Text = darEmp.GetString(4).Trim
                    Catch Exc As Exception
                        txtPat.Text = ""
                    End Try
                    Try
                        txtMat.Text = darEmp.GetString(5).Trim
                    Catch Exc As Exception
                        txtMat.Text = ""
                    End Try
                    Try
                        strEmpImg = darEmp.GetString(12).Trim
                        cmbEmpImg.SelectedItem = strEmpImg
                    Catch Exc As Exception
                    End Try
                    Try
                        txtPue.Text = darEmp.GetString(17).Trim
                        Leer_Pue()
                    Catch Exc As Exception
                        txtPue.Text = ""
                    End Try
                    Try
                        txtDep.Text = darEmp.GetString(18).Trim
                        Leer_Dep()
                    Catch Exc As Exception
                        txtDep.Text = ""
                    End Try
                    Try
                        txtGpo.Text = darEmp.GetString(19).Trim
                        Leer_Gpo()
                    Catch exc As Exception
                    End Try
                    bolExisteEmp = True
                End If
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdEmp.Dispose()
            dapEmp.Dispose()
            darEmp.Close()
            cnnBDNomEmp.Close()
            cnnBDNomEmp.Dispose()
        End Try

    End Sub

    '   Leer_Eys()
    '   Realiza la apertura de tabla y pasa las instrucciones para su lectura
    '   Es_entrada
    Private Sub Leer_Eys()

        cnnBDNomEys.ConnectionString = modstrcnnBDNom
        cnnBDNomEys.Open()

        Try
            bolExisteEys = False
            strEys = "SELECT * FROM NomEys WHERE (NomEys_Num = " & PreparaStr(txtEmp.Text.Trim) & ") AND (NomEys_Dia = " & PreparaStr(intDia) & ") AND (NomEys_Hsa = " & PreparaStr("XXXXX") & ")"

            cmdEys = New SqlClient.SqlCommand(strEys, cnnBDNomEys)
            dapEys.SelectCommand = New SqlClient.SqlCommand(strEys, cnnBDNomEys)

            darEys = cmdEys.ExecuteReader()
            If darEys.HasRows Then
                If darEys.Read() Then
                    Try
                        datFen = darEys.GetDateTime(5)
                    Catch Exc As Exception
                        datFen = Date.Today.Date
                    End Try
                    bolExisteEys = True
                    Try
                        strHen = darEys.GetString(7).Trim
                    Catch Exc As Exception
                        strHen = ""
                    End Try
                End If
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdEys.Dispose()
            dapEys.Dispose()
            darEys.Close()
            cnnBDNomEys.Close()
            cnnBDNomEys.Dispose()
        End Try

    End Sub


    '   Inicializar_camposTxt()
    '   Rutina para inicalizar los campos necesarios en la carga inicial
    '   y cancelar del formulario
    Private Sub Inicializar_camposTxt()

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

        btnRegHuella.Enabled = True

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


    '   ActivarInactivar_campos()
    '   Rutina que activa o inactiva los campos de edición
    '   y el botón de grabar de la toolbar
    Private Sub ActivarInactivar_campos(ByVal bolValor As Boolean)

        txtEmp.Enabled = bolValor
        txtPsw1.Enabled = bolValor
        cmbEmpImg.Enabled = bolValor

        tbaPrincipal.Buttons(2).Enabled = bolValor 'grabar

    End Sub


    '   leer_Dep()
    '   Realiza la apertura de tabla y pasa las instrucciones para su lectura
    '   Es_Salida()
    Private Sub Leer_Dep()

        lblDep.Text = ""
        bolExisteDep = False

        Try
            cnnBDNomDep.ConnectionString = modstrcnnBDNom
            cnnBDNomDep.Open()
            strDep = "SELECT * FROM NomDep WHERE NomDep_Cve = " & PreparaStr(txtDep.Text)
            cmdDep = New SqlClient.SqlCommand(strDep, cnnBDNomDep)
            dapDep.SelectCommand = New SqlClient.SqlCommand(strDep, cnnBDNomDep)

            darDep = cmdDep.ExecuteReader()
            If darDep.HasRows Then
                If darDep.Read() Then
                    Try
                        lblDep.Text = darDep.GetString(1).Trim
                    Catch Exc As Exception
                        lblDep.Text = ""
                    End Try
                    bolExisteDep = True
                End If
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdDep.Dispose()
            dapDep.Dispose()
            darDep.Close()
            cnnBDNomDep.Close()
            cnnBDNomDep.Dispose()
        End Try
    End Sub


    '   leer_Pue()
    '   Realiza la apertura de tabla y pasa las instrucciones para su lectura
    '   Es_Salida()
    Private Sub Leer_Pue()

        lblPue.Text = ""
        bolExistePue = False

        Try
            cnnBDNomPue.ConnectionString = modstrcnnBDNom
            cnnBDNomPue.Open()
            strPue = "SELECT * FROM NomPue WHERE NomPue_Cve = " & PreparaStr(txtPue.Text)
            cmdPue = New SqlClient.SqlCommand(strPue, cnnBDNomPue)
            dapPue.SelectCommand = New SqlClient.SqlCommand(strPue, cnnBDNomPue)

            darPue = cmdPue.ExecuteReader()
            If darPue.HasRows Then
                If darPue.Read() Then
                    Try
                        lblPue.Text = darPue.GetString(1).Trim
                    Catch Exc As Exception
                        lblPue.Text = ""
                    End Try
                    bolExistePue = True
                End If
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdPue.Dispose()
            dapPue.Dispose()
            darPue.Close()
            cnnBDNomPue.Close()
            cnnBDNomPue.Dispose()
        End Try
    End Sub

    '   leer_Gpo()
    '   Realiza la apertura de tabla y pasa las instrucciones para su lectura
    '   Es_Salida()
    Private Sub Leer_Gpo()

        lblGpo.Text = ""
        bolExisteGpo = False

        Try
            cnnBDNomGpo.ConnectionString = modstrcnnBDNom
            cnnBDNomGpo.Open()
            strGpo = "SELECT * FROM NomGpo WHERE NomGpo_Cve = " & PreparaStr(txtGpo.Text)
            cmdGpo = New SqlClient.SqlCommand(strGpo, cnnBDNomGpo)
            dapGpo.SelectCommand = New SqlClient.SqlCommand(strGpo, cnnBDNomGpo)

            darGpo = cmdGpo.ExecuteReader()
            If darGpo.HasRows Then
                If darGpo.Read() Then
                    Try
                        lblGpo.Text = darGpo.GetString(1).Trim
                    Catch Exc As Exception
                        lblGpo.Text = ""
                    End Try
                    bolExisteGpo = True
                End If
            End If

        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString)
        Finally
            cmdGpo.Dispose()
            dapGpo.Dispose()
            darGpo.Close()
            cnnBDNomGpo.Close()
            cnnBDNomGpo.Dispose()
        End Try
    End Sub

    '   Proceso_grabar()
    '   Verifica si se va a dar de alta o modificar y realiza las operaciones necesarias 
    '   para integridad de la base de datos
    Private Sub Proceso_grabar()
        Try
            If Mid(modVecEys, 1, 1) = "1" Then
                strNomCom = txtPat.Text.Trim & " " & txtMat.Text.Trim & " " & txtNom.Text.Trim
            Else
                strNomCom = txtNom.Text.Trim & " " & txtPat.Text.Trim & " " & txtMat.Text.Trim
            End If
        Catch ex As Exception
            strNomCom = ""
        End Try

        strFecG = Format(Date.Today.Date, "yyyyMMdd")
        strFenG = Format(Date.Today.Date, "yyyyMMdd")
        strFsaG = Format(Date.Today.Date, "yyyyMMdd")

        Try
            If bolExisteEys Then
                strEys = "UPDATE NomEys SET NomEys_Hsa = " & _
                PreparaStr(strHrs) & " ,NomEys_Fsa = " & _
                PreparaStr(strFsaG) & " ,NomEys_Htr = " & _
                PreparaStr(strHrsTra) & _
                " WHERE (NomEys_Num = " & PreparaStr(txtEmp.Text.Trim) & ") AND (NomEys_Dia = " & PreparaStr(intDia) & ") AND (NomEys_Hsa = " & PreparaStr("XXXXX") & ")"
                dapEys.UpdateCommand = New SqlClient.SqlCommand(strEys, cnnBDNom)
                strDatos = strEys
                Actualiza_datos()
                'Registra Seguridad
                strTipo = "M" 'Tipo de actividad: modificación
                strActividad = "Modificación: Salida " & txtEmp.Text.Trim & ", " & strNomCom.Trim
                Registra_seguridad()
                Beep()
            Else
                strEys = "INSERT INTO NomEys VALUES (" & _
                PreparaStr(intDia) & "," & _
                PreparaStr(txtEmp.Text.Trim) & "," & _
                PreparaStr(txtPue.Text.Trim) & "," & _
                PreparaStr(strReg) & "," & _
                PreparaStr(strFecG) & "," & _
                PreparaStr(strFenG) & "," & _
                PreparaStr(strFsaG) & "," & _
                PreparaStr(strHen) & "," & _
                PreparaStr("XXXXX") & "," & _
                PreparaStr(strHtr) & "," & PreparaStr("0") & "," & PreparaStr(modClaveLoc) & _
                ")"
                dapEys.UpdateCommand = New SqlClient.SqlCommand(strEys, cnnBDNom)
                strDatos = strEys
                Actualiza_datos()

                'Registra Seguridad
                strTipo = "A" 'Tipo de actividad: Alta
                strActividad = "Alta: Entrada " & txtEmp.Text.Trim & ", " & strNomCom.Trim
                Registra_seguridad()

                Beep()
            End If
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEmp.Dispose()
        End Try


        If Mid(modVecEys, 2, 1) <> "1" Then
            Inicializar_camposTxt()
            ActivarInactivar_campos(False)
        Else
            btnRegHuella.Enabled = True
        End If

        txtEmp.Enabled = False
        txtEmp.Focus()

    End Sub


    '   Proceso_cancelar()
    '   Inicializa los campos necesarios, activa textboxes y proporciona 
    '   foco al primero para permitir captura de datos
    Private Sub Proceso_cancelar()
        Inicializar_camposTxt()
        ActivarInactivar_campos(False)
        txtEmp.Enabled = False
        txtEmp.Focus()
    End Sub


    '   Actualiza Datos()
    '   Lanza instrucciones de inserción, eliminación o modificación de la base de datos
    Private Sub Actualiza_datos()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            cnnBDNom.Open()
            cmdDatos = New SqlClient.SqlCommand(strDatos, cnnBDNom)
            cmdDatos.ExecuteNonQuery()
        Catch exc As Exception
            Throw
        Finally
            cmdDatos.Dispose()
            cnnBDNom.Close()
            cnnBDNom.Dispose()
        End Try
    End Sub


    '   Proceso_CargarImagenes()
    '   Rutina que carga las imágenes a mostrar
    Private Sub Proceso_CargarImagenes()

        cmbEmpImg.Items.Clear()

        Try
            strImg = modPathEmpleados & "*.jpg"
            strImg = Dir(strImg, FileAttribute.Normal)
            If Len(strImg) Then
                cmbEmpImg.Items.Add(strImg)
                Do
                    strImg = Dir()
                    If strImg = "" Then
                        Exit Do
                    End If
                    cmbEmpImg.Items.Add(strImg)
                Loop Until strImg = ""
            End If
            cmbEmpImg.Text = ""
        Catch exc As Exception
        End Try
    End Sub


    '   Msg_Error()
    '   Esta rutina carga los mensajes de error posibles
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

    '   ValidaDesc()
    '   Realiza la validación del descuento comercial 3, el cual debe existir
    Private Function ValidaDesc() As Boolean

        Return True

    End Function


    '   Exhibe_Imagen()
    '   Rutina que exhibe la imagen del empleado seleccionada en el combo
    Private Sub Exhibe_Imagen()
        Try
            If Not IsNothing(imgImagen) Then
                picEmp.Hide()
                imgImagen.Dispose()
            End If
            imgImagen = Image.FromFile(modPathEmpleados & cmbEmpImg.SelectedItem)
            picEmp.Image = imgImagen
            picEmp.Show()
        Catch exc As Exception
        End Try
    End Sub


    '   Dispose_Imagen()
    '   Rutina que libera la imagen exhibida
    Private Sub Dispose_Imagen()
        Try
            If Not IsNothing(imgImagen) Then
                picEmp.Hide()
                imgImagen.Dispose()
            End If
        Catch exc As Exception
        End Try
    End Sub


    '   PreparaStr()
    '   Prepara un valor para la instrucción sql: NULL si está vacío,
    '   o entre comillas con las comillas internas duplicadas
    Private Function PreparaStr(ByVal strValor As String) As String
        If strValor.Trim = "" Then
            Return "NULL"
        End If
        strValor = Replace(strValor, "'", "''")
        Return "'" & strValor.Trim & "'"
    End Function


    '   Exhibe_mensaje()
    '   Rutina que exhibe el mensaje indicado en intMensaje
    Private Sub Exhibe_mensaje()
        Select Case intMensaje
            Case 1
                Respuesta = MessageBox.Show("Desea borrar el registro?", "Confirmar!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Case 2
                MessageBox.Show("El registro está relacionado", "Opción no permitida!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Select
    End Sub


    '   Carga_controles()
    '   Carga los combos con valores establecidos
    Private Sub Carga_controles()

    End Sub

    '   Autoriza_Opciones()
    '   Rutina para autorizar a la opción seleccionados
    Private Sub Autoriza_Opciones()

    End Sub


    '   Autoriza_opcion()
    '   Rutina para autorizar que determinado nivel de usuario 
    '   realice su alta o modificación
    Private Sub Autoriza_opcion()

    End Sub


    '   Grabar_IntSel() 
    '   Rutina que graba el archivo con la última opción
    '   seleccionada
    Private Sub Grabar_IntSel()

        ChDir(strPathDocs)
        FileOpen(1, strTip2, OpenMode.Random, , , Len(RegCarpeta))
        RegCarpeta.Linea = strTipDat
        FilePut(1, RegCarpeta, 1)
        FileClose(1)

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        lblFecha.Text = Date.Today.Date.ToShortDateString()
        lblHora.Text = TimeOfDay.ToLongTimeString
    End Sub

    Private Sub btnRegHuella_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegHuella.Click
        btnRegHuella.Enabled = False
        'Lanza proceso de lectura
        Registrar_Huella()
    End Sub

    Private Sub Registrar_Huella()
        Dim cLector As New LectorHuellaDigital
        Dim rstUsuario As UsuarioHuella
        rstUsuario = cLector.IdentificarUsuario
        Try
            strDedo = rstUsuario.DedoUsuario
            strNumero = rstUsuario.NombreUsuario
            txtEmp.Text = strNumero
            txtPsw1.Text = strPsw
            If bolExisteEmp Then Inicia_proceso()
        Catch ex As Exception
            btnRegHuella.Enabled = True
        End Try

    End Sub


    Private Sub Inicia_proceso()

        'Realizar alta o modificación del registro, tomando en cuenta lo 
        'Desplegado en el groupbox de opciones del registro e invocado 
        'desde el botón de grabar.
        strPsw1 = txtPsw1.Text.Trim()
        strClave = txtEmp.Text.Trim()

        If strPsw1 = strPsw Then
            ErrorProv.SetError(txtPsw1, "")
            txtPsw1.Enabled = False
            Leer_Emp()
            Leer_Eys()
            strHor = TimeOfDay.Hour.ToString
            strHor = StrDup(2 - Len(strHor.Trim), "0") & strHor.Trim
            StrMin = TimeOfDay.Minute.ToString
            StrMin = StrDup(2 - Len(StrMin.Trim), "0") & StrMin.Trim
            strHrs = strHor & StrMin

            If bolExisteEys Then
                fraSalida.Visible = True
                fraEntrada.Visible = False
                lblEnt.ForeColor = Color.Red
                lblSal.ForeColor = Color.Red
                lblHrs.ForeColor = Color.Red
                lblEnt.Text = Mid(strHen, 1, 2) & ":" & Mid(strHen, 3, 2)
                lblSal.Text = Mid(strHrs, 1, 2) & ":" & Mid(strHrs, 3, 2)
                decHor1 = CDec(Mid(strHen, 1, 2)) + (CDec(Mid(strHen, 3, 2)) / 60)
                decHor2 = CDec(Mid(strHrs, 1, 2)) + (CDec(Mid(strHrs, 3, 2)) / 60)
                If decHor1 > decHor2 Then
                    decHrsTra = ((24 - decHor1) + decHor2)
                Else
                    decHrsTra = decHor2 - decHor1
                End If
                decHrsTra = Math.Round(decHrsTra, 6)
                decHtr = Int(decHrsTra)
                decMtr = Math.Round((decHrsTra - Int(decHrsTra)) * 60)
                strHtr = StrDup(2 - Len(decHtr.ToString), "0") & decHtr.ToString
                strMtr = StrDup(2 - Len(decMtr.ToString), "0") & decMtr.ToString
                strHrsTra = strHtr & strMtr
                lblHrs.Text = strHtr & ":" & strMtr

            Else
                fraEntrada.Visible = True
                fraSalida.Visible = False
                lblEnt.ForeColor = Color.Green
                lblSal.ForeColor = Color.Green
                lblHrs.ForeColor = Color.Green
                lblEnt.Text = Mid(strHrs, 1, 2) & ":" & Mid(strHrs, 3, 2)
                strHen = strHrs
                strHsa = ""
                strHtr = ""
            End If

            If Mid(modVecEys, 2, 1) = "1" Then
                btnGrabar.Visible = False
                tbaPrincipal.Buttons(2).Enabled = False
                Cursor.Current = Cursors.WaitCursor
                Try
                    Proceso_grabar()
                Catch exc As Exception
                End Try
                Cursor.Current = Cursors.Default
            Else
                btnGrabar.Visible = True
                tbaPrincipal.Buttons(2).Enabled = True
            End If
            btnGrabar.Focus()
        Else
            Beep()
            ErrorProv.SetError(txtPsw1, "Contraseña incorrecta")
            txtPsw1.Focus()
        End If


    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            Proceso_cancelar()
        Catch ex As Exception

        End Try


    End Sub
End Class
