Imports System.Reflection
Imports System.Threading
Imports Xunit.Abstractions
Imports Xunit.Sdk

''' <summary>
''' Starts the program once, the way it starts itself (My.MyApplication.Main on a thread of its own, with the
''' stand-in card), and lets the tests act on its window on that thread.
''' </summary>
Friend Module Program
    Friend ReadOnly Ended As New ManualResetEvent(False)
    Private started As Peavorm

    Friend ReadOnly Property Window As Peavorm
        Get
            If started Is Nothing Then started = Start()
            Return started
        End Get
    End Property

    Private Function Start() As Peavorm
        ' After the program ends, its thread goes on handling messages, so that a device left running would show.
        Dim ui As New Thread(Sub()
                                 Global.Oscilloscope.My.MyApplication.Main(New String() {})
                                 Ended.Set()
                                 Do
                                     Application.DoEvents()
                                     Thread.Sleep(10)
                                 Loop
                             End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        Dim f As Peavorm = CType(WaitForForm(Nothing), Peavorm)
        Do Until CBool(f.Invoke(New Func(Of Boolean)(Function() f.RunFlag)))
            Thread.Sleep(50)
        Loop
        Return f
    End Function

    ''' <summary>
    ''' Waits for an open form other than the given one, with its window made.
    ''' </summary>
    Friend Function WaitForForm(ByVal other As Form) As Form
        For i = 1 To 200
            Try
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                    If f IsNot other AndAlso f.IsHandleCreated Then Return f
                Next
            Catch ex As InvalidOperationException
            End Try
            Thread.Sleep(50)
        Next
        Throw New TimeoutException("no window")
    End Function

    Friend Sub Run(ByVal action As Action)
        Window.Invoke(action)
    End Sub

    Friend Function Run(Of T)(ByVal f As Func(Of T)) As T
        Return CType(Window.Invoke(f), T)
    End Function

    ''' <summary>
    ''' What a user's click or slide does to a label, picture or slider, which have no PerformClick.
    ''' </summary>
    Friend Sub Raise(ByVal c As Control, ByVal handler As String)
        Run(Sub() c.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {GetType(EventArgs)}, Nothing).Invoke(c, {EventArgs.Empty}))
    End Sub

    Friend Sub Click(ByVal c As Control)
        Raise(c, "OnClick")
    End Sub

    Friend Sub Slide(ByVal slider As TrackBar, ByVal value As Integer)
        Run(Sub() slider.Value = value)
        Raise(slider, "OnScroll")
    End Sub

    ''' <summary>
    ''' Reads until the value is as wanted, for three seconds at most (the tone reaches the scope after its
    ''' queue), and returns the last value read.
    ''' </summary>
    Friend Function Awaited(Of T)(ByVal read As Func(Of T), ByVal wanted As Func(Of T, Boolean)) As T
        Dim value As T = read()
        For i = 1 To 15
            If wanted(value) Then Exit For
            Thread.Sleep(200)
            value = read()
        Next
        Return value
    End Function

    ''' <summary>
    ''' The frequency that the scope's input holds, from the rising zero crossings in one 150 ms buffer, once it
    ''' is within 1 % of the given one.
    ''' </summary>
    Friend Function Heard(ByVal kanal As Integer, ByVal hertz As Double) As Double
        Return Awaited(Function() Run(Function()
                                          Dim n As Integer = 0
                                          For i = 1 To 7199
                                              If AudioRecorder.sampdata(kanal, i - 1) < 0 And AudioRecorder.sampdata(kanal, i) >= 0 Then n += 1
                                          Next
                                          Return n / 0.15
                                      End Function), Function(f) Math.Abs(f - hertz) < hertz / 100)
    End Function

    ''' <summary>
    ''' The rows of the scope's picture in which the colour is drawn.
    ''' </summary>
    Friend Function Rows(ByVal colour As Color) As List(Of Integer)
        Return Run(Function()
                       Dim b As Bitmap = CType(Window.PictureBox1.Image, Bitmap)
                       Dim found As New List(Of Integer)
                       For y = 0 To b.Height - 1
                           For x = 0 To b.Width - 1
                               If b.GetPixel(x, y).ToArgb() = colour.ToArgb() Then
                                   found.Add(y)
                                   Exit For
                               End If
                           Next
                       Next
                       Return found
                   End Function)
    End Function

    ''' <summary>
    ''' Holds the scope and puts the given signal, of kanal 0 or 1 at sample j, in its buffer.
    ''' </summary>
    Friend Sub Capture(ByVal signal As Func(Of Integer, Integer, Double))
        Run(Sub()
                Window.holdnupp.Checked = True
                For j = 0 To 7199
                    AudioRecorder.sampdata(0, j) = CShort(signal(0, j))
                    AudioRecorder.sampdata(1, j) = CShort(signal(1, j))
                Next
            End Sub)
    End Sub

    ''' <summary>
    ''' The two readings as they are shown.
    ''' </summary>
    Friend Function ReadingsNow() As String
        Return Run(Function() Window.Channel1Reading.Text & "|" & Window.Channel2Reading.Text)
    End Function

    ''' <summary>
    ''' What the read finds after the scope has sampled once.
    ''' </summary>
    Friend Function Sampled(Of T)(ByVal read As Func(Of T)) As T
        Return Run(Function()
                       Window.sample(0)
                       Return read()
                   End Function)
    End Function

    ''' <summary>
    ''' The two readings after the scope samples in the given mode.
    ''' </summary>
    Friend Function Readings(ByVal mode As RadioButton) As String
        Run(Sub() mode.Checked = True)
        Return Sampled(AddressOf ReadingsNow)
    End Function

    ''' <summary>
    ''' No trigger, and a window of 400 samples: one sample a point, from sample 0.
    ''' </summary>
    Friend Sub FreeRun()
        Run(Sub()
                Window.trigger1.Checked = False
                Window.x_sagedus = 120
            End Sub)
    End Sub

    ''' <summary>
    ''' Back to the scope's settings at start: running, trigger on CH1, RMS, x1, 50 on both sliders.
    ''' </summary>
    Friend Sub Restore()
        Run(Sub()
                Window.holdnupp.Checked = False
                Window.trigger1.Checked = True
                Window.rmsnupp.Checked = True
                Window.x_sagedus = 1000 / 3
            End Sub)
        Slide(Window.skaala1, 3)
        Slide(Window.skaala2, 3)
    End Sub
End Module

''' <summary>
''' Runs the tests by name: they share the one running program, and Job14 closes it.
''' </summary>
Public Class ByName
    Implements ITestCaseOrderer

    Public Function OrderTestCases(Of TTestCase As ITestCase)(ByVal testCases As IEnumerable(Of TTestCase)) As IEnumerable(Of TTestCase) Implements ITestCaseOrderer.OrderTestCases
        Return testCases.OrderBy(Function(t) t.TestMethod.Method.Name, StringComparer.Ordinal)
    End Function
End Class
