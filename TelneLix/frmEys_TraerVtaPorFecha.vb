Imports System.Net

''' <summary>
''' Brings the file that the location shown in Parámetros publishes for a chosen date from its URL
''' (modUrl) and remote folder (modPathVenta2) into the local folder modPathVenta, and says
''' what it brought or why not. The program names no such file: the file of a date is taken to be
''' yyyyMMdd.zip (e.g. 20240115.zip).
''' </summary>
Public Class frmEys_TraerVtaPorFecha

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Dim strArchivo As String
    Dim strUrl As String
    Dim strDestino As String

    Private Sub frmEys_TraerVtaPorFecha_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dtpFecha.Value = Today
        lblOrigen.Text = modUrl & modPathVenta2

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
        dtpFecha.Focus()
    End Sub

    Private Sub btnTraer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTraer.Click
        Cursor.Current = Cursors.WaitCursor
        Proceso_traer()
        Cursor.Current = Cursors.Default
    End Sub

    Private Sub Proceso_traer()
        strArchivo = Format(dtpFecha.Value, "yyyyMMdd") & ".zip"
        If Trim(modUrl) = "" Then
            MessageBox.Show("La localización no tiene URL.", "Proceso cancelado...", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        strUrl = modUrl.Trim.TrimEnd("/"c) & modPathVenta2 & "/" & strArchivo
        strDestino = IO.Path.Combine(modPathVenta, strArchivo)
        Try
            IO.Directory.CreateDirectory(modPathVenta)
            Using wclVta As New WebClient
                wclVta.DownloadFile(strUrl, strDestino)
            End Using
            MessageBox.Show("Se transfirió " & strUrl & Chr(13) & "a " & strDestino, "Transferir ventas", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch exc As Exception
            MessageBox.Show("No se transfirió " & strUrl & Chr(13) & exc.Message, "Proceso cancelado...", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
