' Builds a 240x360 card image from the QR picture outpics.jpg, an optional logo, and the shop name
' and K_num text, then saves it as gousei.jpg. On load, PictureBox2 takes the QR image and is
' placed in the corner qr_ray chooses over PictureBox1. The logo, if found, is centred below it in
' PictureBox3. The text's y position is left in TextBox1. When TextBox1 gets focus, the handler
' draws the text on screen, captures the form's pixels and closes the form.
Imports System.Windows.Forms
Imports System.IO
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Public Class picmarg

    Private Const SRCCOPY As Integer = &HCC0020

    <DllImport("user32.dll")> _
    Private Shared Function GetDC(ByVal hwnd As IntPtr) As IntPtr
    End Function

    <DllImport("gdi32.dll")> _
    Private Shared Function BitBlt(ByVal hDestDC As IntPtr, _
                                       ByVal x As Integer, ByVal y As Integer, _
                                       ByVal nWidth As Integer, ByVal nHeight As Integer, _
                                       ByVal hSrcDC As IntPtr, _
                                       ByVal xSrc As Integer, ByVal ySrc As Integer, _
                                       ByVal dwRop As Integer) As Integer
    End Function

    <DllImport("user32.dll")> _
    Private Shared Function ReleaseDC(ByVal hwnd As IntPtr, _
                                          ByVal hdc As IntPtr) As IntPtr
    End Function

    <DllImport("user32.dll")> _
    Private Shared Function GetWindowDC(ByVal hwnd As IntPtr) As IntPtr
    End Function

    <DllImport("user32.dll")> _
    Private Shared Function GetForegroundWindow() As IntPtr
    End Function

    <DllImport("user32.dll")> _
    Private Shared Function GetWindowRect(ByVal hwnd As IntPtr, _
                                              ByRef lpRect As RECT) As Integer
    End Function

    Private Structure RECT
        Dim left As Integer
        Dim top As Integer
        Dim right As Integer
        Dim bottom As Integer
    End Structure

    Private Sub picmarg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim y_r, W_t As Integer
        Dim x_r As Integer
        Dim Sreturn As String
        Dim YCtl As Integer
        ' The stream stays open until the Bitmap copy is made, because an image read from a stream
        ' needs that stream while it lives.
        Dim imgfs As New System.IO.FileStream("outpics.jpg", System.IO.FileMode.Open)
        PictureBox2.Image = New Bitmap(Image.FromStream(imgfs))
        y_r = 0
        x_r = 0
        ' W_t holds the image height and y_r its width.
        W_t = PictureBox2.Image.Height
        y_r = PictureBox2.Image.Width
        PictureBox2.Height = (W_t)
        PictureBox2.Width = (y_r)


        '左上
        If qr_ray = 1 Then
            PictureBox2.Location = New Point(PictureBox1.Location.X, 48)
        End If
        '上真ん中
        If qr_ray = 2 Then
            ' Centred on x=120 of the 240-wide area, so a 100-wide image starts 70 right of
            ' PictureBox1.
            PictureBox2.Location = New Point(PictureBox1.Location.X + 120 - y_r / 2, 48)
        End If
        '下左
        If qr_ray = 3 Then
            ' The bottom edge sits at y=320, so a 100-high image has its top at 220.
            PictureBox2.Location = New Point(PictureBox1.Location.X, 24 + 320 - 24 - W_t)
        End If
        '下右
        If qr_ray = 4 Then
            PictureBox2.Location = New Point(PictureBox1.Location.X + 240 - y_r, 24 + 320 - 24 - W_t)
        End If


        imgfs.Close()
        ' Dir returns "" when the file is missing; the path is relative to the working directory.
        If Dir("..\..\VELRERO_SHOPPERS_member_input\bin\logo.bmp") = "" Then
            YCtl = 39
        Else
            Dim imgf1 As New System.IO.FileStream("..\..\VELRERO_SHOPPERS_member_input\bin\logo.bmp", System.IO.FileMode.Open)
            PictureBox3.Image = New Bitmap(Image.FromStream(imgf1))
            ' W_t is still the QR height here: QR height 100 puts the logo top at 163.
            YCtl = W_t + 24 + 24 + 15

            y_r = 0
            x_r = 0
            W_t = PictureBox3.Image.Height
            y_r = PictureBox3.Image.Width
            PictureBox3.Height = (W_t)
            PictureBox3.Width = (y_r)
            PictureBox3.Location = New Point(PictureBox1.Location.X + 120 - y_r / 2, YCtl)

            imgf1.Close()
        End If
        Application.DoEvents()
        ' With the example logo height 50, the text y is 213. With no logo it is 39 plus the QR
        ' height.
        TextBox1.Text = YCtl + W_t
        ' Showing the form focuses TextBox1, its first tab stop, and TextBox1_GotFocus then reads the
        ' text y from it. (A Focus call here raised GotFocus under Mono before the form was on screen.)
    End Sub

    ''' <summary>
    ''' Copies a fixed 240x360 block, offset (36,54) from the corner of the foreground window's
    ''' whole window DC including its frame, into a new bitmap that the caller must dispose.
    ''' </summary>
    Public Shared Function CaptureActiveWindow() As Bitmap
        Dim wh As IntPtr
        Dim wdc As IntPtr
        Dim mywindowRect As RECT
        wh = GetForegroundWindow()
        wdc = GetWindowDC(wh)
        mywindowRect = New RECT
        GetWindowRect(wh, mywindowRect)

        Dim myreturnbitmap As New Bitmap(240, 360)
        Dim mygraphics As Graphics =
            System.Drawing.Graphics.FromImage(myreturnbitmap)

        Dim hdcdest As IntPtr = mygraphics.GetHdc()

        BitBlt(hdcdest,
                       0,
                       0,
                        240,
                        360,
                       wdc,
                        36,
                        54,
                       SRCCOPY)

        ' The HDC has to be released before the Graphics is disposed.
        mygraphics.ReleaseHdc(hdcdest)
        mygraphics.Dispose()

        ReleaseDC(wh, wdc)

        Return myreturnbitmap
    End Function

    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.GotFocus
        ' Lets pending paints finish so the capture shows the finished form.
        Application.DoEvents()
        Dim myreturnbitmap As Bitmap = CaptureActiveWindow()
        ' This first capture, taken before the text is drawn, is kept as gousei.bmp.
        myreturnbitmap.Save("gousei.bmp")
        myreturnbitmap.Dispose()
        PictureBox1.Height = 360
        PictureBox1.Width = 240
        Application.DoEvents()

        Dim drawstring As String = shop_name + vbNewLine + K_num
        Dim drawfont As New Font("ＭＳ ゴシック", 16)
        Dim myBrush As New SolidBrush(Color.Black)
        Dim x As Single = 20
        ' Val gives 0 if the text isn't numeric.
        Dim y As Single = Val(TextBox1.Text)
        ' Text drawn through CreateGraphics is not kept, so it must be captured before the box
        ' repaints.
        Dim DRAW As Graphics = PictureBox1.CreateGraphics()
        DRAW.DrawString(drawstring, drawfont, myBrush, x, y)


        Application.DoEvents()
        myreturnbitmap = CaptureActiveWindow()
        PictureBox1.Image = myreturnbitmap
        PictureBox1.Image.Save("gousei.jpg", ImageFormat.Jpeg)



        ' The controls are disposed before Close because the card is already saved.
        PictureBox1.Dispose()
        PictureBox2.Dispose()
        PictureBox3.Dispose()
        DRAW.Dispose()
        drawfont.Dispose()
        myBrush.Dispose()
        myreturnbitmap.Dispose()
        Me.Close()
    End Sub
End Class
