Partial Class frmEys_AltaCatalogo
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
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCve As System.Windows.Forms.TextBox
    Friend WithEvents lblDes As System.Windows.Forms.Label
    Friend WithEvents txtDes As System.Windows.Forms.TextBox
    Friend WithEvents lblDes2 As System.Windows.Forms.Label
    Friend WithEvents txtDes2 As System.Windows.Forms.TextBox
    Friend WithEvents grdCat As System.Windows.Forms.DataGrid
    Friend WithEvents tsCat As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents colCve As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colDes As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colDes2 As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents GuardarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents BorrarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEys_AltaCatalogo))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtCve = New System.Windows.Forms.TextBox
        Me.lblDes = New System.Windows.Forms.Label
        Me.txtDes = New System.Windows.Forms.TextBox
        Me.lblDes2 = New System.Windows.Forms.Label
        Me.txtDes2 = New System.Windows.Forms.TextBox
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grdCat = New System.Windows.Forms.DataGrid
        Me.tsCat = New System.Windows.Forms.DataGridTableStyle
        Me.colCve = New DataGridTextBoxColumnNoActiveCell
        Me.colDes = New DataGridTextBoxColumnNoActiveCell
        Me.colDes2 = New DataGridTextBoxColumnNoActiveCell
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.GuardarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.BorrarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtCve)
        Me.GroupBox1.Controls.Add(Me.lblDes)
        Me.GroupBox1.Controls.Add(Me.txtDes)
        Me.GroupBox1.Controls.Add(Me.lblDes2)
        Me.GroupBox1.Controls.Add(Me.txtDes2)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 47)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(600, 64)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(8, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 16)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Cve"
        Me.ToolTip1.SetToolTip(Me.Label5, "Clave")
        '
        'txtCve
        '
        Me.txtCve.Location = New System.Drawing.Point(8, 32)
        Me.txtCve.MaxLength = 3
        Me.txtCve.Name = "txtCve"
        Me.txtCve.Size = New System.Drawing.Size(40, 20)
        Me.txtCve.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtCve, "Clave: Enter para consultar")
        '
        'lblDes
        '
        Me.lblDes.Location = New System.Drawing.Point(56, 16)
        Me.lblDes.Name = "lblDes"
        Me.lblDes.Size = New System.Drawing.Size(260, 16)
        Me.lblDes.TabIndex = 4
        Me.lblDes.Text = "Descripción"
        '
        'txtDes
        '
        Me.txtDes.Location = New System.Drawing.Point(56, 32)
        Me.txtDes.MaxLength = 60
        Me.txtDes.Name = "txtDes"
        Me.txtDes.Size = New System.Drawing.Size(260, 20)
        Me.txtDes.TabIndex = 1
        '
        'lblDes2
        '
        Me.lblDes2.Location = New System.Drawing.Point(324, 16)
        Me.lblDes2.Name = "lblDes2"
        Me.lblDes2.Size = New System.Drawing.Size(268, 16)
        Me.lblDes2.TabIndex = 5
        '
        'txtDes2
        '
        Me.txtDes2.Location = New System.Drawing.Point(324, 32)
        Me.txtDes2.MaxLength = 60
        Me.txtDes2.Name = "txtDes2"
        Me.txtDes2.Size = New System.Drawing.Size(268, 20)
        Me.txtDes2.TabIndex = 2
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'grdCat
        '
        Me.grdCat.CaptionVisible = False
        Me.grdCat.DataMember = ""
        Me.grdCat.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdCat.Location = New System.Drawing.Point(8, 117)
        Me.grdCat.Name = "grdCat"
        Me.grdCat.ReadOnly = True
        Me.grdCat.Size = New System.Drawing.Size(600, 240)
        Me.grdCat.TabIndex = 1
        Me.grdCat.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.tsCat})
        '
        'tsCat
        '
        Me.tsCat.DataGrid = Me.grdCat
        Me.tsCat.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.colCve, Me.colDes, Me.colDes2})
        Me.tsCat.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.tsCat.ReadOnly = True
        Me.tsCat.RowHeadersVisible = False
        '
        'colCve
        '
        Me.colCve.HeaderText = "Cve"
        Me.colCve.Width = 40
        '
        'colDes
        '
        Me.colDes.Width = 260
        '
        'colDes2
        '
        Me.colDes2.Width = 280
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.NuevoToolStripButton, Me.GuardarToolStripButton, Me.BorrarToolStripButton, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(616, 44)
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
        'BorrarToolStripButton
        '
        Me.BorrarToolStripButton.Image = CType(resources.GetObject("BorrarToolStripButton.Image"), System.Drawing.Image)
        Me.BorrarToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.BorrarToolStripButton.Name = "BorrarToolStripButton"
        Me.BorrarToolStripButton.Size = New System.Drawing.Size(46, 41)
        Me.BorrarToolStripButton.Text = "&Borrar"
        Me.BorrarToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(8, 365)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 173
        Me.PicLogo.TabStop = False
        '
        'frmEys_AltaCatalogo
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(616, 395)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.grdCat)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEys_AltaCatalogo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Entradas y Salidas"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
