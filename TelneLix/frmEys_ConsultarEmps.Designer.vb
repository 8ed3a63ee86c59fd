Partial Class frmEys_ConsultarEmps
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
    Friend WithEvents grdEmp As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents colCve As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colNom As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colPat As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colMat As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colPue As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colDesPue As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colDep As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colDesDep As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colGpo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colDesGpo As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEys_ConsultarEmps))
        Me.grdEmp = New System.Windows.Forms.DataGrid
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle
        Me.colCve = New DataGridTextBoxColumnNoActiveCell
        Me.colNom = New DataGridTextBoxColumnNoActiveCell
        Me.colPat = New DataGridTextBoxColumnNoActiveCell
        Me.colMat = New DataGridTextBoxColumnNoActiveCell
        Me.colPue = New DataGridTextBoxColumnNoActiveCell
        Me.colDesPue = New DataGridTextBoxColumnNoActiveCell
        Me.colDep = New DataGridTextBoxColumnNoActiveCell
        Me.colDesDep = New DataGridTextBoxColumnNoActiveCell
        Me.colGpo = New DataGridTextBoxColumnNoActiveCell
        Me.colDesGpo = New DataGridTextBoxColumnNoActiveCell
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.PicLogo = New System.Windows.Forms.PictureBox
        CType(Me.grdEmp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdEmp
        '
        Me.grdEmp.CaptionVisible = False
        Me.grdEmp.DataMember = ""
        Me.grdEmp.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdEmp.Location = New System.Drawing.Point(8, 47)
        Me.grdEmp.Name = "grdEmp"
        Me.grdEmp.ReadOnly = True
        Me.grdEmp.Size = New System.Drawing.Size(904, 400)
        Me.grdEmp.TabIndex = 0
        Me.grdEmp.TabStop = False 'Mono falla al dar el foco a un DataGrid sin renglones
        Me.grdEmp.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.DataGridTableStyle1})
        '
        'DataGridTableStyle1
        '
        Me.DataGridTableStyle1.DataGrid = Me.grdEmp
        Me.DataGridTableStyle1.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.colCve, Me.colNom, Me.colPat, Me.colMat, Me.colPue, Me.colDesPue, Me.colDep, Me.colDesDep, Me.colGpo, Me.colDesGpo})
        Me.DataGridTableStyle1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridTableStyle1.MappingName = "grdEmp"
        Me.DataGridTableStyle1.ReadOnly = True
        '
        'colCve
        '
        Me.colCve.Format = ""
        Me.colCve.HeaderText = "Cve"
        Me.colCve.MappingName = "NomEmp_Cve"
        Me.colCve.Width = 48
        '
        'colNom
        '
        Me.colNom.Format = ""
        Me.colNom.HeaderText = "Nombre"
        Me.colNom.MappingName = "NomEmp_Nom"
        Me.colNom.Width = 120
        '
        'colPat
        '
        Me.colPat.Format = ""
        Me.colPat.HeaderText = "Apellido paterno"
        Me.colPat.MappingName = "NomEmp_Pat"
        Me.colPat.Width = 110
        '
        'colMat
        '
        Me.colMat.Format = ""
        Me.colMat.HeaderText = "Apellido materno"
        Me.colMat.MappingName = "NomEmp_Mat"
        Me.colMat.Width = 110
        '
        'colPue
        '
        Me.colPue.Format = ""
        Me.colPue.HeaderText = "Pue"
        Me.colPue.MappingName = "NomEmp_Pue"
        Me.colPue.Width = 32
        '
        'colDesPue
        '
        Me.colDesPue.Format = ""
        Me.colDesPue.HeaderText = "Puesto"
        Me.colDesPue.MappingName = "NomPue_Des"
        Me.colDesPue.Width = 130
        '
        'colDep
        '
        Me.colDep.Format = ""
        Me.colDep.HeaderText = "Dep"
        Me.colDep.MappingName = "NomEmp_Dep"
        Me.colDep.Width = 32
        '
        'colDesDep
        '
        Me.colDesDep.Format = ""
        Me.colDesDep.HeaderText = "Departamento"
        Me.colDesDep.MappingName = "NomDep_Des"
        Me.colDesDep.Width = 130
        '
        'colGpo
        '
        Me.colGpo.Format = ""
        Me.colGpo.HeaderText = "Gpo"
        Me.colGpo.MappingName = "NomEmp_Gpo"
        Me.colGpo.Width = 32
        '
        'colDesGpo
        '
        Me.colDesGpo.Format = ""
        Me.colDesGpo.HeaderText = "Grupo"
        Me.colDesGpo.MappingName = "NomGpo_Des"
        Me.colDesGpo.Width = 130
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.ImprimirToolStripButton, Me.ToolStripSeparator1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(920, 44)
        Me.ToolStrip1.TabIndex = 171
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 44)
        '
        'ImprimirToolStripButton
        '
        Me.ImprimirToolStripButton.Image = CType(resources.GetObject("ImprimirToolStripButton.Image"), System.Drawing.Image)
        Me.ImprimirToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ImprimirToolStripButton.Name = "ImprimirToolStripButton"
        Me.ImprimirToolStripButton.Size = New System.Drawing.Size(54, 41)
        Me.ImprimirToolStripButton.Text = "&Imprimir"
        Me.ImprimirToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 44)
        '
        'PicLogo
        '
        Me.PicLogo.Location = New System.Drawing.Point(8, 456)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 173
        Me.PicLogo.TabStop = False
        '
        'frmEys_ConsultarEmps
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(920, 486)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.grdEmp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEys_ConsultarEmps"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Entradas y Salidas - Consulta de Empleados"
        CType(Me.grdEmp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
