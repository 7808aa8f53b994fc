''' <summary>
''' Tests that Form1.dataToImg saves a raw frame as a bitmap file that reads back unchanged. Both
''' facts share one routine, given a bit depth and the pixel format used to lock the saved bitmap.
''' </summary>
Public Class Form1Tests

    ' Writes a frame through Form1.dataToImg and reads the file back: size, every pixel byte and, for 8 bits, its gray.
    Private Shared Sub SavesFrame(nBit As Integer, format As PixelFormat)
        Dim width As Integer = 4
        Dim height As Integer = 3
        ' Buffer length is width × height × bytes per pixel, so 12 bytes at 8 bits and 36 at 24
        ' bits.
        Dim data(width * height * nBit \ 8 - 1) As Byte
        For i As Integer = 0 To data.Length - 1
            ' Mod 256 keeps each value in byte range; for example, i = 7 gives 264 Mod 256 = 8.
            data(i) = CByte((i * 37 + 5) Mod 256)
        Next
        Dim path As String = System.IO.Path.Combine(System.IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".bmp")
        Using form As New Demo_OCX.Form1()
            form.dataToImg(path, data, width, height, nBit)
        End Using
        Try
            Using saved As New Bitmap(path)
                Assert.Equal(New Size(width, height), saved.Size)
                Dim bits As BitmapData = saved.LockBits(New Rectangle(0, 0, width, height), ImageLockMode.ReadOnly, format)
                Dim read(data.Length - 1) As Byte
                ' One flat copy from Scan0 matches only because the rows have no padding: 4 or 12
                ' bytes per row are already multiples of 4.
                Marshal.Copy(bits.Scan0, read, 0, read.Length)
                saved.UnlockBits(bits)
                Assert.Equal(data, read)
                ' An 8-bit frame is monochrome: each byte is a gray level.
                If nBit = 8 Then
                    For i As Integer = 0 To data.Length - 1
                        ' Byte i sits at column i Mod 4, row i \ 4, so i = 5 is pixel (1, 1).
                        Assert.Equal(Color.FromArgb(data(i), data(i), data(i)).ToArgb(), saved.GetPixel(i Mod width, i \ width).ToArgb())
                    Next
                End If
            End Using
        Finally
            File.Delete(path)
        End Try
    End Sub

    <Fact>
    Public Sub DataToImgSaves8BitFrame()
        SavesFrame(8, PixelFormat.Format8bppIndexed)
    End Sub

    <Fact>
    Public Sub DataToImgSaves24BitFrame()
        SavesFrame(24, PixelFormat.Format24bppRgb)
    End Sub

End Class
