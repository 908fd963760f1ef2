''' <summary>
''' Runs a two-channel oscilloscope and voltmeter on the audio input, with a tone generator
''' alongside. Load initialises AudioRecorder and ToneGenerator and starts Timer2, which fires once
''' to build the drawing buffer, sets RunFlag and hands over to Timer1. Every 200 ms, while RunFlag
''' is set, Timer1 calls sample and then refresh_osc_picture, and each tick it also refills the
''' generator buffer. sample triggers, resamples both channels into yosc, formats the readings and
''' calls calculate_phase; refresh_osc_picture draws the grid, counting lines into xjooni and
''' yjooni, which timecalc uses on the next sample. The button handlers only set the shared fields
''' reziimid, perioode, triggerchannel, ossauto and x_sagedus, which sample reads on its next tick.
''' </summary>
Public Class Peavorm
    Const ph_cnt As Short = 10
    Const pi As Double = 3.14159265358979 ' number in radians for 180
    Const ycor As Double = 1.2118 'y correction for with screen
    Dim perioode As Single
    ''' <summary>
    ''' Row is the channel (0 or 1) and column is the trace point (0 to MaxNumSamples); sample
    ''' writes it, calculate_phase reads it, and refresh_osc_picture clips values in place.
    ''' </summary>
    Dim yosc(2, 3000) As Single ' vaartused 2 kanali jada
    ''' <summary>
    ''' sample resets these to the far ends of the Short range, so the first value of each channel
    ''' replaces them.
    ''' </summary>
    Dim max(1) As Double ' kanali max ja min at2de
    Dim min(1) As Double
    Dim avg(1) As Double
    ''' <summary>
    ''' Formatted reading per channel, built by sample according to reziimid and copied into the
    ''' Channel reading labels.
    ''' </summary>
    Dim m66tetulemus(2) As String ' mooteskaalade tulemus stringina
    Dim kanal As Short 'praegune kanal
    ''' <summary>
    ''' Phase from the previous calculate_phase call; a new result is shown only when it is within 5
    ''' degrees of this.
    ''' </summary>
    Dim eelminefaas As Object
    ''' <summary>
    ''' When True, sample takes the time base from ToneGenerator.sagedus and perioode; when False,
    ''' from x_sagedus, which the time buttons change.
    ''' </summary>
    Public ossauto As Boolean = False
    Public RunFlag As Boolean
    ''' <summary>
    ''' 1 or 2 picks the channel whose rising crossing starts the trace; 0 skips the trigger search
    ''' so the trace starts at index 0.
    ''' </summary>
    Public triggerchannel As Short = 1
    ''' <summary>
    ''' The screen spans samprate / x_sagedus recorded samples in manual mode, so a lower value
    ''' shows a longer stretch of time.
    ''' </summary>
    Public x_sagedus As Single
    Dim ystr As String ' y telje vaartus stringina
    Dim Xmax, Ymax As Single
    ''' <summary>
    ''' Set by the radio handlers: 0 RMS, 1 peak-to-peak, 2 average, 3 dBm.
    ''' </summary>
    Dim reziimid As Short
    ''' <summary>
    ''' Grid line counts from the most recent refresh_osc_picture; timecalc divides by one less than
    ''' these to get per-division scales.
    ''' </summary>
    Dim xjooni As Single = 0
    Dim yjooni As Single = 0
    ''' <summary>
    ''' Ring buffers for graafik, sized to PictureBox1.Width + 1 by graafikainit, so indices 1 to
    ''' Width are usable.
    ''' </summary>
    Dim graafik1() As Integer
    Dim graafik2() As Integer
    Dim rand As Random
    Dim pe_telg As Pen 'graafika objektid
    Dim pe1 As Pen
    Dim pe2 As Pen
    ''' <summary>
    ''' Off-screen image that g draws into and PictureBox1 shows; Invalidate makes the box repaint
    ''' from it.
    ''' </summary>
    Dim bitmap As Bitmap 'graafika puhver
    Dim g As Graphics
    Dim mpos As Integer
    Dim pildinurkx As Single ' form resize variebled
    Dim pildinurky As Single
    Dim pildilaiusx As Single
    Dim pildilaiusy As Single
    'fft variables
    Dim tyhi(512) As Double
    Dim tyhi2(512) As Double
    Dim fftsisendreal(512) As Double
    Dim fftv2ljundreal(512) As Double

    ''' <summary>
    ''' Returns 1 at x = 0, where the formula would be 0/0; e.g. x = 0.5 gives 1/(pi/2), about
    ''' 0.6366.
    ''' </summary>
    Public Function sinc(ByVal x) As Object
        If x = 0 Then
            sinc = 1
        Else
            sinc = Math.Sin(pi * x) / (pi * x)
        End If
    End Function

    ''' <summary>
    ''' Must run before any drawing, because bitmap, g, the pens and rand are all created here; the
    ''' bitmap takes PictureBox1's size at the moment of the call.
    ''' </summary>
    Private Sub graafikainit()
        bitmap = New Bitmap(PictureBox1.Width, PictureBox1.Height)
        g = Graphics.FromImage(bitmap)
        g.Clear(Me.BackColor)
        PictureBox1.Image = bitmap
        ReDim graafik1(PictureBox1.Width)
        ReDim graafik2(PictureBox1.Width)
        rand = New Random
        pe_telg = New Pen(Color.Black)
        pe1 = New Pen(Color.Blue)
        pe2 = New Pen(Color.Green)

    End Sub

    ''' <summary>
    ''' Draws a 20-pixel grid on a cleared buffer, adds one step of the random strip chart and
    ''' repaints.
    ''' </summary>
    Private Sub graafikatest_k2ivitus_taimeriga()
        Dim i, j As Integer
        g.Clear(Me.BackColor)
        For i = 0 To bitmap.Width Step 20
            g.DrawLine(pe_telg, i, 0, i, bitmap.Height)
        Next
        For j = 0 To bitmap.Height Step 20
            g.DrawLine(pe_telg, 0, j, bitmap.Width, j)
        Next
        ' The stepped loops stop short of the last pixel unless the size is a multiple of 20
        ' (width 310 ends at 300), so the right and bottom edges are drawn separately.
        g.DrawLine(pe_telg, bitmap.Width - 1, 0, bitmap.Width - 1, bitmap.Height - 1)
        g.DrawLine(pe_telg, 0, bitmap.Height - 1, bitmap.Width - 1, bitmap.Height - 1)
        graafik()
        PictureBox1.Invalidate()
    End Sub


    ''' <summary>
    ''' Scrolling strip chart: mpos advances one slot per call and wraps from Width to 1, the new
    ''' random value goes into slot mpos, and slots are drawn oldest first so the newest is at the
    ''' right edge.
    ''' </summary>
    Public Sub graafik()

        Dim i As Integer
        Dim ly1, ly2, lx As Integer

        mpos += 1
        If mpos > bitmap.Width Then
            mpos = 1
        End If
        ' rand.Next(20) gives 0 to 19, so channel 1 lies in 20 to 39 and channel 2 in 50 to 89.
        graafik1(mpos) = 20 + rand.Next(20)
        graafik2(mpos) = 50 + rand.Next(40)
        ly1 = 0
        ly2 = 0
        lx = 1
        ' With Width 5 and mpos 2, slots 3, 4, 5 are drawn at x 1 to 3 and then slots 1, 2 at x 4
        ' and 5; the first segment starts from (0,0) because ly1 and ly2 begin at 0.
        For i = mpos + 1 To bitmap.Width
            g.DrawLine(pe1, lx - 1, ly1, lx, graafik1(i))
            g.DrawLine(pe2, lx - 1, ly2, lx, graafik2(i))
            ly1 = graafik1(i)
            ly2 = graafik2(i)
            lx += 1
        Next

        For i = 1 To mpos
            g.DrawLine(pe1, lx - 1, ly1, lx, graafik1(i))
            g.DrawLine(pe2, lx - 1, ly2, lx, graafik2(i))
            ly1 = graafik1(i)
            ly2 = graafik2(i)
            lx += 1
        Next
    End Sub

    ''' <summary>
    ''' Turns each channel into a hysteresis-gated boolean trace, takes the first two rising edges
    ''' of channel 0 as one period and the first channel-1 rising edge from Ts on, and expresses
    ''' their offset in degrees.
    ''' </summary>
    Public Sub calculate_phase(ByRef kanal As Short)
        ' parameter kanal contains 0 or 1 as channel number
        Dim faas As Single
        Dim Ts As Single
        Dim Te As Single
        Dim te1 As Short
        Dim hyst(1) As Single
        Dim ts1 As Single
        Dim k As Single
        Dim i As Single
        Dim hystereesilipp(2, 3000) As Boolean
        For k = 0 To 1 'arvutame hysteresise iga kanali jaoks
            ' The band widens with the signal span: max 100 and min -100 give 2 + Int(200/20) =
            ' 12.
            hyst(k) = 2 + Int((max(k) - min(k)) / 20)
        Next


        For k = 0 To 1
            ' Each point copies the previous state and changes only when the signal leaves the
            ' band of plus or minus hyst around avg, so noise inside the band cannot create extra
            ' edges; index 0 stays False.
            For i = 1 To AudioRecorder.MaxNumSamples
                hystereesilipp(k, i) = hystereesilipp(k, i - 1)
                If yosc(k, i) - avg(k) > hyst(k) Then
                    hystereesilipp(k, i) = True
                End If
                If yosc(k, i) - avg(k) < -hyst(k) Then
                    hystereesilipp(k, i) = False
                End If

            Next
        Next

        ' leiame up edge nr 1 kanalis 0
        Ts = 1
        Te = 1
        ts1 = 1
        te1 = 1
        ' The search begins at sample 10; if no edge is found, Ts keeps its start value of 1.
        k = 10
        Do
            If hystereesilipp(0, k) And Not hystereesilipp(0, k - 1) Then
                Ts = k
                Exit Do
            End If
            k += 1
            If k >= AudioRecorder.MaxNumSamples Then Exit Do
        Loop
        ' leiame up edge nr 2 kanalis 0
        k = Ts + 1
        Do
            If hystereesilipp(0, k) And Not hystereesilipp(0, k - 1) Then
                Te = k
                Exit Do
            End If
            k += 1
            If k >= AudioRecorder.MaxNumSamples Then Exit Do
        Loop

        ' Starting at Ts makes ts1 the first channel-1 edge not earlier than channel 0's first
        ' edge.
        k = Ts
        ' leiame up edge kanalis 1
        Do
            If hystereesilipp(1, k) And Not hystereesilipp(1, k - 1) Then
                ts1 = k
                Exit Do
            End If
            k += 1
            If k >= AudioRecorder.MaxNumSamples Then Exit Do
        Loop

        ' leiame jargmise up edge kanalis 1
        k = ts1 + 1
        Do
            If hystereesilipp(1, k) And Not hystereesilipp(1, k - 1) Then
                te1 = k
                Exit Do
            End If
            k += 1
            If k >= AudioRecorder.MaxNumSamples Then Exit Do
        Loop
        'arvutame faasi

        If Te - Ts <> 0 And te1 - ts1 <> 0 Then
            faas = (ts1 - Ts) / (Te - Ts)
            faas = faas * 360
            If faas > 180 Then faas = -(360 - faas)
        End If
        ' The result must agree with the previous call within 5 degrees before it is shown, so one
        ' outlier shows "-"; the shown value is negated, so a 90-degree lag reads -90.
        If Math.Abs(faas - eelminefaas) < 5 Then
            faasin2it.Text = Str(Int(-faas)) + " o"
        Else
            faasin2it.Text = "-"
        End If
        eelminefaas = faas

    End Sub

    ''' <summary>
    ''' Computes peak-to-peak, RMS, mean absolute and dBm figures for channel k around a midpoint of
    ''' 128 scale steps and formats them into m66tetulemus in the same way as sample.
    ''' </summary>
    Public Sub calculate_voltage(ByVal k As Integer)
        Dim ku As Boolean()
        Dim ss As Integer
        Dim yscale3 As Single
        Dim vout3 As Single
        Dim abssum As Double
        Dim squaresum As Double
        Dim vminimaalne As Double
        Dim vmaksimaalne As Double
        Dim vkeskmine As Double
        Dim current As Double
        Dim ptp, vrms, vavg, vdb As Single
        Dim meas(3000) As Double
        ReDim ku(2)
        Dim vvar As Single
        vvar = 0
        TimeScaleLabel.Text = "X - " + Str(vout3) + " uS/div"
        Channel1ScaleLabel.Text = "CH1 - 425 mV/div"
        Channel2ScaleLabel.Text = "CH2 - 38 mV/div"
        Channel2ScaleLabel.Text = "CH2 - 425 mV/div"
        ku(k) = False
        ' Flags channel k when its extremes go below 2 or above 253.
        If min(k) < 2 Or max(k) > 253 Then ku(k) = True
        vminimaalne = yscale3 * min(k)
        vmaksimaalne = yscale3 * max(k)
        vkeskmine = yscale3 * 128
        ptp = vmaksimaalne - vminimaalne
        squaresum = 0
        abssum = 0
        For ss = 0 To AudioRecorder.MaxNumSamples
            current = meas(ss) - vkeskmine
            squaresum += (current * current)
            abssum += Math.Abs(current)
        Next

        ' RMS is the square root of the mean of squared deviations; the average is the mean
        ' absolute deviation.
        vrms = Math.Sqrt(squaresum / AudioRecorder.MaxNumSamples)
        vavg = abssum / AudioRecorder.MaxNumSamples

        If vrms > 0 Then
            ' 20 * Log(x) / Log(10) is 20*log10(x), so vrms 776 gives 0; it is skipped when vrms
            ' is 0 because log 0 is undefined.
            vdb = vrms / 776
            vdb = 20 * Math.Log(vdb) / Math.Log(10)
        End If


        If reziimid = 0 Then vvar = vrms
        If reziimid = 1 Then vvar = ptp
        If reziimid = 2 Then vvar = vavg
        If reziimid = 3 Then vvar = vdb


        ' Below 1000 the reading is shown in mV, otherwise in V to 2 decimals (1534 becomes " 1.53
        ' V "); Str puts a space before positive numbers.
        vvar = Math.Round(vvar)
        If reziimid < 3 Then
            If vvar < 1000 Then
                m66tetulemus(k) = Str(vvar) + " mV "
            Else
                m66tetulemus(k) = Str(Math.Round(vvar / 1000, 2)) + " V "
            End If
        Else
            m66tetulemus(k) = Str(Math.Round(vdb, 1)) + "dBm"
        End If
        Channel1Reading.Text = "CH1=" + m66tetulemus(0)
        Channel2Reading.Text = "CH2=" + m66tetulemus(1)
    End Sub


    ''' <summary>
    ''' The kanal argument is overwritten by the channel loop, so both channels are always processed
    ''' whatever value is passed.
    ''' </summary>
    Sub sample(ByVal kanal As Integer)
        Dim voltaavg(1) As Single
        Dim voltarms(1) As Single
        Dim voltptp(1) As Single
        Dim voltdb(1) As Single
        Dim l As Integer
        Dim linstep As Single
        Dim i As Single
        Dim j As Integer
        Dim trigpoint As Integer
        Dim jrms As Double
        Dim vrms3, vavg3 As Double
        Dim trigstart As Object
        Dim triglevel As Integer
        Dim currentvoltage As Double
        Dim vvar2 As Double
        triglevel = 0
        l = 0
        max(0) = -32768
        min(0) = 32767
        max(1) = -32768
        min(1) = 32767
        If ossauto Then
            ' Auto mode fits perioode periods of the tone on screen: with a sample rate of 48000,
            ' sagedus 1000 and perioode 3, linstep is 144 and x_sagedus is 333.33, so manual mode
            ' gives the same 48000/333.33 = 144.
            linstep = perioode * AudioRecorder.samprate / ToneGenerator.sagedus
            x_sagedus = ToneGenerator.sagedus / perioode
        Else
            linstep = AudioRecorder.samprate / x_sagedus
        End If

        timecalc(linstep)
        ' i is the step through recorded data per trace point; below 1 (zoomed in) get_sample is
        ' called with the fractional position, otherwise sampdata is indexed by the truncated
        ' position.
        i = linstep / AudioRecorder.MaxNumSamples
        trigstart = 0
        trigalarm.BackColor = Color.LightGray
        If triggerchannel > 0 Then
            l = triggerchannel - 1
            ' Looks for an upward crossing of zero (triglevel) on the chosen channel. trigpoint
            ' starts at 2, so trigstart stays 0 only when no crossing is found.
            For trigpoint = 2 To 300
                ' otsime kohta, kus signaal lobib trigerdamisnivoo ules
                If AudioRecorder.get_sample(l, trigpoint - 1) / AudioRecorder.attenuation(l) < triglevel And AudioRecorder.get_sample(l, trigpoint) / AudioRecorder.attenuation(l) > triglevel Then
                    trigstart = trigpoint
                    Exit For
                End If
            Next
            ' With no crossing, the alarm turns red and sample returns before yosc, the readings
            ' and the phase are touched, so the last trace stays on screen.
            If trigstart = 0 Then
                'piisavalt ei olnud valjast
                trigalarm.BackColor = Color.Red
                Exit Sub
            End If
        End If

        ' koik kanalid
        For kanal = 0 To 1
            jrms = 0.0
            ' The bounds include MaxNumSamples, giving MaxNumSamples + 1 points, so MaxNumSamples
            ' must stay at or below 3000 to fit yosc; point j reads recorded index trigstart +
            ' j*i, so the trace begins at the trigger.
            For j = 0 To AudioRecorder.MaxNumSamples
                If i < 1 Then
                    yosc(kanal, j) = AudioRecorder.get_sample(kanal, trigstart + (j * i)) / AudioRecorder.attenuation(kanal)
                Else
                    yosc(kanal, j) = AudioRecorder.sampdata(kanal, Int(trigstart + (j * i))) / AudioRecorder.attenuation(kanal)
                End If
                ' Extremes are in attenuated units, which is the scale calculate_phase's
                ' hysteresis uses.
                If yosc(kanal, j) > max(kanal) Then max(kanal) = yosc(kanal, j)
                If yosc(kanal, j) < min(kanal) Then min(kanal) = yosc(kanal, j)
                ' Dividing by VoltageCoefficient turns the level into the mV figure shown in the labels.
                jrms = jrms + ((yosc(kanal, j) * AudioRecorder.attenuation(kanal)) / AudioRecorder.VoltageCoefficient)
            Next
            voltaavg(kanal) = jrms / 401
            ' Multiplying by attenuation undoes the division made when filling yosc, and dividing
            ' by VoltageCoefficient converts to mV.
            voltptp(kanal) = ((max(kanal) - min(kanal)) * AudioRecorder.attenuation(kanal)) / AudioRecorder.VoltageCoefficient
            vrms3 = 0
            vavg3 = 0
            For j = 0 To AudioRecorder.MaxNumSamples
                ' RMS and mean absolute value are taken from the same mV-converted points; the
                ' mean absolute replaces the earlier voltaavg.
                vvar2 = ((yosc(kanal, j) * AudioRecorder.attenuation(kanal)) / AudioRecorder.VoltageCoefficient)
                vrms3 = vrms3 + (vvar2 * vvar2)
                vavg3 = vavg3 + Math.Abs(vvar2)
            Next
            voltarms(kanal) = Math.Sqrt(vrms3 / AudioRecorder.MaxNumSamples)
            voltaavg(kanal) = vavg3 / AudioRecorder.MaxNumSamples

            If voltarms(kanal) > 0 Then
                voltdb(kanal) = voltarms(kanal) / 776
                voltdb(kanal) = 20 * Math.Log(voltdb(kanal)) / Math.Log(10)
            End If


            ' reziimid selects which of the four figures is rounded and formatted into this
            ' channel's reading.
            If reziimid = 0 Then currentvoltage = voltarms(kanal)
            If reziimid = 1 Then currentvoltage = voltptp(kanal)
            If reziimid = 2 Then currentvoltage = voltaavg(kanal)
            If reziimid = 3 Then currentvoltage = voltdb(kanal)

            currentvoltage = Math.Round(currentvoltage)
            If reziimid < 3 Then
                If currentvoltage < 1000 Then
                    m66tetulemus(kanal) = Str(currentvoltage) + " mV "
                Else
                    m66tetulemus(kanal) = Str(Math.Round(currentvoltage / 1000, 2)) + " V "
                End If
            Else
                m66tetulemus(kanal) = Str(Math.Round(voltdb(kanal), 1)) + "dBm"
            End If

        Next


        ' Runs only after both channels are filled, because it reads both rows of yosc and max and
        ' min.
        calculate_phase(0)
        Channel1Reading.Text = m66tetulemus(0)
        Channel2Reading.Text = m66tetulemus(1)
    End Sub

    ''' <summary>
    ''' Per-division time is the length of param samples in ms divided by the xjooni - 1 grid
    ''' divisions; with param 144, a 48000 sample rate and 33 lines, that is 3 ms / 32 = 0.09375,
    ''' which is shown as 93.75 us/div.
    ''' </summary>
    Private Sub timecalc(ByVal param As Double)
        Dim xscale_v As Double
        Dim strunit As String
        Dim yscale(1) As Single
        Dim k As Integer

        xscale_v = 1000 * param / AudioRecorder.samprate / (xjooni - 1)
        If xscale_v > 1 Then    ' pyykide kauguse arvutamine
            xscale_v = Math.Round(xscale_v, 2)
            strunit = " ms/div"
        Else
            xscale_v = Math.Round(xscale_v * 1000, 2)
            strunit = " us/div"
        End If
        TimeScaleLabel.Text = Str(xscale_v) + strunit
        Dim yscale2 As Single = 0.39090323
        ' for loop each channel scale calculated
        For k = 0 To 1
            ' Full height is taken as 256 steps times attenuation times yscale2, over yjooni - 1
            ' divisions; the value is rounded to 0.1, values above 100 are floored to a multiple
            ' of 10 (347.6 gives 340), and then truncated to a whole number.
            yscale(k) = 256 * AudioRecorder.attenuation(k) * yscale2 / (yjooni - 1)
            yscale(k) = Math.Round(yscale(k), 1)
            If yscale(k) > 100 Then yscale(k) = 10 * Int(yscale(k) / 10)
            yscale(k) = Int(yscale(k))
        Next


        Channel1ScaleLabel.Text = Str(yscale(0)) + "mV/div"
        Channel2ScaleLabel.Text = Str(yscale(1)) + "mV/div"
    End Sub

    ''' <summary>
    ''' Clears the buffer, draws a 20-pixel grid while counting lines, then draws each enabled
    ''' channel by mapping pixel x to yosc index x * MaxNumSamples / Xmax and sample value y to
    ''' Ymax/2 - y*yscale.
    ''' </summary>
    Sub refresh_osc_picture()
        Dim x, y As Object 'variables for scope plotting loop
        Dim centeri As Single
        Dim centerj As Single
        Dim yscale As Single
        Dim fd As Short
        Dim yp As Object
        Dim p As Single
        Dim newx As Object, newy As Object
        Dim oldx, oldy As Object
        Dim yprevious(1) As Object
        Dim mcounter As Integer
        Dim maxi(1) As Object
        Dim mini(1) As Object
        Dim wi(1) As Object
        Ymax = bitmap.Height
        Xmax = bitmap.Width
        ' yscale sets how many pixels one stored unit moves the trace, from the bitmap height, 253
        ' and ycor.
        yscale = Ymax / 253 / ycor
        p = 1
        centeri = Ymax / 2
        centerj = Xmax / 2
        fd = 0
        xjooni = 0
        yjooni = 0
        pe_telg.Color = Color.DarkGray
        g.Clear(Color.DarkGreen)
        For i As Integer = 0 To bitmap.Width Step 20
            xjooni += 1
            g.DrawLine(pe_telg, i, 0, i, bitmap.Height)
        Next


        For y = 0 To bitmap.Height Step 20
            yjooni += 1
            ' Only a grid line within 2 px of mid-height is yellow; at height 280 that is y = 140,
            ' but if no line falls near the middle, none is yellow.
            If Math.Abs(y - bitmap.Height / 2) < 2 Then
                pe_telg.Color = Color.Yellow
            Else
                pe_telg.Color = Color.DarkGray
            End If
            g.DrawLine(pe_telg, 0, y, bitmap.Width, y)
        Next

        ' The edge lines use whatever colour the last grid line left in pe_telg.
        g.DrawLine(pe_telg, bitmap.Width - 1, 0, bitmap.Width - 1, bitmap.Height - 1)
        g.DrawLine(pe_telg, 0, bitmap.Height - 1, bitmap.Width - 1, bitmap.Height - 1)


        p = 0
        For yp = 0 To 1
            x = 0
            newx = 0
            y = yosc(yp, CInt(mcounter + p))
            newy = Ymax - centeri - (y * yscale)

            ' Pen colour is reset for each channel, so a red clip warning lasts only for the rest
            ' of that channel's trace.
            pe1.Color = Color.LightGreen

            If yp = 1 Then pe1.Color = Color.LightBlue
            For x = 0 To Xmax
                oldx = newx
                oldy = newy
                newx = x
                mcounter = x * (AudioRecorder.MaxNumSamples - p) / Xmax
                ' Out-of-range values are written back into yosc at the limit and turn the pen
                ' red.
                If yosc(yp, CInt(mcounter + p)) > 153.8986 Then
                    yosc(yp, CInt(mcounter + p)) = 153.8986
                    pe1.Color = Color.Red
                End If
                If yosc(yp, CInt(mcounter + p)) < -153.8986 Then
                    yosc(yp, CInt(mcounter + p)) = -153.8986
                    pe1.Color = Color.Red
                End If
                y = yosc(yp, CInt(mcounter + p))
                newy = Ymax - centeri - (y * yscale)
                ' And binds tighter than Or, so each channel is drawn only when its own checkbox
                ' is checked.
                If Channel1OnCheck.Checked And yp = 0 Or Channel2OnCheck.Checked And yp = 1 Then g.DrawLine(pe1, oldx, oldy, newx, newy)
            Next

        Next


        PictureBox1.Invalidate()
    End Sub


    Private Sub Form1_unload()

    End Sub

    ''' <summary>
    ''' The timer stops before the recorder and generator are shut down, so no later tick reaches
    ''' them.
    ''' </summary>
    Private Sub Peavorm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Timer1.Enabled = False
        AudioRecorder.StopScp()
        ToneGenerator.play_stop(0)
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AudioRecorder.Init()
        ToneGenerator.InitializeAudio()
        pildinurkx = Top
        pildinurky = Left
        pildilaiusx = Width
        pildilaiusy = Height
        ' perioode 3 matches zoom3, which is checked a few lines below.
        perioode = 3
        reziimid = 0
        Generaator1.sagedus = 1000
        Generaator1.arvutasagedus()
        RunFlag = False
        ' Setting zoom3.Checked raises zoom3_CheckedChanged; the zoom buttons start disabled
        ' because ossauto is False.
        zoom3.Checked = True
        zoom1.Enabled = ossauto
        zoom2.Enabled = ossauto
        zoom3.Enabled = ossauto
        zoom4.Enabled = ossauto

        x_sagedus = Generaator1.sagedus / perioode

        Timer1.Interval = 200 ' graafika sample and update
        Timer2.Interval = 300
        Timer1.Enabled = False
        ' Only Timer2 starts here; Timer1 is enabled by Timer2_Tick after graafikainit has built
        ' the buffer.
        Timer2.Enabled = True
    End Sub

    ''' <summary>
    ''' Sampling and drawing wait for RunFlag, but the generator buffer is refilled on every tick;
    ''' DoEvents lets pending UI messages run.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If RunFlag Then
            sample(0)
            refresh_osc_picture()
        End If
        ToneGenerator.taidapuhver()

        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' None of the four mode handlers checks Checked, so each also runs when its button is
    ''' unchecked.
    ''' </summary>
    Private Sub rmsnupp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rmsnupp.CheckedChanged
        reziimid = 0
        rmsnupp.BackColor = Color.LightGreen
        ppnupp.BackColor = Color.LightGray
        AverageRadio.BackColor = Color.LightGray
        DbmRadio.BackColor = Color.LightGray
    End Sub

    Private Sub AverageRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AverageRadio.CheckedChanged
        reziimid = 2
        rmsnupp.BackColor = Color.LightGray
        ppnupp.BackColor = Color.LightGray
        AverageRadio.BackColor = Color.LightGreen
        DbmRadio.BackColor = Color.LightGray
    End Sub

    Private Sub ppnupp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ppnupp.CheckedChanged
        reziimid = 1
        rmsnupp.BackColor = Color.LightGray
        ppnupp.BackColor = Color.LightGreen
        AverageRadio.BackColor = Color.LightGray
        DbmRadio.BackColor = Color.LightGray
    End Sub


    Private Sub DbmRadio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DbmRadio.CheckedChanged
        reziimid = 3
        rmsnupp.BackColor = Color.LightGray
        ppnupp.BackColor = Color.LightGray
        AverageRadio.BackColor = Color.LightGray
        DbmRadio.BackColor = Color.LightGreen
    End Sub

    Private Sub Sisestasagedus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim input As String
        input = InputBox("Enter frequency (Hz 20-90000)")
        ' Val gives 0 for non-numeric text, which the lower clamp raises to 20.
        ToneGenerator.sagedus = Val(input)

        If ToneGenerator.sagedus < 20 Then ToneGenerator.sagedus = 20
        If ToneGenerator.sagedus > 90000 Then ToneGenerator.sagedus = 90000

    End Sub

    Private Sub holdnupp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles holdnupp.CheckedChanged
        If holdnupp.Checked Then
            holdnupp.BackColor = Color.Red
        Else
            holdnupp.BackColor = Color.LightGray
        End If
    End Sub


    Private Sub Peavorm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
    End Sub

    ''' <summary>
    ''' Runs once: it builds the buffer, sets RunFlag, disables itself and starts the sampling
    ''' timer.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        graafikainit()
        RunFlag = True
        Timer2.Enabled = False
        Timer1.Enabled = True
    End Sub

    Private Sub Generaator1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Generaator1.Load

    End Sub


    Private Sub Chart1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Setting trigger2.Checked False runs trigger2's handler, which sets triggerchannel to 0,
    ''' before this handler sets 1; unchecking both leaves 0, which means no trigger.
    ''' </summary>
    Private Sub trigger1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trigger1.CheckedChanged
        If trigger1.Checked Then
            trigger2.Checked = False
            trigger2.BackColor = Color.LightGray
            trigger1.BackColor = Color.LightGreen
            triggerchannel = 1
        Else
            trigger1.BackColor = Color.LightGray
            triggerchannel = 0
        End If
    End Sub

    Private Sub trigger2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles trigger2.CheckedChanged
        If trigger2.Checked Then
            trigger1.Checked = False
            trigger1.BackColor = Color.LightGray
            trigger2.BackColor = Color.LightGreen
            triggerchannel = 2
        Else
            trigger2.BackColor = Color.LightGray
            triggerchannel = 0
        End If
    End Sub


    ''' <summary>
    ''' In auto mode, perioode is the number of tone periods across the screen: 1, 2, 3 or 6 for the
    ''' four zoom buttons.
    ''' </summary>
    Private Sub zoom1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zoom1.CheckedChanged
        perioode = 1
        zoom1.BackColor = Color.LightGreen
        zoom2.BackColor = Color.LightGray
        zoom3.BackColor = Color.LightGray
        zoom4.BackColor = Color.LightGray
    End Sub

    Private Sub zoom3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zoom3.CheckedChanged
        perioode = 3
        zoom3.BackColor = Color.LightGreen
        zoom2.BackColor = Color.LightGray
        zoom1.BackColor = Color.LightGray
        zoom4.BackColor = Color.LightGray
    End Sub

    Private Sub zoom2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zoom2.CheckedChanged
        perioode = 2
        zoom2.BackColor = Color.LightGreen
        zoom1.BackColor = Color.LightGray
        zoom3.BackColor = Color.LightGray
        zoom4.BackColor = Color.LightGray
    End Sub

    Private Sub zoom4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles zoom4.CheckedChanged
        perioode = 6
        zoom4.BackColor = Color.LightGreen
        zoom2.BackColor = Color.LightGray
        zoom3.BackColor = Color.LightGray
        zoom1.BackColor = Color.LightGray
    End Sub

    ''' <summary>
    ''' Auto mode enables the zoom buttons and disables the manual time buttons; leaving it checks
    ''' zoom3, which resets perioode to 3.
    ''' </summary>
    Private Sub autonupp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles autonupp.CheckedChanged
        If autonupp.Checked Then
            ossauto = True
            zoom1.Enabled = ossauto
            zoom2.Enabled = ossauto
            zoom3.Enabled = ossauto
            zoom4.Enabled = ossauto
            DecreaseButton.Enabled = Not ossauto
            aegpluss.Enabled = Not ossauto
            autonupp.BackColor = Color.LightGreen
        Else
            ossauto = False
            zoom3.Checked = True
            zoom1.Enabled = ossauto
            zoom2.Enabled = ossauto
            zoom3.Enabled = ossauto
            zoom4.Enabled = ossauto
            DecreaseButton.Enabled = Not ossauto
            aegpluss.Enabled = Not ossauto
            autonupp.BackColor = Color.LightGray

        End If
    End Sub

    Private Sub Channel1OnCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Channel1OnCheck.CheckedChanged
        If Channel1OnCheck.Checked Then
            Channel1OnCheck.BackColor = Color.LightGreen

        Else
            Channel1OnCheck.BackColor = Color.LightGray
        End If
    End Sub

    Private Sub Channel2OnCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Channel2OnCheck.CheckedChanged
        If Channel2OnCheck.Checked Then
            Channel2OnCheck.BackColor = Color.LightGreen
        Else
            Channel2OnCheck.BackColor = Color.LightGray
        End If
    End Sub

    ''' <summary>
    ''' Lowering x_sagedus by a tenth (1000 becomes 900) widens the time span on screen; the floor
    ''' is 20.
    ''' </summary>
    Private Sub aegpluss_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles aegpluss.Click
        x_sagedus = x_sagedus - (x_sagedus / 10)
        If x_sagedus < 20 Then x_sagedus = 20
    End Sub

    ''' <summary>
    ''' Raising x_sagedus by a tenth narrows the time span; the cap is 24000.
    ''' </summary>
    Private Sub DecreaseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DecreaseButton.Click
        x_sagedus = x_sagedus + (x_sagedus / 10)
        If x_sagedus > 24000 Then x_sagedus = 24000
    End Sub

    Private Sub Channel1Reading_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Channel1Reading.Click

    End Sub

    Private Sub skaala1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles skaala1.Scroll
        ' sample divides stored values by attenuation, so slider position 3 (0.25 of
        ' AttenuationRange) gives four times the trace height of position 1.
        AudioRecorder.attenuation(0) = AudioRecorder.AttenuationRange * attcalc(skaala1.Value)
    End Sub

    Private Sub skaala2_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles skaala2.Scroll
        AudioRecorder.attenuation(1) = AudioRecorder.AttenuationRange * attcalc(skaala2.Value)
    End Sub
    ''' <summary>
    ''' Maps slider positions 1 to 7 to factors from 1 down to 0.01; any other position gives 1.
    ''' There is no As clause, so it returns Object.
    ''' </summary>
    Private Function attcalc(ByVal p As Integer)
        attcalc = 1
        If p = 1 Then attcalc = 1
        If p = 2 Then attcalc = 0.5
        If p = 3 Then attcalc = 0.25
        If p = 4 Then attcalc = 0.1
        If p = 5 Then attcalc = 0.05
        If p = 6 Then attcalc = 0.025
        If p = 7 Then attcalc = 0.01

    End Function
End Class
