<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEys_ConsultaReporte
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

    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ConsultarToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents fraFechas As System.Windows.Forms.GroupBox
    Friend WithEvents lblFecIni As System.Windows.Forms.Label
    Friend WithEvents dtpFecIni As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblFecFin As System.Windows.Forms.Label
    Friend WithEvents dtpFecFin As System.Windows.Forms.DateTimePicker
    Friend WithEvents grdDatos As System.Windows.Forms.DataGridView
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ConsultarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ImprimirToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.fraFechas = New System.Windows.Forms.GroupBox
        Me.lblFecIni = New System.Windows.Forms.Label
        Me.dtpFecIni = New System.Windows.Forms.DateTimePicker
        Me.lblFecFin = New System.Windows.Forms.Label
        Me.dtpFecFin = New System.Windows.Forms.DateTimePicker
        Me.grdDatos = New System.Windows.Forms.DataGridView
        Me.PicLogo = New System.Windows.Forms.PictureBox
        Me.ToolStrip1.SuspendLayout()
        Me.fraFechas.SuspendLayout()
        CType(Me.grdDatos, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator1, Me.ConsultarToolStripButton, Me.ImprimirToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(662, 25)
        Me.ToolStrip1.TabIndex = 0
        '
        'ConsultarToolStripButton
        '
        Me.ConsultarToolStripButton.Name = "ConsultarToolStripButton"
        Me.ConsultarToolStripButton.Text = "&Consultar"
        '
        'ImprimirToolStripButton
        '
        Me.ImprimirToolStripButton.Enabled = False
        Me.ImprimirToolStripButton.Name = "ImprimirToolStripButton"
        Me.ImprimirToolStripButton.Text = "&Imprimir"
        '
        'fraFechas
        '
        Me.fraFechas.Controls.Add(Me.lblFecIni)
        Me.fraFechas.Controls.Add(Me.dtpFecIni)
        Me.fraFechas.Controls.Add(Me.lblFecFin)
        Me.fraFechas.Controls.Add(Me.dtpFecFin)
        Me.fraFechas.Location = New System.Drawing.Point(8, 32)
        Me.fraFechas.Name = "fraFechas"
        Me.fraFechas.Size = New System.Drawing.Size(400, 56)
        Me.fraFechas.TabIndex = 1
        Me.fraFechas.TabStop = False
        Me.fraFechas.Text = "Fechas"
        '
        'lblFecIni
        '
        Me.lblFecIni.Location = New System.Drawing.Point(8, 24)
        Me.lblFecIni.Name = "lblFecIni"
        Me.lblFecIni.Size = New System.Drawing.Size(72, 16)
        Me.lblFecIni.Text = "Del"
        '
        'dtpFecIni
        '
        Me.dtpFecIni.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFecIni.Location = New System.Drawing.Point(80, 20)
        Me.dtpFecIni.Name = "dtpFecIni"
        Me.dtpFecIni.Size = New System.Drawing.Size(100, 20)
        Me.dtpFecIni.TabIndex = 0
        '
        'lblFecFin
        '
        Me.lblFecFin.Location = New System.Drawing.Point(200, 24)
        Me.lblFecFin.Name = "lblFecFin"
        Me.lblFecFin.Size = New System.Drawing.Size(72, 16)
        Me.lblFecFin.Text = "Al"
        '
        'dtpFecFin
        '
        Me.dtpFecFin.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpFecFin.Location = New System.Drawing.Point(272, 20)
        Me.dtpFecFin.Name = "dtpFecFin"
        Me.dtpFecFin.Size = New System.Drawing.Size(100, 20)
        Me.dtpFecFin.TabIndex = 1
        '
        'grdDatos
        '
        Me.grdDatos.AllowUserToAddRows = False
        Me.grdDatos.AllowUserToDeleteRows = False
        Me.grdDatos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdDatos.Location = New System.Drawing.Point(8, 96)
        Me.grdDatos.Name = "grdDatos"
        Me.grdDatos.ReadOnly = True
        Me.grdDatos.Size = New System.Drawing.Size(646, 300)
        Me.grdDatos.TabIndex = 2
        '
        'PicLogo
        '
        Me.PicLogo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PicLogo.Location = New System.Drawing.Point(8, 404)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabStop = False
        '
        'frmEys_ConsultaReporte
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(662, 432)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.grdDatos)
        Me.Controls.Add(Me.fraFechas)
        Me.Controls.Add(Me.ToolStrip1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEys_ConsultaReporte"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Entradas y Salidas"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.fraFechas.ResumeLayout(False)
        CType(Me.grdDatos, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
