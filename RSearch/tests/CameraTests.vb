''' <summary>
''' Checks what start-up does with the camera configuration file: an existing file, even an empty
''' one, must enable btnGrab at 640 x 480 and grab with no message, while a missing one must give
''' the capture board error, disable btnGrab and keep the display for image files.
''' </summary>
Public Class CameraTests
    <Fact>
    Public Sub AnExistingConfFileOpensTheDeviceAndGrabs()
        Dim conf = TempPath("camera.ini")
        File.WriteAllText(conf, "")
        Using ui As New Ui(Ui.Agree, Ui.ConfFile(conf))
            Dim main = ui.Start()
            Assert.True(main.btnGrab.Enabled)
            Assert.Equal(640, main.AxFvxImage1.ImageWidth)
            Assert.Equal(480, main.AxFvxImage1.ImageHeight)
            main.btnGrab.PerformClick()
            Assert.Empty(ui.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub AMissingConfFileLeavesImageFilesOnly()
        Using ui As New Ui(Ui.Agree, Ui.ConfFile(TempPath("missing.ini")), Ui.Ok)
            Dim main = ui.Start()
            Assert.StartsWith("キャプチャボードのオープンに失敗しました｡ ErrCode = 1", ui.Messages.Single())
            Assert.False(main.btnGrab.Enabled)
            Assert.True(main.AxFvxDisplayEx1.Visible)
        End Using
    End Sub
End Class
