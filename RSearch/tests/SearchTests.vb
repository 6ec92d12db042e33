''' <summary>
''' End-to-end tests of btnExecute. A pattern is taken from a synthetic upright mark, then searched
''' for in images whose marks are moved, turned, inverted or next to a masked blob, and the rows
''' written to txtResult are parsed and compared with where the marks were drawn. Each test changes
''' one condition, such as the inspect region, search number, score threshold, angle range, polarity
''' or mask. Some tests also read the painted display for the red match point, the blue region and
''' the green edges.
''' </summary>
Public Class SearchTests
    ''' <summary>
    ''' An image of 200 x 160 with an F-shaped mark of 33 x 45 pixels at each (x, y, angle): bright on
    ''' dark, or dark on bright when inverted; the angle turns it counter-clockwise on screen.
    ''' </summary>
    Friend Shared Function Scene(name As String, marks As Double(), Optional inverted As Boolean = False,
                                 Optional blob As Boolean = False) As String
        ' For each pixel and each mark, the offset from the mark centre is turned by the mark's
        ' angle into the mark's own (u, v) frame, then tested against three bars: a stem at u
        ' -15..-5, v -22..22, a top arm at v -22..-14 reaching u 17, and a middle arm at v -4..4
        ' reaching u 10.
        Return WriteBmp(name, 200, 160, 8,
            Function(x, y)
                ' The blob is a bright 13 x 21 patch at x 71..83, y 88..108; in the upright scene
                ' it lies inside the pattern area 70..130 x 50..110, so it becomes part of the
                ' pattern unless masked.
                Dim inside = blob AndAlso x >= 71 AndAlso x <= 83 AndAlso y >= 88 AndAlso y <= 108
                ' marks holds triples of x, y and angle in degrees, hence Step 3.
                For i = 0 To marks.Length - 1 Step 3
                    Dim t = marks(i + 2) * Math.PI / 180, dx = x - marks(i), dy = y - marks(i + 1)
                    Dim u = dx * Math.Cos(t) - dy * Math.Sin(t), v = dx * Math.Sin(t) + dy * Math.Cos(t)
                    inside = inside OrElse (u >= -15 AndAlso u <= -5 AndAlso v >= -22 AndAlso v <= 22) OrElse
                        (u >= -5 AndAlso u <= 17 AndAlso v >= -22 AndAlso v <= -14) OrElse
                        (u >= -5 AndAlso u <= 10 AndAlso v >= -4 AndAlso v <= 4)
                Next
                ' Xor with inverted swaps 200 and 50, giving a dark mark on a bright ground.
                Return If(inside Xor inverted, CByte(200), CByte(50))
            End Function)
    End Function

    Private Shared Sub Load(ui As Ui, main As frmMain, image As String)
        ui.Answer(Ui.ChooseFile(main.OpenFileDialog1, image))
        main.btnLoadImage.PerformClick()
    End Sub

    ''' <summary>Registers the mark at (100, 80) of an upright scene, its centre as the base point.</summary>
    Friend Shared Function StartWithPattern(ui As Ui, Optional blob As Boolean = False) As frmMain
        Dim main = ui.Start()
        Load(ui, main, Scene("upright.bmp", {100, 80, 0}, blob:=blob))
        ' The region 70..130 x 50..110 is 61 x 61 around the mark, and the click at (100, 80)
        ' gives a base offset of (30, 30).
        ui.Answer(PatternTests.Region(70, 50, 130, 110, New Point(100, 80)))
        main.btnSetPattern.PerformClick()
        Return main
    End Function

    ''' <summary>Runs 実行 on an image and reads the result box: one row of numbers a match.</summary>
    Friend Shared Function Run(ui As Ui, main As frmMain, image As String) As List(Of Double())
        Load(ui, main, image)
        main.btnExecute.PerformClick()
        Dim lines = main.txtResult.Lines
        ' The count comes from the サーチ個数 line; the rows follow the header starting No, with blank
        ' lines skipped. Later code uses column 1 as x, 2 as y and 3 as angle, and columns 5 and 6
        ' must agree.
        Dim count = CInt(lines.Single(Function(l) l.StartsWith("サーチ個数 : ")).Split(":"c)(1))
        Dim rows = lines.SkipWhile(Function(l) Not l.StartsWith("No,")).Skip(1).Where(Function(l) l.Length > 0).
            Select(Function(l) l.Split(","c).Select(Function(v) CDbl(v)).ToArray()).ToList()
        ' The stated count and the parsed rows must agree, so rows lost in the parse are caught.
        Assert.Equal(count, rows.Count)
        Return rows
    End Function

    ''' <summary>
    ''' Synthetic marks are drawn on a pixel grid, so position and angle are allowed ±2 instead of
    ''' exact values.
    ''' </summary>
    Private Shared Sub Near(row As Double(), x As Double, y As Double, angle As Double)
        Assert.InRange(row(1), x - 2, x + 2)
        Assert.InRange(row(2), y - 2, y + 2)
        Assert.InRange(row(3), angle - 2, angle + 2)
        Assert.InRange(row(5), 80, 100)
        Assert.Equal(row(5), row(6))
    End Sub

    Private Shared Function Shown(main As frmMain) As Bitmap
        Dim b As New Bitmap(main.AxFvxDisplayEx1.Width, main.AxFvxDisplayEx1.Height)
        main.AxFvxDisplayEx1.DrawToBitmap(b, New Rectangle(Point.Empty, b.Size))
        Return b
    End Function

    ''' <summary>
    ''' Only the 200 x 160 scene is scanned, taking display pixels as image pixels.
    ''' </summary>
    Private Shared Function Pixels(b As Bitmap, colour As Color) As List(Of Point)
        Return (From y In Enumerable.Range(0, 160) From x In Enumerable.Range(0, 200)
                Where b.GetPixel(x, y).ToArgb() = colour.ToArgb() Select New Point(x, y)).ToList()
    End Function

    <Fact>
    Public Sub ExecuteFindsTheTurnedMarkAndShowsItWithTheRegion()
        Using ui As New Ui(Ui.Agree, Ui.NoCamera)
            Dim main = StartWithPattern(ui)
            ui.Answer(PatternTests.Region(20, 10, 190, 150))
            main.btnExeRegion.PerformClick()
            Dim rows = Run(ui, main, Scene("turned.bmp", {120, 85, 30}))
            ' The timings are matched only for their form, since their values vary from run to
            ' run.
            Assert.Matches("SetPattern : [0-9.]+ms", main.txtResult.Text)
            Assert.Matches("Execute    : [0-9.]+ms", main.txtResult.Text)
            Near(rows.Single(), 120, 85, 30)
            Using b = Shown(main)
                ' The match is painted red at its reported point; (100, 10) lies on the top edge
                ' of the region drawn from x 20 to 190 at y 10, painted blue.
                Assert.Equal(Color.Red.ToArgb(), b.GetPixel(CInt(rows(0)(1)), CInt(rows(0)(2))).ToArgb())
                Assert.Equal(Color.Blue.ToArgb(), b.GetPixel(100, 10).ToArgb())
                ' After btnClearOverlay no red pixel may remain.
                main.btnClearOverlay.PerformClick()
                Assert.Empty(Pixels(Shown(main), Color.Red))
            End Using
            Assert.Empty(ui.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub DetailedEdgesAreDrawnAlongTheMatchWithinTheRegion()
        Using ui As New Ui(Ui.Agree, Ui.NoCamera)
            Dim main = StartWithPattern(ui)
            ui.Answer(PatternTests.Region(60, 40, 190, 150))
            main.btnExeRegion.PerformClick()
            ' With chkDetailedFlag set, edges are drawn in lime and must lie 3 to 32 pixels from
            ' the mark centre; the farthest mark corner, (17, -22) in mark coordinates, is about
            ' 27.8 away.
            main.chkDetailedFlag.Checked = True
            Near(Run(ui, main, Scene("edges.bmp", {120, 95, -45})).Single(), 120, 95, -45)
            Dim green = Pixels(Shown(main), Color.Lime)
            Assert.InRange(green.Count, 60, 2000)
            Assert.All(green, Sub(p) Assert.InRange(Math.Sqrt((p.X - 120) ^ 2 + (p.Y - 95) ^ 2), 3, 32))
        End Using
    End Sub

    <Fact>
    Public Sub ExecuteWithoutAPatternShowsTheRotatorsMessage()
        ' No pattern is registered, so the rotator's own text for code 5030 must be shown.
        Using ui As New Ui(Ui.Agree, Ui.NoCamera)
            Dim main = ui.Start()
            ui.Answer(Ui.Ok)
            main.btnExecute.PerformClick()
            Assert.Equal("登録パタンが存在しません。", ui.Messages.Single())
            Assert.True(main.btnExecute.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub SearchNumAndTheScoreThresholdLimitTheMatches()
        Using ui As New Ui(Ui.Agree, Ui.NoCamera)
            Dim main = StartWithPattern(ui)
            ' Two marks: one upright at (50, 50) and one turned 120 degrees at (145, 100).
            Dim two = Scene("two.bmp", {50, 50, 0, 145, 100, 120})
            main.txtSearchNum.Text = "2"
            ' The rows are sorted by x so the test does not depend on the order of matches.
            Dim rows = Run(ui, main, two).OrderBy(Function(r) r(1)).ToList()
            Near(rows(0), 50, 50, 0)
            Near(rows(1), 145, 100, 120)
            main.txtSearchNum.Text = "1"
            ' With search number 1, only one of the two marks is returned.
            Assert.Single(Run(ui, main, two))
            main.txtThreshold.Text = "100"
            ' At threshold 100, the turned mark found in the first test is rejected.
            Assert.Empty(Run(ui, main, Scene("turned.bmp", {120, 85, 30})))
        End Using
    End Sub

    <Fact>
    Public Sub TheInspectAreaAndTheAngleRangeAreHonoured()
        Using ui As New Ui(Ui.Agree, Ui.NoCamera)
            Dim main = StartWithPattern(ui)
            Dim image = Scene("area.bmp", {60, 60, 90})
            ui.Answer(PatternTests.Region(90, 10, 195, 155))
            main.btnExeRegion.PerformClick()
            ' The mark is centred at x 60, so a region starting at x 90 leaves it out and nothing
            ' is found.
            Assert.Empty(Run(ui, main, image))
            ui.Answer(PatternTests.Region(5, 5, 120, 120))
            main.btnExeRegion.PerformClick()
            Near(Run(ui, main, image).Single(), 60, 60, 90)
            main.txtAngleMin.Text = "-60"
            main.txtAngleMax.Text = "60"
            ' The mark is turned 90 degrees, outside -60..60, so the angle range rejects it.
            Assert.Empty(Run(ui, main, image))
        End Using
    End Sub

    <Fact>
    Public Sub PolarityChoosesBrightOrDarkMarks()
        Using ui As New Ui(Ui.Agree, Ui.NoCamera)
            Dim main = StartWithPattern(ui)
            Dim dark = Scene("dark.bmp", {110, 70, 10}, inverted:=True)
            ' Default polarity finds only bright marks and misses the dark one; index 1 finds only
            ' dark marks and misses the bright one; index 2 finds either.
            Assert.Empty(Run(ui, main, dark))
            main.cmbPolarity.SelectedIndex = 1
            Near(Run(ui, main, dark).Single(), 110, 70, 10)
            Assert.Empty(Run(ui, main, Scene("bright.bmp", {110, 70, 10})))
            main.cmbPolarity.SelectedIndex = 2
            Near(Run(ui, main, dark).Single(), 110, 70, 10)
        End Using
    End Sub

    <Fact>
    Public Sub MaskedPixelsAreIgnored()
        Using ui As New Ui(Ui.Agree, Ui.NoCamera)
            ' The pattern is taught with the blob beside the mark and searched in an image without
            ' it, so the blob's pixels count against the score until they are masked.
            Dim main = StartWithPattern(ui, blob:=True)
            Dim image = Scene("noblob.bmp", {100, 80, 0})
            Dim unmasked = Run(ui, main, image).Single()(5)
            ui.Answer(Sub(f)
                          Dim canvas = f.Controls.Find("canvas", True).Single()
                          ' The pattern area is 61 wide (70..130), which gives the canvas zoom.
                          Dim zoom = canvas.Width \ 61
                          ' Strokes every second row over pattern y 36..60, x 0..16 cover the blob
                          ' at pattern x 1..13, y 38..58 (image 71..83, 88..108 less the area
                          ' origin 70, 50).
                          For y = 36 To 60 Step 2
                              Ui.Mouse(canvas, "OnMouseDown", 0, y * zoom)
                              For x = 2 To 16 Step 2
                                  Ui.Mouse(canvas, "OnMouseMove", x * zoom, y * zoom)
                              Next
                              Ui.Mouse(canvas, "OnMouseUp", 16 * zoom, y * zoom)
                          Next
                          Ui.Ok(f)
                      End Sub)
            main.btnSetPatternMask.PerformClick()
            Dim masked = Run(ui, main, image).Single()(5)
            ' Masking must raise the score by more than 10 points.
            Assert.True(masked > unmasked + 10, masked & " <= " & unmasked + 10)
        End Using
    End Sub
End Class

''' <summary>
''' Drives frmPtnDisp through btnDispPatternEdge using the 61 x 61 pattern from StartWithPattern,
''' and counts the lime pixels on its display as the drawn edges.
''' </summary>
Public Class PatternEdgeWindowTests
    Private Shared Function Green(display As Control) As Integer
        Using b As New Bitmap(display.Width, display.Height)
            display.DrawToBitmap(b, New Rectangle(Point.Empty, b.Size))
            Return (From y In Enumerable.Range(0, b.Height) From x In Enumerable.Range(0, b.Width)
                    Where b.GetPixel(x, y).ToArgb() = Color.Lime.ToArgb()).Count()
        End Using
    End Function

    <Fact>
    Public Sub TheWindowShowsThePatternWithEdgesAndRedrawsOnItsControls()
        Using ui As New Ui(Ui.Agree, Ui.NoCamera)
            Dim main = SearchTests.StartWithPattern(ui)
            main.btnDispPatternEdge.PerformClick()
            Dim window = Global.RSearch.My.MyProject.Forms.frmPtnDisp
            Assert.True(window.Visible)
            ' The offset (30, 30) comes from the click at (100, 80) in the area 70..130 x 50..110,
            ' shown to one decimal.
            Assert.Equal("通知位置( 30.0, 30.0 )", window.lblCenterMark.Text)
            ' At slider value 1 fnGetMag gives ×1.0, so the display matches the pattern size of 61
            ' x 61.
            Assert.Equal(New Size(61, 61), window.AxFvxDisplayEx1.Size)
            Dim edges = Green(window.AxFvxDisplayEx1)
            Assert.InRange(edges, 100, 61 * 61 \ 2)
            window.HScrlImageScale.Value = 3
            ' Setting Value does not raise Scroll, so the event is raised by hand; value 3 gives
            ' (3+1)/2 = 2.0, and subDisplayResize sizes the display to 61*2 = 122.
            Ui.Raise(window.HScrlImageScale, "OnScroll", New ScrollEventArgs(ScrollEventType.EndScroll, 3))
            Assert.Equal("×2.0", window.lblImageScale.Text)
            Assert.Equal(New Size(122, 122), window.AxFvxDisplayEx1.Size)
            ' At ×2 the edges must cover more than twice as many pixels as at ×1.
            Assert.True(Green(window.AxFvxDisplayEx1) > 2 * edges)
            ' Unchecking calls frmMain.subEdgDisp with 0 and then subPatanCenterMarkDisp, which
            ' redraws the cross and rewrites the label, so the label must still read (30.0, 30.0).
            window.chkEdgeDisp.Checked = False
            Assert.InRange(Green(window.AxFvxDisplayEx1), 1, 60)
            Assert.Equal("通知位置( 30.0, 30.0 )", window.lblCenterMark.Text)
        End Using
    End Sub
End Class
