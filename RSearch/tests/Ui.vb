Imports System.Reflection

''' <summary>
''' Starts the program's main form as the program does, and answers the modal dialogs that it opens:
''' each answer goes to the next modal form that appears, on the UI thread, while the code under
''' test waits in ShowDialog. Message box texts are kept in order.
''' </summary>
Friend NotInheritable Class Ui
    Implements IDisposable

    Private ReadOnly answers As New Queue(Of Action(Of Form))
    Private ReadOnly handled As New HashSet(Of Form)
    Private WithEvents timer As New Timer With {.Interval = 30}
    Public ReadOnly Messages As New List(Of String)

    Public Sub New(ParamArray actions As Action(Of Form)())
        Answer(actions)
        timer.Start()
    End Sub

    Public Sub Answer(ParamArray actions As Action(Of Form)())
        For Each a In actions
            answers.Enqueue(a)
        Next
    End Sub

    ''' <summary>Shows the main form, which runs frmMain_Load and its dialogs.</summary>
    Public Function Start() As frmMain
        Dim main = Global.RSearch.My.MyProject.Forms.frmMain
        main.Show()
        Application.DoEvents()
        Return main
    End Function

    Private Sub Tick(sender As Object, e As EventArgs) Handles timer.Tick
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            If f.Modal AndAlso f.Visible AndAlso handled.Add(f) Then
                ' A dialog object that is shown again, such as a file dialog, is answered again.
                AddHandler f.VisibleChanged, Sub() If Not f.Visible Then handled.Remove(f)
                Dim text = TryCast(Field(f, "msgbox_text"), String)
                If answers.Count = 0 Then
                    Messages.Add("unexpected " & f.Text & ": " & text)
                    f.Close()
                Else
                    If text IsNot Nothing Then Messages.Add(text)
                    answers.Dequeue()(f)
                End If
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Stop()
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
    End Sub

    Public Shared Function Field(target As Object, name As String) As Object
        Dim type = target.GetType()
        Do While type IsNot Nothing
            Dim info = type.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance)
            If info IsNot Nothing Then Return info.GetValue(target)
            type = type.BaseType
        Loop
        Return Nothing
    End Function

    Public Shared Function Find(Of T As Control)(parent As Control, text As String) As T
        For Each c As Control In parent.Controls
            If TypeOf c Is T AndAlso (text Is Nothing OrElse c.Text = text) Then Return DirectCast(c, T)
            Dim inner = Find(Of T)(c, text)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    Public Shared Function Click(text As String) As Action(Of Form)
        Return Sub(f) Find(Of Button)(f, text).PerformClick()
    End Function

    ''' <summary>The licence is accepted and the camera settings dialog answered with "no camera".</summary>
    Public Shared ReadOnly Agree As Action(Of Form) = Click("同意する")

    Public Shared ReadOnly NoCamera As Action(Of Form) =
        Sub(f)
            Find(Of CheckBox)(f, Nothing).Checked = True
            Find(Of Button)(f, "OK").PerformClick()
        End Sub

    Public Shared Function ConfFile(path As String) As Action(Of Form)
        Return Sub(f)
                   Find(Of TextBox)(f, Nothing).Text = path
                   Find(Of Button)(f, "OK").PerformClick()
               End Sub
    End Function

    ''' <summary>Types a name into a file dialog and presses its open or save button.</summary>
    Public Shared Function ChooseFile(dialog As FileDialog, path As String) As Action(Of Form)
        Return Sub(f)
                   DirectCast(Field(dialog, "fileNameComboBox"), ComboBox).Text = path
                   DirectCast(Field(dialog, "openSaveButton"), Button).PerformClick()
               End Sub
    End Function

    Public Shared ReadOnly Ok As Action(Of Form) = Click("OK")

    ''' <summary>Raises a control's mouse events as a press, a move and a release would.</summary>
    Public Shared Sub Drag(target As Control, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer)
        Mouse(target, "OnMouseDown", x1, y1)
        Mouse(target, "OnMouseMove", x2, y2)
        Mouse(target, "OnMouseUp", x2, y2)
    End Sub

    Public Shared Sub Mouse(target As Control, name As String, x As Integer, y As Integer, Optional button As MouseButtons = MouseButtons.Left)
        Raise(target, name, New MouseEventArgs(button, 1, x, y, 0))
    End Sub

    ''' <summary>Calls a control's protected On... method, as its window would on input.</summary>
    Public Shared Sub Raise(target As Control, name As String, args As EventArgs)
        Dim method = target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {args.GetType()}, Nothing)
        method.Invoke(target, {args})
    End Sub
End Class
