Imports System.Data.SqlClient
''' <summary>
''' Año de operación: lists this licence's payroll databases (BDNom_licence_year) and sets the
''' chosen year as modAno with its database name and connection string. Closed without a choice,
''' the year in operation stays.
''' </summary>
Public Class frmEys_AnoOperacion
    Dim strcnnMaster As String
    Dim strPrefijo As String

    Private Sub frmEys_AnoOperacion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        strcnnMaster = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=master;POOLING=FALSE"
        strPrefijo = "BDNom_" & modClaveLicencia & "_"
        frmEys_BorrarAnosAnteriores.Consultar_Anos(lstAnos, strcnnMaster, strPrefijo)
        lstAnos.SelectedItem = modAno
        Me.CenterToScreen()
        Dim claLogoSierra As New claseLogoSierra
        claLogoSierra.clase_ExhibeLogo()
        Try
            PicLogo.Image = claLogoSierra.clase_picLogo1c
        Catch ex As Exception
        End Try
        Try
            Me.Icon = claLogoSierra.clase_icon
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        If lstAnos.SelectedIndex < 0 Then
            Beep()
            ErrorProv.SetError(lstAnos, "Seleccione un año")
            Exit Sub
        End If
        ErrorProv.SetError(lstAnos, "")
        modAno = lstAnos.SelectedItem.ToString
        modstrBDNom = strPrefijo & modAno
        modstrcnnBDNom = "Data Source=" & modSvrSql & ";User ID=sa;Password=" & modPswSql & ";Initial Catalog=" & modstrBDNom & ";POOLING=FALSE"
        Me.Close()
    End Sub
End Class
