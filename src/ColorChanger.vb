''' <summary>
''' Recolours whole bitmaps or single colours by hue. The bitmap SetHue builds a 3x3 colour-mixing
''' ColorMatrix from a hue angle and draws the source through it into a new 24-bit bitmap. It can
''' then wash the result with translucent white or black, using SetImageAlpha to make the overlay.
''' The colour SetHue keeps brightness and saturation, swaps in the given hue and converts back
''' through HSB_to_RGB, with RGB and HSB as plain value holders.
''' </summary>
Public Class ColorChanger
    Public Structure RGB
        Dim Red As Integer
        Dim Green As Integer
        Dim Blue As Integer
    End Structure

    Public Structure HSB
        Dim H As Single
        Dim S As Single
        Dim B As Single
    End Structure

    ''' <summary>
    ''' Hue is in degrees, clamped to 0..360. WhiteAlpha is a percentage: positive washes toward
    ''' white, negative toward black, and 0 skips the wash. The caller owns the returned bitmap.
    ''' </summary>
    Public Shared Function SetHue(ByVal InBitmap As Bitmap, Optional ByVal Hue As Single = 50, Optional ByVal WhiteAlpha As Integer = 0) As Bitmap
        If Hue < 0 Then Hue = 0
        If Hue > 360 Then Hue = 360
        Dim A As Single
        Dim B As Single
        Dim C As Single
        Dim D As Single
        Dim E As Single
        Dim F As Single
        Dim G As Single
        Dim H As Single
        Dim I As Single
        ' CInt rounds before the integer division, so 359.5 becomes 360, giving index 6 and the
        ' identity matrix.
        Dim index As Integer = CInt(Hue) \ 60
        Hue /= 60
        ' Cases 1 and 2 set identical coefficients, as do cases 3 and 4. Hue 0 in case 0 and case
        ' 6 both give the identity matrix.
        Select Case index
            Case 0
                A = 1
                B = -Hue
                C = Hue
                D = Hue
                E = 1
                F = -Hue
                G = -Hue
                H = Hue
                I = 1
            Case 1
                A = 2 - Hue
                B = Hue - 2
                C = 1
                D = 1
                E = 2 - Hue
                F = Hue - 2
                G = Hue - 2
                H = 1
                I = 2 - Hue
            Case 2
                A = 2 - Hue
                B = Hue - 2
                C = 1
                D = 1
                E = 2 - Hue
                F = Hue - 2
                G = Hue - 2
                H = 1
                I = 2 - Hue
            Case 3
                A = Hue - 4
                B = 1
                C = 4 - Hue
                D = 4 - Hue
                E = Hue - 4
                F = 1
                G = 1
                H = 4 - Hue
                I = Hue - 4
            Case 4
                A = Hue - 4
                B = 1
                C = 4 - Hue
                D = 4 - Hue
                E = Hue - 4
                F = 1
                G = 1
                H = 4 - Hue
                I = Hue - 4
            Case 5
                A = 1
                B = 6 - Hue
                C = Hue - 6
                D = Hue - 6
                E = 1
                F = 6 - Hue
                G = 6 - Hue
                H = Hue - 6
                I = 1
            Case 6
                A = 1
                B = 0
                C = 0
                D = 0
                E = 1
                F = 0
                G = 0
                H = 0
                I = 1
        End Select
        Dim matrix As System.Drawing.Imaging.ColorMatrix
        ' GDI+ treats each pixel as a row vector, so new red = A*r + B*g + C*b, new green = D*r +
        ' E*g + F*b and new blue = G*r + H*g + I*b. Hue 90 gives index 1 and Hue 1.5, so new red =
        ' 0.5r - 0.5g + b.
        matrix = New System.Drawing.Imaging.ColorMatrix(New Single()() {New Single() {A, D, G, 0, 0}, New Single() {B, E, H, 0, 0}, New Single() {C, F, I, 0, 0}, New Single() {0, 0, 0, 1, 0}, New Single() {0, 0, 0, 0, 1}})
        ' A 24-bit target drops any source alpha.
        Dim tmp As New Bitmap(InBitmap.Width, InBitmap.Height, Imaging.PixelFormat.Format24bppRgb)
        Using ia = New System.Drawing.Imaging.ImageAttributes
            ia.SetColorMatrix(matrix)
            Using gr As Graphics = Graphics.FromImage(tmp)
                gr.DrawImage(InBitmap, New Rectangle(0, 0, InBitmap.Width, InBitmap.Height), 0, 0, InBitmap.Width, InBitmap.Height, GraphicsUnit.Pixel, ia)
            End Using
        End Using
        If WhiteAlpha <> 0 Then
            Dim tmp2 As New Bitmap(tmp.Width, tmp.Height, Imaging.PixelFormat.Format24bppRgb)
            Dim g2 As Graphics = Graphics.FromImage(tmp2)
            ' The sign is flipped so SetImageAlpha always receives a positive percentage; -40
            ' draws black at 40% opacity over tmp.
            If WhiteAlpha > 0 Then
                g2.Clear(Color.White)
            Else
                g2.Clear(Color.Black)
                WhiteAlpha *= -1
            End If
            g2.Dispose()
            Dim plain As Bitmap = tmp2
            ' The solid bitmap stays in plain so it can be disposed after the translucent copy
            ' replaces it.
            tmp2 = SetImageAlpha(tmp2, WhiteAlpha)
            plain.Dispose()
            Dim gr As Graphics = Graphics.FromImage(tmp)
            gr.DrawImage(tmp2, 0, 0, tmp2.Width, tmp2.Height)
            gr.Dispose()
            tmp2.Dispose()
        End If
        Return tmp

    End Function

    ''' <summary>
    ''' Multiplies each pixel's alpha by Alpha/100, so 50 halves it. Returns a new 32-bit ARGB
    ''' bitmap at the source's resolution and leaves the source for the caller to dispose.
    ''' </summary>
    Public Shared Function SetImageAlpha(ByVal Image As Image, ByVal Alpha As Single) As Image
        Dim matrix As System.Drawing.Imaging.ColorMatrix
        Dim ia As New System.Drawing.Imaging.ImageAttributes
        matrix = New System.Drawing.Imaging.ColorMatrix(New Single()() {New Single() {1, 0, 0, 0, 0}, New Single() {0, 1, 0, 0, 0}, New Single() {0, 0, 1, 0, 0}, New Single() {0, 0, 0, CSng(Alpha / 100), 0}, New Single() {0, 0, 0, 0, 1}})
        ia.SetColorMatrix(matrix)
        Dim Bmap As New Bitmap(Image.Width, Image.Height, Imaging.PixelFormat.Format32bppArgb)
        Bmap.SetResolution(Image.HorizontalResolution, Image.VerticalResolution)
        Dim g As Graphics = Graphics.FromImage(Bmap)
        g.DrawImage(Image, New Rectangle(0, 0, Bmap.Width, Bmap.Height), 0, 0, Image.Width, Image.Height, GraphicsUnit.Pixel, ia)
        g.Dispose()
        ia.Dispose()
        Return Bmap
    End Function

    ''' <summary>
    ''' The result is opaque because the alpha of c is not copied. Example: (200,100,50) has B ≈
    ''' 0.784 and S = 0.75, and hue 120 maps it to (50,200,50).
    ''' </summary>
    Public Shared Function SetHue(c As Color, Hue As Single) As Color
        Dim o_hsb As HSB
        o_hsb.B = Math.Max(c.R, Math.Max(c.G, c.B)) / 255
        o_hsb.H = Hue
        ' Saturation is 1 - min/max; black is set to 0 to avoid dividing by zero.
        o_hsb.S = If(o_hsb.B = 0, 0, 1 - Math.Min(c.R, Math.Min(c.G, c.B)) / 255 / o_hsb.B)

        Dim o_rgb As RGB = HSB_to_RGB(o_hsb.H, o_hsb.S, o_hsb.B)
        Return Color.FromArgb(o_rgb.Red, o_rgb.Green, o_rgb.Blue)
    End Function

    ''' <summary>
    ''' S and B are expected in 0..1; CInt rounds each scaled channel.
    ''' </summary>
    Public Shared Function HSB_to_RGB(ByVal H As Single, ByVal S As Single, ByVal B As Single) As RGB
        Dim result As RGB
        Dim h_temp As Single
        Dim s_temp As Single
        Dim v_temp As Single
        Dim temp As Single
        Dim v1 As Single
        Dim v2 As Single
        Dim v3 As Single
        Dim red_temp As Single
        Dim green_temp As Single
        Dim blue_temp As Single
        h_temp = (H / 360)
        s_temp = S
        v_temp = B
        ' A grey ignores hue: every channel equals the brightness.
        If (S = 0) Then
            red_temp = v_temp
            green_temp = v_temp
            blue_temp = v_temp
        Else
            temp = (h_temp * 6)
            If (temp = 6) Then temp = 0
            Dim I As Single = Int(temp)
            v1 = (v_temp * (1 - s_temp))
            v2 = (v_temp * (1 - (s_temp * (temp - I))))
            v3 = (v_temp * (1 - (s_temp * (1 - (temp - I)))))
            If I = 0 Then
                red_temp = v_temp
                green_temp = v3
                blue_temp = v1
            ElseIf I = 1 Then
                red_temp = v2
                green_temp = v_temp
                blue_temp = v1
            ElseIf I = 2 Then
                red_temp = v1
                green_temp = v_temp
                blue_temp = v3
            ElseIf I = 3 Then
                red_temp = v1
                green_temp = v2
                blue_temp = v_temp
            ElseIf I = 4 Then
                red_temp = v3
                green_temp = v1
                blue_temp = v_temp
            Else
                red_temp = v_temp
                green_temp = v1
                blue_temp = v2
            End If
        End If
        result.Red = CInt(red_temp * 255)
        result.Green = CInt(green_temp * 255)
        result.Blue = CInt(blue_temp * 255)
        Return result
    End Function

End Class
