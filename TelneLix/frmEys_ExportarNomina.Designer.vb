<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEys_ExportarNomina
    Inherits frmEys_ConsultaReporte

    Friend WithEvents ExportarToolStripButton As System.Windows.Forms.ToolStripButton
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ExportarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.Add(Me.ExportarToolStripButton)
        '
        'ExportarToolStripButton
        '
        Me.ExportarToolStripButton.Enabled = False
        Me.ExportarToolStripButton.Name = "ExportarToolStripButton"
        Me.ExportarToolStripButton.Text = "&Exportar"
        '
        'frmEys_ExportarNomina
        '
        Me.Name = "frmEys_ExportarNomina"
        Me.Text = "Entradas y Salidas - Exportar nómina"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
