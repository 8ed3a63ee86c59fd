''' <summary>
''' Cerrar sesión: the menu asks, as it closes, whether to close the user's session. Sí sets
''' mCerSes = 1 (the menu then deletes User.dat); No leaves it at 0.
''' </summary>
Public Class frmEys_CerrarSesion

    Private Sub frmEys_CerrarSesion_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        mCerSes = 0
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

    Private Sub btnSi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSi.Click
        mCerSes = 1
        Me.Close()
    End Sub

    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click
        mCerSes = 0
        Me.Close()
    End Sub
End Class
