<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form48
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form48))
        Me.millisec_Label = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.minutes_Label = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.sec_Label = New System.Windows.Forms.Label
        Me.timeLabel = New System.Windows.Forms.Label
        Me.level_Panel = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.minutes_Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.sec_Label2 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.millisec_Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.fireworks_Timer4 = New System.Windows.Forms.Timer
        Me.fireworks_Timer = New System.Windows.Forms.Timer
        Me.enemy3_Timer = New System.Windows.Forms.Timer
        Me.fireworks_Timer2 = New System.Windows.Forms.Timer
        Me.enemy1_Timer = New System.Windows.Forms.Timer
        Me.LevelTimer = New System.Windows.Forms.Timer
        Me.color_Timer = New System.Windows.Forms.Timer
        Me.enemy4_Timer = New System.Windows.Forms.Timer
        Me.fireworks_Timer5 = New System.Windows.Forms.Timer
        Me.close_curtain_Timer = New System.Windows.Forms.Timer
        Me.Display_Timer = New System.Windows.Forms.Timer
        Me.crash_Timer = New System.Windows.Forms.Timer
        Me.fireworks_Timer3 = New System.Windows.Forms.Timer
        Me.enemy2_Timer = New System.Windows.Forms.Timer
        Me.box6 = New System.Windows.Forms.PictureBox
        Me.box4 = New System.Windows.Forms.PictureBox
        Me.box5 = New System.Windows.Forms.PictureBox
        Me.box21 = New System.Windows.Forms.PictureBox
        Me.box14 = New System.Windows.Forms.PictureBox
        Me.box20 = New System.Windows.Forms.PictureBox
        Me.box3 = New System.Windows.Forms.PictureBox
        Me.crayon2 = New System.Windows.Forms.PictureBox
        Me.box11 = New System.Windows.Forms.PictureBox
        Me.box13 = New System.Windows.Forms.PictureBox
        Me.box1 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.box15 = New System.Windows.Forms.PictureBox
        Me.box2 = New System.Windows.Forms.PictureBox
        Me.try_again = New System.Windows.Forms.PictureBox
        Me.arrow = New System.Windows.Forms.PictureBox
        Me.box16 = New System.Windows.Forms.PictureBox
        Me.box12 = New System.Windows.Forms.PictureBox
        Me.crayon1 = New System.Windows.Forms.PictureBox
        Me.box7 = New System.Windows.Forms.PictureBox
        Me.crayon4 = New System.Windows.Forms.PictureBox
        Me.box17 = New System.Windows.Forms.PictureBox
        Me.box10 = New System.Windows.Forms.PictureBox
        Me.box8 = New System.Windows.Forms.PictureBox
        Me.crayon3 = New System.Windows.Forms.PictureBox
        Me.box19 = New System.Windows.Forms.PictureBox
        Me.crayon5 = New System.Windows.Forms.PictureBox
        Me.box9 = New System.Windows.Forms.PictureBox
        Me.box18 = New System.Windows.Forms.PictureBox
        Me.soundOn_PictureBox = New System.Windows.Forms.PictureBox
        Me.soundOFFPictureBox = New System.Windows.Forms.PictureBox
        Me.Panel1.SuspendLayout()
        Me.level_Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'millisec_Label
        '
        Me.millisec_Label.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Regular)
        Me.millisec_Label.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.millisec_Label.Location = New System.Drawing.Point(120, 8)
        Me.millisec_Label.Name = "millisec_Label"
        Me.millisec_Label.Size = New System.Drawing.Size(31, 24)
        Me.millisec_Label.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.minutes_Label)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.sec_Label)
        Me.Panel1.Controls.Add(Me.timeLabel)
        Me.Panel1.Controls.Add(Me.millisec_Label)
        Me.Panel1.Location = New System.Drawing.Point(46, 285)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(157, 35)
        '
        'minutes_Label
        '
        Me.minutes_Label.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Regular)
        Me.minutes_Label.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.minutes_Label.Location = New System.Drawing.Point(8, 8)
        Me.minutes_Label.Name = "minutes_Label"
        Me.minutes_Label.Size = New System.Drawing.Size(25, 24)
        Me.minutes_Label.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Regular)
        Me.Label2.Location = New System.Drawing.Point(34, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(18, 24)
        Me.Label2.Text = ":"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'sec_Label
        '
        Me.sec_Label.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Regular)
        Me.sec_Label.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.sec_Label.Location = New System.Drawing.Point(58, 8)
        Me.sec_Label.Name = "sec_Label"
        Me.sec_Label.Size = New System.Drawing.Size(32, 24)
        Me.sec_Label.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'timeLabel
        '
        Me.timeLabel.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Regular)
        Me.timeLabel.Location = New System.Drawing.Point(101, 8)
        Me.timeLabel.Name = "timeLabel"
        Me.timeLabel.Size = New System.Drawing.Size(13, 24)
        Me.timeLabel.Text = ":"
        Me.timeLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'level_Panel
        '
        Me.level_Panel.Controls.Add(Me.Label3)
        Me.level_Panel.Controls.Add(Me.minutes_Label2)
        Me.level_Panel.Controls.Add(Me.Label4)
        Me.level_Panel.Controls.Add(Me.sec_Label2)
        Me.level_Panel.Controls.Add(Me.Label6)
        Me.level_Panel.Controls.Add(Me.millisec_Label2)
        Me.level_Panel.Location = New System.Drawing.Point(0, 120)
        Me.level_Panel.Name = "level_Panel"
        Me.level_Panel.Size = New System.Drawing.Size(240, 47)
        Me.level_Panel.Visible = False
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(46, 2)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(143, 20)
        Me.Label3.Text = "Level Completed In:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'minutes_Label2
        '
        Me.minutes_Label2.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular)
        Me.minutes_Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.minutes_Label2.Location = New System.Drawing.Point(44, 20)
        Me.minutes_Label2.Name = "minutes_Label2"
        Me.minutes_Label2.Size = New System.Drawing.Size(30, 24)
        Me.minutes_Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Regular)
        Me.Label4.Location = New System.Drawing.Point(75, 20)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 24)
        Me.Label4.Text = ":"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'sec_Label2
        '
        Me.sec_Label2.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular)
        Me.sec_Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.sec_Label2.Location = New System.Drawing.Point(99, 20)
        Me.sec_Label2.Name = "sec_Label2"
        Me.sec_Label2.Size = New System.Drawing.Size(32, 24)
        Me.sec_Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Regular)
        Me.Label6.Location = New System.Drawing.Point(142, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(13, 24)
        Me.Label6.Text = ":"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'millisec_Label2
        '
        Me.millisec_Label2.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Regular)
        Me.millisec_Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.millisec_Label2.Location = New System.Drawing.Point(161, 20)
        Me.millisec_Label2.Name = "millisec_Label2"
        Me.millisec_Label2.Size = New System.Drawing.Size(31, 24)
        Me.millisec_Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.DarkGray
        Me.Label1.Location = New System.Drawing.Point(106, 263)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 20)
        Me.Label1.Text = "Level 48"
        '
        'fireworks_Timer4
        '
        Me.fireworks_Timer4.Interval = 15
        '
        'fireworks_Timer
        '
        Me.fireworks_Timer.Interval = 15
        '
        'enemy3_Timer
        '
        Me.enemy3_Timer.Interval = 24
        '
        'fireworks_Timer2
        '
        Me.fireworks_Timer2.Interval = 15
        '
        'enemy1_Timer
        '
        Me.enemy1_Timer.Interval = 24
        '
        'color_Timer
        '
        Me.color_Timer.Interval = 200
        '
        'enemy4_Timer
        '
        Me.enemy4_Timer.Interval = 24
        '
        'fireworks_Timer5
        '
        Me.fireworks_Timer5.Interval = 15
        '
        'close_curtain_Timer
        '
        Me.close_curtain_Timer.Interval = 8
        '
        'Display_Timer
        '
        Me.Display_Timer.Interval = 50
        '
        'crash_Timer
        '
        Me.crash_Timer.Interval = 24
        '
        'fireworks_Timer3
        '
        Me.fireworks_Timer3.Interval = 15
        '
        'enemy2_Timer
        '
        Me.enemy2_Timer.Interval = 24
        '
        'box6
        '
        Me.box6.Image = CType(resources.GetObject("box6.Image"), System.Drawing.Image)
        Me.box6.Location = New System.Drawing.Point(204, 93)
        Me.box6.Name = "box6"
        Me.box6.Size = New System.Drawing.Size(24, 24)
        Me.box6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'box4
        '
        Me.box4.Image = CType(resources.GetObject("box4.Image"), System.Drawing.Image)
        Me.box4.Location = New System.Drawing.Point(160, 45)
        Me.box4.Name = "box4"
        Me.box4.Size = New System.Drawing.Size(24, 24)
        Me.box4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'box5
        '
        Me.box5.Image = CType(resources.GetObject("box5.Image"), System.Drawing.Image)
        Me.box5.Location = New System.Drawing.Point(208, 47)
        Me.box5.Name = "box5"
        Me.box5.Size = New System.Drawing.Size(24, 24)
        Me.box5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'box21
        '
        Me.box21.Image = CType(resources.GetObject("box21.Image"), System.Drawing.Image)
        Me.box21.Location = New System.Drawing.Point(27, 230)
        Me.box21.Name = "box21"
        Me.box21.Size = New System.Drawing.Size(24, 24)
        Me.box21.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'box14
        '
        Me.box14.Image = CType(resources.GetObject("box14.Image"), System.Drawing.Image)
        Me.box14.Location = New System.Drawing.Point(161, 141)
        Me.box14.Name = "box14"
        Me.box14.Size = New System.Drawing.Size(24, 24)
        Me.box14.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'box20
        '
        Me.box20.Image = CType(resources.GetObject("box20.Image"), System.Drawing.Image)
        Me.box20.Location = New System.Drawing.Point(25, 183)
        Me.box20.Name = "box20"
        Me.box20.Size = New System.Drawing.Size(24, 24)
        Me.box20.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'box3
        '
        Me.box3.Image = CType(resources.GetObject("box3.Image"), System.Drawing.Image)
        Me.box3.Location = New System.Drawing.Point(114, 45)
        Me.box3.Name = "box3"
        Me.box3.Size = New System.Drawing.Size(24, 24)
        Me.box3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'crayon2
        '
        Me.crayon2.Image = CType(resources.GetObject("crayon2.Image"), System.Drawing.Image)
        Me.crayon2.Location = New System.Drawing.Point(14, 282)
        Me.crayon2.Name = "crayon2"
        Me.crayon2.Size = New System.Drawing.Size(13, 38)
        Me.crayon2.Visible = False
        '
        'box11
        '
        Me.box11.Image = CType(resources.GetObject("box11.Image"), System.Drawing.Image)
        Me.box11.Location = New System.Drawing.Point(27, 137)
        Me.box11.Name = "box11"
        Me.box11.Size = New System.Drawing.Size(24, 24)
        Me.box11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'box13
        '
        Me.box13.Image = CType(resources.GetObject("box13.Image"), System.Drawing.Image)
        Me.box13.Location = New System.Drawing.Point(118, 140)
        Me.box13.Name = "box13"
        Me.box13.Size = New System.Drawing.Size(24, 24)
        Me.box13.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'box1
        '
        Me.box1.Image = CType(resources.GetObject("box1.Image"), System.Drawing.Image)
        Me.box1.Location = New System.Drawing.Point(25, 47)
        Me.box1.Name = "box1"
        Me.box1.Size = New System.Drawing.Size(24, 24)
        Me.box1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(60, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(124, 35)
        '
        'box15
        '
        Me.box15.Image = CType(resources.GetObject("box15.Image"), System.Drawing.Image)
        Me.box15.Location = New System.Drawing.Point(206, 141)
        Me.box15.Name = "box15"
        Me.box15.Size = New System.Drawing.Size(24, 24)
        Me.box15.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'box2
        '
        Me.box2.Image = CType(resources.GetObject("box2.Image"), System.Drawing.Image)
        Me.box2.Location = New System.Drawing.Point(72, 47)
        Me.box2.Name = "box2"
        Me.box2.Size = New System.Drawing.Size(24, 24)
        Me.box2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'try_again
        '
        Me.try_again.Image = CType(resources.GetObject("try_again.Image"), System.Drawing.Image)
        Me.try_again.Location = New System.Drawing.Point(48, 113)
        Me.try_again.Name = "try_again"
        Me.try_again.Size = New System.Drawing.Size(160, 41)
        Me.try_again.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.try_again.Visible = False
        '
        'arrow
        '
        Me.arrow.Enabled = False
        Me.arrow.Image = CType(resources.GetObject("arrow.Image"), System.Drawing.Image)
        Me.arrow.Location = New System.Drawing.Point(170, 182)
        Me.arrow.Name = "arrow"
        Me.arrow.Size = New System.Drawing.Size(22, 15)
        Me.arrow.Visible = False
        '
        'box16
        '
        Me.box16.Image = CType(resources.GetObject("box16.Image"), System.Drawing.Image)
        Me.box16.Location = New System.Drawing.Point(208, 187)
        Me.box16.Name = "box16"
        Me.box16.Size = New System.Drawing.Size(24, 24)
        Me.box16.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'box12
        '
        Me.box12.Image = CType(resources.GetObject("box12.Image"), System.Drawing.Image)
        Me.box12.Location = New System.Drawing.Point(69, 139)
        Me.box12.Name = "box12"
        Me.box12.Size = New System.Drawing.Size(24, 24)
        Me.box12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'crayon1
        '
        Me.crayon1.Image = CType(resources.GetObject("crayon1.Image"), System.Drawing.Image)
        Me.crayon1.Location = New System.Drawing.Point(2, 282)
        Me.crayon1.Name = "crayon1"
        Me.crayon1.Size = New System.Drawing.Size(13, 38)
        Me.crayon1.Visible = False
        '
        'box7
        '
        Me.box7.Image = CType(resources.GetObject("box7.Image"), System.Drawing.Image)
        Me.box7.Location = New System.Drawing.Point(160, 91)
        Me.box7.Name = "box7"
        Me.box7.Size = New System.Drawing.Size(24, 24)
        Me.box7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'crayon4
        '
        Me.crayon4.Image = CType(resources.GetObject("crayon4.Image"), System.Drawing.Image)
        Me.crayon4.Location = New System.Drawing.Point(203, 282)
        Me.crayon4.Name = "crayon4"
        Me.crayon4.Size = New System.Drawing.Size(13, 38)
        Me.crayon4.Visible = False
        '
        'box17
        '
        Me.box17.Image = CType(resources.GetObject("box17.Image"), System.Drawing.Image)
        Me.box17.Location = New System.Drawing.Point(160, 183)
        Me.box17.Name = "box17"
        Me.box17.Size = New System.Drawing.Size(24, 24)
        Me.box17.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'box10
        '
        Me.box10.Image = CType(resources.GetObject("box10.Image"), System.Drawing.Image)
        Me.box10.Location = New System.Drawing.Point(27, 93)
        Me.box10.Name = "box10"
        Me.box10.Size = New System.Drawing.Size(24, 24)
        Me.box10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'box8
        '
        Me.box8.Image = CType(resources.GetObject("box8.Image"), System.Drawing.Image)
        Me.box8.Location = New System.Drawing.Point(117, 93)
        Me.box8.Name = "box8"
        Me.box8.Size = New System.Drawing.Size(24, 24)
        Me.box8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'crayon3
        '
        Me.crayon3.Image = CType(resources.GetObject("crayon3.Image"), System.Drawing.Image)
        Me.crayon3.Location = New System.Drawing.Point(27, 282)
        Me.crayon3.Name = "crayon3"
        Me.crayon3.Size = New System.Drawing.Size(13, 38)
        Me.crayon3.Visible = False
        '
        'box19
        '
        Me.box19.Image = CType(resources.GetObject("box19.Image"), System.Drawing.Image)
        Me.box19.Location = New System.Drawing.Point(73, 183)
        Me.box19.Name = "box19"
        Me.box19.Size = New System.Drawing.Size(24, 24)
        Me.box19.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'crayon5
        '
        Me.crayon5.Image = CType(resources.GetObject("crayon5.Image"), System.Drawing.Image)
        Me.crayon5.Location = New System.Drawing.Point(214, 282)
        Me.crayon5.Name = "crayon5"
        Me.crayon5.Size = New System.Drawing.Size(13, 38)
        Me.crayon5.Visible = False
        '
        'box9
        '
        Me.box9.Image = CType(resources.GetObject("box9.Image"), System.Drawing.Image)
        Me.box9.Location = New System.Drawing.Point(73, 92)
        Me.box9.Name = "box9"
        Me.box9.Size = New System.Drawing.Size(24, 24)
        Me.box9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'box18
        '
        Me.box18.Image = CType(resources.GetObject("box18.Image"), System.Drawing.Image)
        Me.box18.Location = New System.Drawing.Point(114, 185)
        Me.box18.Name = "box18"
        Me.box18.Size = New System.Drawing.Size(24, 24)
        Me.box18.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'soundOn_PictureBox
        '
        Me.soundOn_PictureBox.Image = CType(resources.GetObject("soundOn_PictureBox.Image"), System.Drawing.Image)
        Me.soundOn_PictureBox.Location = New System.Drawing.Point(0, 0)
        Me.soundOn_PictureBox.Name = "soundOn_PictureBox"
        Me.soundOn_PictureBox.Size = New System.Drawing.Size(25, 25)
        Me.soundOn_PictureBox.Visible = False
        '
        'soundOFFPictureBox
        '
        Me.soundOFFPictureBox.Image = CType(resources.GetObject("soundOFFPictureBox.Image"), System.Drawing.Image)
        Me.soundOFFPictureBox.Location = New System.Drawing.Point(212, 0)
        Me.soundOFFPictureBox.Name = "soundOFFPictureBox"
        Me.soundOFFPictureBox.Size = New System.Drawing.Size(22, 25)
        Me.soundOFFPictureBox.Visible = False
        '
        'Form48
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(240, 320)
        Me.Controls.Add(Me.box19)
        Me.Controls.Add(Me.box21)
        Me.Controls.Add(Me.box20)
        Me.Controls.Add(Me.arrow)
        Me.Controls.Add(Me.box18)
        Me.Controls.Add(Me.box6)
        Me.Controls.Add(Me.box4)
        Me.Controls.Add(Me.box5)
        Me.Controls.Add(Me.box14)
        Me.Controls.Add(Me.box3)
        Me.Controls.Add(Me.crayon2)
        Me.Controls.Add(Me.box11)
        Me.Controls.Add(Me.box13)
        Me.Controls.Add(Me.box1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.box15)
        Me.Controls.Add(Me.box2)
        Me.Controls.Add(Me.level_Panel)
        Me.Controls.Add(Me.try_again)
        Me.Controls.Add(Me.box16)
        Me.Controls.Add(Me.box12)
        Me.Controls.Add(Me.crayon1)
        Me.Controls.Add(Me.box7)
        Me.Controls.Add(Me.crayon4)
        Me.Controls.Add(Me.box17)
        Me.Controls.Add(Me.box10)
        Me.Controls.Add(Me.box8)
        Me.Controls.Add(Me.crayon3)
        Me.Controls.Add(Me.crayon5)
        Me.Controls.Add(Me.box9)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.soundOn_PictureBox)
        Me.Controls.Add(Me.soundOFFPictureBox)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "Form48"
        Me.Text = "ElroVo"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.level_Panel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents millisec_Label As System.Windows.Forms.Label
    Friend WithEvents box3 As System.Windows.Forms.PictureBox
    Friend WithEvents crayon2 As System.Windows.Forms.PictureBox
    Friend WithEvents box11 As System.Windows.Forms.PictureBox
    Friend WithEvents box13 As System.Windows.Forms.PictureBox
    Friend WithEvents box1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents minutes_Label As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents sec_Label As System.Windows.Forms.Label
    Friend WithEvents timeLabel As System.Windows.Forms.Label
    Friend WithEvents box15 As System.Windows.Forms.PictureBox
    Friend WithEvents box2 As System.Windows.Forms.PictureBox
    Friend WithEvents level_Panel As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents minutes_Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents sec_Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents millisec_Label2 As System.Windows.Forms.Label
    Friend WithEvents try_again As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents box4 As System.Windows.Forms.PictureBox
    Friend WithEvents fireworks_Timer4 As System.Windows.Forms.Timer
    Friend WithEvents fireworks_Timer As System.Windows.Forms.Timer
    Friend WithEvents box5 As System.Windows.Forms.PictureBox
    Friend WithEvents enemy3_Timer As System.Windows.Forms.Timer
    Friend WithEvents box6 As System.Windows.Forms.PictureBox
    Friend WithEvents arrow As System.Windows.Forms.PictureBox
    Friend WithEvents box16 As System.Windows.Forms.PictureBox
    Friend WithEvents box12 As System.Windows.Forms.PictureBox
    Friend WithEvents crayon1 As System.Windows.Forms.PictureBox
    Friend WithEvents box7 As System.Windows.Forms.PictureBox
    Friend WithEvents crayon4 As System.Windows.Forms.PictureBox
    Friend WithEvents box14 As System.Windows.Forms.PictureBox
    Friend WithEvents box20 As System.Windows.Forms.PictureBox
    Friend WithEvents box17 As System.Windows.Forms.PictureBox
    Friend WithEvents fireworks_Timer2 As System.Windows.Forms.Timer
    Friend WithEvents box21 As System.Windows.Forms.PictureBox
    Friend WithEvents enemy1_Timer As System.Windows.Forms.Timer
    Public WithEvents LevelTimer As System.Windows.Forms.Timer
    Friend WithEvents box10 As System.Windows.Forms.PictureBox
    Friend WithEvents box8 As System.Windows.Forms.PictureBox
    Friend WithEvents crayon3 As System.Windows.Forms.PictureBox
    Friend WithEvents box19 As System.Windows.Forms.PictureBox
    Friend WithEvents crayon5 As System.Windows.Forms.PictureBox
    Friend WithEvents color_Timer As System.Windows.Forms.Timer
    Friend WithEvents box9 As System.Windows.Forms.PictureBox
    Friend WithEvents enemy4_Timer As System.Windows.Forms.Timer
    Friend WithEvents fireworks_Timer5 As System.Windows.Forms.Timer
    Friend WithEvents box18 As System.Windows.Forms.PictureBox
    Friend WithEvents close_curtain_Timer As System.Windows.Forms.Timer
    Friend WithEvents Display_Timer As System.Windows.Forms.Timer
    Friend WithEvents crash_Timer As System.Windows.Forms.Timer
    Friend WithEvents fireworks_Timer3 As System.Windows.Forms.Timer
    Friend WithEvents enemy2_Timer As System.Windows.Forms.Timer
    Friend WithEvents soundOn_PictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents soundOFFPictureBox As System.Windows.Forms.PictureBox
End Class
