<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class generaator
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.n6rgendus4 = New System.Windows.Forms.Label()
        Me.n6rgendus3 = New System.Windows.Forms.Label()
        Me.n6rgendus2 = New System.Windows.Forms.Label()
        Me.n6rgendus1 = New System.Windows.Forms.Label()
        Me.hammaskast = New System.Windows.Forms.PictureBox()
        Me.ristkast = New System.Windows.Forms.PictureBox()
        Me.TriangleBox = New System.Windows.Forms.PictureBox()
        Me.siinuskast = New System.Windows.Forms.PictureBox()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.TriangleShape = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.nelinurktaga = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.saehammastaga = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.siinustaga = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.sageduspaneel = New System.Windows.Forms.Panel()
        Me.sagedus4 = New System.Windows.Forms.Label()
        Me.Sagedus3 = New System.Windows.Forms.Label()
        Me.sagedus2 = New System.Windows.Forms.Label()
        Me.down4 = New System.Windows.Forms.Button()
        Me.down3 = New System.Windows.Forms.Button()
        Me.down2 = New System.Windows.Forms.Button()
        Me.IncreaseMultiplierButton = New System.Windows.Forms.Button()
        Me.OnesUpButton = New System.Windows.Forms.Button()
        Me.TensUpButton = New System.Windows.Forms.Button()
        Me.sagedus1 = New System.Windows.Forms.Label()
        Me.down1 = New System.Windows.Forms.Button()
        Me.HundredsUpButton = New System.Windows.Forms.Button()
        Me.Panel2.SuspendLayout()
        CType(Me.hammaskast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ristkast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TriangleBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.siinuskast, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.sageduspaneel.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.n6rgendus4)
        Me.Panel2.Controls.Add(Me.n6rgendus3)
        Me.Panel2.Controls.Add(Me.n6rgendus2)
        Me.Panel2.Controls.Add(Me.n6rgendus1)
        Me.Panel2.Controls.Add(Me.hammaskast)
        Me.Panel2.Controls.Add(Me.ristkast)
        Me.Panel2.Controls.Add(Me.TriangleBox)
        Me.Panel2.Controls.Add(Me.siinuskast)
        Me.Panel2.Controls.Add(Me.ShapeContainer1)
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(144, 71)
        Me.Panel2.TabIndex = 16
        '
        'n6rgendus4
        '
        Me.n6rgendus4.BackColor = System.Drawing.Color.LightGray
        Me.n6rgendus4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.n6rgendus4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.n6rgendus4.Location = New System.Drawing.Point(112, 41)
        Me.n6rgendus4.Name = "n6rgendus4"
        Me.n6rgendus4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.n6rgendus4.Size = New System.Drawing.Size(28, 28)
        Me.n6rgendus4.TabIndex = 17
        Me.n6rgendus4.Text = "-20 dB"
        Me.n6rgendus4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'n6rgendus3
        '
        Me.n6rgendus3.BackColor = System.Drawing.Color.LightGray
        Me.n6rgendus3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.n6rgendus3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.n6rgendus3.Location = New System.Drawing.Point(75, 41)
        Me.n6rgendus3.Name = "n6rgendus3"
        Me.n6rgendus3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.n6rgendus3.Size = New System.Drawing.Size(28, 28)
        Me.n6rgendus3.TabIndex = 16
        Me.n6rgendus3.Text = "-6 dB"
        Me.n6rgendus3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'n6rgendus2
        '
        Me.n6rgendus2.BackColor = System.Drawing.Color.LightGreen
        Me.n6rgendus2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.n6rgendus2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.n6rgendus2.Location = New System.Drawing.Point(39, 41)
        Me.n6rgendus2.Name = "n6rgendus2"
        Me.n6rgendus2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.n6rgendus2.Size = New System.Drawing.Size(28, 28)
        Me.n6rgendus2.TabIndex = 15
        Me.n6rgendus2.Text = "0 dB"
        Me.n6rgendus2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'n6rgendus1
        '
        Me.n6rgendus1.BackColor = System.Drawing.Color.LightGray
        Me.n6rgendus1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.n6rgendus1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.n6rgendus1.Location = New System.Drawing.Point(3, 41)
        Me.n6rgendus1.Name = "n6rgendus1"
        Me.n6rgendus1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.n6rgendus1.Size = New System.Drawing.Size(28, 28)
        Me.n6rgendus1.TabIndex = 14
        Me.n6rgendus1.Text = "+6 dB"
        Me.n6rgendus1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'hammaskast
        '
        Me.hammaskast.Image = My.Resources.saehammas
        Me.hammaskast.Location = New System.Drawing.Point(79, 7)
        Me.hammaskast.Name = "hammaskast"
        Me.hammaskast.Size = New System.Drawing.Size(20, 20)
        Me.hammaskast.TabIndex = 13
        Me.hammaskast.TabStop = False
        '
        'ristkast
        '
        Me.ristkast.Image = My.Resources.nelinurk
        Me.ristkast.Location = New System.Drawing.Point(43, 7)
        Me.ristkast.Name = "ristkast"
        Me.ristkast.Size = New System.Drawing.Size(20, 20)
        Me.ristkast.TabIndex = 11
        Me.ristkast.TabStop = False
        '
        'TriangleBox
        '
        Me.TriangleBox.Image = My.Resources.kolmnurk
        Me.TriangleBox.Location = New System.Drawing.Point(117, 7)
        Me.TriangleBox.Name = "TriangleBox"
        Me.TriangleBox.Size = New System.Drawing.Size(20, 20)
        Me.TriangleBox.TabIndex = 12
        Me.TriangleBox.TabStop = False
        '
        'siinuskast
        '
        Me.siinuskast.BackColor = System.Drawing.SystemColors.ControlDark
        Me.siinuskast.Image = My.Resources.siinusvalitud
        Me.siinuskast.Location = New System.Drawing.Point(7, 7)
        Me.siinuskast.Name = "siinuskast"
        Me.siinuskast.Size = New System.Drawing.Size(20, 20)
        Me.siinuskast.TabIndex = 10
        Me.siinuskast.TabStop = False
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.TriangleShape, Me.nelinurktaga, Me.saehammastaga, Me.siinustaga})
        Me.ShapeContainer1.Size = New System.Drawing.Size(144, 71)
        Me.ShapeContainer1.TabIndex = 11
        Me.ShapeContainer1.TabStop = False
        '
        'TriangleShape
        '
        Me.TriangleShape.FillColor = System.Drawing.Color.LightGray
        Me.TriangleShape.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        Me.TriangleShape.Location = New System.Drawing.Point(112, 2)
        Me.TriangleShape.Name = "RectangleShape4"
        Me.TriangleShape.Size = New System.Drawing.Size(28, 28)
        '
        'nelinurktaga
        '
        Me.nelinurktaga.FillColor = System.Drawing.Color.LightGray
        Me.nelinurktaga.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        Me.nelinurktaga.Location = New System.Drawing.Point(39, 2)
        Me.nelinurktaga.Name = "nelinurktaga"
        Me.nelinurktaga.Size = New System.Drawing.Size(28, 28)
        '
        'saehammastaga
        '
        Me.saehammastaga.FillColor = System.Drawing.Color.LightGray
        Me.saehammastaga.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        Me.saehammastaga.Location = New System.Drawing.Point(75, 2)
        Me.saehammastaga.Name = "saehammastaga"
        Me.saehammastaga.Size = New System.Drawing.Size(28, 28)
        '
        'siinustaga
        '
        Me.siinustaga.BackColor = System.Drawing.Color.Black
        Me.siinustaga.FillColor = System.Drawing.Color.LightGreen
        Me.siinustaga.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        Me.siinustaga.Location = New System.Drawing.Point(3, 2)
        Me.siinustaga.Name = "siinustaga"
        Me.siinustaga.Size = New System.Drawing.Size(28, 28)
        '
        'sageduspaneel
        '
        Me.sageduspaneel.Controls.Add(Me.sagedus4)
        Me.sageduspaneel.Controls.Add(Me.Sagedus3)
        Me.sageduspaneel.Controls.Add(Me.sagedus2)
        Me.sageduspaneel.Controls.Add(Me.down4)
        Me.sageduspaneel.Controls.Add(Me.down3)
        Me.sageduspaneel.Controls.Add(Me.down2)
        Me.sageduspaneel.Controls.Add(Me.IncreaseMultiplierButton)
        Me.sageduspaneel.Controls.Add(Me.OnesUpButton)
        Me.sageduspaneel.Controls.Add(Me.TensUpButton)
        Me.sageduspaneel.Controls.Add(Me.sagedus1)
        Me.sageduspaneel.Controls.Add(Me.down1)
        Me.sageduspaneel.Controls.Add(Me.HundredsUpButton)
        Me.sageduspaneel.Location = New System.Drawing.Point(146, 3)
        Me.sageduspaneel.Name = "sageduspaneel"
        Me.sageduspaneel.Size = New System.Drawing.Size(117, 71)
        Me.sageduspaneel.TabIndex = 15
        '
        'sagedus4
        '
        Me.sagedus4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.sagedus4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sagedus4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sagedus4.Location = New System.Drawing.Point(79, 24)
        Me.sagedus4.Name = "sagedus4"
        Me.sagedus4.Size = New System.Drawing.Size(33, 20)
        Me.sagedus4.TabIndex = 16
        Me.sagedus4.Text = "kHz"
        Me.sagedus4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Sagedus3
        '
        Me.Sagedus3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Sagedus3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Sagedus3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Sagedus3.Location = New System.Drawing.Point(53, 24)
        Me.Sagedus3.Name = "Sagedus3"
        Me.Sagedus3.Size = New System.Drawing.Size(20, 20)
        Me.Sagedus3.TabIndex = 15
        Me.Sagedus3.Text = "0"
        Me.Sagedus3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'sagedus2
        '
        Me.sagedus2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.sagedus2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sagedus2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sagedus2.Location = New System.Drawing.Point(28, 25)
        Me.sagedus2.Name = "sagedus2"
        Me.sagedus2.Size = New System.Drawing.Size(20, 19)
        Me.sagedus2.TabIndex = 14
        Me.sagedus2.Text = "0"
        Me.sagedus2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'down4
        '
        Me.down4.BackColor = System.Drawing.Color.LightGreen
        Me.down4.Image = My.Resources.noolalla
        Me.down4.Location = New System.Drawing.Point(79, 48)
        Me.down4.Name = "down4"
        Me.down4.Size = New System.Drawing.Size(33, 20)
        Me.down4.TabIndex = 13
        Me.down4.Text = "i"
        Me.down4.UseVisualStyleBackColor = False
        '
        'down3
        '
        Me.down3.BackColor = System.Drawing.Color.LightGreen
        Me.down3.Image = My.Resources.noolalla
        Me.down3.Location = New System.Drawing.Point(54, 48)
        Me.down3.Name = "down3"
        Me.down3.Size = New System.Drawing.Size(20, 20)
        Me.down3.TabIndex = 12
        Me.down3.Text = "i"
        Me.down3.UseVisualStyleBackColor = False
        '
        'down2
        '
        Me.down2.BackColor = System.Drawing.Color.LightGreen
        Me.down2.Image = My.Resources.noolalla
        Me.down2.Location = New System.Drawing.Point(28, 48)
        Me.down2.Name = "down2"
        Me.down2.Size = New System.Drawing.Size(20, 20)
        Me.down2.TabIndex = 11
        Me.down2.Text = "i"
        Me.down2.UseVisualStyleBackColor = False
        '
        'IncreaseMultiplierButton
        '
        Me.IncreaseMultiplierButton.BackColor = System.Drawing.Color.LightGreen
        Me.IncreaseMultiplierButton.Image = My.Resources.noolyles
        Me.IncreaseMultiplierButton.Location = New System.Drawing.Point(79, 2)
        Me.IncreaseMultiplierButton.Name = "IncreaseMultiplierButton"
        Me.IncreaseMultiplierButton.Size = New System.Drawing.Size(33, 20)
        Me.IncreaseMultiplierButton.TabIndex = 10
        Me.IncreaseMultiplierButton.Text = "i"
        Me.IncreaseMultiplierButton.UseVisualStyleBackColor = False
        '
        'OnesUpButton
        '
        Me.OnesUpButton.BackColor = System.Drawing.Color.LightGreen
        Me.OnesUpButton.Image = My.Resources.noolyles
        Me.OnesUpButton.Location = New System.Drawing.Point(53, 2)
        Me.OnesUpButton.Name = "OnesUpButton"
        Me.OnesUpButton.Size = New System.Drawing.Size(20, 20)
        Me.OnesUpButton.TabIndex = 9
        Me.OnesUpButton.Text = "i"
        Me.OnesUpButton.UseVisualStyleBackColor = False
        '
        'TensUpButton
        '
        Me.TensUpButton.BackColor = System.Drawing.Color.LightGreen
        Me.TensUpButton.Image = My.Resources.noolyles
        Me.TensUpButton.Location = New System.Drawing.Point(27, 3)
        Me.TensUpButton.Name = "TensUpButton"
        Me.TensUpButton.Size = New System.Drawing.Size(20, 20)
        Me.TensUpButton.TabIndex = 8
        Me.TensUpButton.Text = "i"
        Me.TensUpButton.UseVisualStyleBackColor = False
        '
        'sagedus1
        '
        Me.sagedus1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.sagedus1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sagedus1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sagedus1.Location = New System.Drawing.Point(3, 25)
        Me.sagedus1.Name = "sagedus1"
        Me.sagedus1.Size = New System.Drawing.Size(20, 19)
        Me.sagedus1.TabIndex = 7
        Me.sagedus1.Text = "1"
        Me.sagedus1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'down1
        '
        Me.down1.BackColor = System.Drawing.Color.LightGreen
        Me.down1.Image = My.Resources.noolalla
        Me.down1.Location = New System.Drawing.Point(3, 48)
        Me.down1.Name = "down1"
        Me.down1.Size = New System.Drawing.Size(19, 20)
        Me.down1.TabIndex = 6
        Me.down1.Text = "i"
        Me.down1.UseVisualStyleBackColor = False
        '
        'HundredsUpButton
        '
        Me.HundredsUpButton.BackColor = System.Drawing.Color.LightGreen
        Me.HundredsUpButton.Image = My.Resources.noolyles
        Me.HundredsUpButton.Location = New System.Drawing.Point(4, 3)
        Me.HundredsUpButton.Name = "HundredsUpButton"
        Me.HundredsUpButton.Size = New System.Drawing.Size(19, 20)
        Me.HundredsUpButton.TabIndex = 5
        Me.HundredsUpButton.Text = "i"
        Me.HundredsUpButton.UseVisualStyleBackColor = False
        '
        'generaator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.sageduspaneel)
        Me.Name = "generaator"
        Me.Size = New System.Drawing.Size(266, 78)
        Me.Panel2.ResumeLayout(False)
        CType(Me.hammaskast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ristkast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TriangleBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.siinuskast, System.ComponentModel.ISupportInitialize).EndInit()
        Me.sageduspaneel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents n6rgendus4 As System.Windows.Forms.Label
    Friend WithEvents n6rgendus3 As System.Windows.Forms.Label
    Friend WithEvents n6rgendus2 As System.Windows.Forms.Label
    Friend WithEvents n6rgendus1 As System.Windows.Forms.Label
    Friend WithEvents hammaskast As System.Windows.Forms.PictureBox
    Friend WithEvents ristkast As System.Windows.Forms.PictureBox
    Friend WithEvents TriangleBox As System.Windows.Forms.PictureBox
    Friend WithEvents siinuskast As System.Windows.Forms.PictureBox
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents TriangleShape As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents nelinurktaga As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents saehammastaga As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents siinustaga As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents sageduspaneel As System.Windows.Forms.Panel
    Friend WithEvents sagedus4 As System.Windows.Forms.Label
    Friend WithEvents Sagedus3 As System.Windows.Forms.Label
    Friend WithEvents sagedus2 As System.Windows.Forms.Label
    Friend WithEvents down4 As System.Windows.Forms.Button
    Friend WithEvents down3 As System.Windows.Forms.Button
    Friend WithEvents down2 As System.Windows.Forms.Button
    Friend WithEvents IncreaseMultiplierButton As System.Windows.Forms.Button
    Friend WithEvents OnesUpButton As System.Windows.Forms.Button
    Friend WithEvents TensUpButton As System.Windows.Forms.Button
    Friend WithEvents sagedus1 As System.Windows.Forms.Label
    Friend WithEvents down1 As System.Windows.Forms.Button
    Friend WithEvents HundredsUpButton As System.Windows.Forms.Button

End Class
