Imports System.Threading
Imports Xunit

Partial Public Class JobTests

    ''' <summary>
    ''' The generator's digits, unit, frequency and colour.
    ''' </summary>
    Private Function Display() As String
        ' Read on the window's thread through Run; the unit is sagedus4's text and the colour is
        ' sagedus1's, so the start reads "1, 0 0 kHz 1000 LightSkyBlue".
        Return Run(Function()
                       With Window.Generaator1
                           Return String.Join(" ", .sagedus1.Text, .sagedus2.Text, .Sagedus3.Text, .sagedus4.Text, ToneGenerator.sagedus, .sagedus1.BackColor.Name)
                       End With
                   End Function)
    End Function

    Private Sub Press(ByVal b As Button)
        Run(Sub() b.PerformClick())
    End Sub

    <Fact>
    Sub Job02_DigitButtonsSetTheFrequencyAndTheToneFollows()
        ' From the 1 kHz start this gives 2,00 kHz; Heard waits up to three seconds for each input
        ' to count 2000 Hz within 1 %, so the tone must actually reach both.
        Press(Window.Generaator1.HundredsUpButton)
        Assert.Equal("2, 0 0 kHz 2000 LightSkyBlue", Display())
        Assert.InRange(Heard(0, 2000), 1980, 2020)
        Assert.InRange(Heard(1, 2000), 1980, 2020)
        ' The tests share one running program in name order, so the start tone is put back for
        ' those that follow.
        Press(Window.Generaator1.down1)
        Assert.Equal("1, 0 0 kHz 1000 LightSkyBlue", Display())
    End Sub

    <Fact>
    Sub Job02_DigitsWrapTheMultiplierMovesTheCommaAndOutOfRangeIsClampedRed()
        Dim g As generaator = Window.Generaator1
        ' Each step starts from the state the one before left. Digits wrap without carry (0 down
        ' is 9: 1090); the multiplier moves comma and unit (down from 1,00 kHz is 100 Hz, up stops
        ' at 10,0 kHz); out of range is clamped, 0 Hz to 20 and 90 kHz to 22050, and shown red;
        ' the last step restores 1 kHz.
        Dim steps = {(g.down3, "1, 0 9 kHz 1090 LightSkyBlue"),
                     (g.OnesUpButton, "1, 0 0 kHz 1000 LightSkyBlue"),
                     (g.down2, "1, 9 0 kHz 1900 LightSkyBlue"),
                     (g.TensUpButton, "1, 0 0 kHz 1000 LightSkyBlue"),
                     (g.down4, "1 0 0 Hz 100 LightSkyBlue"),
                     (g.down1, "0 0 0 Hz 20 Red"),
                     (g.HundredsUpButton, "1 0 0 Hz 100 LightSkyBlue"),
                     (g.IncreaseMultiplierButton, "1, 0 0 kHz 1000 LightSkyBlue"),
                     (g.IncreaseMultiplierButton, "1 0, 0 kHz 10000 LightSkyBlue"),
                     (g.IncreaseMultiplierButton, "1 0, 0 kHz 10000 LightSkyBlue"),
                     (g.down1, "0 0, 0 kHz 20 Red"),
                     (g.down1, "9 0, 0 kHz 22050 Red"),
                     (g.HundredsUpButton, "0 0, 0 kHz 20 Red"),
                     (g.HundredsUpButton, "1 0, 0 kHz 10000 LightSkyBlue"),
                     (g.down4, "1, 0 0 kHz 1000 LightSkyBlue")}
        For Each s In steps
            Press(s.Item1)
            Assert.Equal(s.Item2, Display())
        Next
    End Sub

    <Fact>
    Sub Job03_LevelButtonsSetTheAmplitudeAndTheToneFollows()
        Dim g As generaator = Window.Generaator1
        Dim buttons As Label() = {g.n6rgendus1, g.n6rgendus2, g.n6rgendus3, g.n6rgendus4}
        Dim levels As Single() = {2, 1, 0.5, 0.1}
        For i = 0 To 3
            ' Labels have no PerformClick, so Click raises OnClick; only the clicked label turns
            ' LightGreen.
            Click(buttons(i))
            Assert.Equal(levels(i), ToneGenerator.amplituud)
            Dim chosen As Integer = i
            Assert.Equal(buttons.Select(Function(b, k) If(k = chosen, "LightGreen", "LightGray")),
                         Run(Function() buttons.Select(Function(b) b.BackColor.Name).ToArray()))
        Next
        Click(g.n6rgendus3)
        ' Level 0.5 halves the start level 1, whose 2.28 V RMS Job06 expects, giving 1.14 V; the
        ' last Click puts level 1 back.
        Assert.Equal(" 1.14 V | 1.14 V ", Awaited(AddressOf ReadingsNow, Function(r) r = " 1.14 V | 1.14 V "))
        Click(g.n6rgendus2)
    End Sub

    <Fact>
    Sub Job04_WaveformPicturesSetTheShapeAndItsTagAndTheToneFollows()
        Dim g As generaator = Window.Generaator1
        Dim pictures As PictureBox() = {g.siinuskast, g.ristkast, g.TriangleBox, g.hammaskast}
        Dim tags = {g.siinustaga, g.nelinurktaga, g.TriangleShape, g.saehammastaga}
        ' The order 3, 2, 0, 1 makes each click a change; WaveShape holds the picture's index, and
        ' only the matching tag is filled LightGreen.
        For Each i In {3, 2, 0, 1}
            Click(pictures(i))
            Assert.Equal(CSng(i), ToneGenerator.WaveShape)
            Dim chosen As Integer = i
            Assert.Equal(tags.Select(Function(t, k) If(k = chosen, "LightGreen", "LightGray")),
                         Run(Function() tags.Select(Function(t) t.FillColor.Name).ToArray()))
        Next
        ' The square: nearly every sample at the top or the bottom.
        Dim flat = Function() Run(Function() Enumerable.Range(0, 7200).Count(Function(j) Math.Abs(CInt(AudioRecorder.sampdata(0, j))) >= 9900))
        ' At peak 10000 the square leaves at least 5760 of the 7200 buffered samples, 80 %, at
        ' 9900 or more in size; Awaited allows for the queue.
        Assert.InRange(Awaited(flat, Function(n) n >= 5760), 5760, 7200)
        Click(g.siinuskast)
    End Sub

    <Fact>
    Sub Job04_EachChangeRestartsTheToneAtPhaseZero()
        ' Click, clear and refill run in one call on the window's thread, so no timer tick reads
        ' between them; 2000 bytes are 1000 samples.
        Dim played As Byte() = Run(Function()
                                       Click(Window.Generaator1.siinuskast)
                                       ToneGenerator.sineWaveProvider.ClearBuffer()
                                       ToneGenerator.taidapuhver()
                                       Dim first(1999) As Byte
                                       ToneGenerator.sineWaveProvider.Read(first, 0, first.Length)
                                       Return first
                                   End Function)
        ' The 1 kHz sine from phase 0, a sample in two bytes with the low byte first, through the wave's own
        ' restart at the zero after ten periods, at sample 441.
        For n = 0 To 999
            ' 1 kHz gives 44.1 samples a period; 3 either way covers rounding to whole numbers.
            Assert.InRange(BitConverter.ToInt16(played, 2 * n) - 10000 * Math.Sin(2 * Math.PI * n / 44.1), -3, 3)
        Next
    End Sub

    <Fact>
    Sub Job04_WaveShapes()
        ' The sawtooth ramps from -1 to 1 over each period; phase shift and baseline move it.
        Assert.Equal(-0.5, matemaatika.Sawtooth(1, 0, 0, 4, 1), 9)
        ' With period 4 the ramp climbs 0.5 a unit: t = 1 gives -0.5, t = 7 wraps to 3 and gives
        ' 0.5, and a shift of -1 reads t = 0 as 3.
        Assert.Equal(0.5, matemaatika.Sawtooth(7, 0, 0, 4, 1), 9)
        Assert.Equal(-0.75, matemaatika.Sawtooth(0, 1, 0.25, 4, 2), 9)
        Assert.Equal(0.5, matemaatika.Sawtooth(0, -1, 0, 4, 1), 9)
        ' The triangle falls from 1 to -1 over the first half and rises back over the second; a phase shift moves it.
        Assert.Equal({1, 0, -0.5, -1, -0.5, 0}, {0, 1, 1.5, 2, 2.5, 3}.Select(Function(t) matemaatika.Triangle(t, 0, 0, 4, 1)))
        ' A shift of 1 reads t = 0 as 1, where the wave is 0; t = -0.5 reads as 0.5, halfway down
        ' from 1.
        Assert.Equal({0, -1, 0, 1, 0.5}, {0, 1, 2, 3, -0.5}.Select(Function(t) matemaatika.Triangle(t, 1, 0, 4, 1)))
        ' The square is n sin(x) cut at 1 and -1.
        Assert.Equal(1.0, CDbl(matemaatika.square(Math.PI / 2, 2)))
        Assert.Equal(-1.0, CDbl(matemaatika.square(-Math.PI / 2, 2)))
        ' Inside the cut it is n sin(x) itself: sin(π/6) = 0.5.
        Assert.Equal(0.5, CDbl(matemaatika.square(Math.PI / 6, 1)), 9)
        ' sinc is 1 at 0, where the formula would be 0/0.
        Assert.Equal(1.0, CDbl(matemaatika.sinc(0)))
        ' sinc(x) is sin(πx)/(πx) here: sinc(0.5) = 1/(π/2) = 2/π, and sinc(3) is 0.
        Assert.Equal(2 / Math.PI, CDbl(matemaatika.sinc(0.5)), 12)
        Assert.Equal(0.0, CDbl(matemaatika.sinc(3)), 12)
    End Sub
End Class
