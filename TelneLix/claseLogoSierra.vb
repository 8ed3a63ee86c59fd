''' <summary>
''' Logo and icon of the program, read from the image paths of Module1 (modLogoChico,
''' modLogoGrande). A file that is absent leaves its property as Nothing.
''' </summary>
Public Class claseLogoSierra

    Public clase_picLogo1c As Image
    Public clase_picLogo2m As Image
    Public clase_icon As Icon

    Public Sub clase_ExhibeLogo()
        clase_picLogo1c = Carga_Imagen(modLogoChico)
        clase_picLogo2m = Carga_Imagen(modLogoGrande)
        If clase_picLogo1c IsNot Nothing Then
            clase_icon = Icon.FromHandle(New Bitmap(clase_picLogo1c, 32, 32).GetHicon())
        End If
    End Sub

    Friend Shared Function Carga_Imagen(ByVal strPath As String) As Image
        If strPath = "" OrElse Not IO.File.Exists(strPath) Then Return Nothing
        Return Image.FromFile(strPath)
    End Function

End Class
