''' <summary>
''' The Cardex of entries and exits (vwEys, with the employees' names). modRep, set by the menu
''' before the screen opens, chooses what is listed: 11 a date range, 12 one employee, 13 one day.
''' Printed with the layout of modRep and modTit as its title.
''' </summary>
Public Class frmEys_ConsultarCdx
    Inherits frmEys_ConsultaReporte

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmEys_ConsultarCdx_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        intRep = modRep
        fraEmp.Visible = (intRep = 12)
        fraFechas.Visible = (intRep <> 12)
        lblFecFin.Visible = (intRep = 11)
        dtpFecFin.Visible = (intRep = 11)
        If intRep = 13 Then
            lblFecIni.Text = "Día"
        End If
    End Sub

    Private Sub txtEmp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmp.KeyDown
        If e.KeyCode = Keys.Enter And Len(txtEmp.Text) > 0 Then
            txtEmp.Text = StrDup(5 - Len(txtEmp.Text), "0") & txtEmp.Text
            Consultar()
        End If
    End Sub

    Protected Overrides Sub Consultar()
        If intRep = 12 Then
            Dim datEmp As DataTable = Llenar(modstrcnnBDNom, "SELECT NomEmp_Nom, NomEmp_Pat, NomEmp_Mat FROM NomEmp WHERE NomEmp_Cve = @p0", txtEmp.Text.Trim)
            If datEmp.Rows.Count = 0 Then
                Beep()
                ErrorProv.SetError(txtEmp, "No existe el empleado")
                lblNomEmp.Text = ""
                Exhibe_datos(New DataTable)
                Exit Sub
            End If
            ErrorProv.SetError(txtEmp, "")
            lblNomEmp.Text = Nombre(datEmp.Rows(0)(0) & "", datEmp.Rows(0)(1) & "", datEmp.Rows(0)(2) & "")
            modTit = "Cardex del empleado " & txtEmp.Text.Trim & " " & lblNomEmp.Text
            Exhibe_datos(Leer_Cardex("WHERE aNum = @p0 ORDER BY aFen", txtEmp.Text.Trim))
        Else
            If intRep = 13 Then 'Un día: del día al mismo día
                dtpFecFin.Value = dtpFecIni.Value
                modTit = "Cardex del día " & Format(dtpFecIni.Value, "dd/MM/yyyy")
            Else
                modTit = "Cardex " & strRango()
            End If
            Exhibe_datos(Leer_Cardex("WHERE aFen >= @p0 AND aFen < @p1 ORDER BY aFen, aNum", strFecIni(), strFecFin()))
        End If
    End Sub

End Class
