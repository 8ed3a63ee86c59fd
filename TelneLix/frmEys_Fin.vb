''' <summary>
''' End-of-program notice the menu shows after the year-end (mCieAnu = 1), before the menu closes.
''' </summary>
Public Class frmEys_Fin

    Private Sub frmEys_Fin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The two Chr(13) characters leave a blank line in the label between the two sentences.
        lblMensaje.Text = "Cierre anual terminado." & Chr(13) & Chr(13) & _
            "El programa se cerrará. Vuelva a entrar para operar el año nuevo."
        Me.CenterToScreen()
        Dim claLogoSierra As New claseLogoSierra
        claLogoSierra.clase_ExhibeLogo()
        ' If the logo or the icon cannot be loaded, the error is ignored and the notice still
        ' opens with the designer's defaults.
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
        Me.Close()
    End Sub
End Class
