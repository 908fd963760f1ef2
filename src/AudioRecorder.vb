' Captures 48 kHz stereo audio into the shared array sampdata, which get_sample reads back at
' fractional positions. Init must run first: it chooses the device, sets devok and calls rec_init,
' which opens the device, adjusts its mixer volume and starts recording. Each completed buffer
' raises waveIn_DataAvailable, which overwrites sampdata from frame 0 unless the hold checkbox on
' Peavorm is checked. StopScp ends capture and releases the device.
Imports NAudio.Wave
Imports NAudio.Mixer
Imports System.Math

Module AudioRecorder
    Const PI As Double = 3.14159265358979

    Public Const samprate As Integer = 48000
    Public Const sampaeg As Integer = 150
    Public Const VoltageCoefficient As Single = 3.1

    Dim WithEvents vc As UnsignedMixerControl

    Public Enum RecordingState
        Stopped
        Monitoring
        Recording
        RequestedStop
    End Enum

    Dim waveInDevice As WaveIn
    Dim volumeControl As UnsignedMixerControl

    ''' <summary>
    ''' Indexed as (channel, frame); each buffer refills it from frame 0, so frames past the latest
    ''' buffer keep older data.
    ''' </summary>
    Public sampdata(1, 65535)
    Public attenuation(1) As Single
    ''' <summary>
    ''' True only when Init found a device with USB in its product name; it also decides the mixer
    ''' volume change and the channel shift in waveIn_DataAvailable.
    ''' </summary>
    Dim devok As Boolean = False

    '---------------------------------------------------------

    Public Sub Init()
        Dim inDevicenr As Integer = 0
        attenuation(0) = 50
        attenuation(1) = 50

        Try
            ' The first matching device wins; with none, inDevicenr stays 0.
            For i = 0 To WaveIn.DeviceCount - 1
                Dim caps As WaveInCapabilities = WaveIn.GetCapabilities(i)
                If InStr(caps.ProductName, "USB") > 0 Then
                    inDevicenr = i
                    devok = True
                    Exit For
                End If
            Next
        Catch ex As Exception
            MsgBox("waveIN device error- EXITING !")
            End
        End Try

        If devok = False Then MsgBox("Input device not found, default input device is used")

        rec_init(inDevicenr)
    End Sub

    Public Sub StopScp()
        ' Needs rec_init to have run, and rec_init must run again before capture resumes.
        waveInDevice.StopRecording()
        waveInDevice.Dispose()
        waveInDevice = Nothing
    End Sub

    Public Const MaxNumSamples As Integer = 400
    Public Const AttenuationRange As Integer = 200

    ''' <summary>
    ''' Interpolates at a fractional position from up to 11 samples on each side. For 10.25, i is 10
    ''' and s is 0.25, so index 10 is weighted by sinc(-0.25) and index 11 by sinc(0.75). Index 0
    ''' counts too, and i+11 must not exceed 65535.
    ''' </summary>
    Function get_sample(ByVal kanal As Integer, ByVal v22rtus As Single) As Integer
        Dim s As Object
        Dim i As Object
        Dim mean As Object = 0
        i = Int(v22rtus)
        s = v22rtus - i


        ' Each pass adds one sample at or left of i and one right of it, so 22 samples contribute
        ' once i is 10 or more.
        For k = 0 To 10
            If i - k >= 0 Then mean = mean + _
                sampdata(kanal, i - k) * matemaatika.sinc(-s - k)
            mean = mean + sampdata(kanal, i + k + 1) * matemaatika.sinc(k + 1 - s)
        Next

        ' The Object sum is rounded to Integer on return.
        get_sample = mean
    End Function


    '---------------------------------------------------------
    Public Sub rec_init(ByVal recordingDevice As Integer)
        waveInDevice = New WaveIn
        Dim recFormat As WaveFormat = New WaveFormat(samprate, 2)
        Dim inputLine As MixerLine

        ' initialize microphone recording
        waveInDevice.DeviceNumber = recordingDevice

        ' At 48000 frames per second, 150 ms is 7200 frames, well inside the 65536 frames of
        ' sampdata.
        waveInDevice.BufferMilliseconds = sampaeg
        inputLine = waveInDevice.GetMixerLine

        ' Only the first Volume control is taken, and it is changed only when a USB device was
        ' found.
        If Environment.OSVersion.Version.Major >= 6 Then
            ' Vista and greater
            For Each lineControl In inputLine.Controls
                If lineControl.ControlType = MixerControlType.Volume Then
                    vc = TryCast(lineControl, UnsignedMixerControl)
                    If devok = True Then vc.Value = 2050
                    Exit For
                End If
            Next
        Else
            ' windows XP 32 bit. GetDeviceCaps kaputt
        End If
        ' set up the recorder callback
        AddHandler waveInDevice.DataAvailable, AddressOf waveIn_DataAvailable
        AddHandler waveInDevice.RecordingStopped, AddressOf waveIn_RecordingStopped
        ' WaveFormat(samprate, 2) is 16-bit PCM, so each frame is 4 bytes.
        waveInDevice.WaveFormat = recFormat

        ' start recording
        waveInDevice.StartRecording()

    End Sub

    '---------------------------------------------------------
    Private Sub waveIn_DataAvailable(ByVal sender As Object, ByVal e As WaveInEventArgs)

        Dim skan As Integer = 1
        If devok = False Then skan = 0
        Dim wbuffer As Byte() = e.Buffer

        ' While checked, incoming buffers are dropped and sampdata keeps the last capture.
        If Peavorm.holdnupp.Checked = True Then
        Else
            Dim j As Integer
            ' Each frame holds two little-endian 16-bit samples, channel 0 first; bytes 0x34, 0x12
            ' give 0x1234, 4660.
            For j = 0 To e.BytesRecorded - 1 Step 4
                Dim samp As Short = _
                    (CType(wbuffer(j + 1), Short) << 8) Or wbuffer(j)
                sampdata(0, j / 4) = samp
                samp = _
                   (CType(wbuffer(j + 3), Short) << 8) Or wbuffer(j + 2)

                ' With devok, channel 1 is stored one index earlier than channel 0, and its frame 0,
                ' which would land before index 0, is skipped.
                If j / 4 - skan >= 0 Then
                    sampdata(1, j / 4 - skan) = samp
                End If

            Next

        End If

    End Sub

    Private Sub waveIn_RecordingStopped(ByVal sender As Object, ByVal e As EventArgs)
        MsgBox("stop")
    End Sub

End Module
