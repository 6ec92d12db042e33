' Loads or grabs an 8-bit grayscale image, lets the user mark an inspection rectangle and register
' a pattern, then runs a rotation- and scale-tolerant search through the FormRotator control and
' lists and draws the hits. Startup shows a licence dialog and a video config picker, and falls
' back to image files when no config is chosen or the device fails to open or grab. The field
' m_ExeRegion is written by the region dialog and read by ApplyChanges, the result drawing and the
' edge display. ApplyChanges must succeed before SetPattern and Execute run. subEdgDisp reruns
' ApplyChanges, then reads edge points back from the rotator and draws them on this form or on
' frmPtnDisp.
Option Strict On
Option Explicit On

Public Class frmMain
    'flag to check if video device is open
    Private m_blnVideoOpened As Boolean

    'search region
    Private m_ExeRegion As New FVDATASLib.FvRectangle

    'video conf file path
    Private m_strVideoConfFilePath As String
    ''' <summary>
    ''' Working directory captured once at startup and reused as the starting folder for the pattern
    ''' and bitmap open and save dialogs.
    ''' </summary>
    Private m_strDirectory As String

    'initialize application
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Builds the option lists, picks a video source, tries one grab, and then prepares the
        ' display; both device failure paths jump to InitDisplay so the display is still created.
        Dim frmSelectConfFile As New frmSelectVideoConfFile
        Dim frmLic = New frmLicence
        Dim intError As Integer

        'setup ui
        '  strat condition
        ' The item order in each list here is its setting value. ApplyChanges casts SelectedIndex
        ' straight to the rotator's enum, so adding or reordering items changes what is sent.
        cmbPolarity.Items.Add("同一極性")
        cmbPolarity.Items.Add("逆極性")
        cmbPolarity.Items.Add("両極性")
        cmbPolarity.SelectedIndex = 0
        cmbPatternStandard.Items.Add("手動設定")
        cmbPatternStandard.Items.Add("自動設定")
        cmbPatternStandard.SelectedIndex = 1
        'mark
        With cmbMarkType
            .Items.Add("一般形")
            .Items.Add("矩形（枠無）")
            .Items.Add("矩形（枠有り）")
            .Items.Add("円形（枠無）= 円盤")
            .Items.Add("円形（枠有） = 円環")
            .Items.Add("十字形（枠無し）")
            .Items.Add("十字形（枠有り）")
            .SelectedIndex = 0
        End With
        cmbMarkColor.Items.Add("黒")
        cmbMarkColor.Items.Add("白")
        cmbMarkColor.Items.Add("自動")
        cmbMarkColor.SelectedIndex = 2
        'detail condition
        cmbMarkProj.Items.Add("0")
        ' ApplyChanges reads this list and the assembly-count list by their Text, so the literal
        ' strings "0"/"-1" and "1"/"5" decide what is sent. The crossing and edge method lists are
        ' read by SelectedIndex, so there it is the item position that counts.
        cmbMarkProj.Items.Add("-1")
        cmbMarkProj.SelectedIndex = 0
        cmbCrsMethod.Items.Add("0")
        cmbCrsMethod.Items.Add("1")
        cmbCrsMethod.SelectedIndex = 0
        cmbEdgeMethod.Items.Add("0")
        cmbEdgeMethod.Items.Add("1")
        cmbEdgeMethod.Items.Add("2")
        cmbEdgeMethod.SelectedIndex = 0
        cmbAssemblyNum.Items.Add("1")
        cmbAssemblyNum.Items.Add("5")
        cmbAssemblyNum.SelectedIndex = 1

        'initialize when selected video device
        m_blnVideoOpened = False
        ' Grab stays disabled unless the device opens and the first grab succeeds further down.
        btnGrab.Enabled = False

        ' All four corners start at -1; subEdgDisp treats -1 in the rotator's inspect-area start
        ' as "no offset".
        m_ExeRegion.xs = -1
        m_ExeRegion.xe = -1
        m_ExeRegion.ys = -1
        m_ExeRegion.ye = -1

        'directory
        m_strDirectory = System.IO.Directory.GetCurrentDirectory

        'show dialog
        If frmLic.ShowDialog() = System.Windows.Forms.DialogResult.Yes Then
            ' Reached only when the licence dialog returns Yes. Any other result hits the bare End
            ' statement, which stops the process at once without drawing the display.
            m_strVideoConfFilePath = ""
            If frmSelectConfFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
                m_strVideoConfFilePath = frmSelectConfFile.strVideoConfFilePath
            End If

            ' An empty path skips device setup entirely, so the image control keeps whatever it
            ' held when the form was built until a bitmap is loaded.
            If m_strVideoConfFilePath.Length = 0 Then
                'select image file
            Else
                'selecet video device, open and get one image
                AxFvxVideo1.VideoConfFile = m_strVideoConfFilePath
                Try
                    ' On failure GetErrReport fills intError with the control's own code for the
                    ' message. The jump then leaves m_blnVideoOpened False and Grab disabled.
                    AxFvxVideo1.OpenDevice()
                Catch ex As Exception
                    AxFvxVideo1.GetErrReport(intError)
                    MsgBox _
                        ("キャプチャボードのオープンに失敗しました｡ " & _
                          "ErrCode = " & intError.ToString & ControlChars.CrLf & _
                          "画像ファイルのみの利用になります。", _
                         MsgBoxStyle.Exclamation, "エラー")
                    GoTo InitDisplay
                End Try
                System.Threading.Thread.Sleep(350)
                'grab
                AxFvxVideo1.ChangeImageSize(AxFvxImage1.GetOcx)
                ' ChangeImageSize is called on the image control ahead of every grab, here and in
                ' btnGrab_Click, before GrabSync writes into it.
                Try
                    AxFvxVideo1.GrabSync(AxFvxImage1.GetOcx)
                Catch ex As Exception
                    AxFvxVideo1.GetErrReport(intError)
                    MsgBox _
                        ("ビデオの取込に失敗しました｡ " & _
                          "ErrCode = " & intError.ToString & ControlChars.CrLf & _
                          "画像ファイルのみの利用になります。", _
                         MsgBoxStyle.Exclamation, "エラー")
                    GoTo InitDisplay
                End Try

                ' Both flags are set only on this path. A failed grab after a successful open
                ' skips them.
                m_blnVideoOpened = True
                btnGrab.Enabled = True
            End If
        Else
            End
        End If

' The normal path and both failure jumps meet here. CreateDisplay has to run before DrawImage so
' there is a surface to draw on.
InitDisplay:
        'initialize display
        AxFvxDisplayEx1.CreateDisplay()
        AxFvxDisplayEx1.DrawImage(AxFvxImage1.GetOcx)

        '回転角を詳しく求めるよう設定する
        AxFvxFormRotator1.SetDetailedFlag(FVXCOMFORMROTATORLib.FORMROTATOR_FLAG_SWITCH.FL_SW_ON)
    End Sub

    'resize
    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Stretches the display to fill the window and keeps txtResult under it at the same width.
        ' For example, a 1000×800 form with the display at Left 200, Top 10 and a 150-pixel-high
        ' result box gives a 780×585 display, and the box top ends up at 10+585+10 = 605.
        Dim rect As System.Drawing.Size

        ' Minimized windows are skipped, so the controls keep their last layout instead of being
        ' sized from the tiny minimized bounds.
        If Me.WindowState = FormWindowState.Normal Or
                Me.WindowState = FormWindowState.Maximized Then
            rect = New System.Drawing.Size
            rect.Width = Me.Width - AxFvxDisplayEx1.Left - 20
            rect.Height = Me.Height - AxFvxDisplayEx1.Top - txtResult.Height - 55
            AxFvxDisplayEx1.Size = rect
            txtResult.Width = AxFvxDisplayEx1.Width
            txtResult.Top = AxFvxDisplayEx1.Top + AxFvxDisplayEx1.Height + 10
        End If
    End Sub

    'finalize
    Private Sub frmMain_FormClosed(ByVal sender As Object, _
                                   ByVal e As System.Windows.Forms.FormClosedEventArgs) _
                                   Handles MyBase.FormClosed
        ' The device is closed only when Load marked it open.
        If m_blnVideoOpened Then
            AxFvxVideo1.CloseDevice()
        End If
    End Sub

    '処理範囲の設定
    Private Sub btnExeRegion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExeRegion.Click
        ' Opens the ROI dialog without a base point (UsePoint False), seeded with the current
        ' region. The result is kept only when the dialog returns 1 and the rectangle check
        ' passes; because And does not short-circuit, CheckRectangle is read even on cancel.
        Dim intResult As Integer
        Dim dblWork As Double

        AxFvxROI1.SetRectangle(m_ExeRegion)
        AxFvxROI1.UsePoint = False
        AxFvxROI1.MakeROIDialog(AxFvxImage1.GetOcx, intResult)
        If intResult = 1 And AxFvxROI1.CheckRectangle = 1 Then
            AxFvxROI1.GetRectangle(m_ExeRegion)

            ' The corners are swapped so that xs ≤ xe and ys ≤ ye, whatever direction the box was
            ' dragged. For example, a drag from (300,200) to (100,50) is stored as xs=100, xe=300,
            ' ys=50, ye=200.
            If (m_ExeRegion.xe < m_ExeRegion.xs) Then
                dblWork = m_ExeRegion.xs
                m_ExeRegion.xs = m_ExeRegion.xe
                m_ExeRegion.xe = dblWork
            End If
            If (m_ExeRegion.ye < m_ExeRegion.ys) Then
                dblWork = m_ExeRegion.ys
                m_ExeRegion.ys = m_ExeRegion.ye
                m_ExeRegion.ye = dblWork
            End If
        End If
    End Sub

    'パターンの登録
    Private Sub btnSetPattern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetPattern.Click
        ' Registers a pattern from a user-drawn rectangle plus an optional base point, using the
        ' same accept and normalise rules as the region dialog.
        Dim intResult As Integer
        Dim dblWork As Double
        Dim recPtnRegion As New FVDATASLib.FvRectangle
        Dim ptPtnBasePoint As New FVDATASLib.FvPoint

        ' This 100..200 square is only the starting box in the dialog; it is reset on every click,
        ' so the previous pattern box is not remembered.
        recPtnRegion.xs = 100
        recPtnRegion.ys = 100
        recPtnRegion.xe = 200
        recPtnRegion.ye = 200

        '登録領域の取得
        AxFvxROI1.SetRectangle(recPtnRegion)
        AxFvxROI1.MakeROIDialog(AxFvxImage1.GetOcx, intResult)
        If intResult = 1 And AxFvxROI1.CheckRectangle = 1 Then
            AxFvxROI1.GetRectangle(recPtnRegion)

            If (recPtnRegion.xe < recPtnRegion.xs) Then
                dblWork = recPtnRegion.xs
                recPtnRegion.xs = recPtnRegion.xe
                recPtnRegion.xe = dblWork
            End If
            If (recPtnRegion.ye < recPtnRegion.ys) Then
                dblWork = recPtnRegion.ys
                recPtnRegion.ys = recPtnRegion.ye
                recPtnRegion.ye = dblWork
            End If

            '基準点の取得
            If AxFvxROI1.CheckPoint = 1 Then
                ' With no point picked, the rectangle centre is used instead. For example, xs=100,
                ' xe=200, ys=100, ye=200 gives a base point of (150,150). The / operator yields a
                ' Double, so odd spans give half-pixel points.
                AxFvxROI1.GetPoint(ptPtnBasePoint)
            Else
                MsgBox("パターン基準点が指定されませんでした。" & vbCr & _
                        "パターン矩形の中心を基準点として登録します｡", _
                        MsgBoxStyle.OkOnly, "パターン登録")
                ptPtnBasePoint.x = (recPtnRegion.xs + recPtnRegion.xe) / 2
                ptPtnBasePoint.y = (recPtnRegion.ys + recPtnRegion.ye) / 2
            End If

            'パターンの登録
            AxFvxPattern1.MakePattern(AxFvxImage1.GetOcx, recPtnRegion, ptPtnBasePoint)
        End If
    End Sub

    'パターンのマスク
    Private Sub btnSetPatternMask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetPatternMask.Click
        ' Mask definition is left wholly to the pattern control; no form state changes here.
        AxFvxPattern1.DefMask()
    End Sub

    '登録パターンの表示
    Private Sub btnDispPattern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDispPattern.Click
        ' Shows the registered pattern through the pattern control's own display.
        AxFvxPattern1.Disp()
    End Sub

    'パターンの読み込み
    Private Sub btnLoadPattern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadPattern.Click
        'dialog settings
        OpenFileDialog1.InitialDirectory = m_strDirectory
        OpenFileDialog1.Filter = "pattern file(*.pat)|*.pat"
        OpenFileDialog1.DefaultExt = "*.pat"

        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        ' Guards against an OK result with no file name, so the control is never handed an empty
        ' path.
        If OpenFileDialog1.FileName.Length = 0 Then
            Exit Sub
        End If
        Try
            ' The path must be set on the property before Load reads it. Any exception is reported
            ' with one fixed message, with no error code.
            AxFvxPattern1.LoadPattrenFileName = OpenFileDialog1.FileName
            AxFvxPattern1.Load()
        Catch ex As Exception
            MsgBox("パターン読込み失敗", MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Sub

    'パターンの保存
    Private Sub btnSavePattern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSavePattern.Click
        'dialog settings
        SaveFileDialog1.InitialDirectory = m_strDirectory
        SaveFileDialog1.Filter = "pattern file(*.pat)|*.pat"
        SaveFileDialog1.DefaultExt = "*.pat"


        If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        If SaveFileDialog1.FileName.Length = 0 Then
            Exit Sub
        End If
        Try
            ' The same ordering applies as for loading: set the path property, then Save.
            AxFvxPattern1.SavePattrenFileName = SaveFileDialog1.FileName
            AxFvxPattern1.Save()
        Catch ex As Exception
            MsgBox("パターン保存失敗", MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Sub

    'カメラからの取込
    Private Sub btnGrab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrab.Click
        Dim intError As Integer
        ' Grabs into the same image control used by search and pattern registration.
        AxFvxVideo1.ChangeImageSize(AxFvxImage1.GetOcx)
        Try
            AxFvxVideo1.GrabSync(AxFvxImage1.GetOcx)
        Catch ex As Exception
            AxFvxVideo1.GetErrReport(intError)
            MsgBox _
                ("ビデオの取込に失敗しました｡" & _
                    "ErrCode=" & intError.ToString, _
                 MsgBoxStyle.Exclamation, "エラー")
        End Try
        ' This call sits outside the Try, so the display is redrawn even after a failed grab and
        ' shows whatever the image control still holds.
        AxFvxDisplayEx1.DrawImage(AxFvxImage1.GetOcx)
    End Sub

    '画像ファイルの読み込み
    Private Sub btnLoadImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadImage.Click
        Dim intError As Integer

        OpenFileDialog1.InitialDirectory = m_strDirectory
        OpenFileDialog1.Filter = "bitmap file(*.bmp)|*.bmp"
        OpenFileDialog1.DefaultExt = "*.bmp"

        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        If OpenFileDialog1.FileName.Length = 0 Then
            Exit Sub
        End If
        ' FilePath has to be set before LoadBitmap, which reads it. A failed load exits before the
        ' format check and redraw, leaving the display as it was.
        AxFvxFileAccess1.FilePath = OpenFileDialog1.FileName
        Try
            AxFvxFileAccess1.LoadBitmap(AxFvxImage1.GetOcx)
        Catch e1 As Exception
            AxFvxFileAccess1.GetErrReport(intError)
            MsgBox("読込みに失敗しました。(ErrCode=" & intError.ToString & ")", _
                   MsgBoxStyle.Exclamation, "読み込み失敗")
            Exit Sub
        End Try

        ' Or evaluates both checks. A bitmap that is not 8 bpp or not gray gets the control's
        ' format forced to 8-bit gray at 512×480. The rotator error list has an entry for a
        ' measured image whose BPP is not 8.
        If AxFvxImage1.BitPerPixel <> 8 Or
           AxFvxImage1.ImageType <> FVXCOMIMAGELib.FVXIMAGE_IMAGE_TYPE.FVXIMAGE_IM_GRAY Then
            MsgBox("8bitグレイの画像ではありません", MsgBoxStyle.OkOnly, "error")
            AxFvxImage1.BitPerPixel = 8
            AxFvxImage1.ImageType = FVXCOMIMAGELib.FVXIMAGE_IMAGE_TYPE.FVXIMAGE_IM_GRAY
            AxFvxImage1.ImageWidth = 512
            AxFvxImage1.ImageHeight = 480
        End If
        AxFvxDisplayEx1.DrawImage(AxFvxImage1.GetOcx)
    End Sub

    '画像ファイルの保存
    Private Sub btnSaveImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveImage.Click
        Dim intError As Integer
        ' Saves whatever the image control currently holds, whether grabbed or loaded.
        SaveFileDialog1.InitialDirectory = m_strDirectory
        SaveFileDialog1.Filter = "bitmap file(*.bmp)|*.bmp"
        SaveFileDialog1.DefaultExt = "*.bmp"

        If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        If SaveFileDialog1.FileName.Length = 0 Then
            Exit Sub
        End If
        AxFvxFileAccess1.FilePath = SaveFileDialog1.FileName
        Try
            AxFvxFileAccess1.SaveBitmap(AxFvxImage1.GetOcx)
        Catch e1 As Exception
            AxFvxFileAccess1.GetErrReport(intError)
            MsgBox("保存に失敗しました。(ErrCode=" & intError.ToString & ")", _
                   MsgBoxStyle.Exclamation, "保存失敗")
            Exit Sub
        End Try
    End Sub

    'input key check
    Private Sub txtText_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtThreshold.KeyPress, txtAngleMax.KeyPress, txtScaleMin.KeyPress, txtScaleMax.KeyPress, txtSearchNum.KeyPress, txtEssThresh.KeyPress, txtMatchRate.KeyPress, txtMatchZero.KeyPress, txtMatchFull.KeyPress, txtEdgeThreshold.KeyPress, txtTimeOut.KeyPress
        ' Lets through only the digits 0–9 and Backspace, so a minus sign cannot be typed into
        ' these boxes. txtAngleMin is left out of the Handles list, which is how it can take the
        ' negative values ApplyChanges allows.
        If ("0"c <= e.KeyChar And e.KeyChar <= "9"c) Or e.KeyChar = Chr(Keys.Back) Then
            e.Handled = False
        Else
            e.Handled = True
        End If
    End Sub

    '閾値（エッジ）チェック
    Private Sub chkEdgeThresholdAuto_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEdgeThresholdAuto.CheckedChanged
        ' When automatic is checked, ApplyChanges sends -1 and ignores the text box, so disabling
        ' the box only mirrors that.
        If (chkEdgeThresholdAuto.Checked) Then
            txtEdgeThreshold.Enabled = False
        Else
            txtEdgeThreshold.Enabled = True
        End If
    End Sub

    'オーバレイ消去
    Private Sub btnClearOverlay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearOverlay.Click
        ' Passes -1, as subEdgDisp does in its clear branch; btnExecute calls ClearOverlay with no
        ' argument.
        AxFvxDisplayEx1.ClearOverlay(-1)
    End Sub

    'パラメータ更新
    Public Function ApplyChanges() As Integer
        ' Checks the fields in a fixed order and writes each accepted value to the rotator right
        ' away. A failure part-way leaves the earlier values already set on the control. When
        ' TryParse fails it leaves 0 in its output, and the range test then sees that 0.
        Dim intValue As Integer
        Dim intWork1, intWork2 As Integer

        'サーチ数
        If Int32.TryParse(txtSearchNum.Text, intValue) = False Or intValue < 1 Then
            MsgBox("パラメータが不正です", MsgBoxStyle.Exclamation, "エラー")
            Exit Function
        Else
            AxFvxFormRotator1.SearchNum = intValue
        End If

        '判定閾値
        If Int32.TryParse(txtThreshold.Text, intValue) = False Or intValue < 10 Or intValue > 100 Then
            MsgBox("判定閾値は 10～100 の間で入力してください", MsgBoxStyle.OkOnly, "パラメータエラー")
            Exit Function
        Else
            AxFvxFormRotator1.ScoreThresh = intValue
        End If

        '回転角範囲(度)
        If Int32.TryParse(txtAngleMin.Text, intWork1) = False Or intWork1 < -360 Or intWork1 > 360 Then
            MsgBox("最小角度は -360°～ 360°の範囲で入力してください", MsgBoxStyle.OkOnly, "パラメータエラー")
            Exit Function
        End If
        If Int32.TryParse(txtAngleMax.Text, intWork2) = False Or intWork2 < 0 Or intWork2 > 360 Then
            MsgBox("最大角度は 0°～ 360°の範囲で入力してください", MsgBoxStyle.OkOnly, "パラメータエラー")
            Exit Function
        End If
        ' Min −360..360 and max 0..360, with min ≤ max and a span of at most 360. For example,
        ' −90..270 (span 360) passes, while −100..270 (span 370) is rejected. Both angles are
        ' written together only after every angle check passes.
        If intWork1 > intWork2 Then
            MsgBox("(最小角度)≦(最大角度) となるように入力してください", MsgBoxStyle.OkOnly, "パラメータエラー")
            Exit Function
        ElseIf intWork2 - intWork1 > 360 Then
            MsgBox("( (最大角度)-(最小角度) ) ≦ 360 となるように入力してください", MsgBoxStyle.OkOnly, "パラメータエラー")
            Exit Function
        Else
            AxFvxFormRotator1.AngleMin = intWork1
            AxFvxFormRotator1.AngleMax = intWork2
        End If

        'スケール
        If Int32.TryParse(txtScaleMin.Text, intWork1) = False Or intWork1 < 1 Then
            MsgBox("最小スケールは 1以上の数値を入力してください", MsgBoxStyle.OkOnly, "パラメータエラー")
            Exit Function
        End If
        If Int32.TryParse(txtScaleMax.Text, intWork2) = False Or intWork2 < 1 Then
            MsgBox("最大スケールは 1以上の数値を入力してください", MsgBoxStyle.OkOnly, "パラメータエラー")
            Exit Function
        End If
        ' Both scales must be at least 1 and min ≤ max; there is no upper limit.
        If intWork1 > intWork2 Then
            MsgBox("(最小スケール)≦(最大スケール) となるように入力してください", MsgBoxStyle.OkOnly, "パラメータエラー")
            Exit Function
        Else
            AxFvxFormRotator1.ScaleMin = intWork1
            AxFvxFormRotator1.ScaleMax = intWork2
        End If

        'エッジ極性
        AxFvxFormRotator1.Polarity = _
            CType(cmbPolarity.SelectedIndex, FVXCOMFORMROTATORLib.POLARITY_TYPE)

        '回答基準点
        AxFvxFormRotator1.StdPtnAuto = _
            CType(cmbPatternStandard.SelectedIndex, FVXCOMFORMROTATORLib.STD_AUTO_TYPE)

        'マーク形状
        AxFvxFormRotator1.MarkType = _
            CType(cmbMarkType.SelectedIndex, FVXCOMFORMROTATORLib.MARK_PARAMETER_TYPE)

        'マーク色
        AxFvxFormRotator1.MarkColor = _
            CType(cmbMarkColor.SelectedIndex, FVXCOMFORMROTATORLib.COLOR_PARAMETER_TYPE)

        'タイムアウト
        If Int32.TryParse(txtTimeOut.Text, intValue) = False Or intValue < 0 Then
            MsgBox("タイムアウトは 0以上の値を入力してください", MsgBoxStyle.OkOnly, "パラメータエラー")
            Exit Function
        Else
            AxFvxFormRotator1.TimeOut = intValue
        End If

        ' The region is sent without checks, including its -1 starting corners if the user never
        ' set it.
        AxFvxFormRotator1.SetInspectArea(m_ExeRegion)

        '不可欠領域スコア
        If Int32.TryParse(txtEssThresh.Text, intValue) = False Or intValue < 1 Or intValue > 100 Then
            MsgBox("不可欠領域スコアは 1～100 の間で入力してください", MsgBoxStyle.OkOnly, "パラメータエラー")
            Exit Function
        Else
            AxFvxFormRotator1.EssThresh = intValue
        End If

        'マーク射影分割数
        If cmbMarkProj.Text = "0" Then
            ' Any text other than "0" sends -1.
            AxFvxFormRotator1.MarkProj = 0
        Else
            AxFvxFormRotator1.MarkProj = -1
        End If

        '満点しきい値
        If Int32.TryParse(txtMatchFull.Text, intWork1) = False Or intWork1 < 0 Or intWork1 > 89 Then
            MsgBox("満点しきい値は 0～89 の間で入力してください", MsgBoxStyle.OkOnly, "パラメータエラー")
            Exit Function
        End If
        '零点しきい値
        If Int32.TryParse(txtMatchZero.Text, intWork2) = False Or intWork2 < 1 Or intWork2 > 90 Then
            MsgBox("零点しきい値は 1～90 の間で入力してください", MsgBoxStyle.OkOnly, "パラメータエラー")
            Exit Function
        End If
        ' Full must be 0..89 and zero must be 1..90, with full strictly below zero. For example,
        ' 89/90 passes and 50/50 is rejected. Both are written only when the pair is valid.
        If intWork1 >= intWork2 Then
            MsgBox("((満点しきい値) < (零点しきい値)) となるように入力してください", MsgBoxStyle.OkOnly, "パラメータエラー")
            Exit Function
        Else
            AxFvxFormRotator1.MatchFull = intWork1
            AxFvxFormRotator1.MatchZero = intWork2
        End If

        'コントラストしきい値
        If Int32.TryParse(txtMatchRate.Text, intValue) = False Or intValue < 0 Then
            MsgBox("コントラストしきい値は 0 以上の値を入力してください", MsgBoxStyle.OkOnly, "パラメータエラー")
            Exit Function
        Else
            ' Only a lower bound is checked for this field.
            AxFvxFormRotator1.MatchRate = intValue
        End If

        '探索アルゴリズム手法
        AxFvxFormRotator1.CrsMethod = cmbCrsMethod.SelectedIndex

        '閾値（エッジ）
        If chkEdgeThresholdAuto.Checked Then
            ' -1 is what the auto checkbox sends in place of a typed 0..255 value.
            AxFvxFormRotator1.EdgeThreshold = -1
        Else
            If Int32.TryParse(txtEdgeThreshold.Text, intValue) = False Or intValue < 0 Or intValue > 255 Then
                MsgBox("エッジ取得しきい値は 0～255の値を入力してください", MsgBoxStyle.OkOnly, "パラメータエラー")
                Exit Function
            Else
                AxFvxFormRotator1.EdgeThreshold = intValue
            End If
        End If 'チェックボックスの確認が完了

        'エッジ取得方法
        AxFvxFormRotator1.EdgeMethod = cmbEdgeMethod.SelectedIndex

        'アセンブリ数
        If cmbAssemblyNum.Text = "1" Then
            ' CrsMethod is read back from the rotator, which was set from cmbCrsMethod a few lines
            ' up. That write must stay before this check, or the test would see the previous
            ' value.
            If AxFvxFormRotator1.CrsMethod <> 0 Then
                MsgBox("アセンブリ数 1 は 探索アルゴリズム手法が 0 のときのみ有効です", MsgBoxStyle.OkOnly, "パラメータエラー")
                Exit Function
            Else
                AxFvxFormRotator1.AssemblyNum = 1
            End If
        Else
            ' Any text other than "1" selects 5.
            AxFvxFormRotator1.AssemblyNum = 5
        End If
        ' 1 tells the caller that every field was sent; each early exit above returns 0.
        ApplyChanges = 1
    End Function

    '実行
    Private Sub btnExecute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExecute.Click
        ' Runs the search once and reports timings and hits. The button is disabled for the run
        ' and re-enabled on each of the three early exits and at the end.
        Dim resgrpResultGroup As New FVDATASLib.FvSearchResultGroup
        Dim dblTimeSetPtn, dblTimeExe As Double
        Dim intResultCount, i, intError As Integer

        btnExecute.Enabled = False

        AxFvxDisplayEx1.ClearOverlay()

        'パラメータセット
        If ApplyChanges() = 0 Then
            btnExecute.Enabled = True
            Exit Sub
        End If

        'パターンセットチェック
        Try
            ' The current pattern is pushed into the rotator on every run, so edits in the pattern
            ' control take effect without a separate step. The time taken is measured separately
            ' from the search.
            AxFvxPerformanceCounter1.StartCount()
            AxFvxFormRotator1.SetPattern(AxFvxPattern1.GetOcx)
            AxFvxPerformanceCounter1.StopCount(dblTimeSetPtn)
        Catch ex As Exception
            AxFvxFormRotator1.GetErrReport(intError)
            MsgBox(GetFormRotatorErrMesg(intError), MsgBoxStyle.Exclamation, "エラー")
            btnExecute.Enabled = True
            Exit Sub
        End Try

        Try
            AxFvxPerformanceCounter1.StartCount()
            ' intResultCount receives the hit count for the summary line.
            AxFvxFormRotator1.Execute(AxFvxImage1.GetOcx, intResultCount)
            AxFvxPerformanceCounter1.StopCount(dblTimeExe)
        Catch ex As Exception
            AxFvxFormRotator1.GetErrReport(intError)
            MsgBox(GetFormRotatorErrMesg(intError), MsgBoxStyle.Exclamation, "エラー")
            btnExecute.Enabled = True
            Exit Sub
        End Try

        'サーチ範囲設定
        AxFvxDisplayEx1.PenColor = Color.FromArgb(0, 0, 255)
        ' The search region is drawn in blue and the hits below in red.
        AxFvxDisplayEx1.DrawData(0, m_ExeRegion)

        txtResult.Text = _
            "処理時間" & vbCrLf & _
            "SetPattern : " & _
            Format(dblTimeSetPtn, "0.00ms") & vbCrLf & _
            "Execute    : " & _
            Format(dblTimeExe, "0.00ms") & vbCrLf & vbCrLf & _
            "サーチ個数 : " & Format(intResultCount, "") & _
            vbCrLf & "No, X, Y, 角度, スケール, スコア, 不可欠部分スコア" + vbCrLf

        ' GetResult fills the group. The loop runs over the group's Count, so an empty group
        ' leaves just the header lines in the text box.
        AxFvxFormRotator1.GetResult(0, resgrpResultGroup)
        AxFvxDisplayEx1.PenColor = Color.FromArgb(255, 0, 0)
        AxFvxDisplayEx1.DrawData(0, resgrpResultGroup)
        For i = 0 To resgrpResultGroup.Count - 1
            txtResult.Text = _
                txtResult.Text & _
                Format(i, "") & ", " & _
                Format(resgrpResultGroup.Item2(i).x, "0.0") & ", " & _
                Format(resgrpResultGroup.Item2(i).y, "0.0") & ", " & _
                Format(resgrpResultGroup.Item2(i).angle, "0.0") & ", " & _
                Format(resgrpResultGroup.Item2(i).magnification, "0.0") & ", " & _
                Format(resgrpResultGroup.Item2(i).score, "0.0") & ", " & _
                Format(resgrpResultGroup.Item2(i).ess_score, "0.0") & vbCrLf
        Next

        '詳細エッジ表示
        If chkDetailedFlag.Checked Then
            ' Kind 0 and mode 1 redraw the rotator's detailed edges on the main display, which
            ' runs ApplyChanges a second time.
            subEdgDisp(0, 1)
        End If
        btnExecute.Enabled = True
    End Sub

    'RotatorError 文字列取得
    Public Function GetFormRotatorErrMesg(ByVal intErr As Integer) As String
        ' Turns a code from the rotator's GetErrReport into a message. Codes not listed, including
        ' new ones, fall to the generic Case Else text.
        Dim sTmp As String

        Select Case intErr
            Case 0
                sTmp = "エラー無し"
            Case 5001
                sTmp = "パタンが存在していません。"
            Case 5005
                sTmp = "パラメータが違います。"
            Case 5006
                sTmp = "引数の型が違います。"
            Case 5007
                sTmp = "パタン画像が一定のため、登録できません。"
            Case 5008
                sTmp = "パタンとマスクのサイズが一致していません。"
            Case 5009
                sTmp = "パラメータにNULL値が指定されました。"
            Case 5010
                sTmp = "メモリの確保に失敗しました。"
            Case 5020
                sTmp = "コントロールのオープン処理に失敗しました。"
            Case 5022
                sTmp = "パタンが指定されていません。"
            Case 5030
                sTmp = "登録パタンが存在しません。"
            Case 5031
                sTmp = "登録パタンが２重に定義されています。"
            Case 5033
                sTmp = "登録パタンの情報が足りません。"
            Case 5034
                sTmp = "計測画像のBPPが８ではありません。"
            Case 5035
                sTmp = "タイムアウトエラーです。"
            Case 5040
                sTmp = "対象物の回転角を決定することができません。"
            Case 5041
                sTmp = "画像中のエッジが不足しています。"
            Case 5042
                sTmp = "パタン領域が小さすぎるか、エッジ情報が足りません。"
            Case 5043
                sTmp = "サーチに適した輪郭形状が見つかりませんでした。"
            Case 5044
                sTmp = "指定されたマーク形状が見つかりませんでした。"
            Case 5099
                sTmp = "原因不明のエラーです。"
            Case Else
                sTmp = "不明なエラー"
        End Select
        GetFormRotatorErrMesg = sTmp
    End Function

    ''' <summary>
    ''' Same lookup pattern as GetFormRotatorErrMesg, but for the pattern control's code range;
    ''' unlisted codes fall to the generic text.
    ''' </summary>
    Public Function GetPatternErrMesg(ByVal intErr As Integer) As String
        Dim sTmp As String

        Select Case intErr
            Case 0
                sTmp = "エラー無し"
            Case 9502
                sTmp = "サポートされていないイメージタイプです。"
            Case 9505
                sTmp = "パラメータが違います。"
            Case 9506
                sTmp = "引数の型が違います。"
            Case 9510
                sTmp = "メモリの確保に失敗しました。"
            Case 9531
                sTmp = "パスの指定が間違っています。"
            Case 9533
                sTmp = "パターンが存在しません。"
            Case 9540
                sTmp = "パタンが存在しません。"
            Case Else
                sTmp = "不明なエラー"
        End Select
        GetPatternErrMesg = sTmp
    End Function

    'パターン 表示
    Private Sub btnDispPatternEdge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDispPatternEdge.Click
        ' SetPattern runs first so the rotator holds the current pattern before frmPtnDisp reads
        ' from it. On failure the window is not shown.
        Dim intError As Integer
        Try
            AxFvxFormRotator1.SetPattern(AxFvxPattern1.GetOcx)
        Catch ex As Exception
            AxFvxFormRotator1.GetErrReport(intError)
            MsgBox(GetFormRotatorErrMesg(intError), MsgBoxStyle.Exclamation, "エラー")
            Return
        End Try

        ' frmPtnDisp is the form's default instance; Activate brings it to the front if it is
        ' already open.
        frmPtnDisp.Show()
        frmPtnDisp.Activate()
    End Sub

    'エッジ取得
    Public Sub subEdgDisp(ByVal intKind As Integer, ByVal intMode As Integer)
        ' intKind 0 targets this form's display and any other value targets frmPtnDisp. intMode 1
        ' or 2 draws and any other value clears. Mode 2 also clears the pattern window's overlay
        ' first, while mode 1 draws over it.
        Dim resgrp As New FVDATASLib.FvEdgeResultGroup
        Dim ptTmp As New FVDATASLib.FvPoint
        Dim pgrpTmp As New FVDATASLib.FvPointGroup
        Dim intTmp1, intErr As Integer

        Try
            pgrpTmp.Clear(-1)
            If intMode = 1 Or intMode = 2 Then
                ApplyChanges()

                If intKind = 0 Then
                    AxFvxDisplayEx1.ClearOverlay(1)
                    AxFvxDisplayEx1.PenColor = Color.FromArgb(0, 0, 255)
                    AxFvxDisplayEx1.DrawData(1, m_ExeRegion)
                    AxFvxDisplayEx1.PenColor = Color.FromArgb(0, 255, 0)
                    ' Detailed edge points are shifted by the rotator's inspect-area start unless
                    ' that start is -1. For example, a start of x=120 moves a point at x=15 to
                    ' 135.
                    AxFvxFormRotator1.GetDetailedEdge(pgrpTmp)
                    For intTmp1 = 0 To pgrpTmp.Count - 1
                        ptTmp = pgrpTmp.Item2(intTmp1)
                        If AxFvxFormRotator1.InpArea_SX <> -1 Then
                            ptTmp.x = ptTmp.x + AxFvxFormRotator1.InpArea_SX
                        End If
                        If AxFvxFormRotator1.InpArea_SY <> -1 Then
                            ptTmp.y = ptTmp.y + AxFvxFormRotator1.InpArea_SY
                        End If
                        AxFvxDisplayEx1.DrawData(1, ptTmp)
                    Next
                Else
                    ' Errors on the pattern-window path are caught here and do not reach the outer
                    ' message box.
                    Try
                        If intMode = 2 Then
                            frmPtnDisp.AxFvxDisplayEx1.ClearOverlay()
                        End If
                        frmPtnDisp.AxFvxDisplayEx1.PenColor = Color.FromArgb(0, 255, 0)
                        ' The matching edges are drawn in one DrawData call, then frmPtnDisp draws
                        ' its centre mark over them.
                        AxFvxFormRotator1.GetMatchingEdge(pgrpTmp)
                        frmPtnDisp.AxFvxDisplayEx1.DrawData(0, pgrpTmp)
                        frmPtnDisp.subPatanCenterMarkDisp()
                    Catch e1 As Exception
                        frmPtnDisp.AxFvxDisplayEx1.GetErrReport(intErr)
                        AxFvxFormRotator1.GetErrReport(intErr)
                    End Try
                End If
            Else
                If intKind = 0 Then
                    AxFvxDisplayEx1.ClearOverlay(-1)
                Else
                    frmPtnDisp.AxFvxDisplayEx1.ClearOverlay(-1)
                End If
            End If
        Catch e As Exception
            ' Failures on the main-display path or in the clear branch end up here with one
            ' generic message.
            MsgBox("エッジ表示失敗", MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Sub

End Class
