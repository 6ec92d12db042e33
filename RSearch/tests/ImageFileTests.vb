''' <summary>
''' Covers loading and saving images through btnLoadImage and btnSaveImage. An 8-bit gray BMP loads
''' at its size and shows its pixels, while a 24-bit one is refused with a message and leaves a
''' blank 512 x 480 gray image. Saving writes the same pixels back, and a file that is not a BMP
''' reports error code 2.
''' </summary>
Public Class ImageFileTests
    Private Shared Function Gradient(x As Integer, y As Integer) As Byte
        ' A repeating ramp, so neighbouring pixels differ: (50, 40) gives 140 and (32, 20) gives
        ' 84; Mod 256 keeps it within a byte.
        Return CByte((x * 2 + y) Mod 256)
    End Function

    ''' <summary>What the display shows at an image point, read from its painted surface.</summary>
    Private Shared Function Shown(main As frmMain, x As Integer, y As Integer) As Color
        ' The test takes display pixel (x, y) as image pixel (x, y), so it expects the image to be
        ' shown unscaled from the display's top-left corner.
        Using b As New Bitmap(main.AxFvxDisplayEx1.Width, main.AxFvxDisplayEx1.Height)
            main.AxFvxDisplayEx1.DrawToBitmap(b, New Rectangle(Point.Empty, b.Size))
            Return b.GetPixel(x, y)
        End Using
    End Function

    <Fact>
    Public Sub AGrayBmpLoadsAndShows()
        Dim bmp = WriteBmp("gray.bmp", 120, 90, 8, AddressOf Gradient)
        Using ui As New Ui(Ui.Agree, Ui.NoCamera)
            Dim main = ui.Start()
            ui.Answer(Ui.ChooseFile(main.OpenFileDialog1, bmp))
            main.btnLoadImage.PerformClick()
            Assert.Equal({120, 90, 8}, {main.AxFvxImage1.ImageWidth, main.AxFvxImage1.ImageHeight, main.AxFvxImage1.BitPerPixel})
            ' A gray level g must appear as the colour (g, g, g); comparing ToArgb also checks
            ' alpha.
            Assert.Equal(Color.FromArgb(Gradient(50, 40), Gradient(50, 40), Gradient(50, 40)).ToArgb(), Shown(main, 50, 40).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub AColourBmpGivesItsMessageAndABlankGrayImage()
        Dim bmp = WriteBmp("colour.bmp", 64, 48, 24, AddressOf Gradient)
        Using ui As New Ui(Ui.Agree, Ui.NoCamera)
            Dim main = ui.Start()
            ui.Answer(Ui.ChooseFile(main.OpenFileDialog1, bmp), Ui.Ok)
            main.btnLoadImage.PerformClick()
            Assert.Equal("8bitグレイの画像ではありません", ui.Messages.Single())
            ' After the refusal the image is 512 x 480 gray, not the 64 x 48 file.
            Assert.Equal({512, 480, 8}, {main.AxFvxImage1.ImageWidth, main.AxFvxImage1.ImageHeight, main.AxFvxImage1.BitPerPixel})
            Assert.Equal(FVXCOMIMAGELib.FVXIMAGE_IMAGE_TYPE.FVXIMAGE_IM_GRAY, main.AxFvxImage1.ImageType)
        End Using
    End Sub

    <Fact>
    Public Sub ASavedImageLoadsBackWithTheSamePixels()
        Dim bmp = WriteBmp("tosave.bmp", 33, 21, 8, AddressOf Gradient)
        Dim saved = TempPath("saved.bmp")
        ' The old file is removed so that a leftover from an earlier run cannot pass the check.
        File.Delete(saved)
        Using ui As New Ui(Ui.Agree, Ui.NoCamera)
            Dim main = ui.Start()
            ui.Answer(Ui.ChooseFile(main.OpenFileDialog1, bmp))
            main.btnLoadImage.PerformClick()
            ui.Answer(Ui.ChooseFile(main.SaveFileDialog1, saved))
            main.btnSaveImage.PerformClick()
        End Using
        ' Corners and an inner point of the 33 x 21 image; with width 33 each BMP row is padded to
        ' 36 bytes, so the right-edge points catch stride errors.
        For Each p In {New Point(0, 0), New Point(32, 0), New Point(7, 20), New Point(32, 20)}
            Assert.Equal(Gradient(p.X, p.Y), GrayAt(saved, p.X, p.Y))
        Next
    End Sub

    <Fact>
    Public Sub AFileThatIsNotABmpGivesTheLoadFailureWithItsCode()
        Dim notBmp = TempPath("text.bmp")
        File.WriteAllText(notBmp, "not an image")
        Using ui As New Ui(Ui.Agree, Ui.NoCamera)
            Dim main = ui.Start()
            ui.Answer(Ui.ChooseFile(main.OpenFileDialog1, notBmp), Ui.Ok)
            main.btnLoadImage.PerformClick()
            Assert.Equal("読込みに失敗しました。(ErrCode=2)", ui.Messages.Single())
            ' The failed load must leave the 512-wide image in place.
            Assert.Equal(512, main.AxFvxImage1.ImageWidth)
        End Using
    End Sub
End Class
