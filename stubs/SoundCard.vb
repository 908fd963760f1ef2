' Stand-in for the sound card. NAudio's WaveIn, WaveOut and mixer classes reach a card only through Windows'
' winmm.dll, which these machines lack; here they are, with only the members that the program calls, for one
' loopback card whose output is wired to both of its inputs. As with a window callback, the events come on the
' thread that started the device. The mixer levels keep what is set and do not change the sound.
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports NAudio.Mixer

Namespace NAudio.Wave

    ''' <summary>
    ''' The card: one clock, and the line from its output to its inputs, with the samples that the output
    ''' has played since it started (the first channel, at the output's rate).
    ''' </summary>
    Friend Module LoopbackCard
        Public Const ProductName As String = "USB Audio CODEC (loopback stand-in)"
        Private ReadOnly clock As Stopwatch = Stopwatch.StartNew()
        Private source As IWaveProvider
        Private lineStart As Double
        Private lineOffset As Long
        Private ReadOnly line As New List(Of Single)

        Function Now() As Double
            Return clock.Elapsed.TotalSeconds
        End Function

        Sub Connect(ByVal provider As IWaveProvider)
            source = provider
            lineStart = Now()
            lineOffset = 0
            line.Clear()
        End Sub

        Sub Disconnect()
            source = Nothing
        End Sub

        ''' <summary>
        ''' Plays the output up to its sample number last, reading whole 16-bit frames. One second is kept
        ''' behind the newest sample.
        ''' </summary>
        Sub Pump(ByVal last As Long)
            If source Is Nothing Then Return
            Dim f As WaveFormat = source.WaveFormat
            Dim frames As Long = last + 1 - lineOffset - line.Count
            If frames <= 0 Then Return
            Dim buffer(CInt(frames) * f.BlockAlign - 1) As Byte
            Dim got As Integer = source.Read(buffer, 0, buffer.Length) \ f.BlockAlign
            For i = 0 To got - 1
                line.Add(BitConverter.ToInt16(buffer, i * f.BlockAlign))
            Next
            If line.Count > 2 * f.SampleRate Then
                line.RemoveRange(0, f.SampleRate)
                lineOffset += f.SampleRate
            End If
        End Sub

        Sub PumpToNow()
            If source IsNot Nothing Then Pump(CLng(Math.Floor((Now() - lineStart) * source.WaveFormat.SampleRate)))
        End Sub

        ''' <summary>
        ''' What the inputs hear at card time t: the played line, linearly interpolated; silence where
        ''' nothing was played.
        ''' </summary>
        Function Level(ByVal t As Double) As Double
            If source Is Nothing Then Return 0
            Dim p As Double = (t - lineStart) * source.WaveFormat.SampleRate
            Dim i As Long = CLng(Math.Floor(p))
            If i < lineOffset Then Return 0
            Pump(i + 1)
            Dim k As Integer = CInt(i - lineOffset)
            If k + 1 >= line.Count Then Return 0
            Return line(k) + (line(k + 1) - line(k)) * (p - i)
        End Function
    End Module

    Public Class WaveOutCapabilities
        Public ReadOnly Property ProductName As String = LoopbackCard.ProductName
    End Class

    Public Class WaveInCapabilities
        Public ReadOnly Property ProductName As String = LoopbackCard.ProductName
    End Class

    ''' <summary>
    ''' Plays its provider in real time at the provider's rate and format.
    ''' </summary>
    Public Class WaveOut
        Implements IDisposable
        Private WithEvents timer As Timer
        Private provider As IWaveProvider

        Public Shared ReadOnly Property DeviceCount As Integer = 1
        Public Property DeviceNumber As Integer

        Public Shared Function GetCapabilities(ByVal devNumber As Integer) As WaveOutCapabilities
            Return New WaveOutCapabilities
        End Function

        Public Sub Init(ByVal waveProvider As IWaveProvider)
            provider = waveProvider
        End Sub

        Public Sub Play()
            LoopbackCard.Connect(provider)
            timer = New Timer With {.Interval = 10}
            timer.Start()
        End Sub

        Private Sub timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer.Tick
            LoopbackCard.PumpToNow()
        End Sub

        Public Sub [Stop]()
            If timer Is Nothing Then Return
            timer.Dispose()
            timer = Nothing
            LoopbackCard.Disconnect()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            [Stop]()
        End Sub
    End Class

    ''' <summary>
    ''' Records what the card's output plays: for every BufferMilliseconds of real time one buffer of that
    ''' length, in its own 16-bit WaveFormat, the same on every channel.
    ''' </summary>
    Public Class WaveIn
        Implements IDisposable
        Private WithEvents timer As Timer
        Private start As Double
        Private delivered As Long

        Public Event DataAvailable As EventHandler(Of WaveInEventArgs)
        Public Event RecordingStopped As EventHandler(Of StoppedEventArgs)

        Public Shared ReadOnly Property DeviceCount As Integer = 1
        Public Property DeviceNumber As Integer
        Public Property BufferMilliseconds As Integer = 100
        Public Property WaveFormat As WaveFormat = New WaveFormat(8000, 16, 1)

        Public Shared Function GetCapabilities(ByVal devNumber As Integer) As WaveInCapabilities
            Return New WaveInCapabilities
        End Function

        Public Function GetMixerLine() As MixerLine
            Return New MixerLine
        End Function

        Public Sub StartRecording()
            start = LoopbackCard.Now()
            delivered = 0
            timer = New Timer With {.Interval = 10}
            timer.Start()
        End Sub

        Private Sub timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer.Tick
            Dim rate As Integer = WaveFormat.SampleRate
            Dim frames As Integer = rate * BufferMilliseconds \ 1000
            Do While timer IsNot Nothing AndAlso LoopbackCard.Now() >= start + (delivered + frames) / rate
                Dim buffer(frames * WaveFormat.BlockAlign - 1) As Byte
                For m = 0 To frames - 1
                    Dim v As Double = Math.Round(LoopbackCard.Level(start + (delivered + m) / rate))
                    Dim bytes As Byte() = BitConverter.GetBytes(CShort(Math.Max(-32768, Math.Min(32767, v))))
                    For c = 0 To WaveFormat.Channels - 1
                        bytes.CopyTo(buffer, m * WaveFormat.BlockAlign + 2 * c)
                    Next
                Next
                delivered += frames
                RaiseEvent DataAvailable(Me, New WaveInEventArgs(buffer, buffer.Length))
            Loop
        End Sub

        Public Sub StopRecording()
            If timer Is Nothing Then Return
            timer.Dispose()
            timer = Nothing
            RaiseEvent RecordingStopped(Me, New StoppedEventArgs())
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            StopRecording()
        End Sub
    End Class
End Namespace

Namespace NAudio.Mixer

    Public Enum MixerControlType
        Volume
    End Enum

    Public Class MixerControl
        Public Property ControlType As MixerControlType
    End Class

    Public Class UnsignedMixerControl
        Inherits MixerControl
        Public Property Value As Integer
        Public Property Percent As Double
    End Class

    ''' <summary>
    ''' A line with its own volume control.
    ''' </summary>
    Public Class MixerLine
        Public ReadOnly Property Controls As New List(Of MixerControl) From {New UnsignedMixerControl With {.ControlType = MixerControlType.Volume}}
        Public ReadOnly Property Sources As New List(Of MixerLine)
    End Class

    ''' <summary>
    ''' The card's mixer: one destination line with one source line.
    ''' </summary>
    Public Class Mixer
        Public ReadOnly Property Destinations As New List(Of MixerLine)

        Public Sub New(ByVal mixerIndex As Integer)
            Dim destination As New MixerLine
            destination.Sources.Add(New MixerLine)
            Destinations.Add(destination)
        End Sub
    End Class
End Namespace
