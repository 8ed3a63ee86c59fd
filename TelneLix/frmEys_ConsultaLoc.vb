Imports System.Data.SqlClient

''' <summary>
''' Picks a location from vwLoc and sets modClaveLoc, modNombreLoc and modUrl from the chosen row
''' (ordinals 0, 1 and 2). Closed with nothing picked, modClaveLoc stays empty: its callers (the
''' menu's Consultar localizaciones and frmEys_ManParametros) save a location only when it is not.
''' </summary>
Public Class frmEys_ConsultaLoc

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private cnnBDNomLoc As SqlClient.SqlConnection = New SqlClient.SqlConnection
    Private dapLoc As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
    Private dasLoc As DataSet = New DataSet
    Private davLoc As DataView = New DataView 'DataView de las localizaciones del grid

    Private Sub frmEys_ConsultaLoc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Sin selección no hay localización
        modClaveLoc = ""
        modNombreLoc = ""
        modUrl = ""
        Consultar_Locs()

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

    Private Sub Consultar_Locs()
        Try
            cnnBDNomLoc.ConnectionString = modstrcnnBDNom
            dapLoc.SelectCommand = New SqlClient.SqlCommand("SELECT * FROM vwLoc ORDER BY NomLoc_Cve", cnnBDNomLoc)
            dasLoc = New DataSet
            dapLoc.Fill(dasLoc, "vwLoc")
            davLoc = dasLoc.Tables("vwLoc").DefaultView
            grdLoc.DataSource = davLoc
        Catch exc As Exception
            MessageBox.Show(exc.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapLoc.Dispose()
            cnnBDNomLoc.Close()
        End Try
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click, grdLoc.DoubleClick
        'Asigna la localización del renglón seleccionado
        If davLoc.Count > 0 And grdLoc.CurrentRowIndex >= 0 Then
            modClaveLoc = davLoc(grdLoc.CurrentRowIndex)(0).ToString.Trim
            modNombreLoc = davLoc(grdLoc.CurrentRowIndex)(1).ToString.Trim
            modUrl = davLoc(grdLoc.CurrentRowIndex)(2).ToString.Trim
        End If
        Me.Close()
    End Sub
End Class
