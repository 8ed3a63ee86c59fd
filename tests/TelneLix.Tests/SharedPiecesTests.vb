''' <summary>
''' The program's shared pieces that run without the database: window size and logos.
''' </summary>
Public Class SharedPiecesTests

    <Fact>
    Public Sub ResizeForm_gives_the_form_the_program_size()
        Using frm As New Form
            Dim claResize As New claseResizeForm
            claResize.ResizeForm(frm, mWidht, mHeight)
            Assert.Equal(New Size(mWidht, mHeight), frm.Size)
        End Using
    End Sub

    <Fact>
    Public Sub Logos_are_Nothing_when_the_image_files_are_absent()
        modPathImag = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        modLogoChico = Path.Combine(modPathImag, "Sierra1x.png")
        modLogoGrande = Path.Combine(modPathImag, "Sierra1.png")
        modLogoSierra = Path.Combine(modPathImag, "Sierra4.jpg")
        Dim claLogo As New claseLogoSierra
        claLogo.clase_ExhibeLogo()
        Dim claExhibe As New claseExhibeLogo
        claExhibe.clase_ExhibeLogo()
        Assert.Null(claLogo.clase_picLogo1c)
        Assert.Null(claLogo.clase_icon)
        Assert.Null(claExhibe.clase_imgLogo)
    End Sub

    <Fact>
    Public Sub Logos_load_from_the_image_paths()
        modPathImag = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(modPathImag)
        modLogoChico = Path.Combine(modPathImag, "Sierra1x.png")
        Using bmp As New Bitmap(8, 8)
            bmp.Save(modLogoChico, Imaging.ImageFormat.Png)
        End Using
        Dim claLogo As New claseLogoSierra
        claLogo.clase_ExhibeLogo()
        Assert.Equal(8, claLogo.clase_picLogo1c.Width)
        Assert.NotNull(claLogo.clase_icon)
    End Sub

End Class
