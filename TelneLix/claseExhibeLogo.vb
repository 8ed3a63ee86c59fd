''' <summary>
''' Logo of the registration forms, read from Module1.modLogoSierra; Nothing where the file is
''' absent.
''' </summary>
Public Class claseExhibeLogo

    Public clase_imgLogo As Image

    Public Sub clase_ExhibeLogo()
        clase_imgLogo = claseLogoSierra.Carga_Imagen(modLogoSierra)
    End Sub

End Class
