<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEys_ManParametros
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblLoc As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblNombreLoc As System.Windows.Forms.Label
    Friend WithEvents lblNumLoc As System.Windows.Forms.Label
    Friend WithEvents btnLoc As System.Windows.Forms.Button
    Friend WithEvents imlToolBar As System.Windows.Forms.ImageList
    Friend WithEvents chkGraHueDig As System.Windows.Forms.CheckBox
    Friend WithEvents chkPdv As System.Windows.Forms.CheckBox
    Friend WithEvents txtMaxHrsTrab As ControlTextBoxDecimal.clase_TextBoxDecimal
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents AltaLocToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents BorrarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TransfToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents chkRegMan As System.Windows.Forms.CheckBox
    Friend WithEvents chkNomEmp As System.Windows.Forms.CheckBox
    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEys_ManParametros))
        Me.imlToolBar = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblLoc = New System.Windows.Forms.GroupBox
        Me.lblNumLoc = New System.Windows.Forms.Label
        Me.lblNombreLoc = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnLoc = New System.Windows.Forms.Button
        Me.chkNomEmp = New System.Windows.Forms.CheckBox
        Me.chkGraHueDig = New System.Windows.Forms.CheckBox
        Me.chkPdv = New System.Windows.Forms.CheckBox
        Me.txtMaxHrsTrab = New ControlTextBoxDecimal.clase_TextBoxDecimal
        Me.Label42 = New System.Windows.Forms.Label
        Me.chkRegMan = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.AltaLocToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.BorrarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.TransfToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.lblLoc.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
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
        '
        'lblLoc
        '
        Me.lblLoc.Controls.Add(Me.lblNumLoc)
        Me.lblLoc.Controls.Add(Me.lblNombreLoc)
        Me.lblLoc.Controls.Add(Me.Label5)
        Me.lblLoc.Controls.Add(Me.Label4)
        Me.lblLoc.Controls.Add(Me.btnLoc)
        Me.lblLoc.Location = New System.Drawing.Point(12, 58)
        Me.lblLoc.Name = "lblLoc"
        Me.lblLoc.Size = New System.Drawing.Size(392, 56)
        Me.lblLoc.TabIndex = 33
        Me.lblLoc.TabStop = False
        Me.ToolTip1.SetToolTip(Me.lblLoc, "Se utiliza para instalar ventas en multiempresas")
        '
        'lblNumLoc
        '
        Me.lblNumLoc.Location = New System.Drawing.Point(56, 24)
        Me.lblNumLoc.Name = "lblNumLoc"
        Me.lblNumLoc.Size = New System.Drawing.Size(32, 20)
        Me.lblNumLoc.TabIndex = 35
        Me.lblNumLoc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblNumLoc, "Número de localización asignada.")
        '
        'lblNombreLoc
        '
        Me.lblNombreLoc.Location = New System.Drawing.Point(88, 24)
        Me.lblNombreLoc.Name = "lblNombreLoc"
        Me.lblNombreLoc.Size = New System.Drawing.Size(296, 20)
        Me.lblNombreLoc.TabIndex = 4
        Me.lblNombreLoc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblNombreLoc, "Nombre de la localización asignada.")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(88, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(296, 16)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Localización"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(56, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 16)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Num"
        '
        'btnLoc
        '
        Me.btnLoc.BackgroundImage = CType(resources.GetObject("btnLoc.BackgroundImage"), System.Drawing.Image)
        Me.btnLoc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnLoc.Location = New System.Drawing.Point(8, 8)
        Me.btnLoc.Name = "btnLoc"
        Me.btnLoc.Size = New System.Drawing.Size(40, 40)
        Me.btnLoc.TabIndex = 34
        Me.ToolTip1.SetToolTip(Me.btnLoc, "Consultar localizaciones.   Asignnar localización.")
        '
        'chkNomEmp
        '
        Me.chkNomEmp.Location = New System.Drawing.Point(8, 16)
        Me.chkNomEmp.Name = "chkNomEmp"
        Me.chkNomEmp.Size = New System.Drawing.Size(304, 24)
        Me.chkNomEmp.TabIndex = 0
        Me.chkNomEmp.Text = "Exhibe empleado: Apellido Paterno, Materno, Nombre."
        Me.ToolTip1.SetToolTip(Me.chkNomEmp, "Exhibe empleado: Apellido Paterno, Materno, Nombre.")
        '
        'chkGraHueDig
        '
        Me.chkGraHueDig.Location = New System.Drawing.Point(115, 258)
        Me.chkGraHueDig.Name = "chkGraHueDig"
        Me.chkGraHueDig.Size = New System.Drawing.Size(289, 24)
        Me.chkGraHueDig.TabIndex = 1
        Me.chkGraHueDig.Text = "Grabar automáticamente al registarse con huella digital"
        Me.ToolTip1.SetToolTip(Me.chkGraHueDig, "Graba automáticamente al registarse con huella digital")
        Me.chkGraHueDig.Visible = False
        '
        'chkPdv
        '
        Me.chkPdv.ForeColor = System.Drawing.Color.Red
        Me.chkPdv.Location = New System.Drawing.Point(8, 58)
        Me.chkPdv.Name = "chkPdv"
        Me.chkPdv.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPdv.Size = New System.Drawing.Size(301, 16)
        Me.chkPdv.TabIndex = 158
        Me.chkPdv.Text = "Punto de Venta Sierra SiePdv"
        Me.ToolTip1.SetToolTip(Me.chkPdv, "Utilizar interfase Punto de Venta Sierra SiePdv")
        '
        'txtMaxHrsTrab
        '
        Me.txtMaxHrsTrab.Location = New System.Drawing.Point(323, 35)
        Me.txtMaxHrsTrab.MaxLength = 12
        Me.txtMaxHrsTrab.Name = "txtMaxHrsTrab"
        Me.txtMaxHrsTrab.Size = New System.Drawing.Size(63, 20)
        Me.txtMaxHrsTrab.TabIndex = 159
        Me.txtMaxHrsTrab.Text = "0.00"
        Me.txtMaxHrsTrab.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.txtMaxHrsTrab, "Máximo de horas trabajadas para reloj checador")
        '
        'Label42
        '
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(323, 17)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(63, 16)
        Me.Label42.TabIndex = 160
        Me.Label42.Text = "Max horas"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip1.SetToolTip(Me.Label42, "Máximo de horas trabajadas para reloj checador")
        '
        'chkRegMan
        '
        Me.chkRegMan.Location = New System.Drawing.Point(8, 35)
        Me.chkRegMan.Name = "chkRegMan"
        Me.chkRegMan.Size = New System.Drawing.Size(304, 24)
        Me.chkRegMan.TabIndex = 161
        Me.chkRegMan.Text = "Registro manual"
        Me.ToolTip1.SetToolTip(Me.chkRegMan, "Registro manual. No con huella. en mMet.")
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkRegMan)
        Me.GroupBox2.Controls.Add(Me.Label42)
        Me.GroupBox2.Controls.Add(Me.txtMaxHrsTrab)
        Me.GroupBox2.Controls.Add(Me.chkPdv)
        Me.GroupBox2.Controls.Add(Me.chkNomEmp)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 114)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(392, 94)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 258)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 185
        Me.PicLogo.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.GuardarToolStripButton, Me.AltaLocToolStripButton, Me.BorrarToolStripButton, Me.ToolStripSeparator1, Me.TransfToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(413, 44)
        Me.ToolStrip1.TabIndex = 186
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 44)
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
        'AltaLocToolStripButton
        '
        Me.AltaLocToolStripButton.Image = CType(resources.GetObject("AltaLocToolStripButton.Image"), System.Drawing.Image)
        Me.AltaLocToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.AltaLocToolStripButton.Name = "AltaLocToolStripButton"
        Me.AltaLocToolStripButton.Size = New System.Drawing.Size(32, 41)
        Me.AltaLocToolStripButton.Text = "&Alta"
        Me.AltaLocToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.AltaLocToolStripButton.ToolTipText = "Alta de localizaciones"
        '
        'BorrarToolStripButton
        '
        Me.BorrarToolStripButton.Image = CType(resources.GetObject("BorrarToolStripButton.Image"), System.Drawing.Image)
        Me.BorrarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BorrarToolStripButton.Name = "BorrarToolStripButton"
        Me.BorrarToolStripButton.Size = New System.Drawing.Size(76, 41)
        Me.BorrarToolStripButton.Text = "&Localización"
        Me.BorrarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BorrarToolStripButton.ToolTipText = "Borrar Localización asignada"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'TransfToolStripButton
        '
        Me.TransfToolStripButton.Image = CType(resources.GetObject("TransfToolStripButton.Image"), System.Drawing.Image)
        Me.TransfToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TransfToolStripButton.Name = "TransfToolStripButton"
        Me.TransfToolStripButton.Size = New System.Drawing.Size(60, 41)
        Me.TransfToolStripButton.Text = "&Transferir"
        Me.TransfToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.TransfToolStripButton.ToolTipText = "Transferir Ventas"
        '
        'frmEys_ManParametros
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(413, 294)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.lblLoc)
        Me.Controls.Add(Me.chkGraHueDig)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEys_ManParametros"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Entradas y salidas - Parámetros"
        Me.lblLoc.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
