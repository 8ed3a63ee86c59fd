Partial Public Class frmEys_MenuPrincipal
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'MainMenu1 no tiene opciones (el menú es MenuStrip1); Mono falla al cerrar en Load una forma con Menu
        Me.Menu = Nothing

        'Objetos de la forma: diálogos, clases de apoyo y de licencia, conexiones y adaptadores
        frmMsgConecSql = New frmEys_MsgConectSql
        frmAcceso = New frmEys_Acceso
        frmAnoOperacion = New frmEys_AnoOperacion
        frmfin = New frmEys_Fin
        claValUtiKeyDoc = New claseValidaUtiKeyDoc
        claValFormatoFecha = New claseValidarFormatoFecha
        claLeerSSkey = New claseLeerSSkey
        claLicMacAdr = New claseMacAdr
        claLicMacAdrVista = New claseMacAdrVista
        claLeerLicmacAdr = New claseLeerLicMacAdr
        claLic = New claseLicenciamiento
        claVersionAut = New claseVersionAutorizada
        claManUsu = New claseManualUsuario
        InstalaLicencia = New claseInstalaLicencia
        FuncCls = New EncDecMD5
        InstServSierra = New dllInstServSierra.claInstServSierra
        ActualizaSsDat = New dllActualizaSsDat.claActSsDat
        ActualizaSskey = New dllActualizaSsKey.claActSsKey
        ActualizaBDNom = New dllActualizaBDNom.ClaActBDNom
        cnnBDSEG = New SqlClient.SqlConnection
        cnnBDNom = New SqlClient.SqlConnection
        cnnBDOpe = New SqlClient.SqlConnection
        cnnBDLoc = New SqlClient.SqlConnection
        cnnBDAut = New SqlClient.SqlConnection
        dapNom = New SqlClient.SqlDataAdapter
        dapLoc = New SqlClient.SqlDataAdapter
        dapParametros = New SqlClient.SqlDataAdapter
        dapVersion = New SqlClient.SqlDataAdapter
        dapLic = New SqlClient.SqlDataAdapter
        dasNom = New DataSet
        datNom = New DataTable
        cmdNom = New SqlClient.SqlCommand
        cmdLoc = New SqlClient.SqlCommand
        cmdParametros = New SqlClient.SqlCommand
        cmdVersion = New SqlClient.SqlCommand
        cmdLic = New SqlClient.SqlCommand
        cmdDatos = New SqlClient.SqlCommand
        'Carpeta de utilerías bajo strPF (Calc.exe, ss.dat, notepad.exe), como strUtiSie de frmEys_ManParametros
        strDirUti = "\Utilerias SIERRA\"
        'Carpeta del sistema bajo strPF (Entradas y Salidas: SieAtw.exe, SNC_Export.exe, POSB_CSV), como strPath de la versión en Load
        strDirSie = "\Sistemas SIERRA"
    End Sub

End Class
