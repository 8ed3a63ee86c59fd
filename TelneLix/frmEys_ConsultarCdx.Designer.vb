<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEys_ConsultarCdx
    Inherits frmEys_ConsultaReporte

    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents fraEmp As System.Windows.Forms.GroupBox
    Friend WithEvents lblEmp As System.Windows.Forms.Label
    Friend WithEvents txtEmp As System.Windows.Forms.TextBox
    Friend WithEvents lblNomEmp As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider
        Me.fraEmp = New System.Windows.Forms.GroupBox
        Me.lblEmp = New System.Windows.Forms.Label
        Me.txtEmp = New System.Windows.Forms.TextBox
        Me.lblNomEmp = New System.Windows.Forms.Label
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraEmp.SuspendLayout()
        Me.SuspendLayout()
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'fraEmp
        '
        Me.fraEmp.Controls.Add(Me.lblEmp)
        Me.fraEmp.Controls.Add(Me.txtEmp)
        Me.fraEmp.Controls.Add(Me.lblNomEmp)
        Me.fraEmp.Location = New System.Drawing.Point(8, 32)
        Me.fraEmp.Name = "fraEmp"
        Me.fraEmp.Size = New System.Drawing.Size(400, 56)
        Me.fraEmp.TabIndex = 1
        Me.fraEmp.TabStop = False
        Me.fraEmp.Text = "Empleado"
        '
        'lblEmp
        '
        Me.lblEmp.Location = New System.Drawing.Point(8, 24)
        Me.lblEmp.Name = "lblEmp"
        Me.lblEmp.Size = New System.Drawing.Size(64, 16)
        Me.lblEmp.Text = "Número"
        '
        'txtEmp
        '
        Me.txtEmp.Location = New System.Drawing.Point(80, 20)
        Me.txtEmp.MaxLength = 5
        Me.txtEmp.Name = "txtEmp"
        Me.txtEmp.Size = New System.Drawing.Size(48, 20)
        Me.txtEmp.TabIndex = 0
        '
        'lblNomEmp
        '
        Me.lblNomEmp.Location = New System.Drawing.Point(152, 24)
        Me.lblNomEmp.Name = "lblNomEmp"
        Me.lblNomEmp.Size = New System.Drawing.Size(240, 16)
        '
        'frmEys_ConsultarCdx
        '
        Me.Controls.Add(Me.fraEmp)
        Me.Name = "frmEys_ConsultarCdx"
        Me.Text = "Entradas y Salidas - Cardex"
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraEmp.ResumeLayout(False)
        Me.fraEmp.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
