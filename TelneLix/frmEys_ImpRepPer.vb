Imports System.Data.SqlClient

''' <summary>
''' Reportes > Catálogos > Reporte personalizado: prints the employees with the columns of the
''' custom report chosen (NomRep) through frmEys_ImpReportes, case 9 (Empleados&lt;n&gt;.rpt).
''' </summary>
Public Class frmEys_ImpRepPer

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The connection string is set only in Consultar_Reps. Proceso_imprimir reuses this
    ''' connection, so it depends on the load having run first.
    ''' </summary>
    Private cnnBDNom As SqlClient.SqlConnection = New SqlClient.SqlConnection
    Private dapRep As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
    Private datRep As DataTable = New DataTable
    Private dapEmp As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
    ''' <summary>
    ''' A new table is made on each print, so every report reads NomEmp as it is at that moment.
    ''' </summary>
    Private datEmp As DataTable = New DataTable 'DataTable para impresión reporte Crystal

    ''' <summary>
    ''' drvRep, strVecCol and intI are working fields of Proceso_imprimir. Their values are replaced
    ''' on every print.
    ''' </summary>
    Dim drvRep As DataRowView
    Dim strVecCol As String
    Dim intI As Integer

    Private Sub frmEys_ImpRepPer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Consultar_Reps()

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

    Private Sub Consultar_Reps()
        'Reportes personalizados: número y título
        Try
            cnnBDNom.ConnectionString = modstrcnnBDNom
            dapRep.SelectCommand = New SqlClient.SqlCommand("SELECT * FROM NomRep ORDER BY NomRep_Cve", cnnBDNom)
            dapRep.Fill(datRep)
            ' This is a DataTable expression column: the key, two spaces, then the title. For
            ' example, key 3 and title "Altas" show "3  Altas".
            datRep.Columns.Add("NomRep_Des", GetType(String), "NomRep_Cve + '  ' + NomRep_Tit")
            cmbRep.DisplayMember = "NomRep_Des"
            ' DisplayMember is set before DataSource, so the combo shows the combined text as soon
            ' as it is bound.
            cmbRep.DataSource = datRep
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapRep.Dispose()
        End Try
    End Sub

    Private Sub Proceso_imprimir()
        ' SelectedIndex is -1 when nothing is chosen, which also covers an empty NomRep.
        If cmbRep.SelectedIndex < 0 Then
            Beep()
            ErrorProv.SetError(cmbRep, "Seleccione un reporte")
            Exit Sub
        End If
        ErrorProv.SetError(cmbRep, "")
        drvRep = cmbRep.SelectedItem

        'Empleados con las columnas de NomEmp que indica el vector del reporte
        Try
            dapEmp.SelectCommand = New SqlClient.SqlCommand("SELECT * FROM NomEmp ORDER BY NomEmp_Cve", cnnBDNom)
            datEmp = New DataTable
            dapEmp.Fill(datEmp)
            ' NomRep_VecCol is read as a mask over the columns of NomEmp in the order SELECT *
            ' returns them. Character n+1 decides column n.
            strVecCol = drvRep("NomRep_VecCol").ToString
            Dim lstCol As New List(Of String)
            For intI = 0 To datEmp.Columns.Count - 1
                ' For example, the vector "1011" over columns Cve, Nom, Pat, Mat keeps Cve, Pat
                ' and Mat. Mid returns "" past the end of the vector, so a short vector drops the
                ' trailing columns.
                If Mid(strVecCol, intI + 1, 1) = "1" Then lstCol.Add(datEmp.Columns(intI).ColumnName)
            Next
            ' ToTable copies only the chosen columns, in NomEmp order, into a new table. Its
            ' DefaultView is what frmEys_ImpReportes receives.
            modDataView = datEmp.DefaultView.ToTable(False, lstCol.ToArray).DefaultView
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' When the employees cannot be read, the report form is never opened.
            Exit Sub
        Finally
            dapEmp.Dispose()
        End Try

        ' These three values are read by frmEys_ImpReportes. Case 9 uses the report key to choose
        ' the custom layout.
        modRepPer = drvRep("NomRep_Cve").ToString.Trim
        modNomRepPer = drvRep("NomRep_Tit").ToString.Trim
        modRep = 9
        Dim frmImpReportes As New frmEys_ImpReportes
        frmImpReportes.ShowDialog()
        frmImpReportes.Dispose()
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Try
            ' Any exception that leaves Proceso_imprimir is ignored, and the cursor is reset below
            ' in every case.
            Proceso_imprimir()
        Catch exc As Exception
        End Try
        Cursor.Current = Cursors.Default
    End Sub
End Class
