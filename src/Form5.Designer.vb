<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form5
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form5))
        Me.close_curtain_Timer = New System.Windows.Forms.Timer
        Me.box5 = New System.Windows.Forms.PictureBox
        Me.box4 = New System.Windows.Forms.PictureBox
        Me.crash_Timer = New System.Windows.Forms.Timer
        Me.color_Timer = New System.Windows.Forms.Timer
        Me.fireworks_Timer2 = New System.Windows.Forms.Timer
        Me.fireworks_Timer = New System.Windows.Forms.Timer
        Me.fireworks_Timer3 = New System.Windows.Forms.Timer
        Me.Label1 = New System.Windows.Forms.Label
        Me.fireworks_Timer4 = New System.Windows.Forms.Timer
        Me.Display_Timer = New System.Windows.Forms.Timer
        Me.fireworks_Timer5 = New System.Windows.Forms.Timer
        Me.arrow = New System.Windows.Forms.PictureBox
        Me.Timer1 = New System.Windows.Forms.Timer
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.minutes_Label = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.sec_Label = New System.Windows.Forms.Label
        Me.timeLabel = New System.Windows.Forms.Label
        Me.millisec_Label = New System.Windows.Forms.Label
        Me.box1 = New System.Windows.Forms.PictureBox
        Me.enemy1_Timer = New System.Windows.Forms.Timer
        Me.box3 = New System.Windows.Forms.PictureBox
        Me.box2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.crayon5 = New System.Windows.Forms.PictureBox
        Me.crayon4 = New System.Windows.Forms.PictureBox
        Me.crayon1 = New System.Windows.Forms.PictureBox
        Me.crayon3 = New System.Windows.Forms.PictureBox
        Me.Timer2 = New System.Windows.Forms.Timer
        Me.crayon2 = New System.Windows.Forms.PictureBox
        Me.try_again = New System.Windows.Forms.PictureBox
        Me.level_Panel = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.minutes_Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.sec_Label2 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.millisec_Label2 = New System.Windows.Forms.Label
        Me.LevelTimer = New System.Windows.Forms.Timer
        Me.soundOn_PictureBox = New System.Windows.Forms.PictureBox
        Me.soundOFFPictureBox = New System.Windows.Forms.PictureBox
        Me.Panel1.SuspendLayout()
        Me.level_Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'close_curtain_Timer
        '
        Me.close_curtain_Timer.Interval = 8
        '
        'box5
        '
        Me.box5.Image = CType(resources.GetObject("box5.Image"), System.Drawing.Image)
        Me.box5.Location = New System.Drawing.Point(28, 141)
        Me.box5.Name = "box5"
        Me.box5.Size = New System.Drawing.Size(24, 24)
        Me.box5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'box4
        '
        Me.box4.Image = CType(resources.GetObject("box4.Image"), System.Drawing.Image)
        Me.box4.Location = New System.Drawing.Point(28, 230)
        Me.box4.Name = "box4"
        Me.box4.Size = New System.Drawing.Size(24, 24)
        Me.box4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'crash_Timer
        '
        Me.crash_Timer.Interval = 24
        '
        'color_Timer
        '
        Me.color_Timer.Interval = 200
        '
        'fireworks_Timer2
        '
        Me.fireworks_Timer2.Interval = 15
        '
        'fireworks_Timer
        '
        Me.fireworks_Timer.Interval = 15
        '
        'fireworks_Timer3
        '
        Me.fireworks_Timer3.Interval = 15
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.DarkGray
        Me.Label1.Location = New System.Drawing.Point(97, 263)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(57, 20)
        Me.Label1.Text = "Level 5"
        '
        'fireworks_Timer4
        '
        Me.fireworks_Timer4.Interval = 15
        '
        'Display_Timer
        '
        Me.Display_Timer.Enabled = True
        '
        'fireworks_Timer5
        '
        Me.fireworks_Timer5.Interval = 15
        '
        'arrow
        '
        Me.arrow.Image = CType(resources.GetObject("arrow.Image"), System.Drawing.Image)
        Me.arrow.Location = New System.Drawing.Point(9, 191)
        Me.arrow.Name = "arrow"
        Me.arrow.Size = New System.Drawing.Size(22, 15)
        Me.arrow.Visible = False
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
        'millisec_Label
        '
        Me.millisec_Label.Font = New System.Drawing.Font("Courier New", 18.0!, System.Drawing.FontStyle.Regular)
        Me.millisec_Label.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.millisec_Label.Location = New System.Drawing.Point(120, 8)
        Me.millisec_Label.Name = "millisec_Label"
        Me.millisec_Label.Size = New System.Drawing.Size(20, 24)
        Me.millisec_Label.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'box1
        '
        Me.box1.Image = CType(resources.GetObject("box1.Image"), System.Drawing.Image)
        Me.box1.Location = New System.Drawing.Point(208, 46)
        Me.box1.Name = "box1"
        Me.box1.Size = New System.Drawing.Size(24, 24)
        Me.box1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'enemy1_Timer
        '
        Me.enemy1_Timer.Interval = 24
        '
        'box3
        '
        Me.box3.Image = CType(resources.GetObject("box3.Image"), System.Drawing.Image)
        Me.box3.Location = New System.Drawing.Point(207, 234)
        Me.box3.Name = "box3"
        Me.box3.Size = New System.Drawing.Size(24, 24)
        Me.box3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'box2
        '
        Me.box2.Image = CType(resources.GetObject("box2.Image"), System.Drawing.Image)
        Me.box2.Location = New System.Drawing.Point(205, 139)
        Me.box2.Name = "box2"
        Me.box2.Size = New System.Drawing.Size(24, 24)
        Me.box2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(65, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(124, 35)
        '
        'crayon5
        '
        Me.crayon5.Image = CType(resources.GetObject("crayon5.Image"), System.Drawing.Image)
        Me.crayon5.Location = New System.Drawing.Point(216, 284)
        Me.crayon5.Name = "crayon5"
        Me.crayon5.Size = New System.Drawing.Size(13, 38)
        Me.crayon5.Visible = False
        '
        'crayon4
        '
        Me.crayon4.Image = CType(resources.GetObject("crayon4.Image"), System.Drawing.Image)
        Me.crayon4.Location = New System.Drawing.Point(203, 284)
        Me.crayon4.Name = "crayon4"
        Me.crayon4.Size = New System.Drawing.Size(13, 38)
        Me.crayon4.Visible = False
        '
        'crayon1
        '
        Me.crayon1.Image = CType(resources.GetObject("crayon1.Image"), System.Drawing.Image)
        Me.crayon1.Location = New System.Drawing.Point(0, 284)
        Me.crayon1.Name = "crayon1"
        Me.crayon1.Size = New System.Drawing.Size(13, 38)
        Me.crayon1.Visible = False
        '
        'crayon3
        '
        Me.crayon3.Image = CType(resources.GetObject("crayon3.Image"), System.Drawing.Image)
        Me.crayon3.Location = New System.Drawing.Point(25, 284)
        Me.crayon3.Name = "crayon3"
        Me.crayon3.Size = New System.Drawing.Size(13, 38)
        Me.crayon3.Visible = False
        '
        'Timer2
        '
        Me.Timer2.Interval = 24
        '
        'crayon2
        '
        Me.crayon2.Image = CType(resources.GetObject("crayon2.Image"), System.Drawing.Image)
        Me.crayon2.Location = New System.Drawing.Point(12, 284)
        Me.crayon2.Name = "crayon2"
        Me.crayon2.Size = New System.Drawing.Size(13, 38)
        Me.crayon2.Visible = False
        '
        'try_again
        '
        Me.try_again.Image = CType(resources.GetObject("try_again.Image"), System.Drawing.Image)
        Me.try_again.Location = New System.Drawing.Point(40, 142)
        Me.try_again.Name = "try_again"
        Me.try_again.Size = New System.Drawing.Size(160, 41)
        Me.try_again.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.try_again.Visible = False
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
        Me.minutes_Label2.Location = New System.Drawing.Point(49, 20)
        Me.minutes_Label2.Name = "minutes_Label2"
        Me.minutes_Label2.Size = New System.Drawing.Size(25, 24)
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
        'Form5
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(240, 320)
        Me.Controls.Add(Me.level_Panel)
        Me.Controls.Add(Me.box5)
        Me.Controls.Add(Me.box4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.arrow)
        Me.Controls.Add(Me.box1)
        Me.Controls.Add(Me.box3)
        Me.Controls.Add(Me.box2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.crayon5)
        Me.Controls.Add(Me.crayon4)
        Me.Controls.Add(Me.crayon1)
        Me.Controls.Add(Me.crayon3)
        Me.Controls.Add(Me.crayon2)
        Me.Controls.Add(Me.try_again)
        Me.Controls.Add(Me.soundOn_PictureBox)
        Me.Controls.Add(Me.soundOFFPictureBox)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "Form5"
        Me.Text = "ElroVo"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.level_Panel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents close_curtain_Timer As System.Windows.Forms.Timer
    Friend WithEvents box5 As System.Windows.Forms.PictureBox
    Friend WithEvents box4 As System.Windows.Forms.PictureBox
    Friend WithEvents crash_Timer As System.Windows.Forms.Timer
    Friend WithEvents color_Timer As System.Windows.Forms.Timer
    Friend WithEvents fireworks_Timer2 As System.Windows.Forms.Timer
    Friend WithEvents fireworks_Timer As System.Windows.Forms.Timer
    Friend WithEvents fireworks_Timer3 As System.Windows.Forms.Timer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents fireworks_Timer4 As System.Windows.Forms.Timer
    Private WithEvents Display_Timer As System.Windows.Forms.Timer
    Friend WithEvents fireworks_Timer5 As System.Windows.Forms.Timer
    Friend WithEvents arrow As System.Windows.Forms.PictureBox
    Public WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents minutes_Label As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents sec_Label As System.Windows.Forms.Label
    Friend WithEvents timeLabel As System.Windows.Forms.Label
    Friend WithEvents millisec_Label As System.Windows.Forms.Label
    Friend WithEvents box1 As System.Windows.Forms.PictureBox
    Friend WithEvents enemy1_Timer As System.Windows.Forms.Timer
    Friend WithEvents box3 As System.Windows.Forms.PictureBox
    Friend WithEvents box2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents crayon5 As System.Windows.Forms.PictureBox
    Friend WithEvents crayon4 As System.Windows.Forms.PictureBox
    Friend WithEvents crayon1 As System.Windows.Forms.PictureBox
    Friend WithEvents crayon3 As System.Windows.Forms.PictureBox
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents crayon2 As System.Windows.Forms.PictureBox
    Friend WithEvents try_again As System.Windows.Forms.PictureBox
    Friend WithEvents level_Panel As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents minutes_Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents sec_Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents millisec_Label2 As System.Windows.Forms.Label
    Public WithEvents LevelTimer As System.Windows.Forms.Timer
    Friend WithEvents soundOn_PictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents soundOFFPictureBox As System.Windows.Forms.PictureBox

End Class
