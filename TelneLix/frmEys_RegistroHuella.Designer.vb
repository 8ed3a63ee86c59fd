<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEys_RegistroHuella
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEys_RegistroHuella))
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton
        Me.Grabar = New System.Windows.Forms.ToolBarButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbEmpImg = New System.Windows.Forms.ComboBox
        Me.picEmp = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.tbaPrincipal = New System.Windows.Forms.ToolBar
        Me.ToolBarButton12 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton15 = New System.Windows.Forms.ToolBarButton
        Me.Cancelar = New System.Windows.Forms.ToolBarButton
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
        Me.txtPsw1 = New System.Windows.Forms.TextBox
        Me.txtNom = New System.Windows.Forms.Label
        Me.txtPat = New System.Windows.Forms.Label
        Me.txtMat = New System.Windows.Forms.Label
        Me.txtPue = New System.Windows.Forms.Label
        Me.txtDep = New System.Windows.Forms.Label
        Me.txtGpo = New System.Windows.Forms.Label
        Me.btnGrabar = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.lblEnt = New System.Windows.Forms.Label
        Me.lblSal = New System.Windows.Forms.Label
        Me.lblHrs = New System.Windows.Forms.Label
        Me.btnRegHuella = New System.Windows.Forms.Button
        Me.lblHora = New System.Windows.Forms.Label
        Me.lblFecha = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.fraEntrada = New System.Windows.Forms.Label
        Me.fraSalida = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.picEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolBarButton11
        '
        Me.ToolBarButton11.Name = "ToolBarButton11"
        Me.ToolBarButton11.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Grabar
        '
        Me.Grabar.ImageIndex = 8
        Me.Grabar.Name = "Grabar"
        Me.Grabar.ToolTipText = "Grabar"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbEmpImg)
        Me.GroupBox1.Controls.Add(Me.picEmp)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Location = New System.Drawing.Point(488, 32)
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
        'tbaPrincipal
        '
        Me.tbaPrincipal.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton12, Me.ToolBarButton15, Me.Grabar, Me.ToolBarButton11, Me.Cancelar})
        Me.tbaPrincipal.DropDownArrows = True
        Me.tbaPrincipal.ImageList = Me.imlToolBar
        Me.tbaPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.tbaPrincipal.Name = "tbaPrincipal"
        Me.tbaPrincipal.ShowToolTips = True
        Me.tbaPrincipal.Size = New System.Drawing.Size(662, 28)
        Me.tbaPrincipal.TabIndex = 46
        '
        'ToolBarButton12
        '
        Me.ToolBarButton12.Name = "ToolBarButton12"
        Me.ToolBarButton12.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton15
        '
        Me.ToolBarButton15.Name = "ToolBarButton15"
        Me.ToolBarButton15.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'Cancelar
        '
        Me.Cancelar.ImageIndex = 6
        Me.Cancelar.Name = "Cancelar"
        Me.Cancelar.ToolTipText = "Cancelar"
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
        Me.txtEmp.Location = New System.Drawing.Point(80, 32)
        Me.txtEmp.MaxLength = 5
        Me.txtEmp.Name = "txtEmp"
        Me.txtEmp.Size = New System.Drawing.Size(40, 20)
        Me.txtEmp.TabIndex = 0
        Me.txtEmp.Text = "00025"
        Me.txtEmp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtEmp, "Clic derecho para consultar empleados")
        '
        'Label25
        '
        Me.Label25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label25.Location = New System.Drawing.Point(8, 16)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(160, 16)
        Me.Label25.TabIndex = 30
        Me.Label25.Text = "Nombre "
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label25, "Nombre del empleado")
        '
        'Label26
        '
        Me.Label26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label26.Location = New System.Drawing.Point(120, 16)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(72, 16)
        Me.Label26.TabIndex = 29
        Me.Label26.Text = "Contraseña"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label26, "Contraseña")
        '
        'lblDep
        '
        Me.lblDep.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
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
        Me.lblPue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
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
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(168, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(152, 16)
        Me.Label11.TabIndex = 50
        Me.Label11.Text = "Apellido paterno"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label11, "Apellido paterno del empleado")
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Location = New System.Drawing.Point(320, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(152, 16)
        Me.Label12.TabIndex = 51
        Me.Label12.Text = "Apellido materno"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label12, "Apellido materno del empleado")
        '
        'Label28
        '
        Me.Label28.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label28.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label28.Location = New System.Drawing.Point(8, 16)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(216, 16)
        Me.Label28.TabIndex = 85
        Me.Label28.Text = "Puesto"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label28, "Puesto en la empresa")
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label8.Location = New System.Drawing.Point(224, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(216, 16)
        Me.Label8.TabIndex = 86
        Me.Label8.Text = "Departamento"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label8, "Departamento")
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.Label1.Location = New System.Drawing.Point(440, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(200, 16)
        Me.Label1.TabIndex = 88
        Me.Label1.Text = "Grupo"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label1, "Grupo")
        '
        'lblGpo
        '
        Me.lblGpo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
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
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(80, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 16)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "Cve"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label5, "Número de empleado")
        '
        'txtPsw1
        '
        Me.txtPsw1.Location = New System.Drawing.Point(120, 32)
        Me.txtPsw1.MaxLength = 12
        Me.txtPsw1.Name = "txtPsw1"
        Me.txtPsw1.PasswordChar = "*"c
        Me.txtPsw1.Size = New System.Drawing.Size(72, 20)
        Me.txtPsw1.TabIndex = 33
        Me.ToolTip1.SetToolTip(Me.txtPsw1, "Contraseña")
        '
        'txtNom
        '
        Me.txtNom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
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
        Me.txtPat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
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
        Me.txtMat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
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
        Me.txtPue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtPue.Location = New System.Drawing.Point(8, 32)
        Me.txtPue.Name = "txtPue"
        Me.txtPue.Size = New System.Drawing.Size(32, 19)
        Me.txtPue.TabIndex = 87
        Me.txtPue.Text = "005"
        Me.txtPue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.txtPue, "Puesto")
        '
        'txtDep
        '
        Me.txtDep.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtDep.Location = New System.Drawing.Point(224, 32)
        Me.txtDep.Name = "txtDep"
        Me.txtDep.Size = New System.Drawing.Size(32, 19)
        Me.txtDep.TabIndex = 88
        Me.txtDep.Text = "005"
        Me.txtDep.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.txtDep, "Departamento")
        '
        'txtGpo
        '
        Me.txtGpo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtGpo.Location = New System.Drawing.Point(440, 32)
        Me.txtGpo.Name = "txtGpo"
        Me.txtGpo.Size = New System.Drawing.Size(32, 19)
        Me.txtGpo.TabIndex = 89
        Me.txtGpo.Text = "005"
        Me.txtGpo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.txtGpo, "Grupo")
        '
        'btnGrabar
        '
        Me.btnGrabar.Image = CType(resources.GetObject("btnGrabar.Image"), System.Drawing.Image)
        Me.btnGrabar.Location = New System.Drawing.Point(200, 16)
        Me.btnGrabar.Name = "btnGrabar"
        Me.btnGrabar.Size = New System.Drawing.Size(42, 36)
        Me.btnGrabar.TabIndex = 38
        Me.ToolTip1.SetToolTip(Me.btnGrabar, "Grabar")
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Location = New System.Drawing.Point(16, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 39
        Me.Label2.Text = "Entrada"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label2, "Hora de Entrada")
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Location = New System.Drawing.Point(72, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 16)
        Me.Label3.TabIndex = 40
        Me.Label3.Text = "Salida"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label3, "Hora de Salida")
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Location = New System.Drawing.Point(128, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 16)
        Me.Label4.TabIndex = 41
        Me.Label4.Text = "Horas"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ToolTip1.SetToolTip(Me.Label4, "Horas trabajadas")
        '
        'lblEnt
        '
        Me.lblEnt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEnt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnt.Location = New System.Drawing.Point(16, 32)
        Me.lblEnt.Name = "lblEnt"
        Me.lblEnt.Size = New System.Drawing.Size(56, 19)
        Me.lblEnt.TabIndex = 85
        Me.lblEnt.Text = "12:05"
        Me.lblEnt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblEnt, "Hora de entrada")
        '
        'lblSal
        '
        Me.lblSal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSal.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSal.Location = New System.Drawing.Point(72, 32)
        Me.lblSal.Name = "lblSal"
        Me.lblSal.Size = New System.Drawing.Size(56, 19)
        Me.lblSal.TabIndex = 86
        Me.lblSal.Text = "12:05"
        Me.lblSal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblSal, "Hora de Salida")
        '
        'lblHrs
        '
        Me.lblHrs.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHrs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHrs.Location = New System.Drawing.Point(128, 32)
        Me.lblHrs.Name = "lblHrs"
        Me.lblHrs.Size = New System.Drawing.Size(56, 19)
        Me.lblHrs.TabIndex = 87
        Me.lblHrs.Text = "12:05"
        Me.lblHrs.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblHrs, "Horas Trabajadas")
        '
        'btnRegHuella
        '
        Me.btnRegHuella.Image = CType(resources.GetObject("btnRegHuella.Image"), System.Drawing.Image)
        Me.btnRegHuella.Location = New System.Drawing.Point(124, 300)
        Me.btnRegHuella.Name = "btnRegHuella"
        Me.btnRegHuella.Size = New System.Drawing.Size(76, 49)
        Me.btnRegHuella.TabIndex = 54
        Me.ToolTip1.SetToolTip(Me.btnRegHuella, "Leer Huella Digital")
        Me.btnRegHuella.UseVisualStyleBackColor = True
        '
        'lblHora
        '
        Me.lblHora.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHora.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHora.ForeColor = System.Drawing.Color.Blue
        Me.lblHora.Location = New System.Drawing.Point(496, 316)
        Me.lblHora.Name = "lblHora"
        Me.lblHora.Size = New System.Drawing.Size(160, 33)
        Me.lblHora.TabIndex = 52
        Me.lblHora.Text = "12:50:25 p.m."
        Me.lblHora.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblHora, "Hora actual")
        '
        'lblFecha
        '
        Me.lblFecha.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFecha.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFecha.ForeColor = System.Drawing.Color.Blue
        Me.lblFecha.Location = New System.Drawing.Point(496, 283)
        Me.lblFecha.Name = "lblFecha"
        Me.lblFecha.Size = New System.Drawing.Size(160, 33)
        Me.lblFecha.TabIndex = 55
        Me.lblFecha.Text = "27/07/2010"
        Me.lblFecha.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.lblFecha, "Fecha de hoy")
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(208, 300)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(76, 49)
        Me.Button1.TabIndex = 56
        Me.ToolTip1.SetToolTip(Me.Button1, "Limpiar pantalla")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 316)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(96, 32)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLogo.TabIndex = 47
        Me.PicLogo.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtNom)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.txtPat)
        Me.GroupBox2.Controls.Add(Me.txtMat)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 152)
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
        Me.GroupBox6.Location = New System.Drawing.Point(8, 216)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(648, 64)
        Me.GroupBox6.TabIndex = 4
        Me.GroupBox6.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.lblHrs)
        Me.GroupBox7.Controls.Add(Me.lblSal)
        Me.GroupBox7.Controls.Add(Me.Label4)
        Me.GroupBox7.Controls.Add(Me.Label3)
        Me.GroupBox7.Controls.Add(Me.Label2)
        Me.GroupBox7.Controls.Add(Me.lblEnt)
        Me.GroupBox7.Location = New System.Drawing.Point(280, 88)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(200, 64)
        Me.GroupBox7.TabIndex = 0
        Me.GroupBox7.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(32, 35)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(24, 16)
        Me.PictureBox3.TabIndex = 37
        Me.PictureBox3.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.PictureBox2)
        Me.GroupBox3.Controls.Add(Me.PictureBox4)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(472, 56)
        Me.GroupBox3.TabIndex = 48
        Me.GroupBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(80, 8)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(360, 40)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(24, 16)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox4.TabIndex = 49
        Me.PictureBox4.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btnGrabar)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.txtPsw1)
        Me.GroupBox4.Controls.Add(Me.PictureBox3)
        Me.GroupBox4.Controls.Add(Me.Label26)
        Me.GroupBox4.Controls.Add(Me.txtEmp)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 88)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(248, 64)
        Me.GroupBox4.TabIndex = 49
        Me.GroupBox4.TabStop = False
        '
        'fraEntrada
        '
        Me.fraEntrada.Image = CType(resources.GetObject("fraEntrada.Image"), System.Drawing.Image)
        Me.fraEntrada.Location = New System.Drawing.Point(304, 300)
        Me.fraEntrada.Name = "fraEntrada"
        Me.fraEntrada.Size = New System.Drawing.Size(176, 40)
        Me.fraEntrada.TabIndex = 50
        '
        'fraSalida
        '
        Me.fraSalida.Image = CType(resources.GetObject("fraSalida.Image"), System.Drawing.Image)
        Me.fraSalida.Location = New System.Drawing.Point(304, 300)
        Me.fraSalida.Name = "fraSalida"
        Me.fraSalida.Size = New System.Drawing.Size(176, 40)
        Me.fraSalida.TabIndex = 51
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(24, 283)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(40, 33)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox5.TabIndex = 58
        Me.PictureBox5.TabStop = False
        '
        'frmEys_RegistroHuella
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(662, 359)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.lblFecha)
        Me.Controls.Add(Me.btnRegHuella)
        Me.Controls.Add(Me.lblHora)
        Me.Controls.Add(Me.fraEntrada)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.tbaPrincipal)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.fraSalida)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEys_RegistroHuella"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Entradas y Salidas - Registro con Huella Digital"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.picEmp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Grabar As System.Windows.Forms.ToolBarButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    Friend WithEvents Cancelar As System.Windows.Forms.ToolBarButton
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Cve As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents Desc As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ToolBarButton12 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton15 As System.Windows.Forms.ToolBarButton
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
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents txtPsw1 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents txtNom As System.Windows.Forms.Label
    Friend WithEvents txtPat As System.Windows.Forms.Label
    Friend WithEvents txtMat As System.Windows.Forms.Label
    Friend WithEvents txtPue As System.Windows.Forms.Label
    Friend WithEvents txtDep As System.Windows.Forms.Label
    Friend WithEvents txtGpo As System.Windows.Forms.Label
    Friend WithEvents btnGrabar As System.Windows.Forms.Button
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblEnt As System.Windows.Forms.Label
    Friend WithEvents lblSal As System.Windows.Forms.Label
    Friend WithEvents lblHrs As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents fraEntrada As System.Windows.Forms.Label
    Friend WithEvents fraSalida As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnRegHuella As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lblFecha As System.Windows.Forms.Label
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents lblHora As System.Windows.Forms.Label
End Class
