''' <summary>
''' Acerca de: the program, its version and the licence holder.
''' </summary>
Public Class frmEys_AcercaDe

    Private Sub frmEys_AcercaDe_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The version shown is the executing assembly's own four-part version number.
        lblVersion.Text = "Versión " & System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString
        lblEmpresa.Text = modNombreEmpresa
        ' An unset licence key concatenates as empty, showing just "Licencia ".
        lblLicencia.Text = "Licencia " & modClaveLicencia
        Me.CenterToScreen()
        Dim claLogoSierra As New claseLogoSierra
        claLogoSierra.clase_ExhibeLogo()
        Try
            ' Uses the larger logo, clase_picLogo2m, where the other forms show the small one.
            PicLogo.Image = claLogoSierra.clase_picLogo2m
        Catch ex As Exception
        End Try
        Try
            Me.Icon = claLogoSierra.clase_icon
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAceptar.Click
        Me.Close()
    End Sub
End Class
