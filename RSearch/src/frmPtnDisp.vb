' Shows the pattern held by the main form's pattern control in its own display control, sized by a
' zoom scrollbar, with optional edge overlay and a cross at the notification position. Load
' creates the display and Form_Unload destroys it, so all drawing happens between them. Each zoom
' path turns the scrollbar value into a magnification, resizes the form and display around the
' pattern area, then redraws the image. Edge drawing is delegated to frmMain.subEdgDisp, with 2
' meaning show and 0 meaning hide.
Option Explicit On

Public Class frmPtnDisp
    Private Sub FrmPtnDisp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dblMagnification As Double

        'FVX版表示コントロール作成
        Call AxFvxDisplayEx1.CreateDisplay()

        'パラメータをメインフォームに反映
        Call frmMain.ApplyChanges()

        dblMagnification = Me.fnGetMag()

        Call Me.subDisplayResize(dblMagnification)

        Call Me.subEdgeDataDisp() 'Edge表示オプションによるエッジデータ表示

        '   表示
        ' The window is placed using its own size after subDisplayResize, so the offset grows with
        ' the zoom.
        Me.Left = frmMain.Left + (Me.Width / 4) + frmMain.AxFvxDisplayEx1.Left
        Me.Top = frmMain.Top + (Me.Height / 2) + frmMain.AxFvxDisplayEx1.Top

        ' Setting Checked raises chkEdgeDisp_CheckedChanged only if the box was unchecked before,
        ' and that handler asks frmMain to draw the edges.
        Me.chkEdgeDisp.Checked = True

    End Sub

    Private Sub chkEdgeDisp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEdgeDisp.CheckedChanged
        Dim iFrameNo As Short
        Dim iEdgeDisp As Short
        Try
            iFrameNo = 1 'ダミー
            If chkEdgeDisp.Checked = True Then
                iEdgeDisp = 2 '選択時：エッジの表示をする
                frmMain.subEdgDisp(iFrameNo, iEdgeDisp)
            Else
                iEdgeDisp = 0 '非選択時：エッジの表示をしない
                frmMain.subEdgDisp(iFrameNo, iEdgeDisp)
                '　エッジ表示の消去時に表示条件中心位置表示が消去される不具合修正
                Call Me.subPatanCenterMarkDisp() '通知位置マーク表示
            End If
        Catch ex As Exception
            ' Any failure in either branch lands here, so the edge and mark state may be partly
            ' updated.
            MsgBox("パタンエッジ表示失敗", MsgBoxStyle.Exclamation, "エラー")
        End Try
    End Sub

    Public Sub subPatanCenterMarkDisp() '通知位置マーク表示
        Dim dblXPos As Double   'パタンX座標
        Dim dblYPos As Double   'パタンY座標
        Call frmMain.AxFvxPattern1.GetCenterMarkOffset(dblXPos, dblYPos)
        ' The format keeps one decimal, so an offset of 12.34 shows as "12.3".
        Me.lblCenterMark.Text = "通知位置( " & Format(dblXPos, "##0.0") & ", " & Format(dblYPos, "##0.0") & " )"
        Call Me.fnCrossCursor(dblXPos, dblYPos) '十字表示
    End Sub

    Private Sub Form_Activate()
        '   パラメータをメインフォームに反映
        Call frmMain.ApplyChanges()
        Dim dblMagnification As Double
        dblMagnification = Me.fnGetMag()
        Call Me.subDisplayResize(dblMagnification)
        Call Me.subEdgeDataDisp() 'Edge表示オプションによるエッジデータ表示
    End Sub

    Private Sub subEdgeDataDisp()
        '   エッジ表示

        Dim intEdgeDisp As Integer
        Dim iFrameNo As Integer

        AxFvxDisplayEx1.PenColor = System.Drawing.Color.FromArgb(0, 0, 255)
        iFrameNo = 1  'ダミー
        If chkEdgeDisp.Checked = True Then
            intEdgeDisp = 2  '選択時：エッジの表示をする
        Else
            intEdgeDisp = 0  '非選択時：エッジの表示をしない
        End If
        frmMain.subEdgDisp(iFrameNo, intEdgeDisp)

    End Sub

    ''' <summary>
    ''' The display keeps the pattern's pixel size times the magnification and sits centred in the
    ''' form, and the form has a minimum size. Example: xs=10 and xe=109 give a width of 100, and
    ''' magnification 1.5 gives 150+50=200, which is raised to 250. The display's Left is then
    ''' (250-150)/2=50.
    ''' </summary>
    Private Sub subDisplayResize(ByVal dblMagnification As Double)
        Dim dblWidth As Double
        Dim dblHeight As Double
        Dim dblXPos As Double   'パタンX座標
        Dim dblYPos As Double   'パタンY座標
        Dim recArea As New FVDATASLib.FvRectangle
        Dim dblMinWidth As Single
        Dim dblMinHeight As Single

        Call frmMain.AxFvxPattern1.GetCenterMarkOffset(dblXPos, dblYPos)
        Call frmMain.AxFvxPattern1.GetPatternArea(recArea)
        ' The +1 counts both end pixels, because xs and xe are inclusive.
        dblWidth = recArea.xe - recArea.xs + 1
        dblHeight = recArea.ye - recArea.ys + 1

        Me.Width = dblWidth * dblMagnification + 50 '50:ウィンドウのボーダや設定情報コントロールの幅）
        Me.Height = dblHeight * dblMagnification + 150 '150:ウィンドウのボーダや設定情報コントロールの高さ）

        dblMinWidth = 250
        dblMinHeight = 230
        If Me.Width < (dblMinWidth) Then
            Me.Width = dblMinWidth
        End If
        If Me.Height < (dblMinHeight) Then
            Me.Height = dblMinHeight
        End If

        dblWidth = recArea.xe - recArea.xs + 1
        dblHeight = recArea.ye - recArea.ys + 1

        ' Magnification is set before the control is resized and the image is drawn, so DrawImage
        ' uses the new zoom.
        AxFvxDisplayEx1.Magnification = dblMagnification

        '   コントロール(AxFvxDisplayEx1)にパタンや二値画像が表示されるように
        AxFvxDisplayEx1.Left = (Me.Width - (dblWidth * dblMagnification)) / 2
        AxFvxDisplayEx1.Top = (Me.Height - (dblHeight * dblMagnification)) / 2
        AxFvxDisplayEx1.Width = dblWidth * dblMagnification
        AxFvxDisplayEx1.Height = dblHeight * dblMagnification

        ' Redraws the image after every resize, because the new size and zoom take effect only
        ' when the pattern is drawn again.
        Call AxFvxDisplayEx1.DrawImage(frmMain.AxFvxPattern1.GetOcx())

    End Sub

    Public Sub fnCrossCursor(ByVal dblXPos As Double, ByVal dblYPos As Double)
        'フォームに十字カーソルを描画する
        '引数     dblXPos     :十字カーソルのX座標(mm単位)
        '        dblYPos     :十字カーソルのY座標(mm単位)
        '戻値     なし
        Dim LineSeg As New FVDATASLib.FvLineSegment

        ' The two segments are the diagonals of a 10-by-10 square centred on the point, so they
        ' cross in an X at (dblXPos, dblYPos).
        With LineSeg
            .xs = dblXPos - 5
            .ys = dblYPos - 5
            .xe = dblXPos + 5
            .ye = dblYPos + 5
        End With
        AxFvxDisplayEx1.DrawData(0, LineSeg)

        With LineSeg
            .xs = dblXPos + 5
            .ys = dblYPos - 5
            .xe = dblXPos - 5
            .ye = dblYPos + 5
        End With
        AxFvxDisplayEx1.DrawData(0, LineSeg)
    End Sub

    Private Function fnGetMag() As Double
        Dim dblMagnification As Double

        dblMagnification = HScrlImageScale.Value
        ' This is (value+1)/2, so each scrollbar step adds 0.5. Values 1, 2 and 3 give 1.0, 1.5
        ' and 2.0.
        dblMagnification = dblMagnification - ((dblMagnification - 1) * 0.5)
        fnGetMag = dblMagnification

    End Function

    Private Sub Form_Unload(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Releases the display created in FrmPtnDisp_Load.
        AxFvxDisplayEx1.DestroyDisplay()
    End Sub

    Private Sub HScrlImageScale_Change()
        Dim dblMagnification As Double
        Dim strMagnify As String

        dblMagnification = HScrlImageScale.Value
        dblMagnification = dblMagnification - ((dblMagnification - 1) * 0.5)
        strMagnify = Format(dblMagnification, "0.0")
        lblImageScale.Text = "×" & strMagnify
        Call subDisplayResize(dblMagnification)

    End Sub

    Private Sub HScrlImageScale_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrlImageScale.Scroll
        Dim dblMagnification As Double
        Dim strMagnify As String

        dblMagnification = HScrlImageScale.Value
        dblMagnification = dblMagnification - ((dblMagnification - 1) * 0.5)
        strMagnify = Format(dblMagnification, "0.0")
        ' A value of 3 shows as "×2.0".
        lblImageScale.Text = "×" & strMagnify
        Call subDisplayResize(dblMagnification)

    End Sub
End Class
