Imports System.Data.SqlClient

''' <summary>
''' Reportes > Catálogos > Empleados: lists the employees with their position, department and
''' group; in report mode (modStaRep = 1) prints them through frmEys_ImpReportes, case 4.
''' </summary>
Public Class frmEys_ConsultarEmps

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The connection string is set in Consultar_Emps. The adapter opens the connection for Fill
    ''' and closes it again, so this form never opens it directly.
    ''' </summary>
    Private cnnBDNom As SqlClient.SqlConnection = New SqlClient.SqlConnection
    Private dapEmp As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
    Private dasEmp As DataSet = New DataSet
    Private strEmp As String
    ''' <summary>
    ''' Consultar_Emps points this view at the filled table. The grid shows it, and the print button
    ''' passes the same view to frmEys_ImpReportes.
    ''' </summary>
    Private davEmp As DataView = New DataView 'DataView para el grid y la impresión reporte Crystal

    Private Sub frmEys_ConsultarEmps_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Sólo en modo reporte se imprime
        ImprimirToolStripButton.Visible = (modStaRep = 1)
        ' The grid is filled before the resize and centering below, so a failed query shows its
        ' message before the form is laid out.
        Consultar_Emps()

        Dim claResizeForm As claseResizeForm = New claseResizeForm
        claResizeForm.ResizeForm(Me, mWidht, mHeight)
        Me.CenterToScreen()

        Dim claLogoSierra As claseLogoSierra = New claseLogoSierra
        claLogoSierra.clase_ExhibeLogo()
        Try
            Me.PicLogo.Image = claLogoSierra.clase_picLogo1c
        Catch exc As Exception
        End Try
        Try
            Me.Icon = claLogoSierra.clase_icon
        Catch exc As Exception
        End Try
    End Sub

    Private Sub Consultar_Emps()
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            ' The LEFT OUTER JOINs keep every employee, even one whose position, department or
            ' group code has no match in its catalog. In that case the description column comes
            ' back as DBNull.
            strEmp = "SELECT NomEmp_Cve, NomEmp_Nom, NomEmp_Pat, NomEmp_Mat, NomEmp_Pue, NomPue_Des, " & _
                            "NomEmp_Dep, NomDep_Des, NomEmp_Gpo, NomGpo_Des " & _
                     "FROM NomEmp LEFT OUTER JOIN NomPue ON NomEmp_Pue = NomPue_Cve " & _
                            "LEFT OUTER JOIN NomDep ON NomEmp_Dep = NomDep_Cve " & _
                            "LEFT OUTER JOIN NomGpo ON NomEmp_Gpo = NomGpo_Cve " & _
                     "ORDER BY NomEmp_Cve"
            dapEmp.SelectCommand = New SqlClient.SqlCommand(strEmp, cnnBDNom)
            ' A new DataSet is made on every call. Filling the old one again would add rows to its
            ' existing "grdEmp" table.
            dasEmp = New DataSet()
            dapEmp.Fill(dasEmp, "grdEmp")
            davEmp = dasEmp.Tables("grdEmp").DefaultView()
            grdEmp.DataSource = davEmp
        Catch exc As Exception
            ' A failed query is only reported. The grid keeps whatever data source it had before.
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapEmp.Dispose()
        End Try
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        ' modDataView and modRep are the values frmEys_ImpReportes reads. Report 4 prints the rows
        ' this view currently holds.
        modDataView = davEmp
        modRep = 4
        Dim frmImpReportes As New frmEys_ImpReportes
        ' ShowDialog blocks until the report window closes, so the Dispose after it runs only once
        ' printing is finished.
        frmImpReportes.ShowDialog()
        frmImpReportes.Dispose()
        Cursor.Current = Cursors.Default
    End Sub
End Class
