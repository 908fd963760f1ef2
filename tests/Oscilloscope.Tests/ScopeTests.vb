Imports System.Threading
Imports Xunit

Partial Public Class JobTests

    <Fact>
    Sub Job05_TracesAreGreenAndBlueOnTheGridWithAYellowZeroLineAndTurnRedOffScreen()
        ' Positions 1 and 2 are 1000 and 500 mV/div, as Job10 shows, where the start tone fits;
        ' the sleeps let the running scope redraw.
        Slide(Window.skaala1, 1)
        Slide(Window.skaala2, 2)
        Thread.Sleep(500)
        ' The zero line is the one row 200; at twice CH1's scale the blue trace must cover at
        ' least 200 rows against 100, and nothing is red while both fit.
        Assert.Equal({200}, Rows(Color.Yellow))
        Assert.InRange(Rows(Color.LightGreen).Count, 100, 403)
        Assert.InRange(Rows(Color.LightBlue).Count, 200, 403)
        Assert.Empty(Rows(Color.Red))
        Restore()
        Thread.Sleep(500)
        ' At Restore's 250 mV/div the tone's peaks leave the picture and are drawn red.
        Assert.NotEmpty(Rows(Color.Red))
    End Sub

    <Fact>
    Sub Job06_ReadingsShowRmsPeakToPeakAverageAndDbm()
        ' The start tone is a 2.28 V RMS sine on both channels: 2√2 × 2.28 ≈ 6.45 V peak to peak,
        ' 0.9 × 2.28 ≈ 2.05 V average, 20 log10(2.28 / 0.776) ≈ 9.4 dBm. RMS comes last to leave
        ' the start mode.
        For Each m In {(Window.ppnupp, " 6\.4[5-7] V "), (Window.AverageRadio, " 2\.0[56] V "), (Window.DbmRadio, " 9\.4dBm"), (Window.rmsnupp, " 2\.28 V ")}
            Run(Sub() m.Item1.Checked = True)
            Thread.Sleep(500)
            Assert.Matches("^" & m.Item2 & "\|" & m.Item2 & "$", ReadingsNow())
        Next
    End Sub

    <Fact>
    Sub Job06_ReadingsAreMillivoltsBelow1000AndVoltsFrom1000And776MillivoltsIs0Dbm()
        ' CH1 a square of 776 mV, CH2 a steady 1550 mV (3.1 a millivolt), over a 400-sample window in free run.
        FreeRun()
        ' Samples are stored at 3.1 a millivolt, so ±776 mV becomes ±2406 after CShort; CH1 is
        ' 1552 mV peak to peak, shown as 1.55 V.
        Capture(Function(k, j) If(k = 0, If(j Mod 2 = 0, 776, -776), 1550) * 3.1)
        ' 401 points over 400 give the RMS and average a little more.
        Assert.Equal(" 777 mV | 1.55 V ", Readings(Window.rmsnupp))
        Assert.Equal(" 1.55 V | 0 mV ", Readings(Window.ppnupp))
        Assert.Equal(" 778 mV | 1.55 V ", Readings(Window.AverageRadio))
        ' 776 mV is 0 dBm; 20 log10(1550 / 776) ≈ 6 dBm.
        Assert.Equal(" 0dBm| 6dBm", Readings(Window.DbmRadio))
        Restore()
    End Sub

    <Fact>
    Sub Job07_PhaseOfCh2AgainstCh1IsShownInDegrees()
        ' On the USB card CH2 is stored one sample earlier: 7.5 degrees of the 1 kHz tone, "-" while it jumps.
        Dim shown As String = "-"
        ' Polled up to ten times, 200 ms apart, while it shows the dash; the pattern allows 4 to 9
        ' degrees about 7.5.
        For i = 1 To 10
            If shown <> "-" Then Exit For
            Thread.Sleep(200)
            shown = Run(Function() Window.faasin2it.Text)
        Next
        Assert.Matches("^ [4-9] o$", shown)
    End Sub

    <Fact>
    Sub Job07_AQuarterPeriodReadsThroughNoiseAndAJumpShowsDash()
        FreeRun()
        ' Four periods of 100 samples with noise of 8 either way about the mean, CH2 a quarter period behind.
        Dim shift As Integer = 25
        Dim shown = Function() Run(Function()
                                       ' shift is read each time the lambda runs, so changing it
                                       ' below changes the next capture; Capture's Run here is
                                       ' already on the window's thread.
                                       Capture(Function(k, j) 5000 * Math.Sin(2 * Math.PI * (j - k * shift) / 100) + If(j Mod 2 = 0, 400, -400))
                                       Window.sample(0)
                                       Dim first As String = Window.faasin2it.Text
                                       Window.sample(0)
                                       Return first & "|" & Window.faasin2it.Text
                                   End Function)
        Assert.Matches("^-(8[6-9]|9[0-4]) o$", shown().Split("|"c)(1))
        shift = -25
        ' Flipping CH2 to a quarter period early jumps the phase from about -90 to +90: the first
        ' sampling after shows the dash, the second the new value.
        Assert.Matches("^-\| (8[6-9]|9[0-4]) o$", shown())
        Restore()
    End Sub

    <Fact>
    Sub Job08_PlusAndMinusChangeTheWindowAndTheTimeLabel()
        Dim label = Function() Sampled(Function() Window.x_sagedus & Window.TimeScaleLabel.Text)
        Press(Window.aegpluss)
        ' The label is 100000 / (3 × x_sagedus) us: 300 gives 111.11 us/div, 330 gives 101.01, 20
        ' gives 1666.7 us shown as 1.67 ms, and 24000 gives 1.39.
        Assert.Equal("300 111.11 us/div", label())
        Press(Window.DecreaseButton)
        Assert.Equal("330 101.01 us/div", label())
        ' Forty presses run into the lower limit of 20, and a hundred the other way into 24000.
        For i = 1 To 40
            Press(Window.aegpluss)
        Next
        Assert.Equal("20 1.67 ms/div", label())
        For i = 1 To 100
            Press(Window.DecreaseButton)
        Next
        Assert.Equal("24000 1.39 us/div", label())
        Restore()
    End Sub

    <Fact>
    Sub Job09_AutoFollowsTheGeneratorAndZoomShows1To6Periods()
        Dim state = Function() Sampled(Function() String.Join(" ", Math.Round(Window.x_sagedus, 2), Window.zoom1.Enabled, Window.DecreaseButton.Enabled, Window.aegpluss.Enabled))
        Run(Sub() Window.autonupp.Checked = True)
        ' In auto the window is the generator frequency over the periods shown: 1000 / 3 = 333.33,
        ' with +/- disabled.
        Assert.Equal("333.33 True False False", state())
        ' zoom1, zoom2, zoom4 and zoom3 give 1, 2, 6 and 3 periods; at 2 kHz three periods are
        ' 666.67.
        For Each z In {(Window.zoom1, "1000"), (Window.zoom2, "500"), (Window.zoom4, "166.67"), (Window.zoom3, "333.33")}
            Run(Sub() z.Item1.Checked = True)
            Assert.Equal(z.Item2 & " True False False", state())
        Next
        Press(Window.Generaator1.HundredsUpButton)
        Assert.Equal("666.67 True False False", state())
        ' Leaving auto keeps the window and goes back to x1: three periods when auto comes back.
        Run(Sub() Window.zoom1.Checked = True)
        Assert.Equal("2000 True False False", state())
        Run(Sub() Window.autonupp.Checked = False)
        ' Auto off keeps 2000, disables zoom and enables +/-; back in auto the zoom has returned
        ' to three periods, 666.67.
        Assert.Equal("2000 False True True", state())
        Run(Sub() Window.autonupp.Checked = True)
        Assert.Equal("666.67 True False False", state())
        Run(Sub() Window.autonupp.Checked = False)
        Press(Window.Generaator1.down1)
        Restore()
    End Sub

    <Fact>
    Sub Job10_SlidersSetTheAttenuationTheScaleLabelAndTheTraceHeight()
        ' Each tuple is position, attenuation and mV/div, five times the attenuation; Sampled
        ' makes the labels catch up.
        For Each s In {(1, 200, 1000), (2, 100, 500), (3, 50, 250), (4, 20, 100), (5, 10, 50), (6, 5, 25), (7, 2, 10)}
            Slide(Window.skaala1, s.Item1)
            Slide(Window.skaala2, s.Item1)
            Assert.Equal({CSng(s.Item2), CSng(s.Item2)}, AudioRecorder.attenuation)
            Dim shown As String = " " & s.Item3 & "mV/div"
            Assert.Equal(shown & "|" & shown, Sampled(Function() Window.Channel1ScaleLabel.Text & "|" & Window.Channel2ScaleLabel.Text))
        Next
        Dim height = Function(position As Integer)
                         Slide(Window.skaala2, position)
                         Thread.Sleep(500)
                         Dim drawn As List(Of Integer) = Rows(Color.LightBlue)
                         Return drawn.Max() - drawn.Min()
                     End Function
        ' Position 2 is 500 mV/div against 1000, so the blue trace spans about twice the rows.
        Assert.InRange(height(2) / height(1), 1.9, 2.1)
        Restore()
    End Sub

    <Fact>
    Sub Job11_OnOffShowsOrHidesEachTrace()
        ' Scales 2 and 1 keep both traces inside the picture so each colour can be found.
        Slide(Window.skaala1, 2)
        Slide(Window.skaala2, 1)
        Run(Sub() Window.Channel1OnCheck.Checked = False)
        Thread.Sleep(500)
        Assert.Equal("LightGray", Run(Function() Window.Channel1OnCheck.BackColor.Name))
        Assert.Empty(Rows(Color.LightGreen))
        Assert.NotEmpty(Rows(Color.LightBlue))
        Run(Sub()
                Window.Channel1OnCheck.Checked = True
                Window.Channel2OnCheck.Checked = False
            End Sub)
        Thread.Sleep(500)
        Assert.NotEmpty(Rows(Color.LightGreen))
        Assert.Empty(Rows(Color.LightBlue))
        Run(Sub() Window.Channel2OnCheck.Checked = True)
        Restore()
    End Sub

    <Fact>
    Sub Job12_TriggerOnEitherChannelStartsTheTraceAtARisingZeroCrossing()
        Run(Sub() Window.trigger2.Checked = True)
        ' CH2 clears trigger1 and sets triggerchannel 2; clearing trigger2 gives triggerchannel 0,
        ' with trigger1 staying off until Restore.
        Assert.Equal("False 2", Run(Function() Window.trigger1.Checked & " " & Window.triggerchannel))
        Slide(Window.skaala2, 2)
        Thread.Sleep(500)
        ' CH2 starts just above the zero line (row 201) and rises from there.
        Dim trace = Function(x As Integer) Run(Function()
                                                   Dim b As Bitmap = CType(Window.PictureBox1.Image, Bitmap)
                                                   Return Enumerable.Range(0, b.Height).Where(Function(y) b.GetPixel(x, y).ToArgb() = Color.LightBlue.ToArgb()).ToArray()
                                               End Function)
        ' At column 0 the blue trace's lowest pixel is between rows 184 and 202; by column 10 it
        ' reaches row 183 or above, so it rises.
        Assert.InRange(trace(0).Max(), 184, 202)
        Assert.InRange(trace(10).Min(), 0, 183)
        Run(Sub() Window.trigger2.Checked = False)
        Assert.Equal("False 0", Run(Function() Window.trigger1.Checked & " " & Window.triggerchannel))
        Restore()
    End Sub

    <Fact>
    Sub Job12_WithoutACrossingTriggerTurnsRedAndTheTraceStaysAndFreeRunGoesOn()
        Run(Sub() Window.x_sagedus = 120)
        ' The half-sample offset keeps every sample off zero; 5000 / √2 / 3.1 ≈ 1140 mV RMS.
        Capture(Function(k, j) 5000 * Math.Sin(2 * Math.PI * (j + 0.5) / 100))
        Assert.Equal(" 1.14 V | 1.14 V ", Readings(Window.rmsnupp))
        Assert.Equal("LightGray", Run(Function() Window.trigalarm.BackColor.Name))
        Capture(Function(k, j) 1550 * 3.1)
        ' A steady 1550 mV never crosses zero rising: the alarm turns red and the last triggered
        ' 1.14 V stays; free run then reads the steady 1.55 V.
        Assert.Equal(" 1.14 V | 1.14 V ", Readings(Window.rmsnupp))
        Assert.Equal("Red", Run(Function() Window.trigalarm.BackColor.Name))
        Run(Sub() Window.trigger1.Checked = False)
        Assert.Equal(" 1.55 V | 1.55 V ", Readings(Window.rmsnupp))
        Assert.Equal("LightGray", Run(Function() Window.trigalarm.BackColor.Name))
        Restore()
    End Sub

    <Fact>
    Sub Job12_GetSampleInterpolatesFromIndex0()
        ' sinc weights: index 10 gets sinc(-0.25) at 10.25, index 11 sinc(0.75); an impulse at 0 counts as well.
        Capture(Function(k, j) If(j = 0, 1000, 0))
        Assert.Equal({1000, 900}, {AudioRecorder.get_sample(0, 0), AudioRecorder.get_sample(0, 0.25)})
        Capture(Function(k, j) If(j = 11, 1000, 0))
        ' sinc(0.25) ≈ 0.900 gives the 900 above; here the impulse at 11 is 0.75 from 10.25, and
        ' sinc(0.75) ≈ 0.300 gives 300.
        Assert.Equal(300, AudioRecorder.get_sample(0, 10.25))
        Restore()
    End Sub

    <Fact>
    Sub Job13_HoldFreezesTheCapturedSignalUntilReleased()
        Dim captured = Function() Run(Function() String.Join(" ", Enumerable.Range(0, 100).Select(Function(j) AudioRecorder.sampdata(0, j))))
        Run(Sub() Window.holdnupp.Checked = True)
        Assert.Equal("Red", Run(Function() Window.holdnupp.BackColor.Name))
        ' The first 100 CH1 samples must survive a frequency change and a second's wait; release
        ' lets Heard find 2 kHz again.
        Dim held As String = captured()
        Press(Window.Generaator1.HundredsUpButton)
        Thread.Sleep(1000)
        Assert.Equal(held, captured())
        Run(Sub() Window.holdnupp.Checked = False)
        Assert.Equal("LightGray", Run(Function() Window.holdnupp.BackColor.Name))
        Assert.InRange(Heard(0, 2000), 1980, 2020)
        Press(Window.Generaator1.down1)
    End Sub
End Class
