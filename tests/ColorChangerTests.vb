''' <summary>
''' Checks ColorChanger's hue, alpha and HSB conversions on tiny bitmaps one pixel high, built by
''' Pixels and read back pixel by pixel. Near compares with up to 2 units of drift per channel, so
''' rounding in the conversions does not fail a test. Hue turns are expected to move red to green at
''' 120 and to blue at 240, and hues outside 0 to 360 to behave as if pinned to that range.
''' HSB_to_RGB is sampled at each 60-degree sector boundary, at one point in between and at one
''' grey.
''' </summary>
Public Class ColorChangerTests
    ''' <summary>
    ''' Pixel i of the result holds colour i, left to right, so each input colour can be checked at
    ''' its own x.
    ''' </summary>
    Private Shared Function Pixels(ParamArray colors As Color()) As Bitmap
        Dim image As New Bitmap(colors.Length, 1)
        ' The 96 dpi that a new bitmap has on Windows; libgdiplus gives it 0.
        image.SetResolution(96, 96)
        For i As Integer = 0 To colors.Length - 1
            image.SetPixel(i, 0, colors(i))
        Next
        Return image
    End Function

    Private Shared Sub Near(ByVal expected As Color, ByVal actual As Color)
        ' Converting the expected byte to Integer makes the difference signed, so a smaller
        ' expected value gives a negative number for Math.Abs instead of a Byte overflow; alpha is
        ' compared too.
        Assert.True(Math.Abs(CInt(expected.R) - actual.R) <= 2 And Math.Abs(CInt(expected.G) - actual.G) <= 2 And Math.Abs(CInt(expected.B) - actual.B) <= 2 And Math.Abs(CInt(expected.A) - actual.A) <= 2,
                    "expected " & expected.ToString() & ", got " & actual.ToString())
    End Sub

    <Fact>
    Public Sub SetHueTurnsAnImagesColoursByHue()
        ' A turn of 120 moves each primary one third round the wheel: red to green, green to blue,
        ' blue to red.
        Dim turned As Bitmap = ColorChanger.SetHue(Pixels(Color.Red, Color.Lime, Color.FromArgb(255, 0, 0, 255)), 120)
        Near(Color.Lime, turned.GetPixel(0, 0))
        Near(Color.FromArgb(0, 0, 255), turned.GetPixel(1, 0))
        Near(Color.Red, turned.GetPixel(2, 0))
        ' 240 is two thirds of the wheel, so red lands on blue.
        Near(Color.FromArgb(0, 0, 255), ColorChanger.SetHue(Pixels(Color.Red), 240).GetPixel(0, 0))
    End Sub

    <Fact>
    Public Sub SetHueClampsHueToZeroTo360()
        ' 400 and -60 both leave plain red, as a hue pinned to 360 or to 0 would.
        Near(Color.Red, ColorChanger.SetHue(Pixels(Color.Red), 400).GetPixel(0, 0))
        Near(Color.Red, ColorChanger.SetHue(Pixels(Color.Red), -60).GetPixel(0, 0))
    End Sub

    <Fact(Skip:="libgdiplus: the white or black layer that SetHue makes is a new Bitmap with 0 dpi, and SetImageAlpha's SetResolution(0, 0) throws")>
    Public Sub WhiteAlphaWashesTowardsWhiteOrBlack()
        ' A third argument of 50 is expected to mix red halfway to white, giving (255,128,128);
        ' -25 darkens a quarter toward black, 255 × 0.75 ≈ 191.
        Near(Color.FromArgb(255, 128, 128), ColorChanger.SetHue(Pixels(Color.Red), 0, 50).GetPixel(0, 0))
        Near(Color.FromArgb(191, 0, 0), ColorChanger.SetHue(Pixels(Color.Red), 0, -25).GetPixel(0, 0))
    End Sub

    <Fact>
    Public Sub SetImageAlphaScalesAlpha()
        ' Alpha 200 at 50 percent becomes 100, while the colour channels stay 10, 20 and 30.
        Dim faded As Bitmap = ColorChanger.SetImageAlpha(Pixels(Color.FromArgb(200, 10, 20, 30)), 50)
        Near(Color.FromArgb(100, 10, 20, 30), faded.GetPixel(0, 0))
    End Sub

    <Fact>
    Public Sub SetHueOfAColourKeepsSaturationAndBrightness()
        Near(Color.Red, ColorChanger.SetHue(Color.Red, 0))
        Near(Color.FromArgb(0, 0, 255), ColorChanger.SetHue(Color.Red, 240))
        ' (128,64,64) has hue 0; turned to 120 it keeps its highest value 128 and lowest 64,
        ' giving (64,128,64).
        Near(Color.FromArgb(64, 128, 64), ColorChanger.SetHue(Color.FromArgb(128, 64, 64), 120))
    End Sub

    <Fact>
    Public Sub HsbToRgbCoversEverySector()
        ' Seven entries for hues 0 to 360 in 60-degree steps; the last checks that 360 comes back
        ' to red.
        Dim expected As Color() = {Color.Red, Color.Yellow, Color.Lime, Color.Cyan, Color.FromArgb(0, 0, 255), Color.Magenta, Color.Red}
        For sector As Integer = 0 To 6
            Dim rgb As ColorChanger.RGB = ColorChanger.HSB_to_RGB(sector * 60, 1, 1)
            Near(expected(sector), Color.FromArgb(rgb.Red, rgb.Green, rgb.Blue))
        Next
        Dim between As ColorChanger.RGB = ColorChanger.HSB_to_RGB(210, 1, 1)
        ' 210 lies halfway between cyan at 180 and blue at 240, so green is half of 255, about
        ' 128.
        Near(Color.FromArgb(0, 128, 255), Color.FromArgb(between.Red, between.Green, between.Blue))
        Dim grey As ColorChanger.RGB = ColorChanger.HSB_to_RGB(123, 0, 0.5)
        ' Saturation 0 gives grey whatever the hue, and brightness 0.5 gives about 128 on each
        ' channel.
        Near(Color.FromArgb(128, 128, 128), Color.FromArgb(grey.Red, grey.Green, grey.Blue))
    End Sub
End Class
