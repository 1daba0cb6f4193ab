''' <summary>
''' Maps colors and numbers to System.Drawing colors by inverting or shifting channels,
''' interpolating along fixed lists of color stops, and lightening or darkening. The wheel functions
''' all pass their work to GetGradientColor, which clamps the fraction and blends two colors channel
''' by channel. GetColorFromWheel picks one of four wheels by number. Each wheel splits a 0–1
''' fraction into equal segments and rescales it to 0–1 within its segment. GetRainbow and
''' GetRedYellowGreen keep their own integer tables and interpolate without that helper. Every
''' result has alpha 255.
''' </summary>
Module modColors
    ''' <summary>
    ''' Packs the channels as B·65536 + G·256 + R, inverts every bit of that value and unpacks the
    ''' low three bytes again, so each channel becomes 255 minus itself; (10, 200, 255) gives (245,
    ''' 55, 0).
    ''' </summary>
    Public Function OppositeColor1(ByVal C As Color) As Color
        Dim Packed As Long = C.B * 256 * 256 + C.G * 256 + C.R
        Dim Inverted As Long = (Not Packed And &HFFFFFFFF)
        OppositeColor1 = Color.FromArgb(255, Inverted And &HFF&, (((Inverted And &HFF00&)) \ 256), (((Inverted And &HFF0000)) \ (256 * 256)))
    End Function

    Public Function OppositeColor2(ByVal C As Color) As Color
        OppositeColor2 = Color.FromArgb(255, Oppo(C.R), Oppo(C.G), Oppo(C.B))
    End Function

    ''' <summary>
    ''' Shifts a channel by half the range, wrapping by subtracting 255 rather than 256: 100 gives
    ''' 228, 200 gives 328 - 255 = 73, and 255 gives 128.
    ''' </summary>
    Public Function Oppo(ByVal J As Byte) As Byte
        Dim Tmp As Integer = J + 128
        If Tmp > 255 Then Tmp = Tmp - 255
        Oppo = Tmp
    End Function

    Public Function GetRainbow(ByVal Value As Double, ByVal Range As Double) As Color
        ' Column 0 of each row is never set or read; columns 1 to 3 hold red, green and blue.
        Dim RainbowColor(0 To 6, 0 To 3) As Integer
        '0 = Red,  1= Yellow,  2= Green,  3= cyan,  4= blue,  5= Magenta, 6 = Red (repeated for int math)
        RainbowColor(0, 1) = 255 : RainbowColor(0, 2) = 0 : RainbowColor(0, 3) = 0
        RainbowColor(1, 1) = 255 : RainbowColor(1, 2) = 255 : RainbowColor(1, 3) = 0
        RainbowColor(2, 1) = 0 : RainbowColor(2, 2) = 255 : RainbowColor(2, 3) = 0
        RainbowColor(3, 1) = 0 : RainbowColor(3, 2) = 255 : RainbowColor(3, 3) = 255
        RainbowColor(4, 1) = 0 : RainbowColor(4, 2) = 0 : RainbowColor(4, 3) = 255
        RainbowColor(5, 1) = 255 : RainbowColor(5, 2) = 0 : RainbowColor(5, 3) = 255
        RainbowColor(6, 1) = 255 : RainbowColor(6, 2) = 0 : RainbowColor(6, 3) = 0

        Dim Temp As Double = (6 * Value / Range)
        Dim I As Integer = Int(Temp)
        Dim F As Double = Temp - I
        Dim R As Integer, G As Integer, B As Integer
        ' Value equal to Range gives I = 6, which has no row 7 to blend toward, so the last red
        ' row is returned directly.
        If I <> 6 Then
            R = RainbowColor(I, 1) + ((RainbowColor(I + 1, 1) - RainbowColor(I, 1)) * F)
            G = RainbowColor(I, 2) + ((RainbowColor(I + 1, 2) - RainbowColor(I, 2)) * F)
            B = RainbowColor(I, 3) + ((RainbowColor(I + 1, 3) - RainbowColor(I, 3)) * F)
        Else
            R = RainbowColor(6, 1)
            G = RainbowColor(6, 2)
            B = RainbowColor(6, 3)
        End If

        GetRainbow = Color.FromArgb(255, CByte(R), CByte(G), CByte(B))
    End Function

    ''' <summary>
    ''' Same scheme as GetRainbow over three stops using 2·Value/Range; Value 0.75 of Range 1 lands
    ''' halfway from yellow to green, giving (128, 255, 0), and Value equal to Range returns pure
    ''' green.
    ''' </summary>
    Public Function GetRedYellowGreen(ByVal Value As Double, ByVal Range As Double) As Color
        Dim RainbowColor(0 To 2, 0 To 3) As Integer
        '0 = Red,  1= Yellow,  2= Green
        RainbowColor(0, 1) = 255 : RainbowColor(0, 2) = 0 : RainbowColor(0, 3) = 0
        RainbowColor(1, 1) = 255 : RainbowColor(1, 2) = 255 : RainbowColor(1, 3) = 0
        RainbowColor(2, 1) = 0 : RainbowColor(2, 2) = 255 : RainbowColor(2, 3) = 0

        Dim Temp As Double = (2 * Value / Range)
        Dim I As Integer = Int(Temp)
        Dim F As Double = Temp - I
        Dim R As Integer, G As Integer, B As Integer
        If I <> 2 Then
            R = RainbowColor(I, 1) + ((RainbowColor(I + 1, 1) - RainbowColor(I, 1)) * F)
            G = RainbowColor(I, 2) + ((RainbowColor(I + 1, 2) - RainbowColor(I, 2)) * F)
            B = RainbowColor(I, 3) + ((RainbowColor(I + 1, 3) - RainbowColor(I, 3)) * F)
        Else
            R = RainbowColor(2, 1)
            G = RainbowColor(2, 2)
            B = RainbowColor(2, 3)
        End If

        GetRedYellowGreen = Color.FromArgb(255, CByte(R), CByte(G), CByte(B))
    End Function

    Public Function GetColorFromWheel(ByVal TypeOfWheel As Integer, ByVal Fraction As Double) As Color
        ' Any wheel number other than 0 to 3 yields black.
        Select Case TypeOfWheel
            Case 0
                GetColorFromWheel = RGBColorWheel(Fraction)
            Case 1
                GetColorFromWheel = ModRGBColorWheel(Fraction)
            Case 2
                GetColorFromWheel = RYBColorWheel(Fraction)
            Case 3
                GetColorFromWheel = NatColorWheel(Fraction)
            Case Else
                GetColorFromWheel = Color.Black
        End Select
    End Function

    ''' <summary>
    ''' Each third of F is rescaled to 0–1 before blending. The library's Green is (0, 128, 0), so F
    ''' = 1/6 gives (128, 64, 0). F below 0 or above 1 fails the first two tests and reaches the
    ''' last branch, where clamping in GetGradientColor yields blue or red.
    ''' </summary>
    Public Function RGBColorWheel(ByVal F As Double) As Color
        If F >= 0 And F <= (1 / 3) Then
            Return GetGradientColor(Color.Red, Color.Green, F * 3)
        ElseIf F > (1 / 3) And F <= (2 / 3) Then
            Return GetGradientColor(Color.Green, Color.Blue, (F - (1 / 3)) * 3)
        Else
            Return GetGradientColor(Color.Blue, Color.Red, (F - (2 / 3)) * 3)
        End If
    End Function

    ''' <summary>
    ''' Same pattern in sixths; the last segment blends magenta back to red, so F = 1 closes the
    ''' wheel on the color it started with.
    ''' </summary>
    Public Function ModRGBColorWheel(ByVal F As Double) As Color
        'Red, Yellow, Green, Cyan, Blue, Magenta
        If F >= 0 And F <= (1 / 6) Then
            Return GetGradientColor(Color.Red, Color.Yellow, F * 6)
        ElseIf F > (1 / 6) And F <= (2 / 6) Then
            Return GetGradientColor(Color.Yellow, Color.Green, (F - (1 / 6)) * 6)
        ElseIf F > (2 / 6) And F <= (3 / 6) Then
            Return GetGradientColor(Color.Green, Color.Cyan, (F - (2 / 6)) * 6)
        ElseIf F > (3 / 6) And F <= (4 / 6) Then
            Return GetGradientColor(Color.Cyan, Color.Blue, (F - (3 / 6)) * 6)
        ElseIf F > (4 / 6) And F <= (5 / 6) Then
            Return GetGradientColor(Color.Blue, Color.Magenta, (F - (4 / 6)) * 6)
        Else
            Return GetGradientColor(Color.Magenta, Color.Red, (F - (5 / 6)) * 6)
        End If
    End Function

    ''' <summary>
    ''' Uses the library's Orange, (255, 165, 0), as a stop where the plain RGB wheel has cyan.
    ''' </summary>
    Public Function RYBColorWheel(ByVal F As Double) As Color
        'Red, Orange, Yellow, Green, Blue, Magenta
        If F >= 0 And F <= (1 / 6) Then
            Return GetGradientColor(Color.Red, Color.Orange, F * 6)
        ElseIf F > (1 / 6) And F <= (2 / 6) Then
            Return GetGradientColor(Color.Orange, Color.Yellow, (F - (1 / 6)) * 6)
        ElseIf F > (2 / 6) And F <= (3 / 6) Then
            Return GetGradientColor(Color.Yellow, Color.Green, (F - (2 / 6)) * 6)
        ElseIf F > (3 / 6) And F <= (4 / 6) Then
            Return GetGradientColor(Color.Green, Color.Blue, (F - (3 / 6)) * 6)
        ElseIf F > (4 / 6) And F <= (5 / 6) Then
            Return GetGradientColor(Color.Blue, Color.Magenta, (F - (4 / 6)) * 6)
        Else
            Return GetGradientColor(Color.Magenta, Color.Red, (F - (5 / 6)) * 6)
        End If
    End Function

    ''' <summary>
    ''' Index 0 stays unset; stops 1 to 12 are used, and the final segment wraps from stop 12 back
    ''' to stop 1.
    ''' </summary>
    Public Function NatColorWheel(ByVal F As Double) As Color
        Dim C(0 To 12) As Color
        C(1) = Color.FromArgb(255, 255, 0, 0)
        C(2) = Color.FromArgb(255, 255, 102, 0)
        C(3) = Color.FromArgb(255, 255, 148, 0)
        C(4) = Color.FromArgb(255, 255, 197, 0)
        C(5) = Color.FromArgb(255, 255, 255, 0)
        C(6) = Color.FromArgb(255, 140, 199, 0)
        C(7) = Color.FromArgb(255, 15, 173, 0)
        C(8) = Color.FromArgb(255, 0, 163, 199)
        C(9) = Color.FromArgb(255, 0, 100, 181)
        C(10) = Color.FromArgb(255, 0, 16, 165)
        C(11) = Color.FromArgb(255, 99, 0, 165)
        C(12) = Color.FromArgb(255, 197, 0, 124)

        If F >= 0 And F <= (1 / 12) Then
            Return GetGradientColor(C(1), C(2), F * 12)
        ElseIf F > (1 / 12) And F <= (2 / 12) Then
            Return GetGradientColor(C(2), C(3), (F - (1 / 12)) * 12)
        ElseIf F > (2 / 12) And F <= (3 / 12) Then
            Return GetGradientColor(C(3), C(4), (F - (2 / 12)) * 12)
        ElseIf F > (3 / 12) And F <= (4 / 12) Then
            Return GetGradientColor(C(4), C(5), (F - (3 / 12)) * 12)
        ElseIf F > (4 / 12) And F <= (5 / 12) Then
            Return GetGradientColor(C(5), C(6), (F - (4 / 12)) * 12)
        ElseIf F > (5 / 12) And F <= (6 / 12) Then
            ' F = 0.5 falls in this segment with fraction (0.5 - 5/12)·12, about 1, so the result
            ' is stop 7, (15, 173, 0).
            Return GetGradientColor(C(6), C(7), (F - (5 / 12)) * 12)
        ElseIf F > (6 / 12) And F <= (7 / 12) Then
            Return GetGradientColor(C(7), C(8), (F - (6 / 12)) * 12)
        ElseIf F > (7 / 12) And F <= (8 / 12) Then
            Return GetGradientColor(C(8), C(9), (F - (7 / 12)) * 12)
        ElseIf F > (8 / 12) And F <= (9 / 12) Then
            Return GetGradientColor(C(9), C(10), (F - (8 / 12)) * 12)
        ElseIf F > (9 / 12) And F <= (10 / 12) Then
            Return GetGradientColor(C(10), C(11), (F - (9 / 12)) * 12)
        ElseIf F > (10 / 12) And F <= (11 / 12) Then
            Return GetGradientColor(C(11), C(12), (F - (10 / 12)) * 12)
        Else
            Return GetGradientColor(C(12), C(1), (F - (11 / 12)) * 12)
        End If
    End Function

    ''' <summary>
    ''' Clamping makes an out-of-range fraction return the nearer endpoint color.
    ''' </summary>
    Public Function GetGradientColor(ByVal C1 As Color, ByVal C2 As Color, ByVal F As Double) As Color
        If F > 1 Then F = 1
        If F < 0 Then F = 0

        ' Channels are widened to Long before subtracting because Byte minus Byte stays a Byte and
        ' a negative difference would not fit. The blended Double is rounded on conversion, so 0
        ' to 255 at F 0.5 gives 127.5, rounded to 128.
        Dim Rloc As Long = (C1.R + F * (CLng(C2.R) - CLng(C1.R)))
        Dim Gloc As Long = (C1.G + F * (CLng(C2.G) - CLng(C1.G)))
        Dim Bloc As Long = (C1.B + F * (CLng(C2.B) - CLng(C1.B)))
        GetGradientColor = Color.FromArgb(255, CByte(Rloc), CByte(Gloc), CByte(Bloc))
    End Function

    ''' <summary>
    ''' Sat is clamped to 0–1; 0.5 leaves the color unchanged, lower values darken it and higher
    ''' ones lighten it.
    ''' </summary>
    Public Function LightenUp(ByVal C As Color, ByVal Sat As Double) As Color
        If Sat > 1 Then Sat = 1
        If Sat < 0 Then Sat = 0
        Dim R As Long, G As Long, B As Long
        ' From 0.5 up each channel is blended toward white, reaching white at Sat = 1; red 100 at
        ' Sat 0.75 gives 177.5, rounded to 178.
        If Sat >= 0.5 Then
            R = (C.R + ((Sat - 0.5) / 0.5) * (255 - C.R))
            G = (C.G + ((Sat - 0.5) / 0.5) * (255 - C.G))
            B = (C.B + ((Sat - 0.5) / 0.5) * (255 - C.B))
        ElseIf Sat < 0.5 Then
            ' Below 0.5 each channel is scaled linearly toward black, so red 100 at Sat 0.25
            ' becomes 50 and Sat 0 gives black.
            R = C.R * Sat / 0.5
            G = C.G * Sat / 0.5
            B = C.B * Sat / 0.5

        End If
        LightenUp = Color.FromArgb(255, CByte(R), CByte(G), CByte(B))


    End Function

End Module
