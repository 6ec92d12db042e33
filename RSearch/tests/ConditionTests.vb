''' <summary>
''' Exercises frmMain.ApplyChanges and the input rules of the search-condition fields. Each text box
''' and combo is copied to AxFvxFormRotator1, and each out-of-range value gives its own message and
''' stops the copy. The number boxes filter keys, and the auto edge threshold box switches its field
''' on and off.
''' </summary>
Public Class ConditionTests
    ''' <summary>
    ''' Finds the control by name anywhere in the form's tree; Single makes a misspelt or duplicated
    ''' name fail the test instead of passing silently.
    ''' </summary>
    Private Shared Sub SetText(main As frmMain, field As String, text As String)
        main.Controls.Find(field, True).Single().Text = text
    End Sub

    <Fact>
    Public Sub ApplyChangesSendsEveryFieldToTheRotator()
        Using ui As New Ui(Ui.Agree, Ui.NoCamera)
            Dim main = ui.Start()
            ' Each entry is split at = into control name and text; the values are all distinct, so
            ' a field copied into the wrong property shows up in the comparison below.
            For Each pair In {"txtSearchNum=3", "txtThreshold=75", "txtAngleMin=-30", "txtAngleMax=40", "txtScaleMin=90",
                              "txtScaleMax=110", "txtTimeOut=700", "txtEssThresh=20", "txtMatchFull=7", "txtMatchZero=33",
                              "txtMatchRate=12", "txtEdgeThreshold=99"}
                SetText(main, pair.Split("="c)(0), pair.Split("="c)(1))
            Next
            main.cmbPolarity.SelectedIndex = 2
            main.cmbMarkColor.SelectedIndex = 1
            main.cmbCrsMethod.SelectedIndex = 1
            main.chkEdgeThresholdAuto.Checked = False
            main.ApplyChanges()
            Dim r = main.AxFvxFormRotator1
            ' The last two values come from the combos: cmbCrsMethod index 1 is read back as 1,
            ' and AssemblyNum is expected at 5 while cmbAssemblyNum is untouched; polarity index 2
            ' gives EITHER_TYPE and mark colour index 1 gives WHITE_TYPE.
            Assert.Equal({3, 75, -30, 40, 90, 110, 700, 20, 7, 33, 12, 99, 1, 5},
                         {r.SearchNum, r.ScoreThresh, r.AngleMin, r.AngleMax, r.ScaleMin, r.ScaleMax, r.TimeOut,
                          r.EssThresh, r.MatchFull, r.MatchZero, r.MatchRate, r.EdgeThreshold, r.CrsMethod, r.AssemblyNum})
            Assert.Equal(FVXCOMFORMROTATORLib.POLARITY_TYPE.EITHER_TYPE, r.Polarity)
            Assert.Equal(FVXCOMFORMROTATORLib.COLOR_PARAMETER_TYPE.WHITE_TYPE, r.MarkColor)
            main.chkEdgeThresholdAuto.Checked = True
            main.cmbAssemblyNum.SelectedIndex = 0
            main.cmbCrsMethod.SelectedIndex = 0
            main.ApplyChanges()
            ' With auto threshold on, EdgeThreshold goes out as -1 whatever txtEdgeThreshold
            ' holds, and assembly index 0 goes out as 1, which is accepted only because the method
            ' is back at index 0.
            Assert.Equal({-1, 1}, {r.EdgeThreshold, r.AssemblyNum})
            Assert.Empty(ui.Messages)
        End Using
    End Sub

    ''' <summary>
    ''' Each field out of range gives its own message, and ApplyChanges stops there: the assembly
    ''' number, set last, keeps its value although 1 is chosen, and 実行 runs no search.
    ''' </summary>
    <Theory>
    <InlineData("txtSearchNum=0", "パラメータが不正です")>
    <InlineData("txtThreshold=5", "判定閾値は 10～100 の間で入力してください")>
    <InlineData("txtAngleMin=-361", "最小角度は -360°～ 360°の範囲で入力してください")>
    <InlineData("txtAngleMax=361", "最大角度は 0°～ 360°の範囲で入力してください")>
    <InlineData("txtAngleMin=20", "(最小角度)≦(最大角度) となるように入力してください", "txtAngleMax=10")>
    <InlineData("txtAngleMin=-360", "( (最大角度)-(最小角度) ) ≦ 360 となるように入力してください", "txtAngleMax=10")>
    <InlineData("txtScaleMin=0", "最小スケールは 1以上の数値を入力してください")>
    <InlineData("txtScaleMax=x", "最大スケールは 1以上の数値を入力してください")>
    <InlineData("txtScaleMin=120", "(最小スケール)≦(最大スケール) となるように入力してください")>
    <InlineData("txtTimeOut=-1", "タイムアウトは 0以上の値を入力してください")>
    <InlineData("txtEssThresh=101", "不可欠領域スコアは 1～100 の間で入力してください")>
    <InlineData("txtMatchFull=90", "満点しきい値は 0～89 の間で入力してください")>
    <InlineData("txtMatchZero=0", "零点しきい値は 1～90 の間で入力してください")>
    <InlineData("txtMatchFull=45", "((満点しきい値) < (零点しきい値)) となるように入力してください")>
    <InlineData("txtMatchRate=-1", "コントラストしきい値は 0 以上の値を入力してください")>
    <InlineData("txtEdgeThreshold=256", "エッジ取得しきい値は 0～255の値を入力してください")>
    <InlineData("cmbCrsMethod=1", "アセンブリ数 1 は 探索アルゴリズム手法が 0 のときのみ有効です")>
    Public Sub AFieldOutOfRangeGivesItsMessageAndStops(field As String, message As String, Optional other As String = Nothing)
        Using ui As New Ui(Ui.Agree, Ui.NoCamera, Ui.Ok)
            Dim main = ui.Start()
            ' Auto is turned off so that txtEdgeThreshold is read and checked, and assembly index
            ' 0 (one assembly) is picked so that the cmbCrsMethod case can trip its rule.
            main.chkEdgeThresholdAuto.Checked = False
            main.cmbAssemblyNum.SelectedIndex = 0
            ' Some rules need two fields: with txtAngleMin=-360 and txtAngleMax=10 each bound is
            ' in range, but 10-(-360) = 370 exceeds 360, so only the span message appears; Nothing
            ' entries are dropped.
            For Each pair In {field, other}.Where(Function(p) p IsNot Nothing)
                Dim parts = pair.Split("="c)
                If parts(0) = "cmbCrsMethod" Then
                    main.cmbCrsMethod.SelectedIndex = CInt(parts(1))
                Else
                    SetText(main, parts(0), parts(1))
                End If
            Next
            main.btnExecute.PerformClick()
            Assert.Equal(message, ui.Messages.Single())
            Assert.Equal(5, main.AxFvxFormRotator1.AssemblyNum)
            Assert.True(main.btnExecute.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub TheNumberBoxesTakeDigitsAndBackspaceOnly()
        Using ui As New Ui(Ui.Agree, Ui.NoCamera)
            Dim main = ui.Start()
            ' ChrW(Keys.Back) is the backspace character 8; digits and it pass through, while
            ' letters and the minus sign are marked Handled and so dropped.
            For Each key In {"5"c, ChrW(Keys.Back), "a"c, "-"c}
                Dim args As New KeyPressEventArgs(key)
                Ui.Raise(main.txtSearchNum, "OnKeyPress", args)
                Assert.Equal(Not Char.IsDigit(key) AndAlso key <> ChrW(Keys.Back), args.Handled)
            Next
            ' txtAngleMin accepts a minus sign, since angles may be negative.
            Dim minus As New KeyPressEventArgs("-"c)
            Ui.Raise(main.txtAngleMin, "OnKeyPress", minus)
            Assert.False(minus.Handled)
        End Using
    End Sub

    <Fact>
    Public Sub TheAutoEdgeThresholdBoxDisablesItsField()
        Using ui As New Ui(Ui.Agree, Ui.NoCamera)
            Dim main = ui.Start()
            ' The box starts checked, so the field starts disabled.
            Assert.False(main.txtEdgeThreshold.Enabled)
            main.chkEdgeThresholdAuto.Checked = False
            Assert.True(main.txtEdgeThreshold.Enabled)
        End Using
    End Sub
End Class
