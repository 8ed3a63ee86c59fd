' Shows one of several Crystal Reports in the form's viewer. The shared value modRep chooses the
' report and the shared modDataView supplies its rows, and both must be set before the form loads.
' On Load the form picks the program files folder for the processor architecture. ExhibeReporte
' then snapshots the view into datTabla, binds it to the matching report object, passes the
' company name and any title or date parameters, and hands the report to CrystalReportViewer1.
' Each report branch catches its own exceptions and shows them in a message box, so a failed
' report does not stop the form from opening. After binding, the form is resized, centred and
' given its icon.
Imports CrystalDecisions.Shared

Public Class frmEys_ImpReportes

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Holds one typed report object per report number, created with the form and reused. Only the
    ''' instance that matches modRep is given data, so the others stay unbound. Field suffixes
    ''' follow the Case numbers in ExhibeReporte; for example, cyrReporte17 serves Case 17.
    ''' </summary>
    Private cyrReporte1 As New cyrDeptos
    Private cyrReporte2 As New cyrPuestos
    Private cyrReporte3 As New cyrGrupos
    Private cyrReporte4 As New cyrEmps
    Private cyrReporte5 As New cyrCiudades
    Private cyrReporte6 As New cyrEmps1
    Private cyrReporte7 As New cyrEmps2
    Private cyrReporte8 As New cyrRepPer
    ''' <summary>
    ''' This is a plain ReportDocument rather than a typed report, because Case 9 loads its layout
    ''' from an .rpt file on disk at run time.
    ''' </summary>
    Private cyrReporte9 As New CrystalDecisions.CrystalReports.Engine.ReportDocument
    Private cyrReporte10 As New cyrLoc
    Private cyrReporte11 As New cyrCdx
    Private cyrReporte12 As New cyrCdx2
    Private cyrReporte13 As New cyrCdx3
    Private cyrReporte14 As New cyrCdx4
    Private cyrReporte15 As New cyrClasif
    Private cyrReporte17 As New cyrCenCosto
    Private cyrReporte18 As New cyrCdx5
    Private cyrReporte90 As New cyrRepSeguridad
    Private cyrReporte91 As New cyrRepUsuarios

    ''' <summary>
    ''' Convierte_DataView_en_Tabla reads from this view, while ExhibeReporte works from modDataView
    ''' instead.
    ''' </summary>
    Dim davCdx As DataView = New DataView
    ''' <summary>
    ''' Holds the rows last bound to a report. Each branch of ExhibeReporte replaces it with a fresh
    ''' snapshot before calling SetDataSource.
    ''' </summary>
    Dim datTabla As DataTable = New DataTable
    Dim datTabla2 As DataTable = New DataTable
    Dim datTabla3 As DataTable = New DataTable
    ''' <summary>
    ''' Loop counter kept at form level and used by Convierte_DataView_en_Tabla.
    ''' </summary>
    Dim intI As Integer
    Dim strMon As String
    Dim strReporte As String
    Dim strPF As String
    ''' <summary>
    ''' These two folders are joined after strPF to build the folder that Case 9 reads its .rpt
    ''' files from.
    ''' </summary>
    Dim strDirSie As String = "\Nubaria Soft"
    Dim strDirEys As String = "\Nomina\Reps"

    Private Sub frmEys_ImpReportes_Load(ByVal Sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' When the process sees AMD64 here, the folder is read from programfiles(x86); otherwise
        ' programfiles is used. strPF must be set before ExhibeReporte runs, since Case 9 builds
        ' its file path from it.
        strPF = Environment.GetEnvironmentVariable("processor_architecture")
        If strPF = "AMD64" Then
            strPF = Environment.GetEnvironmentVariable("programfiles(x86)")
        Else
            strPF = Environment.GetEnvironmentVariable("programfiles")
        End If
        Cursor.Current = Cursors.WaitCursor
        ' The report is bound before the resize below, so it is already in the viewer when the
        ' form takes its final size.
        ExhibeReporte()

        'Configuración y exhibición de pantalla
        Cursor.Current = Cursors.Default
        ' Scales the form using mWidht and mHeight, then centres it, so the centring uses the
        ' resized bounds.
        Dim claResizeForm As claseResizeForm = New claseResizeForm
        claResizeForm.ResizeForm(Me, mWidht, mHeight)
        Me.CenterToScreen()

        Dim claLogoSierra As claseLogoSierra = New claseLogoSierra
        claLogoSierra.clase_ExhibeLogo()

        ' If the logo class cannot supply an icon, the exception is swallowed and the form keeps
        ' its default icon.
        Try
            Me.Icon = claLogoSierra.clase_icon
        Catch ex As Exception

        End Try

    End Sub

    Private Sub frmEys_ImpReportes_Closed(ByVal Sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
    End Sub

    ''' <summary>
    ''' Binds one report to the viewer according to modRep. Every branch follows the same order:
    ''' copy modDataView into datTabla, call SetDataSource, set parameters, then assign ReportSource
    ''' and zoom. A modRep value with no Case, such as 16, binds nothing and only resets the cursor
    ''' at the end.
    ''' </summary>
    Private Sub ExhibeReporte()

        Cursor.Current = Cursors.WaitCursor

        Select Case modRep
            Case 1                      'Cat_Deptos
                Try
                    ' ToTable copies the view's rows, after its current filter and sort, into a
                    ' new DataTable. The report therefore sees a fixed snapshot that later edits
                    ' to the view do not change.
                    datTabla = modDataView.ToTable
                    ' The report reads its rows from datTabla, so the columns in modDataView must
                    ' suit the report chosen by modRep.
                    cyrReporte1.SetDataSource(datTabla)
                    ' The parameter name must match a parameter defined in the report; otherwise
                    ' SetParameterValue throws and the Catch below shows the error.
                    cyrReporte1.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    Me.CrystalReportViewer1.ReportSource = cyrReporte1
                    ' Zoom(1) fits the page width in the viewer, and every branch uses the same
                    ' setting.
                    Me.CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    ' Inside a Catch, VB fills the Err object from the caught exception, so
                    ' Err.Number and Err.Description describe this failure.
                    MessageBox.Show("Error al exhibir reporte:" + CStr(Err.Number) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 2                      'Cat_Puestos
                Try
                    datTabla = modDataView.ToTable
                    cyrReporte2.SetDataSource(datTabla)
                    cyrReporte2.SetParameterValue("NombreEmpresa", modNombreEmpresa)

                    Me.CrystalReportViewer1.ReportSource = cyrReporte2
                    Me.CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + CStr(Err.Number) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 3                      'Cat_Gpos
                Try
                    datTabla = modDataView.ToTable
                    cyrReporte3.SetDataSource(datTabla)
                    cyrReporte3.SetParameterValue("NombreEmpresa", modNombreEmpresa)

                    Me.CrystalReportViewer1.ReportSource = cyrReporte3
                    Me.CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + CStr(Err.Number) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            Case 4                      'Empleados
                Try
                    datTabla = modDataView.ToTable
                    cyrReporte4.SetDataSource(datTabla)
                    cyrReporte4.SetParameterValue("NombreEmpresa", modNombreEmpresa)

                    Me.CrystalReportViewer1.ReportSource = cyrReporte4
                    Me.CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + CStr(Err.Number) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 5                      'Ciudades
                Try
                    datTabla = modDataView.ToTable
                    cyrReporte5.SetDataSource(datTabla)
                    cyrReporte5.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    Me.CrystalReportViewer1.ReportSource = cyrReporte5
                    Me.CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + CStr(Err.Number) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 6                      'Empleados
                Try
                    datTabla = modDataView.ToTable
                    cyrReporte6.SetDataSource(datTabla)
                    cyrReporte6.SetParameterValue("NombreEmpresa", modNombreEmpresa)

                    Me.CrystalReportViewer1.ReportSource = cyrReporte6
                    Me.CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + CStr(Err.Number) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 7                      'Empleados
                Try
                    datTabla = modDataView.ToTable
                    cyrReporte7.SetDataSource(datTabla)
                    cyrReporte7.SetParameterValue("NombreEmpresa", modNombreEmpresa)

                    Me.CrystalReportViewer1.ReportSource = cyrReporte7
                    Me.CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + CStr(Err.Number) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 8                      'RepPer
                Try
                    datTabla = modDataView.ToTable
                    cyrReporte8.SetDataSource(datTabla)
                    cyrReporte8.SetParameterValue("NombreEmpresa", modNombreEmpresa)

                    Me.CrystalReportViewer1.ReportSource = cyrReporte8
                    Me.CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + CStr(Err.Number) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            ' Unlike the typed reports, this layout is chosen at run time. modRepPer selects which
            ' file is loaded and is also passed to the report as its RepPer parameter, with
            ' modNomRepPer as the title.
            Case 9                      'RepPer
                Try
                    datTabla = modDataView.ToTable
                    ' For example, with modRepPer equal to 3 the path is strPF, then the two fixed
                    ' folders, then \Empleados3.rpt. If no file exists at that path, Load throws
                    ' and the message box below is shown.
                    strReporte = strPF & strDirSie & strDirEys & "\Empleados" & modRepPer & ".rpt"
                    cyrReporte9.Load(strReporte)
                    cyrReporte9.SetDataSource(datTabla)

                    cyrReporte9.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte9.SetParameterValue("Titulo", modNomRepPer)
                    cyrReporte9.SetParameterValue("RepPer", modRepPer)

                    Me.CrystalReportViewer1.ReportSource = cyrReporte9
                    Me.CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + CStr(Err.Number) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 10                      'Loc
                Try
                    datTabla = modDataView.ToTable
                    cyrReporte10.SetDataSource(datTabla)
                    cyrReporte10.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    Me.CrystalReportViewer1.ReportSource = cyrReporte10
                    Me.CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + CStr(Err.Number) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 11                      'Cdx
                Try
                    datTabla = modDataView.ToTable
                    cyrReporte11.SetDataSource(datTabla)
                    cyrReporte11.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    ' Cases 11 to 14 and 18 also take a Titulo parameter from modTit, while the
                    ' other fixed reports take only the company name.
                    cyrReporte11.SetParameterValue("Titulo", modTit)
                    Me.CrystalReportViewer1.ReportSource = cyrReporte11
                    Me.CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + CStr(Err.Number) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 12                      'Cdx
                Try
                    datTabla = modDataView.ToTable
                    cyrReporte12.SetDataSource(datTabla)
                    cyrReporte12.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte12.SetParameterValue("Titulo", modTit)
                    Me.CrystalReportViewer1.ReportSource = cyrReporte12
                    Me.CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + CStr(Err.Number) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 13                      'Cdx
                Try
                    datTabla = modDataView.ToTable
                    cyrReporte13.SetDataSource(datTabla)
                    cyrReporte13.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte13.SetParameterValue("Titulo", modTit)
                    Me.CrystalReportViewer1.ReportSource = cyrReporte13
                    Me.CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + CStr(Err.Number) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 14                      'Cdx
                Try
                    datTabla = modDataView.ToTable
                    cyrReporte14.SetDataSource(datTabla)
                    cyrReporte14.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte14.SetParameterValue("Titulo", modTit)
                    Me.CrystalReportViewer1.ReportSource = cyrReporte14
                    Me.CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + CStr(Err.Number) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 15                      'Clasif
                Try
                    datTabla = modDataView.ToTable
                    cyrReporte15.SetDataSource(datTabla)
                    cyrReporte15.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    Me.CrystalReportViewer1.ReportSource = cyrReporte15
                    Me.CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + CStr(Err.Number) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 17                      'CenCostos
                Try
                    datTabla = modDataView.ToTable
                    cyrReporte17.SetDataSource(datTabla)
                    cyrReporte17.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    Me.CrystalReportViewer1.ReportSource = cyrReporte17
                    Me.CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + CStr(Err.Number) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 18                      'Cdx5
                Try
                    datTabla = modDataView.ToTable
                    cyrReporte18.SetDataSource(datTabla)
                    cyrReporte18.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    cyrReporte18.SetParameterValue("Titulo", modTit)
                    Me.CrystalReportViewer1.ReportSource = cyrReporte18
                    Me.CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + CStr(Err.Number) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 75                      'CatalogoSat
                ' The catalogue report has several layouts, picked by mSelCatSat: values 1 and 4
                ' share the first layout, 2 and 3 each have their own, and any other value binds
                ' nothing. These report objects are created anew on each call instead of being
                ' held in fields, and their title comes from mTitulo.
                Select Case mSelCatSat
                    Case 1, 4
                        Dim rep1 As New cyrCatalogoSat
                        Try
                            datTabla = modDataView.ToTable
                            rep1.SetDataSource(datTabla)
                            rep1.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            rep1.SetParameterValue("Titulo", mTitulo)

                            Me.CrystalReportViewer1.ReportSource = rep1
                            Me.CrystalReportViewer1.Zoom(1)
                        Catch Ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" + CStr(Err.Number) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try

                    Case 2
                        Dim rep2 As New cyrCatalogoSat2
                        Try
                            datTabla = modDataView.ToTable
                            rep2.SetDataSource(datTabla)
                            rep2.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            rep2.SetParameterValue("Titulo", mTitulo)

                            Me.CrystalReportViewer1.ReportSource = rep2
                            Me.CrystalReportViewer1.Zoom(1)
                        Catch Ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" + CStr(Err.Number) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try

                    Case 3
                        Dim rep3 As New cyrCatalogoSat3
                        Try
                            datTabla = modDataView.ToTable
                            rep3.SetDataSource(datTabla)
                            rep3.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                            rep3.SetParameterValue("Titulo", mTitulo)

                            Me.CrystalReportViewer1.ReportSource = rep3
                            Me.CrystalReportViewer1.Zoom(1)
                        Catch Ex As Exception
                            MessageBox.Show("Error al exhibir reporte:" + CStr(Err.Number) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                End Select

            Case 90                      'Seguridad
                Try
                    datTabla = modDataView.ToTable
                    cyrReporte90.SetDataSource(datTabla)
                    cyrReporte90.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    ' Besides the company name, the security report receives modFechas as its
                    ' RangoFechas parameter.
                    cyrReporte90.SetParameterValue("RangoFechas", modFechas)
                    Me.CrystalReportViewer1.ReportSource = cyrReporte90
                    Me.CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + CStr(Err.Number) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            Case 91                      'Usuarios
                Try
                    datTabla = modDataView.ToTable
                    cyrReporte91.SetDataSource(datTabla)
                    cyrReporte91.SetParameterValue("NombreEmpresa", modNombreEmpresa)
                    Me.CrystalReportViewer1.ReportSource = cyrReporte91
                    Me.CrystalReportViewer1.Zoom(1)
                Catch Ex As Exception
                    MessageBox.Show("Error al exhibir reporte:" + CStr(Err.Number) + " " + Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

        End Select
        ' The cursor is reset whether a branch matched, failed or was skipped, since every branch
        ' catches its own exceptions.
        Cursor.Current = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds datTabla from davCdx. Clone copies only the schema, then each row visible through the
    ''' view is imported in the view's order, so rows filtered out of the view are left behind.
    ''' </summary>
    Private Sub Convierte_DataView_en_Tabla()
        datTabla = davCdx.Table.Clone
        For intI = 0 To davCdx.Count - 1
            ' ImportRow copies the row's values and row state into datTabla, while the source row
            ' stays in its original table.
            datTabla.ImportRow(davCdx.Item(intI).Row)
        Next
    End Sub

    Private Sub ConfiguraReporte()
        ' Se utiliza esta funcion para ocultar la barra de herramientas y los 
        ' controles laterales del reporte de Crystal Reports.
        Dim TabC As New TabControl
        Dim Control As Object
        ' Each child of the viewer is matched by its upper-cased type name, so the match ignores
        ' letter case. This ties the method to the viewer's internal control layout.
        For Each Control In Me.CrystalReportViewer1.Controls
            Select Case UCase(Control.GetType.Name)
                Case "PAGEVIEW"
                    Dim PageView As CrystalDecisions.Windows.Forms.PageView = Control
                    ' The first child of the page view is taken to be the tab strip that holds the
                    ' report pages. If no page view is found, TabC stays the new unattached
                    ' TabControl and the settings below change nothing on screen.
                    TabC = PageView.Controls.Item(0)
                Case "STATUSBAR"
                    CType(Control, StatusBar).Visible = False
            End Select
        Next
        ' A one-pixel item height with fixed sizing and button appearance shrinks the tab headers
        ' until they are effectively hidden, leaving only the page area.
        With TabC
            .ItemSize = New System.Drawing.Size(0, 1)
            .SizeMode = TabSizeMode.Fixed
            .Appearance = TabAppearance.Buttons
        End With
    End Sub

End Class
