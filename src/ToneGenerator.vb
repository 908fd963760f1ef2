' Generates a continuous 16-bit mono tone at 44100 Hz and streams it to a wave output device.
' InitializeAudio sets the default level, frequency and shape. It picks the first output whose
' product name contains "USB", or device 0, and starts playback from a BufferedWaveProvider.
' taidapuhver must then be called repeatedly to keep that buffer fed, adjusting pikkus so the
' queued bytes stay between 20000 and 23000. wave_position is the shared phase counter that
' taidapuhver advances and start resets.
Imports NAudio.Wave
Imports NAudio.Mixer

Module ToneGenerator

    ''' <summary>
    ''' Samples written per taidapuhver call, starting at 9100 (18200 bytes) and tuned at run time;
    ''' it must stay at or below 32768 so pikkus*2 bytes fit in outBuff.
    ''' </summary>
    Private pikkus As Integer = 9100

    Public sineWaveProvider As BufferedWaveProvider
    Private eel_data As Integer
    Private wave_position As Long
    Private volumeControl As UnsignedMixerControl
    Public Const samprate = 44100
    Private Const PI As Double = 3.14159265358979
    Public Const maxamp = 10000
    Private Property vc As NAudio.Mixer.UnsignedMixerControl
    Private Property puhvrisbaite As Integer
    Public amplituud As Single
    Public sagedus
    Public WaveShape As Single


    Private waveout As WaveOut = New WaveOut

    '////////////////////////////////////////////////////////////////////////////////
    Public Sub taidapuhver()

        ' and every so often an audio track is done 
        Dim i As Integer
        Dim arv As Integer
        Dim koor As Integer


        ' create  bytearray bigger than one sample
        Dim outBuff(65535) As Byte

        i = 0

        ' filter
        Dim dt As Single = sagedus / samprate

        ' dt is cycles per sample: at 1000 Hz, 1000/44100 ≈ 0.0227, so one period is about 44
        ' samples. Fc is passed only to square.
        Dim Fc As Object = 0.2 / dt


        For i = 0 To (pikkus - 1)

            koor = amplituud * maxamp * Math.Sin(2 * PI * wave_position * dt)
            wave_position += 1

            ' avada silmus uuesti
            If (eel_data < 0 And koor = 0) Then
                wave_position = 1
            End If
            eel_data = koor
            ' kujundid
            If (WaveShape = 1) Then koor = amplituud * maxamp * square(2 * PI * wave_position * dt, Fc)
            If (WaveShape = 2) Then koor = amplituud * maxamp * Triangle(2 * PI * wave_position * dt, 0, 0, 2 * PI, 1)
            If (WaveShape = 3) Then koor = amplituud * maxamp * Sawtooth(2 * PI * wave_position * dt, 0, 0, 2 * PI, 1)

            ' Little-endian 16-bit split: for -1000 the low byte is 24, and the arithmetic shift
            ' gives -4, which becomes 252 after adding 256.
            arv = koor And &HFF  ' low byte
            koor >>= 8

            If (koor < 0) Then koor = 256 + koor
            If (arv < 0) Then arv = 256 + arv
            outBuff((i * 2) + 1) = koor
            outBuff(i * 2) = arv

        Next

        ' Lisa puhvrisse
        Try
            sineWaveProvider.AddSamples(outBuff, 0, pikkus * 2)
            puhvrisbaite = sineWaveProvider.BufferedBytes
            ' Feedback on the queue: above 23000 bytes the next block shrinks by 2 samples, below
            ' 20000 it grows by 4, and in between it stays the same.
            If (puhvrisbaite > 23000) Then
                pikkus -= 2
            End If
            If (puhvrisbaite < (20000)) Then
                pikkus += 4
            End If

            Peavorm.testkast.Text = pikkus


        Catch ex As Exception

        End Try


    End Sub

    '////////////////////////////////////////////////////////////////////////////////
    Sub InitializeAudio()

        amplituud = 1
        sagedus = 1000
        WaveShape = 0
        wave_position = 0
        Dim dev As Integer
        Dim devfound As Boolean
        Dim driver As WaveOutCapabilities
        devfound = False
        dev = 0
        ' Select USB out device
        Try
            For i = 0 To (WaveOut.DeviceCount - 1)

                driver = WaveOut.GetCapabilities(i)
                ' The first matching device wins; without a match dev stays 0 and devfound stays
                ' False.
                If InStr(driver.ProductName, "USB") > 0 Then
                    dev = i
                    devfound = True
                    Exit For
                End If
            Next
        Catch ex As Exception
            ' A failure while enumerating devices is fatal: the message is shown and the
            ' application ends.
            MsgBox("waveOUT device error - EXITING !")
            End
        End Try


        '///////////////////////////////////////////////////////////
        'testitooni väljundi init ja max volume
        play_init(dev)
        If (devfound = True) Then
            maxvolume(dev)
            SetVolume(100, dev) ' see on miksri sisendi (testitoon) amplituudi kontroll
        Else
            MsgBox(" device not found, using default output sound device")
        End If

    End Sub
    'MIXER

    Public Sub maxvolume(device As Short)
        ' Returns without changing anything when the OS major version is 6 or higher.
        If (Environment.OSVersion.Version.Major >= 6) Then
            Return
        End If
        Dim d As Mixer = New Mixer(device)
        Dim destination As MixerLine


        ' A control that is not an UnsignedMixerControl leaves volumeControl as Nothing; the
        ' resulting error is skipped, so every other source control still gets 100 percent.
        On Error Resume Next

        For Each destination In d.Destinations
            For Each source As MixerLine In destination.Sources

                For Each control As MixerControl In source.Controls
                    volumeControl = TryCast(control, UnsignedMixerControl)
                    volumeControl.Percent = 100
                Next
            Next
        Next
    End Sub

    ' Miksri helitugevus (testitoon) protsentides
    Public Sub SetVolume(protsent As Integer, device As Short)
        Dim d As Mixer = New Mixer(device)

        For Each destination As MixerLine In d.Destinations
            For Each control As MixerControl In destination.Controls
                ' Only the first Volume control found on any destination is set, then the method
                ' returns; if there is none, nothing changes.
                If control.ControlType = MixerControlType.Volume Then
                    vc = TryCast(control, UnsignedMixerControl)
                    vc.Percent = protsent
                    Return
                End If
            Next
        Next
    End Sub

    '////////////////////////////////////////////////////////////////////////////////
    Sub play_stop(ByVal PlayDevice As Short)

        Try
            waveout.Stop()
            waveout.Dispose()
            waveout = Nothing
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ' //////////////////////////////////////////////////////////////////////////////
    Private Sub play_init(ByVal PlayDevice As Short)
        Dim w As WaveFormat
        ' This constructor gives 16-bit PCM, which matches the two bytes per sample that
        ' taidapuhver writes.
        w = New WaveFormat(samprate, 1)
        waveout.DeviceNumber = PlayDevice
        sineWaveProvider = New BufferedWaveProvider(w)
        waveout.Init(sineWaveProvider)
        waveout.Play() ' Toodab juba puhvritega malliga .

    End Sub
    ' ///////////////////////////////////////////////////////////////////////////////
    Sub start()
        ' Restarts the phase so the next block begins at the start of a period.
        wave_position = 0
    End Sub


End Module
