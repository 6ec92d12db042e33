''' <summary>
''' Checks that GetFormRotatorErrMesg and GetPatternErrMesg map codes to texts, falling back to
''' 不明なエラー; code 5030 is known to the rotator table but not to the pattern one, so the two tables
''' are separate.
''' </summary>
Public Class ErrorTextTests
    <Theory>
    <InlineData(0, "エラー無し")>
    <InlineData(5030, "登録パタンが存在しません。")>
    <InlineData(1234, "不明なエラー")>
    Public Sub RotatorCodesGiveTheirTexts(code As Integer, text As String)
        Using main As New frmMain()
            Assert.Equal(text, main.GetFormRotatorErrMesg(code))
        End Using
    End Sub

    <Theory>
    <InlineData(9533, "パターンが存在しません。")>
    <InlineData(5030, "不明なエラー")>
    Public Sub PatternCodesGiveTheirTexts(code As Integer, text As String)
        Using main As New frmMain()
            Assert.Equal(text, main.GetPatternErrMesg(code))
        End Using
    End Sub
End Class
