<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Peavorm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Peavorm))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.holdnupp = New System.Windows.Forms.CheckBox()
        Me.faasin2it = New System.Windows.Forms.Label()
        Me.DbmRadio = New System.Windows.Forms.RadioButton()
        Me.Channel2Reading = New System.Windows.Forms.Label()
        Me.ppnupp = New System.Windows.Forms.RadioButton()
        Me.AverageRadio = New System.Windows.Forms.RadioButton()
        Me.rmsnupp = New System.Windows.Forms.RadioButton()
        Me.Channel2ScaleLabel = New System.Windows.Forms.Label()
        Me.TimeScaleLabel = New System.Windows.Forms.Label()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Channel1Reading = New System.Windows.Forms.Label()
        Me.Channel1ScaleLabel = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.skaala1 = New System.Windows.Forms.TrackBar()
        Me.Channel1OnCheck = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.skaala2 = New System.Windows.Forms.TrackBar()
        Me.Channel2OnCheck = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.zoom4 = New System.Windows.Forms.RadioButton()
        Me.zoom3 = New System.Windows.Forms.RadioButton()
        Me.zoom2 = New System.Windows.Forms.RadioButton()
        Me.zoom1 = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.trigalarm = New System.Windows.Forms.Label()
        Me.trigger2 = New System.Windows.Forms.CheckBox()
        Me.trigger1 = New System.Windows.Forms.CheckBox()
        Me.autonupp = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DecreaseButton = New System.Windows.Forms.Button()
        Me.aegpluss = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Generaator1 = New Oscilloscope.generaator()
        Me.testkast = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.skaala1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.skaala2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        '
        'holdnupp
        '
        Me.holdnupp.Appearance = System.Windows.Forms.Appearance.Button
        Me.holdnupp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.holdnupp.Location = New System.Drawing.Point(152, 85)
        Me.holdnupp.Name = "holdnupp"
        Me.holdnupp.Size = New System.Drawing.Size(50, 28)
        Me.holdnupp.TabIndex = 0
        Me.holdnupp.Text = "Hold"
        Me.holdnupp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.holdnupp.UseVisualStyleBackColor = True
        '
        'faasin2it
        '
        Me.faasin2it.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.faasin2it.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.faasin2it.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.faasin2it.Location = New System.Drawing.Point(6, 5)
        Me.faasin2it.Name = "faasin2it"
        Me.faasin2it.Size = New System.Drawing.Size(48, 25)
        Me.faasin2it.TabIndex = 10
        Me.faasin2it.Text = "360o"
        Me.faasin2it.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DbmRadio
        '
        Me.DbmRadio.Appearance = System.Windows.Forms.Appearance.Button
        Me.DbmRadio.Location = New System.Drawing.Point(99, 3)
        Me.DbmRadio.Name = "DbmRadio"
        Me.DbmRadio.Size = New System.Drawing.Size(41, 28)
        Me.DbmRadio.TabIndex = 3
        Me.DbmRadio.Text = "dBm"
        Me.DbmRadio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.DbmRadio.UseVisualStyleBackColor = True
        '
        'Channel2Reading
        '
        Me.Channel2Reading.BackColor = System.Drawing.Color.LightBlue
        Me.Channel2Reading.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Channel2Reading.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Channel2Reading.Location = New System.Drawing.Point(2, 74)
        Me.Channel2Reading.Name = "Channel2Reading"
        Me.Channel2Reading.Size = New System.Drawing.Size(118, 28)
        Me.Channel2Reading.TabIndex = 9
        Me.Channel2Reading.Text = "2"
        Me.Channel2Reading.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ppnupp
        '
        Me.ppnupp.Appearance = System.Windows.Forms.Appearance.Button
        Me.ppnupp.Location = New System.Drawing.Point(52, 3)
        Me.ppnupp.Name = "ppnupp"
        Me.ppnupp.Size = New System.Drawing.Size(41, 28)
        Me.ppnupp.TabIndex = 2
        Me.ppnupp.Text = "P-P"
        Me.ppnupp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ppnupp.UseVisualStyleBackColor = True
        '
        'AverageRadio
        '
        Me.AverageRadio.Appearance = System.Windows.Forms.Appearance.Button
        Me.AverageRadio.Location = New System.Drawing.Point(145, 3)
        Me.AverageRadio.Name = "AverageRadio"
        Me.AverageRadio.Size = New System.Drawing.Size(41, 28)
        Me.AverageRadio.TabIndex = 1
        Me.AverageRadio.Text = "AVG"
        Me.AverageRadio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.AverageRadio.UseVisualStyleBackColor = True
        '
        'rmsnupp
        '
        Me.rmsnupp.Appearance = System.Windows.Forms.Appearance.Button
        Me.rmsnupp.BackColor = System.Drawing.Color.LightGreen
        Me.rmsnupp.Checked = True
        Me.rmsnupp.Location = New System.Drawing.Point(5, 4)
        Me.rmsnupp.Name = "rmsnupp"
        Me.rmsnupp.Size = New System.Drawing.Size(41, 28)
        Me.rmsnupp.TabIndex = 0
        Me.rmsnupp.TabStop = True
        Me.rmsnupp.Text = "RMS"
        Me.rmsnupp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rmsnupp.UseVisualStyleBackColor = False
        '
        'Channel2ScaleLabel
        '
        Me.Channel2ScaleLabel.BackColor = System.Drawing.Color.LightBlue
        Me.Channel2ScaleLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Channel2ScaleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Channel2ScaleLabel.Location = New System.Drawing.Point(2, 37)
        Me.Channel2ScaleLabel.Name = "Channel2ScaleLabel"
        Me.Channel2ScaleLabel.Size = New System.Drawing.Size(118, 28)
        Me.Channel2ScaleLabel.TabIndex = 16
        Me.Channel2ScaleLabel.Text = "2"
        Me.Channel2ScaleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TimeScaleLabel
        '
        Me.TimeScaleLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TimeScaleLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TimeScaleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TimeScaleLabel.Location = New System.Drawing.Point(63, 3)
        Me.TimeScaleLabel.Name = "TimeScaleLabel"
        Me.TimeScaleLabel.Size = New System.Drawing.Size(134, 28)
        Me.TimeScaleLabel.TabIndex = 17
        Me.TimeScaleLabel.Text = "X"
        Me.TimeScaleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Timer2
        '
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(6, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(607, 403)
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.rmsnupp)
        Me.Panel2.Controls.Add(Me.AverageRadio)
        Me.Panel2.Controls.Add(Me.ppnupp)
        Me.Panel2.Controls.Add(Me.DbmRadio)
        Me.Panel2.Location = New System.Drawing.Point(619, 244)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(198, 37)
        Me.Panel2.TabIndex = 19
        '
        'Channel1Reading
        '
        Me.Channel1Reading.BackColor = System.Drawing.Color.LightGreen
        Me.Channel1Reading.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Channel1Reading.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Channel1Reading.Location = New System.Drawing.Point(5, 74)
        Me.Channel1Reading.Name = "Channel1Reading"
        Me.Channel1Reading.Size = New System.Drawing.Size(116, 28)
        Me.Channel1Reading.TabIndex = 8
        Me.Channel1Reading.Text = "1"
        Me.Channel1Reading.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Channel1ScaleLabel
        '
        Me.Channel1ScaleLabel.BackColor = System.Drawing.Color.LightGreen
        Me.Channel1ScaleLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Channel1ScaleLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Channel1ScaleLabel.Location = New System.Drawing.Point(5, 37)
        Me.Channel1ScaleLabel.Name = "Channel1ScaleLabel"
        Me.Channel1ScaleLabel.Size = New System.Drawing.Size(116, 28)
        Me.Channel1ScaleLabel.TabIndex = 15
        Me.Channel1ScaleLabel.Text = "1"
        Me.Channel1ScaleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.Control
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.skaala1)
        Me.Panel3.Controls.Add(Me.Channel1OnCheck)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.Channel1ScaleLabel)
        Me.Panel3.Controls.Add(Me.Channel1Reading)
        Me.Panel3.Location = New System.Drawing.Point(619, 100)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(126, 138)
        Me.Panel3.TabIndex = 20
        '
        'skaala1
        '
        Me.skaala1.Location = New System.Drawing.Point(3, 105)
        Me.skaala1.Maximum = 7
        Me.skaala1.Minimum = 1
        Me.skaala1.Name = "skaala1"
        Me.skaala1.Size = New System.Drawing.Size(118, 42)
        Me.skaala1.TabIndex = 26
        Me.skaala1.Value = 3
        '
        'Channel1OnCheck
        '
        Me.Channel1OnCheck.Appearance = System.Windows.Forms.Appearance.Button
        Me.Channel1OnCheck.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Channel1OnCheck.Checked = True
        Me.Channel1OnCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Channel1OnCheck.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Channel1OnCheck.Location = New System.Drawing.Point(71, 6)
        Me.Channel1OnCheck.Name = "Channel1OnCheck"
        Me.Channel1OnCheck.Size = New System.Drawing.Size(50, 28)
        Me.Channel1OnCheck.TabIndex = 19
        Me.Channel1OnCheck.Text = "ON"
        Me.Channel1OnCheck.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Channel1OnCheck.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Lime
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(10, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(44, 20)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "CH1"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.SystemColors.Control
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.skaala2)
        Me.Panel4.Controls.Add(Me.Channel2OnCheck)
        Me.Panel4.Controls.Add(Me.Label5)
        Me.Panel4.Controls.Add(Me.Channel2ScaleLabel)
        Me.Panel4.Controls.Add(Me.Channel2Reading)
        Me.Panel4.Location = New System.Drawing.Point(755, 100)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(127, 138)
        Me.Panel4.TabIndex = 21
        '
        'skaala2
        '
        Me.skaala2.Location = New System.Drawing.Point(2, 105)
        Me.skaala2.Maximum = 7
        Me.skaala2.Minimum = 1
        Me.skaala2.Name = "skaala2"
        Me.skaala2.Size = New System.Drawing.Size(118, 42)
        Me.skaala2.TabIndex = 27
        Me.skaala2.Value = 3
        '
        'Channel2OnCheck
        '
        Me.Channel2OnCheck.Appearance = System.Windows.Forms.Appearance.Button
        Me.Channel2OnCheck.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Channel2OnCheck.Checked = True
        Me.Channel2OnCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Channel2OnCheck.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Channel2OnCheck.Location = New System.Drawing.Point(72, 6)
        Me.Channel2OnCheck.Name = "Channel2OnCheck"
        Me.Channel2OnCheck.Size = New System.Drawing.Size(50, 28)
        Me.Channel2OnCheck.TabIndex = 20
        Me.Channel2OnCheck.Text = "ON"
        Me.Channel2OnCheck.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Channel2OnCheck.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.LightBlue
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(3, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 20)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "CH2"
        '
        'Panel5
        '
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.zoom4)
        Me.Panel5.Controls.Add(Me.zoom3)
        Me.Panel5.Controls.Add(Me.zoom2)
        Me.Panel5.Controls.Add(Me.zoom1)
        Me.Panel5.Controls.Add(Me.Label3)
        Me.Panel5.Controls.Add(Me.trigalarm)
        Me.Panel5.Controls.Add(Me.trigger2)
        Me.Panel5.Controls.Add(Me.trigger1)
        Me.Panel5.Controls.Add(Me.autonupp)
        Me.Panel5.Controls.Add(Me.holdnupp)
        Me.Panel5.Controls.Add(Me.Label1)
        Me.Panel5.Controls.Add(Me.DecreaseButton)
        Me.Panel5.Controls.Add(Me.aegpluss)
        Me.Panel5.Controls.Add(Me.TimeScaleLabel)
        Me.Panel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel5.ForeColor = System.Drawing.Color.Black
        Me.Panel5.Location = New System.Drawing.Point(619, 287)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(263, 128)
        Me.Panel5.TabIndex = 22
        '
        'zoom4
        '
        Me.zoom4.Appearance = System.Windows.Forms.Appearance.Button
        Me.zoom4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.zoom4.Location = New System.Drawing.Point(63, 86)
        Me.zoom4.Name = "zoom4"
        Me.zoom4.Size = New System.Drawing.Size(50, 28)
        Me.zoom4.TabIndex = 32
        Me.zoom4.Text = "x2"
        Me.zoom4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.zoom4.UseVisualStyleBackColor = True
        '
        'zoom3
        '
        Me.zoom3.Appearance = System.Windows.Forms.Appearance.Button
        Me.zoom3.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.zoom3.Checked = True
        Me.zoom3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.zoom3.Location = New System.Drawing.Point(63, 52)
        Me.zoom3.Name = "zoom3"
        Me.zoom3.Size = New System.Drawing.Size(50, 28)
        Me.zoom3.TabIndex = 31
        Me.zoom3.TabStop = True
        Me.zoom3.Text = "x1"
        Me.zoom3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.zoom3.UseVisualStyleBackColor = False
        '
        'zoom2
        '
        Me.zoom2.Appearance = System.Windows.Forms.Appearance.Button
        Me.zoom2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.zoom2.Location = New System.Drawing.Point(7, 85)
        Me.zoom2.Name = "zoom2"
        Me.zoom2.Size = New System.Drawing.Size(50, 28)
        Me.zoom2.TabIndex = 30
        Me.zoom2.Text = "x0.5"
        Me.zoom2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.zoom2.UseVisualStyleBackColor = True
        '
        'zoom1
        '
        Me.zoom1.Appearance = System.Windows.Forms.Appearance.Button
        Me.zoom1.BackColor = System.Drawing.SystemColors.Control
        Me.zoom1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.zoom1.Location = New System.Drawing.Point(7, 52)
        Me.zoom1.Name = "zoom1"
        Me.zoom1.Size = New System.Drawing.Size(50, 28)
        Me.zoom1.TabIndex = 29
        Me.zoom1.Text = "X0.25"
        Me.zoom1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.zoom1.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(19, 31)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 18)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Zoom"
        '
        'trigalarm
        '
        Me.trigalarm.AutoSize = True
        Me.trigalarm.Location = New System.Drawing.Point(174, 31)
        Me.trigalarm.Name = "trigalarm"
        Me.trigalarm.Size = New System.Drawing.Size(61, 18)
        Me.trigalarm.TabIndex = 24
        Me.trigalarm.Text = "Trigger"
        '
        'trigger2
        '
        Me.trigger2.Appearance = System.Windows.Forms.Appearance.Button
        Me.trigger2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.trigger2.Location = New System.Drawing.Point(208, 52)
        Me.trigger2.Name = "trigger2"
        Me.trigger2.Size = New System.Drawing.Size(50, 28)
        Me.trigger2.TabIndex = 23
        Me.trigger2.Text = "CH2"
        Me.trigger2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.trigger2.UseVisualStyleBackColor = True
        '
        'trigger1
        '
        Me.trigger1.Appearance = System.Windows.Forms.Appearance.Button
        Me.trigger1.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.trigger1.Checked = True
        Me.trigger1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.trigger1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.trigger1.Location = New System.Drawing.Point(152, 51)
        Me.trigger1.Name = "trigger1"
        Me.trigger1.Size = New System.Drawing.Size(50, 28)
        Me.trigger1.TabIndex = 22
        Me.trigger1.Text = "CH1"
        Me.trigger1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.trigger1.UseVisualStyleBackColor = False
        '
        'autonupp
        '
        Me.autonupp.Appearance = System.Windows.Forms.Appearance.Button
        Me.autonupp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.autonupp.Location = New System.Drawing.Point(208, 85)
        Me.autonupp.Name = "autonupp"
        Me.autonupp.Size = New System.Drawing.Size(50, 28)
        Me.autonupp.TabIndex = 21
        Me.autonupp.Text = "Auto"
        Me.autonupp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.autonupp.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(77, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 18)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "X - scale"
        '
        'DecreaseButton
        '
        Me.DecreaseButton.Location = New System.Drawing.Point(7, 3)
        Me.DecreaseButton.Name = "DecreaseButton"
        Me.DecreaseButton.Size = New System.Drawing.Size(50, 27)
        Me.DecreaseButton.TabIndex = 19
        Me.DecreaseButton.Text = "-"
        Me.DecreaseButton.UseVisualStyleBackColor = True
        '
        'aegpluss
        '
        Me.aegpluss.Location = New System.Drawing.Point(206, 4)
        Me.aegpluss.Name = "aegpluss"
        Me.aegpluss.Size = New System.Drawing.Size(50, 27)
        Me.aegpluss.TabIndex = 18
        Me.aegpluss.Text = "+"
        Me.aegpluss.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.faasin2it)
        Me.Panel1.Location = New System.Drawing.Point(823, 244)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(59, 37)
        Me.Panel1.TabIndex = 23
        '
        'Panel6
        '
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.Generaator1)
        Me.Panel6.Location = New System.Drawing.Point(619, 12)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(263, 85)
        Me.Panel6.TabIndex = 24
        '
        'Generaator1
        '
        Me.Generaator1.BackColor = System.Drawing.SystemColors.Control
        Me.Generaator1.Location = New System.Drawing.Point(-1, 3)
        Me.Generaator1.Name = "Generaator1"
        Me.Generaator1.Size = New System.Drawing.Size(271, 78)
        Me.Generaator1.TabIndex = 18
        '
        'testkast
        '
        Me.testkast.AutoSize = True
        Me.testkast.Location = New System.Drawing.Point(843, 418)
        Me.testkast.Name = "testkast"
        Me.testkast.Size = New System.Drawing.Size(39, 13)
        Me.testkast.TabIndex = 25
        Me.testkast.Text = "Label2"
        '
        'Peavorm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(888, 419)
        Me.Controls.Add(Me.testkast)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Peavorm"
        Me.Text = "BRARETIA AC generator and scope"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.skaala1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.skaala2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents holdnupp As System.Windows.Forms.CheckBox
    Friend WithEvents DbmRadio As System.Windows.Forms.RadioButton
    Friend WithEvents ppnupp As System.Windows.Forms.RadioButton
    Friend WithEvents AverageRadio As System.Windows.Forms.RadioButton
    Friend WithEvents rmsnupp As System.Windows.Forms.RadioButton
    Friend WithEvents Channel2Reading As System.Windows.Forms.Label
    Friend WithEvents faasin2it As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Channel2ScaleLabel As System.Windows.Forms.Label
    Friend WithEvents TimeScaleLabel As System.Windows.Forms.Label
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents Generaator1 As Oscilloscope.generaator
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Channel1Reading As System.Windows.Forms.Label
    Friend WithEvents Channel1ScaleLabel As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents trigalarm As System.Windows.Forms.Label
    Friend WithEvents trigger2 As System.Windows.Forms.CheckBox
    Friend WithEvents trigger1 As System.Windows.Forms.CheckBox
    Friend WithEvents autonupp As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DecreaseButton As System.Windows.Forms.Button
    Friend WithEvents aegpluss As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents zoom4 As System.Windows.Forms.RadioButton
    Friend WithEvents zoom3 As System.Windows.Forms.RadioButton
    Friend WithEvents zoom2 As System.Windows.Forms.RadioButton
    Friend WithEvents zoom1 As System.Windows.Forms.RadioButton
    Friend WithEvents Channel1OnCheck As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Channel2OnCheck As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents testkast As System.Windows.Forms.Label
    Friend WithEvents skaala1 As System.Windows.Forms.TrackBar
    Friend WithEvents skaala2 As System.Windows.Forms.TrackBar
End Class
