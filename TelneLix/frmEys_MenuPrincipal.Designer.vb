Partial Class frmEys_MenuPrincipal
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms requiere el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEys_MenuPrincipal))
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblVer = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.sbaPrincipal = New System.Windows.Forms.StatusBar
        Me.sbpNumeroEmpresa = New System.Windows.Forms.StatusBarPanel
        Me.sbpNombreEmpresa = New System.Windows.Forms.StatusBarPanel
        Me.sbpNumeroUsuario = New System.Windows.Forms.StatusBarPanel
        Me.sbpNombreUsuario = New System.Windows.Forms.StatusBarPanel
        Me.Conexion = New System.Windows.Forms.StatusBarPanel
        Me.sbpServidorAutorizado = New System.Windows.Forms.StatusBarPanel
        Me.sbpLicenciaPc = New System.Windows.Forms.StatusBarPanel
        Me.PicSierra = New System.Windows.Forms.PictureBox
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.PicLogoF = New System.Windows.Forms.PictureBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.picNet = New System.Windows.Forms.PictureBox
        Me.lblLoc = New System.Windows.Forms.Label
        Me.picLogoM = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.AltasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ComprasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AltaAutomáticoDePuntoDeVentaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AltaManualToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.AltaHuellaDigitalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.OrdenDeCompraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ALtaEmpleadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AltaContraseñaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AltaHuellaDigitalToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.AltaReportePersonalizadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.AltaPuestosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AltaGruposToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AltaDepartamentssToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AltaCiudadesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.ReportesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.CatálogosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator
        Me.RepEmpleadosToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.RepReportesPersonalizadosToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.RepPuestosToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.RepDepartamentosToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.RepGruposToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.RepCiudadesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.ComprasToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator
        Me.RepCardexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RepPorEmpleadoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RepPorFechaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator
        Me.RepExportarNominaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.MantenimientoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripSeparator
        Me.ParámetrosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator
        Me.ConsultarSeguridadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BorrarSeguridadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripSeparator
        Me.CierreAnualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripSeparator
        Me.AcercaDeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpcionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RegistrarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CalculadoraToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConsultarLocalizacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ManualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ManualDeoperaciónToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ManualDeactualizacionesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BorrarAñosAnterioresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        CType(Me.sbpNumeroEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNombreEmpresa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNumeroUsuario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpNombreUsuario, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Conexion, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpServidorAutorizado, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpLicenciaPc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicSierra, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogoF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picNet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLogoM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'lblVer
        '
        Me.lblVer.AutoSize = True
        Me.lblVer.BackColor = System.Drawing.Color.Transparent
        Me.lblVer.Font = New System.Drawing.Font("Roboto", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVer.ForeColor = System.Drawing.Color.DodgerBlue
        Me.lblVer.Location = New System.Drawing.Point(46, 554)
        Me.lblVer.Name = "lblVer"
        Me.lblVer.Size = New System.Drawing.Size(144, 18)
        Me.lblVer.TabIndex = 145
        Me.lblVer.Text = "Versión  1.1.2.10501"
        Me.ToolTip1.SetToolTip(Me.lblVer, "Versión")
        '
        'Timer1
        '
        Me.Timer1.Interval = 10
        '
        'imlToolBar
        '
        Me.imlToolBar.ImageStream = CType(resources.GetObject("imlToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlToolBar.TransparentColor = System.Drawing.Color.Transparent
        Me.imlToolBar.Images.SetKeyName(0, "")
        Me.imlToolBar.Images.SetKeyName(1, "")
        Me.imlToolBar.Images.SetKeyName(2, "")
        Me.imlToolBar.Images.SetKeyName(3, "")
        Me.imlToolBar.Images.SetKeyName(4, "")
        Me.imlToolBar.Images.SetKeyName(5, "")
        Me.imlToolBar.Images.SetKeyName(6, "")
        Me.imlToolBar.Images.SetKeyName(7, "")
        Me.imlToolBar.Images.SetKeyName(8, "")
        Me.imlToolBar.Images.SetKeyName(9, "")
        Me.imlToolBar.Images.SetKeyName(10, "")
        Me.imlToolBar.Images.SetKeyName(11, "")
        Me.imlToolBar.Images.SetKeyName(12, "")
        Me.imlToolBar.Images.SetKeyName(13, "")
        Me.imlToolBar.Images.SetKeyName(14, "")
        Me.imlToolBar.Images.SetKeyName(15, "")
        Me.imlToolBar.Images.SetKeyName(16, "")
        Me.imlToolBar.Images.SetKeyName(17, "")
        Me.imlToolBar.Images.SetKeyName(18, "")
        Me.imlToolBar.Images.SetKeyName(19, "")
        Me.imlToolBar.Images.SetKeyName(20, "NETHOOD.ICO")
        Me.imlToolBar.Images.SetKeyName(21, "Animation.gif")
        '
        'sbaPrincipal
        '
        Me.sbaPrincipal.Location = New System.Drawing.Point(0, 574)
        Me.sbaPrincipal.Name = "sbaPrincipal"
        Me.sbaPrincipal.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpNumeroEmpresa, Me.sbpNombreEmpresa, Me.sbpNumeroUsuario, Me.sbpNombreUsuario, Me.Conexion, Me.sbpServidorAutorizado, Me.sbpLicenciaPc})
        Me.sbaPrincipal.ShowPanels = True
        Me.sbaPrincipal.Size = New System.Drawing.Size(640, 22)
        Me.sbaPrincipal.SizingGrip = False
        Me.sbaPrincipal.TabIndex = 23
        Me.sbaPrincipal.Visible = False
        '
        'sbpNumeroEmpresa
        '
        Me.sbpNumeroEmpresa.Icon = CType(resources.GetObject("sbpNumeroEmpresa.Icon"), System.Drawing.Icon)
        Me.sbpNumeroEmpresa.Name = "sbpNumeroEmpresa"
        Me.sbpNumeroEmpresa.ToolTipText = "Número de licencia autorizada"
        Me.sbpNumeroEmpresa.Width = 65
        '
        'sbpNombreEmpresa
        '
        Me.sbpNombreEmpresa.Name = "sbpNombreEmpresa"
        Me.sbpNombreEmpresa.ToolTipText = "Nombre de empresa autorizada"
        Me.sbpNombreEmpresa.Width = 230
        '
        'sbpNumeroUsuario
        '
        Me.sbpNumeroUsuario.Icon = CType(resources.GetObject("sbpNumeroUsuario.Icon"), System.Drawing.Icon)
        Me.sbpNumeroUsuario.Name = "sbpNumeroUsuario"
        Me.sbpNumeroUsuario.ToolTipText = "Número de usuario"
        Me.sbpNumeroUsuario.Width = 55
        '
        'sbpNombreUsuario
        '
        Me.sbpNombreUsuario.Name = "sbpNombreUsuario"
        Me.sbpNombreUsuario.ToolTipText = "Nombre de usuario"
        Me.sbpNombreUsuario.Width = 230
        '
        'Conexion
        '
        Me.Conexion.Icon = CType(resources.GetObject("Conexion.Icon"), System.Drawing.Icon)
        Me.Conexion.Name = "Conexion"
        Me.Conexion.ToolTipText = "Conexión"
        Me.Conexion.Width = 70
        '
        'sbpServidorAutorizado
        '
        Me.sbpServidorAutorizado.Icon = CType(resources.GetObject("sbpServidorAutorizado.Icon"), System.Drawing.Icon)
        Me.sbpServidorAutorizado.Name = "sbpServidorAutorizado"
        Me.sbpServidorAutorizado.ToolTipText = "Servidor Autorizado"
        Me.sbpServidorAutorizado.Width = 200
        '
        'sbpLicenciaPc
        '
        Me.sbpLicenciaPc.Name = "sbpLicenciaPc"
        Me.sbpLicenciaPc.ToolTipText = "Licencia Pc autorizada"
        Me.sbpLicenciaPc.Width = 50
        '
        'PicSierra
        '
        Me.PicSierra.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PicSierra.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicSierra.Image = CType(resources.GetObject("PicSierra.Image"), System.Drawing.Image)
        Me.PicSierra.Location = New System.Drawing.Point(149, 414)
        Me.PicSierra.Name = "PicSierra"
        Me.PicSierra.Size = New System.Drawing.Size(0, 123)
        Me.PicSierra.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicSierra.TabIndex = 24
        Me.PicSierra.TabStop = False
        Me.PicSierra.Visible = False
        '
        'PicLogo
        '
        Me.PicLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(18, 460)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 88)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 25
        Me.PicLogo.TabStop = False
        Me.PicLogo.Visible = False
        '
        'PicLogoF
        '
        Me.PicLogoF.Image = CType(resources.GetObject("PicLogoF.Image"), System.Drawing.Image)
        Me.PicLogoF.Location = New System.Drawing.Point(120, 493)
        Me.PicLogoF.Name = "PicLogoF"
        Me.PicLogoF.Size = New System.Drawing.Size(80, 24)
        Me.PicLogoF.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogoF.TabIndex = 26
        Me.PicLogoF.TabStop = False
        Me.PicLogoF.Visible = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(144, 520)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(95, 26)
        Me.Button1.TabIndex = 122
        Me.Button1.Text = "BaseDeDatos"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'picNet
        '
        Me.picNet.Image = CType(resources.GetObject("picNet.Image"), System.Drawing.Image)
        Me.picNet.Location = New System.Drawing.Point(120, 523)
        Me.picNet.Name = "picNet"
        Me.picNet.Size = New System.Drawing.Size(18, 17)
        Me.picNet.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picNet.TabIndex = 135
        Me.picNet.TabStop = False
        Me.picNet.Visible = False
        '
        'lblLoc
        '
        Me.lblLoc.BackColor = System.Drawing.Color.Transparent
        Me.lblLoc.ForeColor = System.Drawing.Color.Red
        Me.lblLoc.Location = New System.Drawing.Point(221, 549)
        Me.lblLoc.Name = "lblLoc"
        Me.lblLoc.Size = New System.Drawing.Size(368, 23)
        Me.lblLoc.TabIndex = 138
        Me.lblLoc.Text = "Localizacion 001 Tijuana"
        Me.lblLoc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picLogoM
        '
        Me.picLogoM.BackColor = System.Drawing.Color.Transparent
        Me.picLogoM.BackgroundImage = CType(resources.GetObject("picLogoM.BackgroundImage"), System.Drawing.Image)
        Me.picLogoM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picLogoM.Location = New System.Drawing.Point(69, 238)
        Me.picLogoM.Name = "picLogoM"
        Me.picLogoM.Size = New System.Drawing.Size(204, 85)
        Me.picLogoM.TabIndex = 139
        Me.picLogoM.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DodgerBlue
        Me.Label1.ImageList = Me.imlToolBar
        Me.Label1.Location = New System.Drawing.Point(18, 177)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(356, 40)
        Me.Label1.TabIndex = 140
        Me.Label1.Text = "ENTRADAS Y SALIDAS"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AltasToolStripMenuItem, Me.ReportesToolStripMenuItem, Me.MantenimientoToolStripMenuItem, Me.AcercaDeToolStripMenuItem, Me.OpcionesToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(640, 27)
        Me.MenuStrip1.TabIndex = 144
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'AltasToolStripMenuItem
        '
        Me.AltasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.ComprasToolStripMenuItem, Me.ToolStripMenuItem1, Me.OrdenDeCompraToolStripMenuItem, Me.AltaReportePersonalizadToolStripMenuItem, Me.ToolStripSeparator2, Me.AltaPuestosToolStripMenuItem, Me.AltaGruposToolStripMenuItem, Me.AltaDepartamentssToolStripMenuItem, Me.AltaCiudadesToolStripMenuItem, Me.ToolStripMenuItem3})
        Me.AltasToolStripMenuItem.Image = CType(resources.GetObject("AltasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltasToolStripMenuItem.Name = "AltasToolStripMenuItem"
        Me.AltasToolStripMenuItem.Size = New System.Drawing.Size(67, 23)
        Me.AltasToolStripMenuItem.Text = "&Altas"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(211, 6)
        '
        'ComprasToolStripMenuItem
        '
        Me.ComprasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AltaAutomáticoDePuntoDeVentaToolStripMenuItem, Me.AltaManualToolStripMenuItem1, Me.AltaHuellaDigitalToolStripMenuItem})
        Me.ComprasToolStripMenuItem.Image = CType(resources.GetObject("ComprasToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ComprasToolStripMenuItem.Name = "ComprasToolStripMenuItem"
        Me.ComprasToolStripMenuItem.Size = New System.Drawing.Size(214, 24)
        Me.ComprasToolStripMenuItem.Text = "&Entradas y salidas"
        '
        'AltaAutomáticoDePuntoDeVentaToolStripMenuItem
        '
        Me.AltaAutomáticoDePuntoDeVentaToolStripMenuItem.Image = CType(resources.GetObject("AltaAutomáticoDePuntoDeVentaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltaAutomáticoDePuntoDeVentaToolStripMenuItem.Name = "AltaAutomáticoDePuntoDeVentaToolStripMenuItem"
        Me.AltaAutomáticoDePuntoDeVentaToolStripMenuItem.Size = New System.Drawing.Size(266, 24)
        Me.AltaAutomáticoDePuntoDeVentaToolStripMenuItem.Text = "&Automático de punto de venta"
        '
        'AltaManualToolStripMenuItem1
        '
        Me.AltaManualToolStripMenuItem1.Image = CType(resources.GetObject("AltaManualToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.AltaManualToolStripMenuItem1.Name = "AltaManualToolStripMenuItem1"
        Me.AltaManualToolStripMenuItem1.Size = New System.Drawing.Size(266, 24)
        Me.AltaManualToolStripMenuItem1.Text = "&Manual"
        '
        'AltaHuellaDigitalToolStripMenuItem
        '
        Me.AltaHuellaDigitalToolStripMenuItem.Image = CType(resources.GetObject("AltaHuellaDigitalToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltaHuellaDigitalToolStripMenuItem.Name = "AltaHuellaDigitalToolStripMenuItem"
        Me.AltaHuellaDigitalToolStripMenuItem.Size = New System.Drawing.Size(266, 24)
        Me.AltaHuellaDigitalToolStripMenuItem.Text = "&Huella digital"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(211, 6)
        '
        'OrdenDeCompraToolStripMenuItem
        '
        Me.OrdenDeCompraToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ALtaEmpleadosToolStripMenuItem, Me.AltaContraseñaToolStripMenuItem, Me.AltaHuellaDigitalToolStripMenuItem1})
        Me.OrdenDeCompraToolStripMenuItem.Image = CType(resources.GetObject("OrdenDeCompraToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OrdenDeCompraToolStripMenuItem.Name = "OrdenDeCompraToolStripMenuItem"
        Me.OrdenDeCompraToolStripMenuItem.Size = New System.Drawing.Size(214, 24)
        Me.OrdenDeCompraToolStripMenuItem.Text = "E&mpleados"
        '
        'ALtaEmpleadosToolStripMenuItem
        '
        Me.ALtaEmpleadosToolStripMenuItem.Image = CType(resources.GetObject("ALtaEmpleadosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ALtaEmpleadosToolStripMenuItem.Name = "ALtaEmpleadosToolStripMenuItem"
        Me.ALtaEmpleadosToolStripMenuItem.Size = New System.Drawing.Size(157, 24)
        Me.ALtaEmpleadosToolStripMenuItem.Text = "&Empleados"
        '
        'AltaContraseñaToolStripMenuItem
        '
        Me.AltaContraseñaToolStripMenuItem.Image = CType(resources.GetObject("AltaContraseñaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltaContraseñaToolStripMenuItem.Name = "AltaContraseñaToolStripMenuItem"
        Me.AltaContraseñaToolStripMenuItem.Size = New System.Drawing.Size(157, 24)
        Me.AltaContraseñaToolStripMenuItem.Text = "&Contraseña"
        '
        'AltaHuellaDigitalToolStripMenuItem1
        '
        Me.AltaHuellaDigitalToolStripMenuItem1.Image = CType(resources.GetObject("AltaHuellaDigitalToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.AltaHuellaDigitalToolStripMenuItem1.Name = "AltaHuellaDigitalToolStripMenuItem1"
        Me.AltaHuellaDigitalToolStripMenuItem1.Size = New System.Drawing.Size(157, 24)
        Me.AltaHuellaDigitalToolStripMenuItem1.Text = "&Huella digital"
        '
        'AltaReportePersonalizadToolStripMenuItem
        '
        Me.AltaReportePersonalizadToolStripMenuItem.Image = CType(resources.GetObject("AltaReportePersonalizadToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltaReportePersonalizadToolStripMenuItem.Name = "AltaReportePersonalizadToolStripMenuItem"
        Me.AltaReportePersonalizadToolStripMenuItem.Size = New System.Drawing.Size(214, 24)
        Me.AltaReportePersonalizadToolStripMenuItem.Text = "&Reporte personalizado"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(211, 6)
        '
        'AltaPuestosToolStripMenuItem
        '
        Me.AltaPuestosToolStripMenuItem.Image = CType(resources.GetObject("AltaPuestosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltaPuestosToolStripMenuItem.Name = "AltaPuestosToolStripMenuItem"
        Me.AltaPuestosToolStripMenuItem.Size = New System.Drawing.Size(214, 24)
        Me.AltaPuestosToolStripMenuItem.Text = "P&uestos"
        '
        'AltaGruposToolStripMenuItem
        '
        Me.AltaGruposToolStripMenuItem.Image = CType(resources.GetObject("AltaGruposToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltaGruposToolStripMenuItem.Name = "AltaGruposToolStripMenuItem"
        Me.AltaGruposToolStripMenuItem.Size = New System.Drawing.Size(214, 24)
        Me.AltaGruposToolStripMenuItem.Text = "&Grupos"
        '
        'AltaDepartamentssToolStripMenuItem
        '
        Me.AltaDepartamentssToolStripMenuItem.Image = CType(resources.GetObject("AltaDepartamentssToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltaDepartamentssToolStripMenuItem.Name = "AltaDepartamentssToolStripMenuItem"
        Me.AltaDepartamentssToolStripMenuItem.Size = New System.Drawing.Size(214, 24)
        Me.AltaDepartamentssToolStripMenuItem.Text = "&Departamentos"
        '
        'AltaCiudadesToolStripMenuItem
        '
        Me.AltaCiudadesToolStripMenuItem.Image = CType(resources.GetObject("AltaCiudadesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AltaCiudadesToolStripMenuItem.Name = "AltaCiudadesToolStripMenuItem"
        Me.AltaCiudadesToolStripMenuItem.Size = New System.Drawing.Size(214, 24)
        Me.AltaCiudadesToolStripMenuItem.Text = "C&iudades"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(211, 6)
        '
        'ReportesToolStripMenuItem
        '
        Me.ReportesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.CatálogosToolStripMenuItem, Me.ToolStripMenuItem5, Me.ComprasToolStripMenuItem1, Me.ToolStripSeparator3})
        Me.ReportesToolStripMenuItem.Image = CType(resources.GetObject("ReportesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ReportesToolStripMenuItem.Name = "ReportesToolStripMenuItem"
        Me.ReportesToolStripMenuItem.Size = New System.Drawing.Size(91, 23)
        Me.ReportesToolStripMenuItem.Text = "&Reportes"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(183, 6)
        '
        'CatálogosToolStripMenuItem
        '
        Me.CatálogosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem9, Me.RepEmpleadosToolStripMenuItem1, Me.RepReportesPersonalizadosToolStripMenuItem1, Me.ToolStripMenuItem4, Me.RepPuestosToolStripMenuItem1, Me.RepDepartamentosToolStripMenuItem1, Me.RepGruposToolStripMenuItem1, Me.RepCiudadesToolStripMenuItem1, Me.ToolStripMenuItem8})
        Me.CatálogosToolStripMenuItem.Image = CType(resources.GetObject("CatálogosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CatálogosToolStripMenuItem.Name = "CatálogosToolStripMenuItem"
        Me.CatálogosToolStripMenuItem.Size = New System.Drawing.Size(186, 24)
        Me.CatálogosToolStripMenuItem.Text = "C&atálogos"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(211, 6)
        '
        'RepEmpleadosToolStripMenuItem1
        '
        Me.RepEmpleadosToolStripMenuItem1.Image = CType(resources.GetObject("RepEmpleadosToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RepEmpleadosToolStripMenuItem1.Name = "RepEmpleadosToolStripMenuItem1"
        Me.RepEmpleadosToolStripMenuItem1.Size = New System.Drawing.Size(214, 24)
        Me.RepEmpleadosToolStripMenuItem1.Text = "&Empleados"
        '
        'RepReportesPersonalizadosToolStripMenuItem1
        '
        Me.RepReportesPersonalizadosToolStripMenuItem1.Image = CType(resources.GetObject("RepReportesPersonalizadosToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RepReportesPersonalizadosToolStripMenuItem1.Name = "RepReportesPersonalizadosToolStripMenuItem1"
        Me.RepReportesPersonalizadosToolStripMenuItem1.Size = New System.Drawing.Size(214, 24)
        Me.RepReportesPersonalizadosToolStripMenuItem1.Text = "&Reporte personalizado"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(211, 6)
        '
        'RepPuestosToolStripMenuItem1
        '
        Me.RepPuestosToolStripMenuItem1.Image = CType(resources.GetObject("RepPuestosToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RepPuestosToolStripMenuItem1.Name = "RepPuestosToolStripMenuItem1"
        Me.RepPuestosToolStripMenuItem1.Size = New System.Drawing.Size(214, 24)
        Me.RepPuestosToolStripMenuItem1.Text = "&Puestos"
        '
        'RepDepartamentosToolStripMenuItem1
        '
        Me.RepDepartamentosToolStripMenuItem1.Image = CType(resources.GetObject("RepDepartamentosToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RepDepartamentosToolStripMenuItem1.Name = "RepDepartamentosToolStripMenuItem1"
        Me.RepDepartamentosToolStripMenuItem1.Size = New System.Drawing.Size(214, 24)
        Me.RepDepartamentosToolStripMenuItem1.Text = "&Departamentos"
        '
        'RepGruposToolStripMenuItem1
        '
        Me.RepGruposToolStripMenuItem1.Image = CType(resources.GetObject("RepGruposToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RepGruposToolStripMenuItem1.Name = "RepGruposToolStripMenuItem1"
        Me.RepGruposToolStripMenuItem1.Size = New System.Drawing.Size(214, 24)
        Me.RepGruposToolStripMenuItem1.Text = "&Grupos"
        '
        'RepCiudadesToolStripMenuItem1
        '
        Me.RepCiudadesToolStripMenuItem1.Image = CType(resources.GetObject("RepCiudadesToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.RepCiudadesToolStripMenuItem1.Name = "RepCiudadesToolStripMenuItem1"
        Me.RepCiudadesToolStripMenuItem1.Size = New System.Drawing.Size(214, 24)
        Me.RepCiudadesToolStripMenuItem1.Text = "&Ciudades"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(211, 6)
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(183, 6)
        '
        'ComprasToolStripMenuItem1
        '
        Me.ComprasToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem12, Me.RepCardexToolStripMenuItem, Me.RepPorEmpleadoToolStripMenuItem, Me.RepPorFechaToolStripMenuItem, Me.ToolStripMenuItem10, Me.RepExportarNominaToolStripMenuItem, Me.ToolStripSeparator4})
        Me.ComprasToolStripMenuItem1.Image = CType(resources.GetObject("ComprasToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ComprasToolStripMenuItem1.Name = "ComprasToolStripMenuItem1"
        Me.ComprasToolStripMenuItem1.Size = New System.Drawing.Size(186, 24)
        Me.ComprasToolStripMenuItem1.Text = "&Entradas y salidas"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(176, 6)
        '
        'RepCardexToolStripMenuItem
        '
        Me.RepCardexToolStripMenuItem.Image = CType(resources.GetObject("RepCardexToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RepCardexToolStripMenuItem.Name = "RepCardexToolStripMenuItem"
        Me.RepCardexToolStripMenuItem.Size = New System.Drawing.Size(179, 24)
        Me.RepCardexToolStripMenuItem.Text = "&Cardex"
        '
        'RepPorEmpleadoToolStripMenuItem
        '
        Me.RepPorEmpleadoToolStripMenuItem.Image = CType(resources.GetObject("RepPorEmpleadoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RepPorEmpleadoToolStripMenuItem.Name = "RepPorEmpleadoToolStripMenuItem"
        Me.RepPorEmpleadoToolStripMenuItem.Size = New System.Drawing.Size(179, 24)
        Me.RepPorEmpleadoToolStripMenuItem.Text = "Por &Empleado"
        '
        'RepPorFechaToolStripMenuItem
        '
        Me.RepPorFechaToolStripMenuItem.Image = CType(resources.GetObject("RepPorFechaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RepPorFechaToolStripMenuItem.Name = "RepPorFechaToolStripMenuItem"
        Me.RepPorFechaToolStripMenuItem.Size = New System.Drawing.Size(179, 24)
        Me.RepPorFechaToolStripMenuItem.Text = "Por &Fecha"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(176, 6)
        '
        'RepExportarNominaToolStripMenuItem
        '
        Me.RepExportarNominaToolStripMenuItem.Image = CType(resources.GetObject("RepExportarNominaToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RepExportarNominaToolStripMenuItem.Name = "RepExportarNominaToolStripMenuItem"
        Me.RepExportarNominaToolStripMenuItem.Size = New System.Drawing.Size(179, 24)
        Me.RepExportarNominaToolStripMenuItem.Text = "&Exportar nómina"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(176, 6)
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(183, 6)
        '
        'MantenimientoToolStripMenuItem
        '
        Me.MantenimientoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem16, Me.ParámetrosToolStripMenuItem, Me.ToolStripMenuItem11, Me.ConsultarSeguridadToolStripMenuItem, Me.BorrarSeguridadToolStripMenuItem, Me.ToolStripMenuItem15, Me.CierreAnualToolStripMenuItem, Me.ToolStripMenuItem14, Me.BorrarAñosAnterioresToolStripMenuItem, Me.ToolStripSeparator5})
        Me.MantenimientoToolStripMenuItem.Image = CType(resources.GetObject("MantenimientoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MantenimientoToolStripMenuItem.Name = "MantenimientoToolStripMenuItem"
        Me.MantenimientoToolStripMenuItem.Size = New System.Drawing.Size(131, 23)
        Me.MantenimientoToolStripMenuItem.Text = "&Mantenimiento"
        '
        'ToolStripMenuItem16
        '
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Size = New System.Drawing.Size(211, 6)
        '
        'ParámetrosToolStripMenuItem
        '
        Me.ParámetrosToolStripMenuItem.Image = CType(resources.GetObject("ParámetrosToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ParámetrosToolStripMenuItem.Name = "ParámetrosToolStripMenuItem"
        Me.ParámetrosToolStripMenuItem.Size = New System.Drawing.Size(214, 24)
        Me.ParámetrosToolStripMenuItem.Text = "Parámetros"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(211, 6)
        '
        'ConsultarSeguridadToolStripMenuItem
        '
        Me.ConsultarSeguridadToolStripMenuItem.Image = CType(resources.GetObject("ConsultarSeguridadToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ConsultarSeguridadToolStripMenuItem.Name = "ConsultarSeguridadToolStripMenuItem"
        Me.ConsultarSeguridadToolStripMenuItem.Size = New System.Drawing.Size(214, 24)
        Me.ConsultarSeguridadToolStripMenuItem.Text = "&Consultar Seguridad"
        '
        'BorrarSeguridadToolStripMenuItem
        '
        Me.BorrarSeguridadToolStripMenuItem.Image = CType(resources.GetObject("BorrarSeguridadToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BorrarSeguridadToolStripMenuItem.Name = "BorrarSeguridadToolStripMenuItem"
        Me.BorrarSeguridadToolStripMenuItem.Size = New System.Drawing.Size(214, 24)
        Me.BorrarSeguridadToolStripMenuItem.Text = "Borrar &Seguridad"
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(211, 6)
        '
        'CierreAnualToolStripMenuItem
        '
        Me.CierreAnualToolStripMenuItem.Image = CType(resources.GetObject("CierreAnualToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CierreAnualToolStripMenuItem.Name = "CierreAnualToolStripMenuItem"
        Me.CierreAnualToolStripMenuItem.Size = New System.Drawing.Size(214, 24)
        Me.CierreAnualToolStripMenuItem.Text = "Cierre &Anual"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(211, 6)
        '
        'AcercaDeToolStripMenuItem
        '
        Me.AcercaDeToolStripMenuItem.Image = CType(resources.GetObject("AcercaDeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AcercaDeToolStripMenuItem.Name = "AcercaDeToolStripMenuItem"
        Me.AcercaDeToolStripMenuItem.Size = New System.Drawing.Size(158, 23)
        Me.AcercaDeToolStripMenuItem.Text = "A&cerca De               "
        '
        'OpcionesToolStripMenuItem
        '
        Me.OpcionesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RegistrarToolStripMenuItem, Me.CalculadoraToolStripMenuItem, Me.ConsultarLocalizacionesToolStripMenuItem, Me.ManualToolStripMenuItem})
        Me.OpcionesToolStripMenuItem.Image = CType(resources.GetObject("OpcionesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpcionesToolStripMenuItem.Name = "OpcionesToolStripMenuItem"
        Me.OpcionesToolStripMenuItem.Size = New System.Drawing.Size(125, 23)
        Me.OpcionesToolStripMenuItem.Text = "Acceso &directo"
        '
        'RegistrarToolStripMenuItem
        '
        Me.RegistrarToolStripMenuItem.Image = CType(resources.GetObject("RegistrarToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RegistrarToolStripMenuItem.Name = "RegistrarToolStripMenuItem"
        Me.RegistrarToolStripMenuItem.Size = New System.Drawing.Size(222, 24)
        Me.RegistrarToolStripMenuItem.Text = "&Registrar"
        Me.RegistrarToolStripMenuItem.ToolTipText = "Registrar Entradas y Salidas"
        '
        'CalculadoraToolStripMenuItem
        '
        Me.CalculadoraToolStripMenuItem.Image = CType(resources.GetObject("CalculadoraToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CalculadoraToolStripMenuItem.Name = "CalculadoraToolStripMenuItem"
        Me.CalculadoraToolStripMenuItem.Size = New System.Drawing.Size(222, 24)
        Me.CalculadoraToolStripMenuItem.Text = "&Calculadora"
        '
        'ConsultarLocalizacionesToolStripMenuItem
        '
        Me.ConsultarLocalizacionesToolStripMenuItem.Image = CType(resources.GetObject("ConsultarLocalizacionesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ConsultarLocalizacionesToolStripMenuItem.Name = "ConsultarLocalizacionesToolStripMenuItem"
        Me.ConsultarLocalizacionesToolStripMenuItem.Size = New System.Drawing.Size(222, 24)
        Me.ConsultarLocalizacionesToolStripMenuItem.Text = "&Consultar localizaciones"
        '
        'ManualToolStripMenuItem
        '
        Me.ManualToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManualDeoperaciónToolStripMenuItem, Me.ManualDeactualizacionesToolStripMenuItem})
        Me.ManualToolStripMenuItem.Image = CType(resources.GetObject("ManualToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManualToolStripMenuItem.Name = "ManualToolStripMenuItem"
        Me.ManualToolStripMenuItem.Size = New System.Drawing.Size(222, 24)
        Me.ManualToolStripMenuItem.Text = "&Manuales"
        '
        'ManualDeoperaciónToolStripMenuItem
        '
        Me.ManualDeoperaciónToolStripMenuItem.Image = CType(resources.GetObject("ManualDeoperaciónToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManualDeoperaciónToolStripMenuItem.Name = "ManualDeoperaciónToolStripMenuItem"
        Me.ManualDeoperaciónToolStripMenuItem.Size = New System.Drawing.Size(237, 24)
        Me.ManualDeoperaciónToolStripMenuItem.Text = "Manual del &usuario"
        '
        'ManualDeactualizacionesToolStripMenuItem
        '
        Me.ManualDeactualizacionesToolStripMenuItem.Image = CType(resources.GetObject("ManualDeactualizacionesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ManualDeactualizacionesToolStripMenuItem.Name = "ManualDeactualizacionesToolStripMenuItem"
        Me.ManualDeactualizacionesToolStripMenuItem.Size = New System.Drawing.Size(237, 24)
        Me.ManualDeactualizacionesToolStripMenuItem.Text = "Manual de &actualizaciones"
        '
        'BorrarAñosAnterioresToolStripMenuItem
        '
        Me.BorrarAñosAnterioresToolStripMenuItem.Image = CType(resources.GetObject("BorrarAñosAnterioresToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BorrarAñosAnterioresToolStripMenuItem.Name = "BorrarAñosAnterioresToolStripMenuItem"
        Me.BorrarAñosAnterioresToolStripMenuItem.Size = New System.Drawing.Size(214, 24)
        Me.BorrarAñosAnterioresToolStripMenuItem.Text = "&Borrar años anteriores"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(211, 6)
        '
        'frmEys_MenuPrincipal
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(640, 596)
        Me.Controls.Add(Me.lblVer)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.picLogoM)
        Me.Controls.Add(Me.lblLoc)
        Me.Controls.Add(Me.picNet)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.PicLogoF)
        Me.Controls.Add(Me.PicSierra)
        Me.Controls.Add(Me.sbaPrincipal)
        Me.Controls.Add(Me.PicLogo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.Name = "frmEys_MenuPrincipal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Entradas y Salidas - Menú Principal"
        CType(Me.sbpNumeroEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNombreEmpresa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNumeroUsuario, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpNombreUsuario, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Conexion, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpServidorAutorizado, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpLicenciaPc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicSierra, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogoF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picNet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLogoM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
