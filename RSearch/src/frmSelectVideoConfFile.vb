''' <summary>
''' Dialog that picks a video configuration ini file, or opts out of using a camera. Browse fills
''' the text box. The checkbox disables manual entry, and OK stores the result in
''' strVideoConfFilePath for the caller to read.
''' </summary>
Public Class frmSelectVideoConfFile

    ''' <summary>
    ''' An empty string means the camera is not used, whatever the text box holds.
    ''' </summary>
    Public strVideoConfFilePath As String
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Me.OpenFileDialog1.InitialDirectory = "C:\FAST_FVX\Video_IniFiles"
        Me.OpenFileDialog1.Filter = "ini file(*.ini)|*.ini"
        Me.OpenFileDialog1.DefaultExt = "*.INI"
        ' A cancelled browse leaves the box as it was, and only a non-empty name replaces the text.
        If Me.OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If
        If OpenFileDialog1.FileName.Length > 0 Then
            Me.txtConfFile.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If Me.chkNotUseCamera.Checked = True Then
            ' Ticking the checkbox overrides any path typed or browsed.
            strVideoConfFilePath = ""
        Else
            strVideoConfFilePath = Me.txtConfFile.Text
        End If
    End Sub

    Private Sub chkNotUseCamera_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNotUseCamera.CheckedChanged
        ' Greys out both inputs so that the path cannot be edited while the camera is unused.
        If Me.chkNotUseCamera.Checked = True Then
            Me.txtConfFile.Enabled = False
            Me.btnBrowse.Enabled = False
        Else
            Me.txtConfFile.Enabled = True
            Me.btnBrowse.Enabled = True
        End If
    End Sub
End Class
