Partial Class frmEys_ConsultaLoc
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
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents grdLoc As System.Windows.Forms.DataGrid
    Friend WithEvents tsLoc As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents colCve As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colNom As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents colUrl As DataGridTextBoxColumnNoActiveCell
    Friend WithEvents btnAceptar As System.Windows.Forms.Button
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEys_ConsultaLoc))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.grdLoc = New System.Windows.Forms.DataGrid
        Me.tsLoc = New System.Windows.Forms.DataGridTableStyle
        Me.colCve = New DataGridTextBoxColumnNoActiveCell
        Me.colNom = New DataGridTextBoxColumnNoActiveCell
        Me.colUrl = New DataGridTextBoxColumnNoActiveCell
        Me.btnAceptar = New System.Windows.Forms.Button
        Me.PicLogo = New System.Windows.Forms.PictureBox
        CType(Me.grdLoc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdLoc
        '
        Me.grdLoc.CaptionText = "Localizaciones"
        Me.grdLoc.DataMember = ""
        Me.grdLoc.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdLoc.Location = New System.Drawing.Point(8, 8)
        Me.grdLoc.Name = "grdLoc"
        Me.grdLoc.ReadOnly = True
        Me.grdLoc.Size = New System.Drawing.Size(560, 240)
        Me.grdLoc.TabIndex = 0
        Me.grdLoc.TabStop = False 'Mono falla al dar el foco a un DataGrid sin renglones
        Me.grdLoc.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.tsLoc})
        Me.ToolTip1.SetToolTip(Me.grdLoc, "Doble clic para asignar la localización")
        '
        'tsLoc
        '
        Me.tsLoc.DataGrid = Me.grdLoc
        Me.tsLoc.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.colCve, Me.colNom, Me.colUrl})
        Me.tsLoc.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.tsLoc.MappingName = "vwLoc"
        Me.tsLoc.ReadOnly = True
        Me.tsLoc.RowHeadersVisible = False
        '
        'colCve
        '
        Me.colCve.HeaderText = "Num"
        Me.colCve.MappingName = "NomLoc_Cve"
        Me.colCve.Width = 40
        '
        'colNom
        '
        Me.colNom.HeaderText = "Localización"
        Me.colNom.MappingName = "NomLoc_Nom"
        Me.colNom.Width = 240
        '
        'colUrl
        '
        Me.colUrl.HeaderText = "URL"
        Me.colUrl.MappingName = "NomLoc_Url"
        Me.colUrl.Width = 260
        '
        'btnAceptar
        '
        Me.btnAceptar.BackgroundImage = CType(resources.GetObject("btnAceptar.BackgroundImage"), System.Drawing.Image)
        Me.btnAceptar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnAceptar.Location = New System.Drawing.Point(529, 256)
        Me.btnAceptar.Name = "btnAceptar"
        Me.btnAceptar.Size = New System.Drawing.Size(39, 36)
        Me.btnAceptar.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.btnAceptar, "Asignar localización")
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(8, 270)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 173
        Me.PicLogo.TabStop = False
        '
        'frmEys_ConsultaLoc
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(576, 300)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.btnAceptar)
        Me.Controls.Add(Me.grdLoc)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEys_ConsultaLoc"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Entradas y Salidas - Consultar Localizaciones"
        CType(Me.grdLoc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
