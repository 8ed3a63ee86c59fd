''' <summary>
''' The program's shared pieces that run without the database: window scale and logos.
''' </summary>
Public Class SharedPiecesTests

    <Fact>
    Public Sub ResizeForm_scales_the_form_from_the_screen_it_was_designed_for()
        ' The test passes half the working area as the design size, so the scale factor is 2 in
        ' each direction.
        Dim rctArea As Rectangle = Screen.PrimaryScreen.WorkingArea
        Using frm As New Form With {.ClientSize = New Size(300, 150)}
            Dim btn As New Button With {.Bounds = New Rectangle(10, 20, 80, 30)}
            frm.Controls.Add(btn)
            Dim claResize As New claseResizeForm
            claResize.ResizeForm(frm, rctArea.Width \ 2, rctArea.Height \ 2)
            ' 300x150 doubles to 600x300, and the button at (10,20) sized 80x30 becomes (20,40)
            ' sized 160x60.
            Assert.Equal(New Size(600, 300), frm.ClientSize)
            Assert.Equal(New Rectangle(20, 40, 160, 60), btn.Bounds)
        End Using
        ' A form at three quarters of the working area would double past it: it stops within it.
        Using frm As New Form With {.Size = New Size(rctArea.Width * 3 \ 4, rctArea.Height * 3 \ 4)}
            Dim claResize As New claseResizeForm
            claResize.ResizeForm(frm, rctArea.Width \ 2, rctArea.Height \ 2)
            ' Doubling three quarters would give 1.5 times the area. The test expects the width
            ' and height to end between 90% and 100% of the working area.
            Assert.InRange(frm.Width, rctArea.Width * 9 \ 10, rctArea.Width)
            Assert.InRange(frm.Height, rctArea.Height * 9 \ 10, rctArea.Height)
        End Using
    End Sub

    <Fact>
    Public Sub Logos_are_Nothing_when_the_image_files_are_absent()
        ' A fresh GUID-named folder that is never created, so none of the three image paths
        ' exists.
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
        ' Only the small logo is written, as an 8x8 PNG. The test expects both the picture and the
        ' icon to come from that one file.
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
