Imports System.Data.SqlClient

''' <summary>
''' What the report screens of the Reportes and Mantenimiento menus share: the date range, the
''' grid with the rows listed, and Imprimir, which hands those rows (modDataView) to
''' frmEys_ImpReportes with the layout intRep (modRep). Each screen is its own class built on this
''' one, as the menu creates them.
''' </summary>
Public Class frmEys_ConsultaReporte

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Protected davDatos As DataView = New DataView
    Protected intRep As Integer 'Reporte de frmEys_ImpReportes (modRep)
    Protected strCatalogo As String = "" 'Consulta de un catálogo: se lista al abrir la pantalla

    Private Sub frmEys_ConsultaReporte_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dtpFecIni.Value = Today
        dtpFecFin.Value = Today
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
        If strCatalogo <> "" Then
            fraFechas.Visible = False
            Consultar()
        End If
    End Sub

    Private Sub ConsultarToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConsultarToolStripButton.Click
        Cursor.Current = Cursors.WaitCursor
        Consultar()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub ImprimirToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImprimirToolStripButton.Click
        modDataView = davDatos
        modRep = intRep
        Dim frmImpReportes As New frmEys_ImpReportes
        frmImpReportes.ShowDialog()
        frmImpReportes.Dispose()
    End Sub

    ''' <summary>Lists the catalog; the other screens list what their choice asks for.</summary>
    Protected Overridable Sub Consultar()
        Exhibe_datos(Llenar(modstrcnnBDNom, strCatalogo))
    End Sub

    Protected Sub Exhibe_datos(ByVal datDatos As DataTable)
        davDatos = datDatos.DefaultView
        grdDatos.DataSource = davDatos
        ImprimirToolStripButton.Enabled = davDatos.Count > 0
    End Sub

    ''' <summary>The rows of strSql, whose values @p0, @p1... are valores.</summary>
    Protected Function Llenar(ByVal strCnn As String, ByVal strSql As String, ByVal ParamArray valores() As Object) As DataTable
        Dim cnnDatos As SqlConnection = New SqlConnection(strCnn)
        Dim dapDatos As SqlDataAdapter = New SqlDataAdapter(strSql, cnnDatos)
        Dim datDatos As DataTable = New DataTable
        Try
            For intI As Integer = 0 To valores.Length - 1
                dapDatos.SelectCommand.Parameters.AddWithValue("@p" & intI, valores(intI))
            Next
            dapDatos.Fill(datDatos)
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapDatos.Dispose()
            cnnDatos.Close()
            cnnDatos.Dispose()
        End Try
        Return datDatos
    End Function

    ''' <summary>
    ''' Entries and exits of vwEys (strCondicion: WHERE and ORDER BY) with the employee's name in aNom
    ''' and the hours worked of aHtr (HHmm) in aHor, aMin and aHrs (decimal hours).
    ''' </summary>
    Protected Function Leer_Cardex(ByVal strCondicion As String, ByVal ParamArray valores() As Object) As DataTable
        Dim datCdx As DataTable = Llenar(modstrcnnBDNom, "SELECT vwEys.*, NomEmp_Nom, NomEmp_Pat, NomEmp_Mat " & _
                                         "FROM vwEys LEFT OUTER JOIN NomEmp ON vwEys.aNum = NomEmp.NomEmp_Cve " & strCondicion, valores)
        For Each drCdx As DataRow In datCdx.Rows
            drCdx("aNom") = Nombre(drCdx("NomEmp_Nom") & "", drCdx("NomEmp_Pat") & "", drCdx("NomEmp_Mat") & "")
            Try
                drCdx("aHor") = CInt(Mid(drCdx("aHtr"), 1, 2))
                drCdx("aMin") = CInt(Mid(drCdx("aHtr"), 3, 2))
            Catch exc As Exception 'Entrada sin salida ("XXXXX")
                drCdx("aHor") = 0
                drCdx("aMin") = 0
            End Try
            drCdx("aHrs") = drCdx("aHor") + drCdx("aMin") / 60
        Next
        If datCdx.Columns.Contains("NomEmp_Nom") Then
            datCdx.Columns.Remove("NomEmp_Nom")
            datCdx.Columns.Remove("NomEmp_Pat")
            datCdx.Columns.Remove("NomEmp_Mat")
        End If
        Return datCdx
    End Function

    ''' <summary>The employee's name, surnames first when the first flag of modVecEys is "1".</summary>
    Protected Function Nombre(ByVal strNom As String, ByVal strPat As String, ByVal strMat As String) As String
        If Mid(modVecEys, 1, 1) = "1" Then
            Return (strPat.Trim & " " & strMat.Trim & " " & strNom.Trim).Trim
        End If
        Return (strNom.Trim & " " & strPat.Trim & " " & strMat.Trim).Trim
    End Function

    ''' <summary>The range as the SQL compares it: from the first day up to the day after the last.</summary>
    Protected Function strFecIni() As String
        Return Format(dtpFecIni.Value, "yyyyMMdd")
    End Function

    Protected Function strFecFin() As String
        Return Format(dtpFecFin.Value.AddDays(1), "yyyyMMdd")
    End Function

    Protected Function strRango() As String
        Return "del " & Format(dtpFecIni.Value, "dd/MM/yyyy") & " al " & Format(dtpFecFin.Value, "dd/MM/yyyy")
    End Function

End Class
