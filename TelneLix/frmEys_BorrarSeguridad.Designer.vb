<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEys_BorrarSeguridad
    Inherits frmEys_ConsultaSeguridad

    Friend WithEvents BorrarToolStripButton As System.Windows.Forms.ToolStripButton
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.BorrarToolStripButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.Add(Me.BorrarToolStripButton)
        '
        'ImprimirToolStripButton
        '
        Me.ImprimirToolStripButton.Visible = False
        '
        'BorrarToolStripButton
        '
        Me.BorrarToolStripButton.Name = "BorrarToolStripButton"
        Me.BorrarToolStripButton.Text = "&Borrar"
        '
        'frmEys_BorrarSeguridad
        '
        Me.Name = "frmEys_BorrarSeguridad"
        Me.Text = "Entradas y Salidas - Borrar seguridad"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
