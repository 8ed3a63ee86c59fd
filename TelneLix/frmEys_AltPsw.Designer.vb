Partial Class frmEys_AltPsw
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Cve As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents xCve As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents xDesc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumn1 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents DataGridTextBoxColumn2 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents txtEmp As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbEmpImg As System.Windows.Forms.ComboBox
    Friend WithEvents picEmp As System.Windows.Forms.PictureBox
    Friend WithEvents lblDep As System.Windows.Forms.Label
    Friend WithEvents lblPue As System.Windows.Forms.Label
    Friend WithEvents lblGpo As System.Windows.Forms.Label
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents txtPsw1 As System.Windows.Forms.TextBox
    Friend WithEvents txtPsw2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPsw3 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents txtNom As System.Windows.Forms.Label
    Friend WithEvents txtPat As System.Windows.Forms.Label
    Friend WithEvents txtMat As System.Windows.Forms.Label
    Friend WithEvents txtPue As System.Windows.Forms.Label
    Friend WithEvents txtDep As System.Windows.Forms.Label
    Friend WithEvents txtGpo As System.Windows.Forms.Label
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents btnGrabar As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEys_AltPsw))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbEmpImg = New System.Windows.Forms.ComboBox
        Me.picEmp = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtEmp = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.lblDep = New System.Windows.Forms.Label
        Me.lblPue = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblGpo = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtPsw1 = New System.Windows.Forms.TextBox
        Me.txtPsw2 = New System.Windows.Forms.TextBox
        Me.txtPsw3 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtNom = New System.Windows.Forms.Label
        Me.txtPat = New System.Windows.Forms.Label
        Me.txtMat = New System.Windows.Forms.Label
        Me.txtPue = New System.Windows.Forms.Label
        Me.txtDep = New System.Windows.Forms.Label
        Me.txtGpo = New System.Windows.Forms.Label
        Me.btnGrabar = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.picEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbEmpImg)
        Me.GroupBox1.Controls.Add(Me.picEmp)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Location = New System.Drawing.Point(488, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(168, 184)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'cmbEmpImg
        '
        Me.cmbEmpImg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEmpImg.Location = New System.Drawing.Point(8, 152)
        Me.cmbEmpImg.MaxLength = 80
        Me.cmbEmpImg.Name = "cmbEmpImg"
        Me.cmbEmpImg.Size = New System.Drawing.Size(152, 21)
        Me.cmbEmpImg.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cmbEmpImg, "Imagen del empleado")
        '
        'picEmp
        '
        Me.picEmp.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picEmp.Location = New System.Drawing.Point(8, 16)
        Me.picEmp.Name = "picEmp"
        Me.picEmp.Size = New System.Drawing.Size(152, 136)
        Me.picEmp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picEmp.TabIndex = 61
        Me.picEmp.TabStop = False
        Me.ToolTip1.SetToolTip(Me.picEmp, "Clic para maximizar imágen")
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(61, 348)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.TabIndex = 128
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "El precio de venta se actualiza automáticamente por la interfase argus")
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
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'txtEmp
        '
        Me.txtEmp.Location = New System.Drawing.Point(76, 32)
        Me.txtEmp.MaxLength = 5
        Me.txtEmp.Name = "txtEmp"
        Me.txtEmp.Size = New System.Drawing.Size(40, 20)
        Me.txtEmp.TabIndex = 0
        Me.txtEmp.Text = "00025"
        Me.ToolTip1.SetToolTip(Me.txtEmp, "Clic derecho para consultar empleados")
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(8, 16)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(160, 16)
        Me.Label25.TabIndex = 30
        Me.Label25.Text = "Nombre "
        Me.ToolTip1.SetToolTip(Me.Label25, "Nombre del empleado")
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(116, 16)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(96, 16)
        Me.Label26.TabIndex = 29
        Me.Label26.Text = "Contraseña"
        Me.ToolTip1.SetToolTip(Me.Label26, "Contraseña")
        '
        'lblDep
        '
        Me.lblDep.Location = New System.Drawing.Point(256, 32)
        Me.lblDep.Name = "lblDep"
        Me.lblDep.Size = New System.Drawing.Size(184, 19)
        Me.lblDep.TabIndex = 80
        Me.lblDep.Text = "SISTEMAS"
        Me.lblDep.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDep, "Descripción del departamento")
        '
        'lblPue
        '
        Me.lblPue.Location = New System.Drawing.Point(40, 32)
        Me.lblPue.Name = "lblPue"
        Me.lblPue.Size = New System.Drawing.Size(184, 19)
        Me.lblPue.TabIndex = 83
        Me.lblPue.Text = "GERENTE GENERAL"
        Me.lblPue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblPue, "Descripción del puesto")
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(168, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(152, 16)
        Me.Label11.TabIndex = 50
        Me.Label11.Text = "Apellido paterno"
        Me.ToolTip1.SetToolTip(Me.Label11, "Apellido paterno del empleado")
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(320, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(152, 16)
        Me.Label12.TabIndex = 51
        Me.Label12.Text = "Apellido materno"
        Me.ToolTip1.SetToolTip(Me.Label12, "Apellido materno del empleado")
        '
        'Label28
        '
        Me.Label28.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label28.Location = New System.Drawing.Point(8, 16)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(216, 16)
        Me.Label28.TabIndex = 85
        Me.Label28.Text = "Puesto"
        Me.ToolTip1.SetToolTip(Me.Label28, "Puesto en la empresa")
        '
        'Label8
        '
        Me.Label8.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label8.Location = New System.Drawing.Point(224, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(216, 16)
        Me.Label8.TabIndex = 86
        Me.Label8.Text = "Departamento"
        Me.ToolTip1.SetToolTip(Me.Label8, "Departamento")
        '
        'Label1
        '
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label1.Location = New System.Drawing.Point(440, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(200, 16)
        Me.Label1.TabIndex = 88
        Me.Label1.Text = "Grupo"
        Me.ToolTip1.SetToolTip(Me.Label1, "Grupo")
        '
        'lblGpo
        '
        Me.lblGpo.Location = New System.Drawing.Point(472, 32)
        Me.lblGpo.Name = "lblGpo"
        Me.lblGpo.Size = New System.Drawing.Size(168, 19)
        Me.lblGpo.TabIndex = 89
        Me.lblGpo.Text = "MEXICALI"
        Me.lblGpo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblGpo, "Descripción del grupo")
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(76, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 16)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "Cve"
        Me.ToolTip1.SetToolTip(Me.Label5, "Número de empleado")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(308, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 16)
        Me.Label2.TabIndex = 32
        Me.Label2.Text = "Confirmar"
        Me.ToolTip1.SetToolTip(Me.Label2, "Confirmar Contraseña")
        '
        'txtPsw1
        '
        Me.txtPsw1.Location = New System.Drawing.Point(116, 32)
        Me.txtPsw1.MaxLength = 12
        Me.txtPsw1.Name = "txtPsw1"
        Me.txtPsw1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPsw1.Size = New System.Drawing.Size(96, 20)
        Me.txtPsw1.TabIndex = 33
        Me.ToolTip1.SetToolTip(Me.txtPsw1, "Contraseña")
        '
        'txtPsw2
        '
        Me.txtPsw2.Location = New System.Drawing.Point(212, 32)
        Me.txtPsw2.MaxLength = 12
        Me.txtPsw2.Name = "txtPsw2"
        Me.txtPsw2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPsw2.Size = New System.Drawing.Size(96, 20)
        Me.txtPsw2.TabIndex = 34
        Me.ToolTip1.SetToolTip(Me.txtPsw2, "Nueva Contraseña")
        '
        'txtPsw3
        '
        Me.txtPsw3.Location = New System.Drawing.Point(308, 32)
        Me.txtPsw3.MaxLength = 12
        Me.txtPsw3.Name = "txtPsw3"
        Me.txtPsw3.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPsw3.Size = New System.Drawing.Size(96, 20)
        Me.txtPsw3.TabIndex = 36
        Me.ToolTip1.SetToolTip(Me.txtPsw3, "Confirmar Contraseña")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(212, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(96, 16)
        Me.Label3.TabIndex = 35
        Me.Label3.Text = "Nueva"
        Me.ToolTip1.SetToolTip(Me.Label3, "Nueva Contraseña")
        '
        'txtNom
        '
        Me.txtNom.Location = New System.Drawing.Point(8, 32)
        Me.txtNom.Name = "txtNom"
        Me.txtNom.Size = New System.Drawing.Size(160, 19)
        Me.txtNom.TabIndex = 84
        Me.txtNom.Text = "JUAN CARLOS"
        Me.txtNom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.txtNom, "Nombre del empleado")
        '
        'txtPat
        '
        Me.txtPat.Location = New System.Drawing.Point(168, 32)
        Me.txtPat.Name = "txtPat"
        Me.txtPat.Size = New System.Drawing.Size(152, 19)
        Me.txtPat.TabIndex = 85
        Me.txtPat.Text = "PEREZ"
        Me.txtPat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.txtPat, "Apellido paterno")
        '
        'txtMat
        '
        Me.txtMat.Location = New System.Drawing.Point(320, 32)
        Me.txtMat.Name = "txtMat"
        Me.txtMat.Size = New System.Drawing.Size(152, 19)
        Me.txtMat.TabIndex = 86
        Me.txtMat.Text = "LOPEZ"
        Me.txtMat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.txtMat, "Apellido materno")
        '
        'txtPue
        '
        Me.txtPue.Location = New System.Drawing.Point(8, 32)
        Me.txtPue.Name = "txtPue"
        Me.txtPue.Size = New System.Drawing.Size(32, 19)
        Me.txtPue.TabIndex = 87
        Me.txtPue.Text = "005"
        Me.txtPue.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.txtPue, "Puesto")
        '
        'txtDep
        '
        Me.txtDep.Location = New System.Drawing.Point(224, 32)
        Me.txtDep.Name = "txtDep"
        Me.txtDep.Size = New System.Drawing.Size(32, 19)
        Me.txtDep.TabIndex = 88
        Me.txtDep.Text = "005"
        Me.txtDep.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.txtDep, "Departamento")
        '
        'txtGpo
        '
        Me.txtGpo.Location = New System.Drawing.Point(440, 32)
        Me.txtGpo.Name = "txtGpo"
        Me.txtGpo.Size = New System.Drawing.Size(32, 19)
        Me.txtGpo.TabIndex = 89
        Me.txtGpo.Text = "005"
        Me.txtGpo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.txtGpo, "Grupo")
        '
        'btnGrabar
        '
        Me.btnGrabar.BackgroundImage = CType(resources.GetObject("btnGrabar.BackgroundImage"), System.Drawing.Image)
        Me.btnGrabar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnGrabar.Location = New System.Drawing.Point(410, 16)
        Me.btnGrabar.Name = "btnGrabar"
        Me.btnGrabar.Size = New System.Drawing.Size(39, 36)
        Me.btnGrabar.TabIndex = 38
        Me.ToolTip1.SetToolTip(Me.btnGrabar, "Grabar")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtNom)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtPat)
        Me.GroupBox2.Controls.Add(Me.txtMat)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 167)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(480, 64)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.lblGpo)
        Me.GroupBox6.Controls.Add(Me.Label1)
        Me.GroupBox6.Controls.Add(Me.Label8)
        Me.GroupBox6.Controls.Add(Me.Label28)
        Me.GroupBox6.Controls.Add(Me.lblPue)
        Me.GroupBox6.Controls.Add(Me.lblDep)
        Me.GroupBox6.Controls.Add(Me.txtPue)
        Me.GroupBox6.Controls.Add(Me.txtDep)
        Me.GroupBox6.Controls.Add(Me.txtGpo)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 231)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(648, 64)
        Me.GroupBox6.TabIndex = 4
        Me.GroupBox6.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.btnGrabar)
        Me.GroupBox7.Controls.Add(Me.txtPsw3)
        Me.GroupBox7.Controls.Add(Me.Label3)
        Me.GroupBox7.Controls.Add(Me.txtPsw2)
        Me.GroupBox7.Controls.Add(Me.txtPsw1)
        Me.GroupBox7.Controls.Add(Me.Label2)
        Me.GroupBox7.Controls.Add(Me.Label5)
        Me.GroupBox7.Controls.Add(Me.txtEmp)
        Me.GroupBox7.Controls.Add(Me.Label26)
        Me.GroupBox7.Controls.Add(Me.PictureBox3)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 103)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(472, 64)
        Me.GroupBox7.TabIndex = 0
        Me.GroupBox7.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(44, 36)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(24, 16)
        Me.PictureBox3.TabIndex = 37
        Me.PictureBox3.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.PictureBox2)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 47)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(472, 56)
        Me.GroupBox3.TabIndex = 48
        Me.GroupBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(129, 16)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(264, 32)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(662, 44)
        Me.ToolStrip1.TabIndex = 171
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 44)
        '
        'NuevoToolStripButton
        '
        Me.NuevoToolStripButton.Image = CType(resources.GetObject("NuevoToolStripButton.Image"), System.Drawing.Image)
        Me.NuevoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NuevoToolStripButton.Name = "NuevoToolStripButton"
        Me.NuevoToolStripButton.Size = New System.Drawing.Size(46, 41)
        Me.NuevoToolStripButton.Text = "&Nuevo"
        Me.NuevoToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'GuardarToolStripButton
        '
        Me.GuardarToolStripButton.Image = CType(resources.GetObject("GuardarToolStripButton.Image"), System.Drawing.Image)
        Me.GuardarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.GuardarToolStripButton.Name = "GuardarToolStripButton"
        Me.GuardarToolStripButton.Size = New System.Drawing.Size(53, 41)
        Me.GuardarToolStripButton.Text = "&Guardar"
        Me.GuardarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(8, 332)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 173
        Me.PicLogo.TabStop = False
        '
        'frmEys_AltPsw
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(662, 368)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEys_AltPsw"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Entradas y Salidas - Alta de Contraseñas"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.picEmp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
