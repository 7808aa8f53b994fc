' Drives three camera controls from one form and saves each triggered frame to disk. On load it
' allocates one byte buffer per camera, binds each control to device index 0, 1 or 2 with
' identical settings, and queries the first control's resolution list. The start, stop and trigger
' controls apply the same call to all three cameras in turn. Each camera's frame event copies the
' unmanaged frame into that camera's own buffer and hands it to dataToImg. dataToImg builds a
' bitmap and writes it to a fixed file name, so each new frame replaces that camera's previous
' file.
Imports System.Runtime.InteropServices

Public Class Form1
    Dim Buffer1() As Byte
    Dim Buffer2() As Byte
    Dim Buffer3() As Byte

    Private Sub AxVTCamera1_OnDeviceTrgFrameEvent(sender As Object, e As AxVTCameraLib._DVTCameraEvents_OnDeviceTrgFrameEventEvent) Handles AxVTCamera1.OnDeviceTrgFrameEvent

        ' Byte count of the frame. "/" is floating division here, so CType rounds the result. At
        ' 1280x1024 this is 1,310,720 bytes for 8 bits and 3,932,160 for 24 bits.
        Dim len As Integer = CType(e.width * e.height * e.nBit / 8, Integer)
        Dim imgptr As IntPtr = New IntPtr(e.dataPtr)
        ' The event supplies only a raw address, so the pixels are copied into the managed buffer
        ' before a bitmap is built from them.
        Marshal.Copy(imgptr, Buffer1, 0, len)
        dataToImg("1.bmp", Buffer1, e.width, e.height, e.nBit)

    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim i As Long
        Dim lWidth As Long = 1280
        Dim lHeight As Long = 1024
        Dim lBufferSize As Long
        Dim lHeightDpi As Long
        Dim lWidthDpi As Long
        Dim lLength As Long
        ' Sized for a 24-bit 1280x1024 frame: 3,932,160 bytes plus 512 spare, and ReDim's upper
        ' bound adds one more element. A frame whose byte count exceeds this length makes
        ' Marshal.Copy throw.
        lBufferSize = lWidth * lHeight * 3 + 512
        ReDim Buffer1(lBufferSize)
        ReDim Buffer2(lBufferSize)
        ReDim Buffer3(lBufferSize)

        ' Each control is bound to its own device index before its settings are applied.
        AxVTCamera1.SelectDevice(0)
        AxVTCamera1.SetResolution(0)
        AxVTCamera1.SetDeviceParma(0, 100)
        AxVTCamera1.SetHBlank(800)

        AxVTCamera2.SelectDevice(1)
        AxVTCamera2.SetResolution(0)
        AxVTCamera2.SetDeviceParma(0, 100)
        AxVTCamera2.SetHBlank(800)

        AxVTCamera3.SelectDevice(2)
        AxVTCamera3.SetResolution(0)
        AxVTCamera3.SetDeviceParma(0, 100)
        AxVTCamera3.SetHBlank(800)

        lLength = 0
        lWidthDpi = 0
        lHeightDpi = 0
        ' The value returned by this first call is taken as the number of resolution entries the
        ' loop steps through.
        lLength = AxVTCamera1.GetResolutions(lLength, lWidthDpi, lHeightDpi)
        For i = 0 To lLength - 1
            AxVTCamera1.GetResolutions(i, lWidthDpi, lHeightDpi)
        Next i


    End Sub

    Private Sub Button_Start_Click(sender As Object, e As EventArgs) Handles Button_Start.Click

        AxVTCamera1.VideoLiveStart()
        AxVTCamera2.VideoLiveStart()
        AxVTCamera3.VideoLiveStart()

    End Sub

    Private Sub Button_Stop_Click(sender As Object, e As EventArgs) Handles Button_Stop.Click

        AxVTCamera1.VideoLiveStop()
        AxVTCamera2.VideoLiveStop()
        AxVTCamera3.VideoLiveStop()

    End Sub

    Private Sub CheckBox_Trg_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_Trg.CheckedChanged

        ' The same checkbox state goes to all three cameras, so they stay in one mode.
        AxVTCamera1.SetTriggerMode(CheckBox_Trg.Checked)
        AxVTCamera2.SetTriggerMode(CheckBox_Trg.Checked)
        AxVTCamera3.SetTriggerMode(CheckBox_Trg.Checked)
    End Sub

    Private Sub AxVTCamera2_OnDeviceTrgFrameEvent(sender As Object, e As AxVTCameraLib._DVTCameraEvents_OnDeviceTrgFrameEventEvent) Handles AxVTCamera2.OnDeviceTrgFrameEvent
        Dim len As Integer = CType(e.width * e.height * e.nBit / 8, Integer)
        Dim imgptr As IntPtr = New IntPtr(e.dataPtr)
        ' Camera 2 writes only Buffer2 and 2.bmp, so its frames stay apart from the other
        ' cameras'.
        Marshal.Copy(imgptr, Buffer2, 0, len)
        dataToImg("2.bmp", Buffer2, e.width, e.height, e.nBit)
    End Sub

    Private Sub AxVTCamera3_OnDeviceTrgFrameEvent(sender As Object, e As AxVTCameraLib._DVTCameraEvents_OnDeviceTrgFrameEventEvent) Handles AxVTCamera3.OnDeviceTrgFrameEvent
        Dim len As Integer = CType(e.width * e.height * e.nBit / 8, Integer)
        Dim imgptr As IntPtr = New IntPtr(e.dataPtr)
        Marshal.Copy(imgptr, Buffer3, 0, len)
        dataToImg("3.bmp", Buffer3, e.width, e.height, e.nBit)
    End Sub
    Public Sub dataToImg(ByVal _path As String, ByVal _data() As Byte, ByVal _Width As Integer, ByVal _Height As Integer, ByVal _nBit As Integer)
        Dim myBitmap As Bitmap
        ' An 8-bit depth selects an indexed format, and any other depth is treated as 24-bit RGB.
        If (_nBit = 8) Then
            myBitmap = New Bitmap(_Width, _Height, System.Drawing.Imaging.PixelFormat.Format8bppIndexed)
            ' An 8-bit frame is monochrome, so its palette is the 256 gray levels.
            Dim palette As System.Drawing.Imaging.ColorPalette = myBitmap.Palette
            For i As Integer = 0 To 255
                palette.Entries(i) = Color.FromArgb(i, i, i)
            Next
            ' Palette returns a copy, so the gray entries take effect only once it is assigned
            ' back.
            myBitmap.Palette = palette
        Else
            myBitmap = New Bitmap(_Width, _Height, System.Drawing.Imaging.PixelFormat.Format24bppRgb)
        End If
        Dim bmpRect As Rectangle = New Rectangle(0, 0, _Width, _Height)
        ' LockBits exposes the bitmap's pixel memory at Scan0, and it must be unlocked before
        ' Save.
        Dim bmpData As System.Drawing.Imaging.BitmapData = myBitmap.LockBits(bmpRect, System.Drawing.Imaging.ImageLockMode.ReadWrite, myBitmap.PixelFormat)
        Dim ptr As IntPtr = bmpData.Scan0
        ' Uses the same byte count the event handler computed and copies from the start of the
        ' buffer.
        Marshal.Copy(_data, 0, ptr, CType(_Width * _Height * _nBit / 8, Integer))
        myBitmap.UnlockBits(bmpData)
        myBitmap.Save(_path)
        ' Releases the GDI+ bitmap, which is created anew for every frame.
        myBitmap.Dispose()
    End Sub

    Private Sub StatusStrip1_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles StatusStrip1.ItemClicked

    End Sub


End Class
