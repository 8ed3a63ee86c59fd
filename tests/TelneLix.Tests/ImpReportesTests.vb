Imports CrystalDecisions.Windows.Forms

''' <summary>
''' frmEys_ImpReportes shows the rows of modDataView through the layout that modRep chooses.
''' </summary>
Public Class ImpReportesTests

    <Fact>
    Public Sub Shows_the_rows_and_the_company_of_the_chosen_report()
        ' A two-row table becomes modDataView, and modRep 2 picks the layout.
        Dim datPue As New DataTable
        datPue.Columns.Add("NomPue_Cve")
        datPue.Columns.Add("NomPue_Des")
        datPue.Rows.Add("001", "Cajera")
        datPue.Rows.Add("002", "Gerente")
        modDataView = datPue.DefaultView
        modNombreEmpresa = "Abarrotes del Norte"
        modRep = 2
        Using frm As New frmEys_ImpReportes
            frm.Show()
            Dim controles As IEnumerable(Of Control) = Todos(frm.CrystalReportViewer1)
            Dim grd As DataGridView = controles.OfType(Of DataGridView).Single()
            Assert.Equal(2, grd.Rows.Count)
            ' Row 1, cell 1 is the second row's description.
            Assert.Equal("Gerente", grd.Rows(1).Cells(1).Value)
            ' Report parameters show in the list box as "Name: value".
            Assert.Contains("NombreEmpresa: Abarrotes del Norte", controles.OfType(Of ListBox).Single().Items.Cast(Of String))
        End Using
    End Sub

    Private Function Todos(ByVal ctl As Control) As IEnumerable(Of Control)
        ' Depth-first over all levels, each child before its descendants.
        Return ctl.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(Todos(c)))
    End Function

End Class
