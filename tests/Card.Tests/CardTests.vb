Imports System.Drawing.Imaging

Public Class CardTests
    ''' <summary>Writes the QR image as member_set does, shows picmarg and reads back its card.</summary>
    Private Shared Function MakeCard(logoColor As Color?) As Bitmap
        Dim top = Handler.WorkDir("card")
        ' The a\bin layout leaves top two levels above the working directory, next to the logo
        ' folder.
        Dim dir = Path.Combine(top, "a", "bin")
        Directory.CreateDirectory(dir)
        ChDir(dir)
        If logoColor.HasValue Then
            Dim logoDir = Path.Combine(top, "VELRERO_SHOPPERS_member_input", "bin")
            Directory.CreateDirectory(logoDir)
            ' An ordinary 24-bit BMP, as a shop's logo usually is.
            Using logo As New Bitmap(60, 30, PixelFormat.Format24bppRgb), g = Graphics.FromImage(logo)
                g.Clear(logoColor.Value)
                logo.Save(Path.Combine(logoDir, "logo.bmp"), ImageFormat.Bmp)
            End Using
        End If
        ' The QR image is written as outpics.jpg in the working directory, and the call must
        ' return 0.
        Assert.Equal(0, New QR_Encode_Class.QR_Encode().EncodeData(1, 1, False, -1, 5, "SHOP 0000000123", ".\outpics.jpg", False, 255, 255))
        CYDERIX.Module1.shop_name = "SHOP"
        CYDERIX.Module1.K_num = "0000000123"
        CYDERIX.Module1.qr_ray = 1
        Using f As New CYDERIX.picmarg()
            f.ShowDialog()
        End Using
        Assert.True(File.Exists("gousei.bmp"))
        ' Reading the bytes into a MemoryStream means the bitmap does not keep gousei.jpg open
        ' after it is loaded.
        Dim card = New Bitmap(New MemoryStream(File.ReadAllBytes("gousei.jpg")))
        Assert.Equal(New Size(240, 360), card.Size)
        Return card
    End Function

    ''' <summary>
    ''' Counts the pixels in area that pass test, stopping one short of Right and Bottom because
    ''' both lie just outside the rectangle. For example, a 145 by 145 area holds 21025 pixels, so
    ''' the QR check allows between 3000 and 17000 dark ones.
    ''' </summary>
    Private Shared Function Count(card As Bitmap, area As Rectangle, test As Func(Of Color, Boolean)) As Integer
        Dim n = 0
        For y = area.Top To area.Bottom - 1
            For x = area.Left To area.Right - 1
                If test(card.GetPixel(x, y)) Then n += 1
            Next
        Next
        Return n
    End Function

    ''' <summary>
    ''' A pixel counts as dark only when all three channels are below 80.
    ''' </summary>
    Private Shared ReadOnly Dark As Func(Of Color, Boolean) = Function(c) c.R < 80 AndAlso c.G < 80 AndAlso c.B < 80

    <Fact>
    Public Sub Picmarg_composes_the_card_with_the_QR_code_and_the_shop_and_number()
        Using card = MakeCard(Nothing)
            ' The QR image (29 modules of 5 px) stands at the card's left, 24 px down.
            Assert.InRange(Count(card, New Rectangle(0, 24, 145, 145), Dark), 3000, 17000)
            ' The text is drawn 39 px below the QR image.
            Assert.InRange(Count(card, New Rectangle(0, 184, 240, 60), Dark), 50, 8000)
        End Using
    End Sub

    <Fact>
    Public Sub Picmarg_puts_the_logo_between_the_QR_code_and_the_text()
        Using card = MakeCard(Color.Red)
            Dim red As Func(Of Color, Boolean) = Function(c) c.R > 180 AndAlso c.G < 80 AndAlso c.B < 80
            ' The logo is 60 by 30, so at most 1800 red pixels fit, and x = 90 is where a
            ' 60-pixel-wide image is centred on the 240-pixel card.
            Assert.InRange(Count(card, New Rectangle(90, 184, 60, 30), red), 1000, 1800)
            ' The text band starts 30 px lower than in the test without a logo, 184 + 30 = 214,
            ' which is the logo's height.
            Assert.InRange(Count(card, New Rectangle(0, 214, 240, 60), Dark), 50, 8000)
        End Using
    End Sub
End Class
