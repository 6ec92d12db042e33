''' <summary>
''' Tests pattern registration on a 320 x 240 image of a bright two-bar figure: the search region
''' dialog, the base point, the mask painter, the pattern viewer, and saving and loading patterns.
''' Region answers the region dialog by dragging on its canvas, optionally clicking a base point and
''' then pressing a button. The results are read back from AxFvxPattern1 and AxFvxFormRotator1.
''' </summary>
Public Class PatternTests
    Private Shared Function Shape(x As Integer, y As Integer) As Byte
        ' Bright 200 on dark 50: a bar at x 120..140, y 105..195 and a bar joining its top at x
        ' 140..185, y 105..122, all inclusive, so the figure is not symmetric.
        Return If(x >= 120 AndAlso x <= 140 AndAlso y >= 105 AndAlso y <= 195 OrElse
                  x >= 140 AndAlso x <= 185 AndAlso y >= 105 AndAlso y <= 122, CByte(200), CByte(50))
    End Function

    ''' <summary>Answers the region dialog: a drag, then optionally a click, then OK or Cancel.</summary>
    Friend Shared Function Region(x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer,
                                  Optional point As Point? = Nothing, Optional button As String = "OK") As Action(Of Form)
        ' The drag may run in any direction; tests pass corners in reverse to check that they come
        ' back ordered.
        Return Sub(f)
                   ' The canvas is looked up by name; Single fails the test if the dialog has none
                   ' or several.
                   Dim canvas = f.Controls.Find("canvas", True).Single()
                   Ui.Drag(canvas, x1, y1, x2, y2)
                   If point.HasValue Then
                       Ui.Mouse(canvas, "OnMouseDown", point.Value.X, point.Value.Y)
                       Ui.Mouse(canvas, "OnMouseUp", point.Value.X, point.Value.Y)
                   End If
                   Ui.Click(button)(f)
               End Sub
    End Function

    ''' <summary>Starts the program with the shape image loaded.</summary>
    Friend Shared Function StartWithImage(ui As Ui) As frmMain
        Dim main = ui.Start()
        ' WriteBmp rewrites shape.bmp on each call, so every test starts from the same image.
        ui.Answer(Ui.ChooseFile(main.OpenFileDialog1, WriteBmp("shape.bmp", 320, 240, 8, AddressOf Shape)))
        main.btnLoadImage.PerformClick()
        Return main
    End Function

    Private Shared Function Area(main As frmMain) As Double()
        ' Returns xs, ys, xe, ye and then the base point as an offset from the area's top-left; an
        ' area from (110, 95) with the point (150, 150) gives (40, 55).
        Dim r As New FVDATASLib.FvRectangle
        Dim x, y As Double
        main.AxFvxPattern1.GetPatternArea(r)
        main.AxFvxPattern1.GetCenterMarkOffset(x, y)
        Return {r.xs, r.ys, r.xe, r.ye, x, y}
    End Function

    <Fact>
    Public Sub TheSearchRegionComesBackOrderedAndCancelKeepsIt()
        Using ui As New Ui(Ui.Agree, Ui.NoCamera)
            Dim main = StartWithImage(ui)
            ' Dragged from (300, 200) to (120, 60), the region must come back as (120, 60)-(300,
            ' 200).
            ui.Answer(Region(300, 200, 120, 60))
            main.btnExeRegion.PerformClick()
            ' A cancelled dialog must leave the earlier region, so the check below still sees the
            ' first drag.
            ui.Answer(Region(10, 10, 50, 50, button:="Cancel"))
            main.btnExeRegion.PerformClick()
            ' The rotator's region is read only after ApplyChanges.
            main.ApplyChanges()
            Dim r = main.AxFvxFormRotator1
            Assert.Equal({120, 60, 300, 200}, {r.InpArea_SX, r.InpArea_SY, r.InpArea_EX, r.InpArea_EY})
        End Using
    End Sub

    <Fact>
    Public Sub RegisteringTakesTheClickedPointOrTheCentreWithAMessage()
        Using ui As New Ui(Ui.Agree, Ui.NoCamera)
            Dim main = StartWithImage(ui)
            ' Corners are given reversed, with a click at (150, 150): the area is 110..210 x
            ' 95..205 and the offset is 150-110 = 40, 150-95 = 55.
            ui.Answer(Region(210, 205, 110, 95, New Point(150, 150)))
            main.btnSetPattern.PerformClick()
            Assert.Equal({110.0, 95, 210, 205, 40, 55}, Area(main))
            ' With no click, a message appears and the point falls on the centre: (210-111)/2 =
            ' 49.5 and (205-95)/2 = 55.
            ui.Answer(Region(111, 95, 210, 205), Ui.Ok)
            main.btnSetPattern.PerformClick()
            Assert.StartsWith("パターン基準点が指定されませんでした。", ui.Messages.Single())
            Assert.Equal({111.0, 95, 210, 205, 49.5, 55}, Area(main))
        End Using
    End Sub

    <Fact>
    Public Sub TheMaskKeepsPaintOnOkAndDropsItOnCancel()
        Using ui As New Ui(Ui.Agree, Ui.NoCamera)
            Dim main = StartWithImage(ui)
            ui.Answer(Region(110, 95, 210, 205, New Point(150, 150)))
            main.btnSetPattern.PerformClick()
            Dim pattern = DirectCast(main.AxFvxPattern1.GetOcx(), FVXCOMPATTERNLib.FvxPattern)
            ' The mask canvas is zoomed; the area is 101 pixels wide (110..210), so canvas width \
            ' 101 gives the zoom, and pattern points are multiplied by it.
            Dim paint = Function(button As String, mouse As MouseButtons) As Action(Of Form)
                            Return Sub(f)
                                       Dim canvas = f.Controls.Find("canvas", True).Single()
                                       Dim zoom = canvas.Width \ 101
                                       ' A stroke from pattern point (10, 20) to (30, 20); the
                                       ' asserts below show that the left button sets the mask and
                                       ' the right button clears it.
                                       Ui.Mouse(canvas, "OnMouseDown", 10 * zoom, 20 * zoom, mouse)
                                       Ui.Mouse(canvas, "OnMouseMove", 30 * zoom, 20 * zoom, mouse)
                                       Ui.Mouse(canvas, "OnMouseUp", 30 * zoom, 20 * zoom, mouse)
                                       Ui.Click(button)(f)
                                   End Sub
                        End Function
            ui.Answer(paint("OK", MouseButtons.Left))
            main.btnSetPatternMask.PerformClick()
            ' The mask is a flat array by row, index y*101 + x, so (10, 20) is 20*101+10 = 2030.
            Assert.True(pattern.Mask(20 * 101 + 10))
            Assert.True(pattern.Mask(20 * 101 + 30))
            ' (10, 40) is off the stroke and must stay unmasked.
            Assert.False(pattern.Mask(40 * 101 + 10))
            ' A right-button erase followed by Cancel must leave the mask as it was.
            ui.Answer(paint("Cancel", MouseButtons.Right))
            main.btnSetPatternMask.PerformClick()
            Assert.True(pattern.Mask(20 * 101 + 30))
            ui.Answer(paint("OK", MouseButtons.Right))
            main.btnSetPatternMask.PerformClick()
            ' Erasing along the same stroke with OK must leave no point set.
            Assert.DoesNotContain(True, pattern.Mask)
        End Using
    End Sub

    <Fact>
    Public Sub ShowingOpensAWindowWithThePattern()
        Using ui As New Ui(Ui.Agree, Ui.NoCamera)
            Dim main = StartWithImage(ui)
            ui.Answer(Region(110, 95, 210, 205, New Point(150, 150)))
            main.btnSetPattern.PerformClick()
            main.btnDispPattern.PerformClick()
            ' The viewer is found among the open forms by its title.
            Dim window = Application.OpenForms.Cast(Of Form)().Single(Function(f) f.Text = "パターン表示")
            Assert.True(window.Visible)
            Dim canvas = window.Controls.Find("canvas", True).Single()
            ' Width and height divided by the zoom give the pattern size: 101 x 111 for the area
            ' 110..210 x 95..205.
            Assert.Equal({101, 111}, {canvas.Width \ (canvas.Width \ 101), canvas.Height \ (canvas.Width \ 101)})
        End Using
    End Sub

    <Fact>
    Public Sub ASavedPatternLoadsBackAndABadFileFails()
        Dim saved = TempPath("shape.pat")
        ' saved is deleted first so that only this run's save can be loaded; bad is a text file
        ' with a pattern extension.
        File.Delete(saved)
        Dim bad = TempPath("bad.pat")
        File.WriteAllText(bad, "not a pattern")
        Using ui As New Ui(Ui.Agree, Ui.NoCamera)
            Dim main = StartWithImage(ui)
            ui.Answer(Region(110, 95, 210, 205, New Point(150, 150)))
            main.btnSetPattern.PerformClick()
            ui.Answer(Ui.ChooseFile(main.SaveFileDialog1, saved))
            main.btnSavePattern.PerformClick()
            ' A second, different pattern replaces the first, so a correct load must bring back
            ' the first area (110, 95)-(210, 205) with offset (40, 55).
            ui.Answer(Region(10, 10, 60, 70), Ui.Ok)
            main.btnSetPattern.PerformClick()
            ui.Answer(Ui.ChooseFile(main.OpenFileDialog1, saved))
            main.btnLoadPattern.PerformClick()
            Assert.Equal({110.0, 95, 210, 205, 40, 55}, Area(main))
            ' A failed load gives パターン読込み失敗 and must keep the pattern loaded just before.
            ui.Answer(Ui.ChooseFile(main.OpenFileDialog1, bad), Ui.Ok)
            main.btnLoadPattern.PerformClick()
            Assert.Equal("パターン読込み失敗", ui.Messages.Last())
            Assert.Equal({110.0, 95, 210, 205, 40, 55}, Area(main))
        End Using
    End Sub
End Class
