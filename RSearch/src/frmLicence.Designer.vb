<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLicence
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
        Me.btnAgree = New System.Windows.Forms.Button()
        Me.btnDisagree = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(353, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "本ソフトウェアを使用するには、使用許諾条件に同意する必要があります。"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(173, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "使用許諾条件に同意しますか？"
        '
        'btnAgree
        '
        Me.btnAgree.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.btnAgree.Location = New System.Drawing.Point(310, 72)
        Me.btnAgree.Name = "btnAgree"
        Me.btnAgree.Size = New System.Drawing.Size(81, 23)
        Me.btnAgree.TabIndex = 2
        Me.btnAgree.Text = "同意する"
        Me.btnAgree.UseVisualStyleBackColor = True
        '
        'btnDisagree
        '
        Me.btnDisagree.DialogResult = System.Windows.Forms.DialogResult.No
        Me.btnDisagree.Location = New System.Drawing.Point(397, 72)
        Me.btnDisagree.Name = "btnDisagree"
        Me.btnDisagree.Size = New System.Drawing.Size(81, 23)
        Me.btnDisagree.TabIndex = 3
        Me.btnDisagree.Text = "同意しない"
        Me.btnDisagree.UseVisualStyleBackColor = True
        '
        'frmLicence
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(502, 110)
        Me.Controls.Add(Me.btnDisagree)
        Me.Controls.Add(Me.btnAgree)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.MaximizeBox = False
        Me.Name = "frmLicence"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "使用許諾"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnAgree As System.Windows.Forms.Button
    Friend WithEvents btnDisagree As System.Windows.Forms.Button
End Class
