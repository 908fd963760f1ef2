Imports System.Reflection
Imports System.Threading
Imports NAudio.Wave
Imports Xunit

<TestCaseOrderer("Oscilloscope.Tests.ByName", "Oscilloscope.Tests")>
Partial Public Class JobTests

    <Fact>
    Sub Job01_StartOpensTheWindowAndTheScopeDrawsThe1kHzToneOnBothChannels()
        Assert.Equal("BRARETIA AC generator and scope", Run(Function() Window.Text))
        Assert.Equal(1000, ToneGenerator.sagedus)
        Assert.Equal("1, 0 0 kHz 1000 LightSkyBlue", Display())
        Assert.Equal("200 True", Run(Function() Window.Timer1.Interval & " " & Window.Timer1.Enabled))
        Assert.Equal(" 2.28 V | 2.28 V ", Awaited(AddressOf ReadingsNow, Function(r) r = " 2.28 V | 2.28 V "))
        Assert.InRange(Heard(0, 1000), 990, 1010)
        Assert.InRange(Heard(1, 1000), 990, 1010)
    End Sub

    <Fact>
    Sub Job01_ToneQueueIsKeptBetween20000And23000Bytes()
        Dim changes As Integer() = Run(Function()
                                           Dim found As New List(Of Integer)
                                           For Each queued In {19990, 21000, 23010}
                                               Dim before As Integer = CInt(Window.testkast.Text)
                                               ' A Visual Basic array bound is the last index, so
                                               ' fill holds queued - 2 * before bytes; with before
                                               ' = 100 and queued = 19990 that is 19790 bytes.
                                               Dim fill(queued - 2 * before - 1) As Byte
                                               ' The buffer is cleared first so that taidapuhver
                                               ' sees only this fill and nothing left from playback
                                               ' or from the previous round.
                                               ToneGenerator.sineWaveProvider.ClearBuffer()
                                               ToneGenerator.sineWaveProvider.AddSamples(fill, 0, fill.Length)
                                               ToneGenerator.taidapuhver()
                                               found.Add(CInt(Window.testkast.Text) - before)
                                           Next
                                           Return found.ToArray()
                                       End Function)
        ' Below 20000 the testkast value rises by 4, between 20000 and 23000 it stays the same,
        ' and above 23000 it falls by 2.
        Assert.Equal({4, 0, -2}, changes)
    End Sub

    <Fact>
    Sub Job01_RecordedFramesFillBothChannelsWithChannel2OneFrameEarlierOnTheUsbCard()
        ' Three frames (1, -1), (2, -2), (3, -3): 16-bit, low byte first, channel 1 then channel 2.
        Dim frames As Byte() = {1, 0, 255, 255, 2, 0, 254, 255, 3, 0, 253, 255}
        ' The devok field and waveIn_DataAvailable are non-public statics of AudioRecorder, so
        ' reflection is needed to set the device flag and call the handler directly.
        Dim recorder As Type = GetType(Peavorm).Assembly.GetType("Oscilloscope.AudioRecorder")
        Dim devok As FieldInfo = recorder.GetField("devok", BindingFlags.NonPublic Or BindingFlags.Static)
        Dim handler As MethodInfo = recorder.GetMethod("waveIn_DataAvailable", BindingFlags.NonPublic Or BindingFlags.Static)
        Dim stored As String = Run(Function()
                                       Dim found As New List(Of Object)
                                       For Each usb In {False, True}
                                           devok.SetValue(Nothing, usb)
                                           ' The 99 seed shows that sampdata(1, 0) is overwritten
                                           ' in both modes and not left from an earlier run.
                                           AudioRecorder.sampdata(1, 0) = 99
                                           handler.Invoke(Nothing, {Nothing, New WaveInEventArgs(frames, frames.Length)})
                                           found.AddRange({AudioRecorder.sampdata(0, 0), AudioRecorder.sampdata(1, 0), AudioRecorder.sampdata(1, 1)})
                                       Next
                                       Return String.Join(" ", found)
                                   End Function)
        ' With devok False, channel 2 holds -1 then -2. With True, the same slots hold -2 then -3,
        ' one frame earlier, while channel 1 stays at 1.
        Assert.Equal("1 -1 -2 1 -2 -3", stored)
    End Sub

    <Fact>
    Sub Job14_CloseStopsTheScopeTheRecordingAndThePlaybackAndEndsTheProgram()
        ' Timer1 is captured before closing so that its state can still be checked after the
        ' window is gone.
        Dim scope As Windows.Forms.Timer = Window.Timer1
        ' BeginInvoke queues the close on the window's thread and returns at once, so the test can
        ' answer the message box that closing raises.
        Window.BeginInvoke(New Action(AddressOf Window.Close))
        ' The recording's "stop" message, answered.
        Dim box As Form = WaitForForm(Window)
        box.Invoke(New Action(Sub() box.Controls.OfType(Of Button)().Single().PerformClick()))
        Assert.True(Ended.WaitOne(5000))
        Assert.False(scope.Enabled)
        ' Nothing plays the tone any more: what is queued stays.
        Dim tone(4409) As Byte
        ToneGenerator.sineWaveProvider.AddSamples(tone, 0, tone.Length)
        Dim queued As Integer = ToneGenerator.sineWaveProvider.BufferedBytes
        Thread.Sleep(300)
        ' After 300 ms the buffered byte count is unchanged, so no output is draining the
        ' provider.
        Assert.Equal(queued, ToneGenerator.sineWaveProvider.BufferedBytes)
    End Sub
End Class
