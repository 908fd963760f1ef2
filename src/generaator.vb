Imports System.Math
Public Class generaator
    ''' <summary>
    ''' Range 1 to 3, kept by IncreaseMultiplierButton and down4. It decides where arvutasagedus
    ''' puts the decimal comma and how the three digits are scaled. The default 2 gives a kHz
    ''' reading with the comma after the first digit.
    ''' </summary>
    Public kordaja As Integer = 2   ' sageduse vahemiku number
    ''' <summary>
    ''' Frequency in Hz after arvutasagedus clamps it to 20..22050; k2ivitagene passes it on.
    ''' </summary>
    Public sagedus As Integer       ' sagedus kokku
    ''' <summary>
    ''' 0 to 3, one value for each picture box click handler below.
    ''' </summary>
    Public WaveformIndex As Integer = 0 ' signaali kuju numbrina
    ''' <summary>
    ''' Starts at 1, the same value n6rgendus2 sets.
    ''' </summary>
    Public amplituud As Single = 1     ' amplituud
    Private Sub generaator_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Rebuilds the three digit fields and the unit label from kordaja, turns the digits into a Hz
    ''' value, clamps it, marks clamping in red and restarts output through k2ivitagene. Every digit
    ''' and range button calls it after changing its field.
    ''' </summary>
    Public Sub arvutasagedus()
        ' siit sageduse kalkulatsioon
        Dim arvsagedus
        ' Val reads only the leading digit of a field such as "4,", so each branch strips any
        ' comma left by an earlier range, and Trim removes the leading space Str puts before a
        ' positive number.
        If kordaja = 1 Then
            sagedus1.Text = Trim(Str(Val(sagedus1.Text)))
            sagedus2.Text = Trim(Str(Val(sagedus2.Text)))
            Sagedus3.Text = Trim(Str(Val(Sagedus3.Text)))
            sagedus4.Text = "Hz"
        Else
            sagedus4.Text = "kHz"
        End If
        ' kHz with one integer digit: the comma goes after the hundreds field, so digits 1,2,3
        ' read across the fields as 1,23 kHz.
        If kordaja = 2 Then
            sagedus1.Text = Trim(Str(Val(sagedus1.Text)) & ",")
            sagedus2.Text = Trim(Str(Val(sagedus2.Text)))
            Sagedus3.Text = Trim(Str(Val(Sagedus3.Text)))
        End If
        ' kHz with two integer digits: digits 1,2,3 read as 12,3 kHz.
        If kordaja = 3 Then
            sagedus1.Text = Trim(Str(Val(sagedus1.Text)))
            sagedus2.Text = Trim(Str(Val(sagedus2.Text)) & ",")
            Sagedus3.Text = Trim(Str(Val(Sagedus3.Text)))
        End If

        ' The digits are combined as a plain three-digit number and then scaled so the displayed
        ' kHz value becomes Hz: digits 1,2,3 give 123 at kordaja 1, 1230 at 2 and 12300 at 3.
        arvsagedus = Val(sagedus1.Text) * 100 + Val(sagedus2.Text) * 10 + Val(Sagedus3.Text)
        If kordaja = 2 Then
            arvsagedus = arvsagedus * 10
        End If
        If kordaja = 3 Then
            arvsagedus = arvsagedus * 100
        End If
        ' siin tuleb teha hiline kontroll. 
        Dim token As Integer = 0
        ' For example, kordaja 1 with digits 0,0,5 gives 5, which is raised to 20; kordaja 3 with
        ' digits 9,9,9 gives 99900, which is lowered to 22050. The fields still show the typed
        ' digits, not the clamped value.
        If arvsagedus < 20 Then
            arvsagedus = 20
            token = 1
        End If
        If arvsagedus > 22050 Then
            arvsagedus = 22050
            token = 1
        End If
        sagedus = arvsagedus
        ' Blue means the shown digits are the frequency in use; red means sagedus was clamped and
        ' differs from the display.
        If token = 0 Then
            sagedus1.BackColor = Color.LightSkyBlue
            sagedus2.BackColor = Color.LightSkyBlue
            Sagedus3.BackColor = Color.LightSkyBlue
            sagedus4.BackColor = Color.LightSkyBlue
        Else
            sagedus1.BackColor = Color.Red
            sagedus2.BackColor = Color.Red
            Sagedus3.BackColor = Color.Red
            sagedus4.BackColor = Color.Red
        End If
        k2ivitagene()
    End Sub
    ''' <summary>
    ''' Copies frequency, amplitude and waveform number onto ToneGenerator and calls its start, so a
    ''' change made by any handler here takes effect at once.
    ''' </summary>
    Private Sub k2ivitagene()
        Debug.Print(sagedus)
        ToneGenerator.sagedus = sagedus
        ToneGenerator.amplituud = amplituud
        ToneGenerator.WaveShape = WaveformIndex
        ToneGenerator.start()
    End Sub

    ''' <summary>
    ''' kordaja cannot go past 3, but arvutasagedus still runs and applies the clamp again.
    ''' </summary>
    Private Sub IncreaseMultiplierButton_Click(sender As System.Object, e As System.EventArgs) Handles IncreaseMultiplierButton.Click
        If kordaja < 3 Then kordaja = kordaja + 1
        arvutasagedus()
    End Sub

    ''' <summary>
    ''' Each up button steps one field and wraps 9 to 0 without carrying into the next field; the
    ''' down buttons wrap 0 to 9 the same way.
    ''' </summary>
    Private Sub OnesUpButton_Click(sender As System.Object, e As System.EventArgs) Handles OnesUpButton.Click
        Dim uusnumber
        uusnumber = Val(Sagedus3.Text)
        uusnumber = uusnumber + 1

        If uusnumber > 9 Then
            Sagedus3.Text = "0"
        Else
            ' Str leaves a leading space here; the arvutasagedus call below trims it.
            Sagedus3.Text = Str(uusnumber)
        End If
        arvutasagedus()
    End Sub

    Private Sub TensUpButton_Click(sender As System.Object, e As System.EventArgs) Handles TensUpButton.Click
        Dim uusnumber
        uusnumber = Val(sagedus2.Text)
        uusnumber = uusnumber + 1

        If uusnumber > 9 Then
            sagedus2.Text = "0"
        Else
            sagedus2.Text = Str(uusnumber)
        End If
        arvutasagedus()
    End Sub

    Private Sub HundredsUpButton_Click(sender As System.Object, e As System.EventArgs) Handles HundredsUpButton.Click
        Dim uusnumber
        uusnumber = Val(sagedus1.Text)
        uusnumber = uusnumber + 1

        If uusnumber > 9 Then
            sagedus1.Text = "0"
        Else
            sagedus1.Text = Str(uusnumber)
        End If
        arvutasagedus()
    End Sub

    ''' <summary>
    ''' down1 steps the hundreds field, down2 the tens and down3 the ones.
    ''' </summary>
    Private Sub down1_Click(sender As System.Object, e As System.EventArgs) Handles down1.Click
        Dim uusnumber
        uusnumber = Val(sagedus1.Text)
        uusnumber = uusnumber - 1

        If uusnumber < 0 Then
            sagedus1.Text = "9"
        Else
            sagedus1.Text = Str(uusnumber)
        End If
        arvutasagedus()
    End Sub

    Private Sub down2_Click(sender As System.Object, e As System.EventArgs) Handles down2.Click
        Dim uusnumber
        uusnumber = Val(sagedus2.Text)
        uusnumber = uusnumber - 1

        If uusnumber < 0 Then
            sagedus2.Text = "9"
        Else
            sagedus2.Text = Str(uusnumber)
        End If
        arvutasagedus()
    End Sub

    Private Sub down3_Click(sender As System.Object, e As System.EventArgs) Handles down3.Click
        Dim uusnumber
        uusnumber = Val(Sagedus3.Text)
        uusnumber = uusnumber - 1

        If uusnumber < 0 Then
            Sagedus3.Text = "9"
        Else
            Sagedus3.Text = Str(uusnumber)
        End If
        arvutasagedus()
    End Sub

    ''' <summary>
    ''' down4 lowers kordaja to no less than 1, the Hz range.
    ''' </summary>
    Private Sub down4_Click(sender As System.Object, e As System.EventArgs) Handles down4.Click
        If kordaja > 1 Then kordaja = kordaja - 1
        arvutasagedus()
    End Sub

    ''' <summary>
    ''' The four n6rgendus buttons act as one choice: the clicked one turns light green and the
    ''' others light gray. amplituud becomes 2, 1, 0.5 or 0.1 in order, and then the tone restarts.
    ''' </summary>
    Private Sub n6rgendus1_Click(sender As System.Object, e As System.EventArgs) Handles n6rgendus1.Click
        n6rgendus1.BackColor = Color.LightGreen
        n6rgendus2.BackColor = Color.LightGray
        n6rgendus3.BackColor = Color.LightGray
        n6rgendus4.BackColor = Color.LightGray
        amplituud = 2
        k2ivitagene()

    End Sub

    Private Sub n6rgendus2_Click(sender As System.Object, e As System.EventArgs) Handles n6rgendus2.Click
        n6rgendus1.BackColor = Color.LightGray
        n6rgendus2.BackColor = Color.LightGreen
        n6rgendus3.BackColor = Color.LightGray
        n6rgendus4.BackColor = Color.LightGray
        amplituud = 1
        k2ivitagene()

    End Sub

    Private Sub n6rgendus3_Click(sender As System.Object, e As System.EventArgs) Handles n6rgendus3.Click
        n6rgendus1.BackColor = Color.LightGray
        n6rgendus2.BackColor = Color.LightGray
        n6rgendus3.BackColor = Color.LightGreen
        n6rgendus4.BackColor = Color.LightGray
        amplituud = 0.5
        k2ivitagene()

    End Sub

    Private Sub n6rgendus4_Click(sender As System.Object, e As System.EventArgs) Handles n6rgendus4.Click
        n6rgendus1.BackColor = Color.LightGray
        n6rgendus2.BackColor = Color.LightGray
        n6rgendus3.BackColor = Color.LightGray
        n6rgendus4.BackColor = Color.LightGreen
        amplituud = 0.1
        k2ivitagene()

    End Sub

    ''' <summary>
    ''' The four picture handlers act as one choice: the clicked box gets its image ending in
    ''' valitud and a green fill, and the others get their plain images and a gray fill.
    ''' WaveformIndex is then set (hammaskast 3, TriangleBox 2, ristkast 1, siinuskast 0) and the
    ''' tone restarts.
    ''' </summary>
    Private Sub hammaskast_Click(sender As System.Object, e As System.EventArgs) Handles hammaskast.Click
        siinuskast.Image = My.Resources.siinus
        siinustaga.FillColor = Color.LightGray
        ristkast.Image = My.Resources.nelinurk
        nelinurktaga.FillColor = Color.LightGray
        TriangleBox.Image = My.Resources.kolmnurk
        TriangleShape.FillColor = Color.LightGray
        hammaskast.Image = My.Resources.saehammasvalitud
        saehammastaga.FillColor = Color.LightGreen

        WaveformIndex = 3
        k2ivitagene()
    End Sub

    Private Sub TriangleBox_Click(sender As System.Object, e As System.EventArgs) Handles TriangleBox.Click
        siinuskast.Image = My.Resources.siinus
        siinustaga.FillColor = Color.LightGray
        ristkast.Image = My.Resources.nelinurk
        nelinurktaga.FillColor = Color.LightGray
        TriangleBox.Image = My.Resources.kolmnurkvalitud
        TriangleShape.FillColor = Color.LightGreen
        hammaskast.Image = My.Resources.saehammas
        saehammastaga.FillColor = Color.LightGray

        WaveformIndex = 2
        k2ivitagene()
    End Sub

    Private Sub ristkast_Click(sender As System.Object, e As System.EventArgs) Handles ristkast.Click
        siinuskast.Image = My.Resources.siinus
        siinustaga.FillColor = Color.LightGray
        ristkast.Image = My.Resources.nelinurvalitud
        nelinurktaga.FillColor = Color.LightGreen
        TriangleBox.Image = My.Resources.kolmnurk
        TriangleShape.FillColor = Color.LightGray
        hammaskast.Image = My.Resources.saehammas
        saehammastaga.FillColor = Color.LightGray
        WaveformIndex = 1
        k2ivitagene()
    End Sub

    Private Sub siinuskast_Click(sender As System.Object, e As System.EventArgs) Handles siinuskast.Click
        siinuskast.Image = My.Resources.siinusvalitud
        siinustaga.FillColor = Color.LightGreen
        ristkast.Image = My.Resources.nelinurk
        nelinurktaga.FillColor = Color.LightGray
        TriangleBox.Image = My.Resources.kolmnurk
        TriangleShape.FillColor = Color.LightGray
        hammaskast.Image = My.Resources.saehammas
        saehammastaga.FillColor = Color.LightGray
        WaveformIndex = 0
        k2ivitagene()
    End Sub
End Class
