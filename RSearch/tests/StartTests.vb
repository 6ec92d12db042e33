''' <summary>
''' Tests program startup through the licence dialog. The first test runs the main form in-process,
''' with Ui answering the modal dialogs, and checks the resulting window state. The second runs the
''' built program under mono as a separate process and clicks the decline button through xdotool.
''' Each xdotool command goes through Xdotool.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub AcceptingTheLicenceWithoutCameraOpensTheMainWindow()
        ' Answers are used in order: the first modal form gets Agree, the second gets NoCamera.
        Using ui As New Ui(Ui.Agree, Ui.NoCamera)
            Dim main = ui.Start()
            Assert.True(main.Visible)
            Assert.True(main.AxFvxDisplayEx1.Visible)
            Assert.False(main.btnGrab.Enabled)
            Assert.Equal(FVXCOMFORMROTATORLib.FORMROTATOR_FLAG_SWITCH.FL_SW_ON, main.AxFvxFormRotator1.GetDetailedFlag())
        End Using
    End Sub

    ''' <summary>The program is started as its own process, since declining ends it.</summary>
    <Fact>
    Public Sub DecliningTheLicenceEndsTheProgram()
        Dim exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "RSearch.exe")
        Using program = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False})
            Try
                Dim button = WaitForWindow("同意しない")
                Xdotool("mousemove --window " & button & " 40 12 click 1")
                ' The wait is 20 seconds; a false result fails the test.
                Assert.True(program.WaitForExit(20000))
            Finally
                ' Keeps a failed test from leaving the program running.
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
    End Sub

    Private Shared Function WaitForWindow(name As String) As String
        Dim until = DateTime.Now.AddSeconds(30)
        Do While DateTime.Now < until
            ' The pattern "." matches any named window, and output lists one id per line.
            For Each id In Xdotool("search --onlyvisible --name .").Split({vbLf}, StringSplitOptions.RemoveEmptyEntries)
                If Xdotool("getwindowname " & id).Trim() = name Then Return id
            Next
            Threading.Thread.Sleep(200)
        Loop
        Throw New TimeoutException(name)
    End Function

    Private Shared Function Xdotool(arguments As String) As String
        Dim info As New ProcessStartInfo("xdotool", arguments) With {
            .UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = Text.Encoding.UTF8}
        Using p = Process.Start(info)
            ' Output is read before WaitForExit, so a full pipe cannot block the child process.
            Dim output = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return output
        End Using
    End Function
End Class
