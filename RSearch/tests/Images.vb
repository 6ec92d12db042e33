''' <summary>Writes the BMP files that the tests load, and reads pixels back.</summary>
Friend Module Images
    ''' <summary>
    ''' A path in the tests' folder. Images are named .dib: a file dialog that lists .bmp files
    ''' draws their thumbnails on a thread that Mono's dialog can deadlock with when it closes.
    ''' </summary>
    Public Function TempPath(name As String) As String
        Dim folder = Path.Combine(Path.GetTempPath(), "rsearch-tests")
        Directory.CreateDirectory(folder)
        Return Path.Combine(folder, Path.ChangeExtension(name, If(Path.GetExtension(name) = ".bmp", ".dib", Path.GetExtension(name))))
    End Function

    ''' <summary>An 8-bit gray BMP (bits per pixel 8) or a 24-bit one, from a pixel function.</summary>
    Public Function WriteBmp(name As String, width As Integer, height As Integer, bitsPerPixel As Integer,
                             pixel As Func(Of Integer, Integer, Byte)) As String
        Dim bytes = bitsPerPixel \ 8
        Dim stride = ((width * bytes + 3) \ 4) * 4
        Dim palette = If(bytes = 1, 1024, 0)
        Using w As New BinaryWriter(File.Create(TempPath(name)))
            w.Write({CByte(AscW("B"c)), CByte(AscW("M"c))})
            w.Write(54 + palette + stride * height)
            w.Write(0)
            w.Write(54 + palette)
            For Each v In {40, width, height}
                w.Write(v)
            Next
            w.Write(1S)
            w.Write(CShort(bitsPerPixel))
            w.Write(New Byte(23) {})
            For i = 0 To palette \ 4 - 1
                w.Write({CByte(i), CByte(i), CByte(i), CByte(0)})
            Next
            For y = height - 1 To 0 Step -1
                Dim row(stride - 1) As Byte
                For x = 0 To width - 1
                    For b = 0 To bytes - 1
                        row(x * bytes + b) = pixel(x, y)
                    Next
                Next
                w.Write(row)
            Next
        End Using
        Return TempPath(name)
    End Function

    Public Function GrayAt(path As String, x As Integer, y As Integer) As Integer
        Using b As New Bitmap(path)
            Return b.GetPixel(x, y).R
        End Using
    End Function
End Module
