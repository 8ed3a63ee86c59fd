Partial Public Class frmEys_MenuPrincipal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Class-level Dim declares Private fields. None of the fields below has an initializer, so
    ''' references start as Nothing, numbers as 0, Booleans as False and Dates as Date.MinValue
    ''' until code assigns them.
    ''' </summary>
    Dim frmMsgConecSql As frmEys_MsgConectSql
    ''' <summary>
    ''' Each helper reference here is declared without New. It stays Nothing until an instance is
    ''' assigned, and a member call before that throws NullReferenceException.
    ''' </summary>
    Dim claExhibeLogo As claseExhibeLogo
    Dim claLicMacAdr As claseMacAdr
    Dim claLicMacAdrVista As claseMacAdrVista
    Dim claLeerSSkey As claseLeerSSkey
    ''' <summary>
    ''' Form references follow the WinForms lifetime rule. A form opened with Show is disposed when
    ''' it closes, so it cannot be shown again and must be recreated. A form opened with ShowDialog
    ''' is not disposed automatically, so it can be reused but must be disposed explicitly.
    ''' </summary>
    Dim frmSplash As frmEys_Splash
    Dim frmAcceso As frmEys_Acceso
    Dim frmfin As frmEys_Fin
    Dim frmAnoOperacion As frmEys_AnoOperacion
    Dim frmAcercaDe As frmEys_AcercaDe
    Dim claValFormatoFecha As claseValidarFormatoFecha
    Dim claLicsServidor As claseLicsServidor
    Dim InstalaLicencia As claseInstalaLicencia
    Dim claVersionAut As claseVersionAutorizada
    ''' <summary>
    ''' These four fields use types qualified by their own namespaces rather than types of this
    ''' project's root namespace. They are still ordinary reference fields that start as Nothing.
    ''' </summary>
    Dim ActualizaBDNom As dllActualizaBDNom.ClaActBDNom
    Dim ActualizaSsDat As dllActualizaSsDat.claActSsDat
    Dim ActualizaSskey As dllActualizaSsKey.claActSsKey
    Dim InstServSierra As dllInstServSierra.claInstServSierra

    ''' <summary>
    ''' In VB.NET one As clause applies to every name in the list, so all four fields are
    ''' SqlConnection. Connections with identical connection strings share an ADO.NET pool, and
    ''' Close or Dispose returns a connection to that pool.
    ''' </summary>
    Dim cnnBDOpe, cnnBDNom, cnnBDCnt, cnnBDLoc As SqlClient.SqlConnection
    Dim strcnnBDOpe As String
    Dim cnnBDOpeCdx As SqlClient.SqlConnection
    ''' <summary>
    ''' SqlDataAdapter.Fill opens its command's connection if that connection is closed and closes
    ''' it again afterwards. If the connection is already open, Fill leaves it open. Opening a
    ''' connection before several Fill calls therefore keeps one physical connection for all of
    ''' them.
    ''' </summary>
    Dim dapCiudades As SqlClient.SqlDataAdapter
    Dim dasCiudades As DataSet
    Dim cmdCiudades As SqlClient.SqlCommand
    Dim strCiudades As String
    Dim windir As String
    Dim strBDOpe, strDir As String

    Dim dapCnt As SqlClient.SqlDataAdapter
    ''' <summary>
    ''' While a SqlDataReader is open, its connection cannot run another command unless the
    ''' connection string enables multiple active result sets. The reader must be closed before its
    ''' connection is reused for another query.
    ''' </summary>
    Dim darCnt As SqlClient.SqlDataReader
    Dim cmdCnt As SqlClient.SqlCommand
    Dim cmdLoc As SqlClient.SqlCommand
    Dim dasLoc As DataSet
    Dim dapLoc As SqlClient.SqlDataAdapter
    ''' <summary>
    ''' A DataView filters and sorts its DataTable through RowFilter and Sort without copying rows.
    ''' It reflects later changes to that table, so rows added or edited in the table appear in the
    ''' view.
    ''' </summary>
    Dim davLoc As DataView
    Dim DarLoc As SqlClient.SqlDataReader
    Dim strLoc As String

    Dim dapNom As SqlClient.SqlDataAdapter
    Dim dasNom As DataSet
    Dim darNom As SqlClient.SqlDataReader
    Dim cmdNom As SqlClient.SqlCommand
    Dim davNom As DataView
    Dim datNom As DataTable
    Dim strNom As String

    Dim dapCdx As SqlClient.SqlDataAdapter
    Dim dasCdx As DataSet
    Dim cmdCdx As SqlClient.SqlCommand
    Dim strCdx As String
    Dim davCdx As DataView
    Dim datCdx As DataTable

    Dim dapRec As SqlClient.SqlDataAdapter
    Dim dasRec As DataSet
    Dim cmdRec As SqlClient.SqlCommand
    Dim strRec As String
    Dim davRec As DataView
    Dim datRec As DataTable
    Dim darRec As SqlClient.SqlDataReader

    Dim dapBas As SqlClient.SqlDataAdapter
    Dim dasBas As DataSet
    Dim cmdBas As SqlClient.SqlCommand
    Dim darBas As SqlClient.SqlDataReader
    Dim strBas As String
    Dim davBas As DataView
    Dim datBas As DataTable

    Dim dapIns As SqlClient.SqlDataAdapter
    Dim dasIns As DataSet
    Dim cmdIns As SqlClient.SqlCommand
    Dim darIns As SqlClient.SqlDataReader
    Dim strIns As String
    Dim davIns As DataView
    Dim datIns As DataTable

    Dim dapPlu As SqlClient.SqlDataAdapter
    Dim dasPlu As DataSet
    Dim cmdPlu As SqlClient.SqlCommand
    Dim darPlu As SqlClient.SqlDataReader
    Dim strPlu As String
    Dim davPlu As DataView
    Dim datPlu As DataTable

    Dim dapParametros As SqlClient.SqlDataAdapter
    Dim dasParametros As DataSet
    Dim darParametros As SqlClient.SqlDataReader
    Dim cmdParametros As SqlClient.SqlCommand
    Dim strParametros As String

    Dim dapPrm As SqlClient.SqlDataAdapter
    Dim dasPrm As DataSet
    Dim darPrm As SqlClient.SqlDataReader
    Dim cmdPrm As SqlClient.SqlCommand
    ''' <summary>
    ''' Both names are String, because the single As clause covers the whole list.
    ''' </summary>
    Dim strPrm, strPrmReg As String

    Dim dapOpciones As SqlClient.SqlDataAdapter
    Dim dasOpciones As DataSet
    Dim strOpciones As String
    Dim strNombre As String
    Dim strVectorOpciones As String

    Dim cnnBDSEG As SqlClient.SqlConnection
    Dim dapAnos As SqlClient.SqlDataAdapter
    Dim dasAnos As DataSet
    Dim darTemp As SqlClient.SqlDataReader
    Dim strAnos As String
    Dim cmdAnos As SqlClient.SqlCommand
    Dim strClaveAnos As String

    Dim dapVersion As SqlClient.SqlDataAdapter
    Dim dasVersion As DataSet
    Dim cmdVersion As SqlClient.SqlCommand
    Dim darVersion As SqlClient.SqlDataReader
    ''' <summary>
    ''' All three names are String. intVer and intKont on the next line are both Integer. VB checks
    ''' integer overflow by default, so arithmetic past the Integer range throws OverflowException
    ''' rather than wrapping.
    ''' </summary>
    Dim strVersion, strVector, strVectorZero As String
    Dim intVer, intKont As Integer
    Dim strDatos As String
    Dim cmdDatos As SqlClient.SqlCommand
    Dim intGrados, intSegTranscurridos As Integer
    Dim intSegundos As Integer

    ''' <summary>
    ''' These flags begin False for each new form instance. A value set during one run of the form
    ''' persists until the form object is discarded.
    ''' </summary>
    Dim bolExisteRegistro As Boolean
    Dim bolAutorizaLicencia As Boolean
    Dim bolAutorizafecha As Boolean
    Dim bolErrLicPc As Boolean

    Dim strClaveLicencia As String

    Dim strVectorAnos As String
    Dim strUsuarioSistema As String
    Dim strManual As String
    ''' <summary>
    ''' ZipForge component from the ComponentAce library, declared without WithEvents. Its events
    ''' cannot be bound with Handles clauses and would need AddHandler.
    ''' </summary>
    Dim ZipForge1 As ComponentAce.Compression.ZipForge.ZipForge
    Dim strZip As String
    ''' <summary>
    ''' Typed RegistroLicencia, not String, despite the prefix. strLicenciaTemporal and strRegTem
    ''' below likewise take their declared types, so string operations do not apply to them.
    ''' </summary>
    Dim strRegistroLicencia As RegistroLicencia
    Dim strLicenciaTemporal As LicenciaTemporal
    Dim strLicencia, strLicenciaSS As String
    Dim strNombreFiscalSS As String
    Dim strCodigoSS As String
    Dim strClaveSS As String
    Dim strAutorizacionesSS As String
    Dim strStatusPruebaSS As String
    Dim strFechaPruebaSS As String
    Dim strNumeroAutSS As String
    Dim strNumeroStaSS As String
    ''' <summary>
    ''' Both names are DataRow. A DataRow belongs to the DataTable that created it. Adding it to
    ''' another table throws ArgumentException unless it is copied, for example with ImportRow.
    ''' </summary>
    Dim dr1, dr2 As DataRow

    Dim strClaveRec, strClaveBas, strFiltro, strFilRad As String
    ''' <summary>
    ''' Decimal arithmetic is base-10, so a value such as 0.1 is held exactly and sums do not drift
    ''' the way Double sums do. Each of these fields starts at 0.
    ''' </summary>
    Dim decPmi, decPreVta, decPorCto1, decPorCto2, decCtoRec, decPde, decCtoBas As Decimal
    Dim decCto, decFr, decCtoMap, decCtoMao, decCtoEqu, decCtoDir, decManInt, decUsoHer As Decimal
    Dim decCtoInd, decCtoUni As Decimal
    ''' <summary>
    ''' All five names are String and start as Nothing. Concatenation with &amp; treats Nothing as
    ''' an empty string, but calling a member such as Length on it throws.
    ''' </summary>
    Dim strFecha, strFechaBk, strCarp, strFuente, strDestino As String
    Dim ExisteArchivo As Boolean
    Dim intJ As Integer
    Dim intI As Integer
    Dim intOpc As Integer
    Dim intMaxOpc As Integer
    ''' <summary>
    ''' The array starts as Nothing until ReDim or an assignment sizes it. MenuItem is the element
    ''' type used by MainMenu, not by MenuStrip, whose items are ToolStripMenuItem. The two kinds
    ''' cannot be mixed in one menu.
    ''' </summary>
    Dim ctrlMenu() As MenuItem
    Dim strClave, strClaveCnt As String
    Dim intAA As Integer
    ''' <summary>
    ''' A Process object holds an operating-system handle to the started program. Dispose or Close
    ''' releases that handle without ending the program, and HasExited or WaitForExit report its
    ''' state only while the object is alive.
    ''' </summary>
    Dim proLoc As Process
    Dim strUrl As String
    Dim strPathFs, strDirSie, strDirUti, strDirAtw As String
    Dim strPF As String
    Dim strPathWget As String
    Dim strPathCalc As String
    Dim strPathDestino As String
    Dim strRegistro As String
    Dim strServidor As String
    Dim RegSvr As RegistroServidor
    Dim bolExisteLicPc As Boolean
    Dim strSelCarp As String
    Dim strPathPos As String
    Dim strPathTrfOpe As String
    Dim strPathBdriveZBack As String
    Dim strPathBdriveZBack2 As String
    Dim strClaveInt As String
    Dim proProc As Process
    Dim intRec As Integer
    Dim bolExisteRec As Boolean
    Dim bolError As Boolean

    Dim intK As Integer
    Dim intLinea As Integer
    Dim intReg As Integer
    Dim intMax As Integer
    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until ReDim or assignment gives it storage.
    ''' UBound, Length or indexing before that throws.
    ''' </summary>
    Dim strSupT() As String

    Dim strPathOrder As String
    Dim strAscb As String
    Dim strOrder1 As String

    ''' <summary>
    ''' The same rule holds for each bound-less array from here through strDesDedS. Each is Nothing
    ''' until sized, and the Integer beside each pair starts at 0.
    ''' </summary>
    Dim strCveBS() As String
    Dim strDesBS() As String
    Dim intMaxBan As Integer

    Dim strCvePerS() As String
    Dim strDesPerS() As String
    Dim intMaxPer As Integer

    Dim strCveDedS() As String
    Dim strDesDedS() As String
    Dim intMaxDed As Integer

    Dim strNumPlu As String
    Dim strNomPlu As String
    Dim strNcoPlu As String
    Dim staCnx As String
    Dim decPr1Plu As Decimal
    Dim decPr2Plu As Decimal
    Dim decPr3Plu As Decimal

    Dim strCve As String
    Dim strVecPos As String
    Dim strVecHrs As String
    Dim strVecFac As String
    Dim strTip As String
    Dim strDesc As String
    Dim decPremio As Decimal

    Dim strSistema As String
    Dim strArchivo As String
    Dim strMensaje As String
    Dim strArch As String
    Dim strTem As String
    Dim strPath As String
    Dim strRegTem As RegistroTem
    Dim strTip2 As String
    Dim strTipDat As String
    Dim RegCarpeta As CARPETA
    Dim strPathDocs As String

    Dim intSel As Integer
    Dim strVerSO As String
    Dim strAllUsers As String
    Dim strLinea As String
    Dim strPathAtw As String
    Dim strKey As String
    Dim strVerSft As String
    Dim strSvrSqlCnx As String
    ''' <summary>
    ''' WithEvents lets methods attach to this control with a Handles clause. Assigning a new object
    ''' to the field moves those handlers from the old instance to the new one. Friend exposes the
    ''' field to the rest of the assembly.
    ''' </summary>
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents picNet As System.Windows.Forms.PictureBox
    Dim ExisteCarpeta As Boolean
    Dim strDirUtiSs As String
    Dim claValUtiKeyDoc As claseValidaUtiKeyDoc
    Dim FuncCls As EncDecMD5
    Dim strNomSvr As String
    Dim strPathSsDat As String
    ''' <summary>
    ''' The reader keeps its file open until Close or Dispose, so another open of the same file for
    ''' writing can fail while it lives.
    ''' </summary>
    Dim objStreamReader As System.IO.StreamReader
    ''' <summary>
    ''' Typed Object, so it can hold any value. Member calls on it compile only under Option Strict
    ''' Off and are then bound at run time.
    ''' </summary>
    Dim objDesencriptado As Object
    ''' <summary>
    ''' StreamWriter buffers text in memory. Data reaches the file only on Flush, Close or Dispose,
    ''' so an unclosed writer can leave the file short.
    ''' </summary>
    Dim objStreamWriter As System.IO.StreamWriter
    Dim objEncriptado As Object

    Dim cnnBDAut As SqlClient.SqlConnection
    Dim strCnnBDAut As String

    Dim claLic As claseLicenciamiento
    Dim claManUsu As claseManualUsuario
    Dim claLeerLicmacAdr As claseLeerLicMacAdr

    Dim dapLic As SqlClient.SqlDataAdapter
    Dim cmdLic As SqlClient.SqlCommand
    Dim darLic As SqlClient.SqlDataReader
    ''' <summary>
    ''' All six names are String, and strSft, strCnx and strSiNo on the next line are String as
    ''' well.
    ''' </summary>
    Dim strLic, strAutSs, strActSft, strFue, strDes, strDoc As String
    Dim strSft, strCnx, strSiNo As String
    Dim strLinea2 As String
    Dim strSis As String
    Dim bolexisteUso As Boolean
    Dim intDia As Integer
    Dim intUsr As Integer
    ''' <summary>
    ''' As a Date it starts at Date.MinValue rather than Nothing, so a check against Nothing is True
    ''' until a real date is stored.
    ''' </summary>
    Dim datFecUsr As Date

    ''' <summary>
    ''' Friend WithEvents fields from here on follow the same Handles-binding rule as Button1.
    ''' </summary>
    Friend WithEvents lblLoc As System.Windows.Forms.Label
    Friend WithEvents picLogoM As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' MenuStrip holds ToolStripMenuItem entries. It is a separate menu system from MainMenu1
    ''' declared further down, and both types are declared on this form.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents AltasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComprasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OrdenDeCompraToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' ToolStripSeparator entries only draw dividing lines between menu items. They cannot be
    ''' clicked and raise no Click event for a menu command.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AltaReportePersonalizadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AltaPuestosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AltaDepartamentssToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AltaCiudadesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AltaGruposToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CatálogosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RepEmpleadosToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RepReportesPersonalizadosToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RepPuestosToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RepDepartamentosToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RepCiudadesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RepGruposToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ComprasToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RepCardexToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RepPorFechaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RepPorEmpleadoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RepExportarNominaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MantenimientoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ParámetrosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ConsultarSeguridadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BorrarSeguridadToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CierreAnualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AcercaDeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpcionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CalculadoraToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManualDeoperaciónToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManualDeactualizacionesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AltaAutomáticoDePuntoDeVentaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AltaManualToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AltaHuellaDigitalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ALtaEmpleadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AltaContraseñaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AltaHuellaDigitalToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' These declarations use unqualified type names. They compile only if System.Windows.Forms is
    ''' imported, and they then name the same types as the fully qualified declarations above.
    ''' </summary>
    Friend WithEvents lblVer As Label
    Friend WithEvents RegistrarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ConsultarLocalizacionesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BorrarAñosAnterioresToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
#Region " Código generado por el Diseñador de Windows Forms "

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' MainMenu is the older menu type whose items are MenuItem objects, matching the element type
    ''' of ctrlMenu.
    ''' </summary>
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    ''' <summary>
    ''' System.Windows.Forms.Timer raises Tick on the UI thread, so its handlers can update controls
    ''' directly. It raises nothing until Enabled is True or Start is called, and Interval is in
    ''' milliseconds.
    ''' </summary>
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    ''' <summary>
    ''' ToolTip shows hint text for controls registered with SetToolTip, and one instance can serve
    ''' every control on the form.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    ''' <summary>
    ''' StatusBar shows its StatusBarPanel entries only when ShowPanels is True. Otherwise it
    ''' displays just its own Text.
    ''' </summary>
    Friend WithEvents sbaPrincipal As System.Windows.Forms.StatusBar
    Friend WithEvents sbpNumeroEmpresa As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNombreEmpresa As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNumeroUsuario As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpNombreUsuario As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Conexion As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpServidorAutorizado As System.Windows.Forms.StatusBarPanel
    Friend WithEvents sbpLicenciaPc As System.Windows.Forms.StatusBarPanel
    ''' <summary>
    ''' Three PictureBox controls, each displaying whatever Image is assigned to it.
    ''' </summary>
    Friend WithEvents PicSierra As System.Windows.Forms.PictureBox
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents PicLogoF As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' ImageList stores images by index or key for controls that reference it. Changing its
    ''' ImageSize after images are added rescales the images it holds.
    ''' </summary>
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
#End Region


End Class
