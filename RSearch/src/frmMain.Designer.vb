<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.btnGrab = New System.Windows.Forms.Button()
        Me.btnLoadImage = New System.Windows.Forms.Button()
        Me.txtSearchNum = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtThreshold = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtAngleMin = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtAngleMax = New System.Windows.Forms.TextBox()
        Me.txtScaleMax = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtScaleMin = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmbPolarity = New System.Windows.Forms.ComboBox()
        Me.cmbPatternStandard = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbMarkType = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbMarkColor = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtTimeOut = New System.Windows.Forms.TextBox()
        Me.btnExeRegion = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.chkDetailedFlag = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.txtEssThresh = New System.Windows.Forms.TextBox()
        Me.chkEdgeThresholdAuto = New System.Windows.Forms.CheckBox()
        Me.txtMatchFull = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtMatchZero = New System.Windows.Forms.TextBox()
        Me.txtEdgeThreshold = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtMatchRate = New System.Windows.Forms.TextBox()
        Me.cmbAssemblyNum = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmbMarkProj = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.cmbCrsMethod = New System.Windows.Forms.ComboBox()
        Me.cmbEdgeMethod = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtResult = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnDispPatternEdge = New System.Windows.Forms.Button()
        Me.btnSavePattern = New System.Windows.Forms.Button()
        Me.btnLoadPattern = New System.Windows.Forms.Button()
        Me.btnDispPattern = New System.Windows.Forms.Button()
        Me.btnSetPatternMask = New System.Windows.Forms.Button()
        Me.btnSetPattern = New System.Windows.Forms.Button()
        Me.btnExecute = New System.Windows.Forms.Button()
        Me.btnSaveImage = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.btnClearOverlay = New System.Windows.Forms.Button()
        Me.AxFvxVideo1 = New AxFVXCOMVIDEOLib.AxFvxVideo()
        Me.AxFvxROI1 = New AxFVXCOMROILib.AxFvxROI()
        Me.AxFvxPerformanceCounter1 = New AxFVXCOMPERFORMANCECOUNTERLib.AxFvxPerformanceCounter()
        Me.AxFvxPattern1 = New AxFVXCOMPATTERNLib.AxFvxPattern()
        Me.AxFvxImage1 = New AxFVXCOMIMAGELib.AxFvxImage()
        Me.AxFvxFormRotator1 = New AxFVXCOMFORMROTATORLib.AxFvxFormRotator()
        Me.AxFvxFileAccess1 = New AxFVXCOMFILEACCESSLib.AxFvxFileAccess()
        Me.AxFvxDisplayEx1 = New AxFVXCOMDISPLAYEXLib.AxFvxDisplayEx()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.AxFvxVideo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxFvxROI1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxFvxPerformanceCounter1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxFvxPattern1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxFvxImage1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxFvxFormRotator1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxFvxFileAccess1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxFvxDisplayEx1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnGrab
        '
        Me.btnGrab.Location = New System.Drawing.Point(12, 12)
        Me.btnGrab.Name = "btnGrab"
        Me.btnGrab.Size = New System.Drawing.Size(101, 45)
        Me.btnGrab.TabIndex = 8
        Me.btnGrab.Text = "取込"
        Me.btnGrab.UseVisualStyleBackColor = True
        '
        'btnLoadImage
        '
        Me.btnLoadImage.Location = New System.Drawing.Point(127, 12)
        Me.btnLoadImage.Name = "btnLoadImage"
        Me.btnLoadImage.Size = New System.Drawing.Size(101, 45)
        Me.btnLoadImage.TabIndex = 9
        Me.btnLoadImage.Text = "画像ファイル読込"
        Me.btnLoadImage.UseVisualStyleBackColor = True
        '
        'txtSearchNum
        '
        Me.txtSearchNum.Location = New System.Drawing.Point(128, 6)
        Me.txtSearchNum.Name = "txtSearchNum"
        Me.txtSearchNum.Size = New System.Drawing.Size(43, 19)
        Me.txtSearchNum.TabIndex = 0
        Me.txtSearchNum.Text = "1"
        Me.txtSearchNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "サーチ個数"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(105, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "判定スコア(10～100)"
        '
        'txtThreshold
        '
        Me.txtThreshold.Location = New System.Drawing.Point(128, 30)
        Me.txtThreshold.Name = "txtThreshold"
        Me.txtThreshold.Size = New System.Drawing.Size(43, 19)
        Me.txtThreshold.TabIndex = 2
        Me.txtThreshold.Text = "60"
        Me.txtThreshold.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 12)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "回転角範囲(度)"
        '
        'txtAngleMin
        '
        Me.txtAngleMin.Location = New System.Drawing.Point(95, 55)
        Me.txtAngleMin.Name = "txtAngleMin"
        Me.txtAngleMin.Size = New System.Drawing.Size(43, 19)
        Me.txtAngleMin.TabIndex = 4
        Me.txtAngleMin.Text = "-180"
        Me.txtAngleMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(140, 58)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 12)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "～"
        '
        'txtAngleMax
        '
        Me.txtAngleMax.Location = New System.Drawing.Point(160, 55)
        Me.txtAngleMax.Name = "txtAngleMax"
        Me.txtAngleMax.Size = New System.Drawing.Size(43, 19)
        Me.txtAngleMax.TabIndex = 7
        Me.txtAngleMax.Text = "180"
        Me.txtAngleMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtScaleMax
        '
        Me.txtScaleMax.Location = New System.Drawing.Point(160, 80)
        Me.txtScaleMax.Name = "txtScaleMax"
        Me.txtScaleMax.Size = New System.Drawing.Size(43, 19)
        Me.txtScaleMax.TabIndex = 11
        Me.txtScaleMax.Text = "100"
        Me.txtScaleMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(140, 83)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(17, 12)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "～"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 83)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(81, 12)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "スケール範囲(%)"
        '
        'txtScaleMin
        '
        Me.txtScaleMin.Location = New System.Drawing.Point(95, 80)
        Me.txtScaleMin.Name = "txtScaleMin"
        Me.txtScaleMin.Size = New System.Drawing.Size(43, 19)
        Me.txtScaleMin.TabIndex = 8
        Me.txtScaleMin.Text = "100"
        Me.txtScaleMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 108)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(55, 12)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "エッジ極性"
        '
        'cmbPolarity
        '
        Me.cmbPolarity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPolarity.FormattingEnabled = True
        Me.cmbPolarity.Location = New System.Drawing.Point(95, 105)
        Me.cmbPolarity.Name = "cmbPolarity"
        Me.cmbPolarity.Size = New System.Drawing.Size(108, 20)
        Me.cmbPolarity.TabIndex = 13
        '
        'cmbPatternStandard
        '
        Me.cmbPatternStandard.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPatternStandard.FormattingEnabled = True
        Me.cmbPatternStandard.Location = New System.Drawing.Point(95, 131)
        Me.cmbPatternStandard.Name = "cmbPatternStandard"
        Me.cmbPatternStandard.Size = New System.Drawing.Size(108, 20)
        Me.cmbPatternStandard.TabIndex = 15
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 134)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 12)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "回答基準点"
        '
        'cmbMarkType
        '
        Me.cmbMarkType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMarkType.FormattingEnabled = True
        Me.cmbMarkType.Location = New System.Drawing.Point(95, 157)
        Me.cmbMarkType.Name = "cmbMarkType"
        Me.cmbMarkType.Size = New System.Drawing.Size(108, 20)
        Me.cmbMarkType.TabIndex = 17
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 160)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 12)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "マーク形状"
        '
        'cmbMarkColor
        '
        Me.cmbMarkColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMarkColor.FormattingEnabled = True
        Me.cmbMarkColor.Location = New System.Drawing.Point(95, 183)
        Me.cmbMarkColor.Name = "cmbMarkColor"
        Me.cmbMarkColor.Size = New System.Drawing.Size(108, 20)
        Me.cmbMarkColor.TabIndex = 19
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 186)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(44, 12)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "マーク色"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 215)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(81, 12)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "タイムアウト(ms)"
        '
        'txtTimeOut
        '
        Me.txtTimeOut.Location = New System.Drawing.Point(95, 212)
        Me.txtTimeOut.Name = "txtTimeOut"
        Me.txtTimeOut.Size = New System.Drawing.Size(53, 19)
        Me.txtTimeOut.TabIndex = 20
        Me.txtTimeOut.Text = "5000"
        Me.txtTimeOut.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnExeRegion
        '
        Me.btnExeRegion.Location = New System.Drawing.Point(108, 237)
        Me.btnExeRegion.Name = "btnExeRegion"
        Me.btnExeRegion.Size = New System.Drawing.Size(95, 27)
        Me.btnExeRegion.TabIndex = 22
        Me.btnExeRegion.Text = "処理範囲設定"
        Me.btnExeRegion.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(13, 63)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(215, 298)
        Me.TabControl1.TabIndex = 11
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btnExeRegion)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.txtSearchNum)
        Me.TabPage1.Controls.Add(Me.txtTimeOut)
        Me.TabPage1.Controls.Add(Me.txtThreshold)
        Me.TabPage1.Controls.Add(Me.cmbMarkColor)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.txtAngleMin)
        Me.TabPage1.Controls.Add(Me.cmbMarkType)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.cmbPatternStandard)
        Me.TabPage1.Controls.Add(Me.txtAngleMax)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.txtScaleMin)
        Me.TabPage1.Controls.Add(Me.cmbPolarity)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.txtScaleMax)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(207, 273)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "形状認識サーチ1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.chkDetailedFlag)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.txtEssThresh)
        Me.TabPage2.Controls.Add(Me.chkEdgeThresholdAuto)
        Me.TabPage2.Controls.Add(Me.txtMatchFull)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.Label20)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.txtMatchZero)
        Me.TabPage2.Controls.Add(Me.txtEdgeThreshold)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.txtMatchRate)
        Me.TabPage2.Controls.Add(Me.cmbAssemblyNum)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.cmbMarkProj)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.cmbCrsMethod)
        Me.TabPage2.Controls.Add(Me.cmbEdgeMethod)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(207, 273)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "形状認識サーチ2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'chkDetailedFlag
        '
        Me.chkDetailedFlag.AutoSize = True
        Me.chkDetailedFlag.Location = New System.Drawing.Point(70, 253)
        Me.chkDetailedFlag.Name = "chkDetailedFlag"
        Me.chkDetailedFlag.Size = New System.Drawing.Size(128, 16)
        Me.chkDetailedFlag.TabIndex = 22
        Me.chkDetailedFlag.Text = "実行時にエッジを表示"
        Me.chkDetailedFlag.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 30)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(65, 12)
        Me.Label13.TabIndex = 5
        Me.Label13.Text = "射影分割数"
        '
        'txtEssThresh
        '
        Me.txtEssThresh.Location = New System.Drawing.Point(157, 5)
        Me.txtEssThresh.Name = "txtEssThresh"
        Me.txtEssThresh.Size = New System.Drawing.Size(43, 19)
        Me.txtEssThresh.TabIndex = 2
        Me.txtEssThresh.Text = "50"
        Me.txtEssThresh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkEdgeThresholdAuto
        '
        Me.chkEdgeThresholdAuto.AutoSize = True
        Me.chkEdgeThresholdAuto.Checked = True
        Me.chkEdgeThresholdAuto.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEdgeThresholdAuto.Location = New System.Drawing.Point(70, 175)
        Me.chkEdgeThresholdAuto.Name = "chkEdgeThresholdAuto"
        Me.chkEdgeThresholdAuto.Size = New System.Drawing.Size(131, 16)
        Me.chkEdgeThresholdAuto.TabIndex = 21
        Me.chkEdgeThresholdAuto.Text = "自動でしきい値を設定"
        Me.chkEdgeThresholdAuto.UseVisualStyleBackColor = True
        '
        'txtMatchFull
        '
        Me.txtMatchFull.Location = New System.Drawing.Point(157, 51)
        Me.txtMatchFull.Name = "txtMatchFull"
        Me.txtMatchFull.Size = New System.Drawing.Size(43, 19)
        Me.txtMatchFull.TabIndex = 6
        Me.txtMatchFull.Text = "5"
        Me.txtMatchFull.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(135, 12)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "不可欠領域スコア(1～100)"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(6, 153)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(139, 12)
        Me.Label20.TabIndex = 20
        Me.Label20.Text = "エッジ取得しきい値(0～255)"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(6, 54)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(69, 12)
        Me.Label14.TabIndex = 7
        Me.Label14.Text = "満点しきい値"
        '
        'txtMatchZero
        '
        Me.txtMatchZero.Location = New System.Drawing.Point(157, 76)
        Me.txtMatchZero.Name = "txtMatchZero"
        Me.txtMatchZero.Size = New System.Drawing.Size(43, 19)
        Me.txtMatchZero.TabIndex = 8
        Me.txtMatchZero.Text = "45"
        Me.txtMatchZero.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtEdgeThreshold
        '
        Me.txtEdgeThreshold.Enabled = False
        Me.txtEdgeThreshold.Location = New System.Drawing.Point(157, 150)
        Me.txtEdgeThreshold.Name = "txtEdgeThreshold"
        Me.txtEdgeThreshold.Size = New System.Drawing.Size(43, 19)
        Me.txtEdgeThreshold.TabIndex = 19
        Me.txtEdgeThreshold.Text = "128"
        Me.txtEdgeThreshold.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 79)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(69, 12)
        Me.Label15.TabIndex = 9
        Me.Label15.Text = "零点しきい値"
        '
        'txtMatchRate
        '
        Me.txtMatchRate.Location = New System.Drawing.Point(157, 101)
        Me.txtMatchRate.Name = "txtMatchRate"
        Me.txtMatchRate.Size = New System.Drawing.Size(43, 19)
        Me.txtMatchRate.TabIndex = 10
        Me.txtMatchRate.Text = "0"
        Me.txtMatchRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbAssemblyNum
        '
        Me.cmbAssemblyNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAssemblyNum.FormattingEnabled = True
        Me.cmbAssemblyNum.Location = New System.Drawing.Point(157, 227)
        Me.cmbAssemblyNum.Name = "cmbAssemblyNum"
        Me.cmbAssemblyNum.Size = New System.Drawing.Size(44, 20)
        Me.cmbAssemblyNum.TabIndex = 18
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 104)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(95, 12)
        Me.Label16.TabIndex = 11
        Me.Label16.Text = "コントラストしきい値"
        '
        'cmbMarkProj
        '
        Me.cmbMarkProj.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMarkProj.FormattingEnabled = True
        Me.cmbMarkProj.Location = New System.Drawing.Point(157, 27)
        Me.cmbMarkProj.Name = "cmbMarkProj"
        Me.cmbMarkProj.Size = New System.Drawing.Size(43, 20)
        Me.cmbMarkProj.TabIndex = 12
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(6, 230)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(61, 12)
        Me.Label19.TabIndex = 17
        Me.Label19.Text = "アセンブリ数"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 128)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(108, 12)
        Me.Label17.TabIndex = 13
        Me.Label17.Text = "探索アルゴリズム手法"
        '
        'cmbCrsMethod
        '
        Me.cmbCrsMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCrsMethod.FormattingEnabled = True
        Me.cmbCrsMethod.Location = New System.Drawing.Point(157, 125)
        Me.cmbCrsMethod.Name = "cmbCrsMethod"
        Me.cmbCrsMethod.Size = New System.Drawing.Size(43, 20)
        Me.cmbCrsMethod.TabIndex = 14
        '
        'cmbEdgeMethod
        '
        Me.cmbEdgeMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEdgeMethod.FormattingEnabled = True
        Me.cmbEdgeMethod.Location = New System.Drawing.Point(157, 201)
        Me.cmbEdgeMethod.Name = "cmbEdgeMethod"
        Me.cmbEdgeMethod.Size = New System.Drawing.Size(43, 20)
        Me.cmbEdgeMethod.TabIndex = 16
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 204)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(79, 12)
        Me.Label18.TabIndex = 15
        Me.Label18.Text = "エッジ取得方法"
        '
        'txtResult
        '
        Me.txtResult.BackColor = System.Drawing.SystemColors.HighlightText
        Me.txtResult.Location = New System.Drawing.Point(234, 515)
        Me.txtResult.Multiline = True
        Me.txtResult.Name = "txtResult"
        Me.txtResult.ReadOnly = True
        Me.txtResult.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtResult.Size = New System.Drawing.Size(527, 106)
        Me.txtResult.TabIndex = 12
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnDispPatternEdge)
        Me.GroupBox1.Controls.Add(Me.btnSavePattern)
        Me.GroupBox1.Controls.Add(Me.btnLoadPattern)
        Me.GroupBox1.Controls.Add(Me.btnDispPattern)
        Me.GroupBox1.Controls.Add(Me.btnSetPatternMask)
        Me.GroupBox1.Controls.Add(Me.btnSetPattern)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 363)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(215, 137)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "パターン"
        '
        'btnDispPatternEdge
        '
        Me.btnDispPatternEdge.Location = New System.Drawing.Point(115, 18)
        Me.btnDispPatternEdge.Name = "btnDispPatternEdge"
        Me.btnDispPatternEdge.Size = New System.Drawing.Size(94, 33)
        Me.btnDispPatternEdge.TabIndex = 5
        Me.btnDispPatternEdge.Text = "エッジ表示"
        Me.btnDispPatternEdge.UseVisualStyleBackColor = True
        '
        'btnSavePattern
        '
        Me.btnSavePattern.Location = New System.Drawing.Point(115, 96)
        Me.btnSavePattern.Name = "btnSavePattern"
        Me.btnSavePattern.Size = New System.Drawing.Size(94, 33)
        Me.btnSavePattern.TabIndex = 4
        Me.btnSavePattern.Text = "保存"
        Me.btnSavePattern.UseVisualStyleBackColor = True
        '
        'btnLoadPattern
        '
        Me.btnLoadPattern.Location = New System.Drawing.Point(115, 57)
        Me.btnLoadPattern.Name = "btnLoadPattern"
        Me.btnLoadPattern.Size = New System.Drawing.Size(94, 33)
        Me.btnLoadPattern.TabIndex = 3
        Me.btnLoadPattern.Text = "読込"
        Me.btnLoadPattern.UseVisualStyleBackColor = True
        '
        'btnDispPattern
        '
        Me.btnDispPattern.Location = New System.Drawing.Point(6, 96)
        Me.btnDispPattern.Name = "btnDispPattern"
        Me.btnDispPattern.Size = New System.Drawing.Size(94, 33)
        Me.btnDispPattern.TabIndex = 2
        Me.btnDispPattern.Text = "表示"
        Me.btnDispPattern.UseVisualStyleBackColor = True
        '
        'btnSetPatternMask
        '
        Me.btnSetPatternMask.Location = New System.Drawing.Point(6, 57)
        Me.btnSetPatternMask.Name = "btnSetPatternMask"
        Me.btnSetPatternMask.Size = New System.Drawing.Size(94, 33)
        Me.btnSetPatternMask.TabIndex = 1
        Me.btnSetPatternMask.Text = "マスク設定"
        Me.btnSetPatternMask.UseVisualStyleBackColor = True
        '
        'btnSetPattern
        '
        Me.btnSetPattern.Location = New System.Drawing.Point(6, 18)
        Me.btnSetPattern.Name = "btnSetPattern"
        Me.btnSetPattern.Size = New System.Drawing.Size(94, 33)
        Me.btnSetPattern.TabIndex = 0
        Me.btnSetPattern.Text = "登録"
        Me.btnSetPattern.UseVisualStyleBackColor = True
        '
        'btnExecute
        '
        Me.btnExecute.Location = New System.Drawing.Point(13, 506)
        Me.btnExecute.Name = "btnExecute"
        Me.btnExecute.Size = New System.Drawing.Size(215, 37)
        Me.btnExecute.TabIndex = 14
        Me.btnExecute.Text = "実行"
        Me.btnExecute.UseVisualStyleBackColor = True
        '
        'btnSaveImage
        '
        Me.btnSaveImage.Location = New System.Drawing.Point(128, 549)
        Me.btnSaveImage.Name = "btnSaveImage"
        Me.btnSaveImage.Size = New System.Drawing.Size(100, 32)
        Me.btnSaveImage.TabIndex = 15
        Me.btnSaveImage.Text = "画像ファイル保存"
        Me.btnSaveImage.UseVisualStyleBackColor = True
        '
        'btnClearOverlay
        '
        Me.btnClearOverlay.Location = New System.Drawing.Point(128, 587)
        Me.btnClearOverlay.Name = "btnClearOverlay"
        Me.btnClearOverlay.Size = New System.Drawing.Size(100, 32)
        Me.btnClearOverlay.TabIndex = 16
        Me.btnClearOverlay.Text = "オーバレイ消去"
        Me.btnClearOverlay.UseVisualStyleBackColor = True
        '
        'AxFvxVideo1
        '
        Me.AxFvxVideo1.Enabled = True
        Me.AxFvxVideo1.Location = New System.Drawing.Point(196, 604)
        Me.AxFvxVideo1.Name = "AxFvxVideo1"
        Me.AxFvxVideo1.Size = New System.Drawing.Size(32, 32)
        Me.AxFvxVideo1.TabIndex = 7
        '
        'AxFvxROI1
        '
        Me.AxFvxROI1.Enabled = True
        Me.AxFvxROI1.Location = New System.Drawing.Point(317, 604)
        Me.AxFvxROI1.Name = "AxFvxROI1"
        Me.AxFvxROI1.Size = New System.Drawing.Size(32, 32)
        Me.AxFvxROI1.TabIndex = 6
        '
        'AxFvxPerformanceCounter1
        '
        Me.AxFvxPerformanceCounter1.Enabled = True
        Me.AxFvxPerformanceCounter1.Location = New System.Drawing.Point(272, 604)
        Me.AxFvxPerformanceCounter1.Name = "AxFvxPerformanceCounter1"
        Me.AxFvxPerformanceCounter1.Size = New System.Drawing.Size(32, 32)
        Me.AxFvxPerformanceCounter1.TabIndex = 5
        '
        'AxFvxPattern1
        '
        Me.AxFvxPattern1.Enabled = True
        Me.AxFvxPattern1.Location = New System.Drawing.Point(234, 604)
        Me.AxFvxPattern1.Name = "AxFvxPattern1"
        Me.AxFvxPattern1.Size = New System.Drawing.Size(32, 32)
        Me.AxFvxPattern1.TabIndex = 4
        '
        'AxFvxImage1
        '
        Me.AxFvxImage1.Enabled = True
        Me.AxFvxImage1.Location = New System.Drawing.Point(431, 604)
        Me.AxFvxImage1.Name = "AxFvxImage1"
        Me.AxFvxImage1.Size = New System.Drawing.Size(32, 32)
        Me.AxFvxImage1.TabIndex = 3
        '
        'AxFvxFormRotator1
        '
        Me.AxFvxFormRotator1.Enabled = True
        Me.AxFvxFormRotator1.Location = New System.Drawing.Point(394, 604)
        Me.AxFvxFormRotator1.Name = "AxFvxFormRotator1"
        Me.AxFvxFormRotator1.Size = New System.Drawing.Size(32, 32)
        Me.AxFvxFormRotator1.TabIndex = 2
        '
        'AxFvxFileAccess1
        '
        Me.AxFvxFileAccess1.Enabled = True
        Me.AxFvxFileAccess1.Location = New System.Drawing.Point(356, 604)
        Me.AxFvxFileAccess1.Name = "AxFvxFileAccess1"
        Me.AxFvxFileAccess1.Size = New System.Drawing.Size(32, 32)
        Me.AxFvxFileAccess1.TabIndex = 1
        '
        'AxFvxDisplayEx1
        '
        Me.AxFvxDisplayEx1.Enabled = True
        Me.AxFvxDisplayEx1.Location = New System.Drawing.Point(234, 12)
        Me.AxFvxDisplayEx1.Name = "AxFvxDisplayEx1"
        Me.AxFvxDisplayEx1.Size = New System.Drawing.Size(529, 497)
        Me.AxFvxDisplayEx1.TabIndex = 0
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(773, 628)
        Me.Controls.Add(Me.btnClearOverlay)
        Me.Controls.Add(Me.btnSaveImage)
        Me.Controls.Add(Me.btnExecute)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.txtResult)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnLoadImage)
        Me.Controls.Add(Me.btnGrab)
        Me.Controls.Add(Me.AxFvxVideo1)
        Me.Controls.Add(Me.AxFvxROI1)
        Me.Controls.Add(Me.AxFvxPerformanceCounter1)
        Me.Controls.Add(Me.AxFvxPattern1)
        Me.Controls.Add(Me.AxFvxImage1)
        Me.Controls.Add(Me.AxFvxFormRotator1)
        Me.Controls.Add(Me.AxFvxFileAccess1)
        Me.Controls.Add(Me.AxFvxDisplayEx1)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FVXサンプル - 形状認識サーチ"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.AxFvxVideo1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxFvxROI1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxFvxPerformanceCounter1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxFvxPattern1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxFvxImage1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxFvxFormRotator1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxFvxFileAccess1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxFvxDisplayEx1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AxFvxDisplayEx1 As AxFVXCOMDISPLAYEXLib.AxFvxDisplayEx
    Friend WithEvents AxFvxFileAccess1 As AxFVXCOMFILEACCESSLib.AxFvxFileAccess
    Friend WithEvents AxFvxFormRotator1 As AxFVXCOMFORMROTATORLib.AxFvxFormRotator
    Friend WithEvents AxFvxImage1 As AxFVXCOMIMAGELib.AxFvxImage
    Friend WithEvents AxFvxPattern1 As AxFVXCOMPATTERNLib.AxFvxPattern
    Friend WithEvents AxFvxPerformanceCounter1 As AxFVXCOMPERFORMANCECOUNTERLib.AxFvxPerformanceCounter
    Friend WithEvents AxFvxROI1 As AxFVXCOMROILib.AxFvxROI
    Friend WithEvents AxFvxVideo1 As AxFVXCOMVIDEOLib.AxFvxVideo
    Friend WithEvents btnGrab As System.Windows.Forms.Button
    Friend WithEvents btnLoadImage As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSearchNum As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtAngleMin As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtThreshold As System.Windows.Forms.TextBox
    Friend WithEvents txtScaleMax As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtScaleMin As System.Windows.Forms.TextBox
    Friend WithEvents txtAngleMax As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbPolarity As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents cmbPatternStandard As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbMarkColor As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbMarkType As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnExeRegion As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtTimeOut As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtEssThresh As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbMarkProj As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtMatchRate As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtMatchZero As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtMatchFull As System.Windows.Forms.TextBox
    Friend WithEvents cmbAssemblyNum As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cmbEdgeMethod As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmbCrsMethod As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtEdgeThreshold As System.Windows.Forms.TextBox
    Friend WithEvents chkDetailedFlag As System.Windows.Forms.CheckBox
    Friend WithEvents chkEdgeThresholdAuto As System.Windows.Forms.CheckBox
    Friend WithEvents txtResult As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSavePattern As System.Windows.Forms.Button
    Friend WithEvents btnLoadPattern As System.Windows.Forms.Button
    Friend WithEvents btnDispPattern As System.Windows.Forms.Button
    Friend WithEvents btnSetPatternMask As System.Windows.Forms.Button
    Friend WithEvents btnSetPattern As System.Windows.Forms.Button
    Friend WithEvents btnExecute As System.Windows.Forms.Button
    Friend WithEvents btnSaveImage As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnClearOverlay As System.Windows.Forms.Button
    Friend WithEvents btnDispPatternEdge As System.Windows.Forms.Button

End Class
