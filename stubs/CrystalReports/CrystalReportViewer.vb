' Stand-in for the Crystal Reports viewer (CrystalDecisions.Windows.Forms), a renderer that can't
' be had here. The viewer shows the report's parameter values above a grid with the rows of its
' data source.
Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms

Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits UserControl

        Private mReportSource As Object
        Private ReadOnly lstParametros As New ListBox
        Private ReadOnly pagina As New PageView
        Private ReadOnly grdDatos As New DataGridView

        Public Property ActiveViewIndex As Integer = -1
        Public Property DisplayGroupTree As Boolean = True
        Public Property SelectionFormula As String = ""
        Public Property ViewTimeSelectionFormula As String = ""
        Public Property ShowCloseButton As Boolean = True
        Public Property ShowGroupTreeButton As Boolean = True
        Public Property ShowRefreshButton As Boolean = True

        Public Sub New()
            grdDatos.Dock = DockStyle.Fill
            grdDatos.ReadOnly = True
            grdDatos.AllowUserToAddRows = False
            grdDatos.AllowUserToDeleteRows = False
            grdDatos.RowHeadersVisible = False
            pagina.Dock = DockStyle.Fill
            pagina.Controls.Add(grdDatos)
            lstParametros.Dock = DockStyle.Top
            lstParametros.IntegralHeight = False
            lstParametros.Height = 60
            Controls.Add(pagina)
            Controls.Add(lstParametros)
        End Sub

        ' A ReportDocument shows its parameters and its data rows; anything else empties the view.
        Public Property ReportSource() As Object
            Get
                Return mReportSource
            End Get
            Set(ByVal value As Object)
                mReportSource = value
                lstParametros.Items.Clear()
                grdDatos.DataSource = Nothing
                Dim reporte As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(value, CrystalDecisions.CrystalReports.Engine.ReportDocument)
                If reporte Is Nothing Then Return
                For Each par In reporte.ParameterValues
                    lstParametros.Items.Add(par.Key & ": " & Convert.ToString(par.Value))
                Next
                grdDatos.DataSource = reporte.DataSource
            End Set
        End Property

        ' 1 fits the page width, 2 the whole page; any other value is a percentage of the normal size.
        Public Sub Zoom(ByVal ZoomLevel As Integer)
            If ZoomLevel = 1 OrElse ZoomLevel = 2 Then
                grdDatos.Font = Me.Font
                grdDatos.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            ElseIf ZoomLevel > 0 Then
                grdDatos.Font = New Font(Me.Font.FontFamily, Me.Font.Size * ZoomLevel / 100.0F)
                grdDatos.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
            End If
        End Sub

    End Class

    ' The page area of the viewer.
    Public Class PageView
        Inherits UserControl
    End Class

End Namespace
