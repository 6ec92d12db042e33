<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectVideoConfFile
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.chkNotUseCamera = New System.Windows.Forms.CheckBox()
        Me.txtConfFile = New System.Windows.Forms.TextBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(303, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "FAST製キャプチャボードのビデオ設定ファイルを選択して下さい。"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(259, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "(アバールデータ社製キャプチャボードは使用できません)"
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.Location = New System.Drawing.Point(403, 14)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'chkNotUseCamera
        '
        Me.chkNotUseCamera.AutoSize = True
        Me.chkNotUseCamera.Location = New System.Drawing.Point(14, 97)
        Me.chkNotUseCamera.Name = "chkNotUseCamera"
        Me.chkNotUseCamera.Size = New System.Drawing.Size(239, 16)
        Me.chkNotUseCamera.TabIndex = 3
        Me.chkNotUseCamera.Text = "カメラ入力を行わない(ファイルからの入力のみ)"
        Me.chkNotUseCamera.UseVisualStyleBackColor = True
        '
        'txtConfFile
        '
        Me.txtConfFile.Location = New System.Drawing.Point(14, 72)
        Me.txtConfFile.Name = "txtConfFile"
        Me.txtConfFile.Size = New System.Drawing.Size(377, 19)
        Me.txtConfFile.TabIndex = 4
        '
        'btnBrowse
        '
        Me.btnBrowse.Location = New System.Drawing.Point(403, 72)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(75, 23)
        Me.btnBrowse.TabIndex = 5
        Me.btnBrowse.Text = "参照"
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'frmSelectVideoConfFile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(502, 125)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.txtConfFile)
        Me.Controls.Add(Me.chkNotUseCamera)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.Name = "frmSelectVideoConfFile"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ビデオ設定ファイルの選択"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents chkNotUseCamera As System.Windows.Forms.CheckBox
    Friend WithEvents txtConfFile As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
