''' <summary>
''' Checks the layout after a resize: the display keeps a 20-pixel right margin, and txtResult sits
''' 10 pixels below it at the same width, with 55 pixels left beneath txtResult.
''' </summary>
Public Class DisplayTests
    <Fact>
    Public Sub ResizingTheWindowResizesTheDisplayAndMovesTheResults()
        Using ui As New Ui(Ui.Agree, Ui.NoCamera)
            Dim main = ui.Start()
            main.Size = New Size(900, 700)
            Dim display = main.AxFvxDisplayEx1
            Assert.Equal(900 - display.Left - 20, display.Width)
            Assert.Equal(700 - display.Top - main.txtResult.Height - 55, display.Height)
            Assert.Equal(display.Bottom + 10, main.txtResult.Top)
            Assert.Equal(display.Width, main.txtResult.Width)
        End Using
    End Sub
End Class
