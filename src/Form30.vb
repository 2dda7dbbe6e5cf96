' Runs one level of a connect-the-dots game on a 240 by 320 play area. The player drags the
' pointer over seventeen box controls in order, and the last two boxes bounce around the screen.
' Mouse movement records the pointer and paints a colored trail, and a timer tests that pointer
' against every box, so a capture happens on a timer tick rather than in the mouse event.
' Capturing out of order, or releasing the button before the level is done, goes through
' WrongOrder, which may cost a life and resets all progress and box sizes. Shared settings (lives,
' sound, arrow hint, movement steps) live in CTD_Options, and formTracker leads to Form31 after
' the closing curtain or back to a new home form.
Imports System.Reflection

Public Class Form30
    Inherits System.Windows.Forms.Form

    Public Sub New()
        ' InitializeComponent runs after the base constructor and after the field initializers
        ' below, so the designer-created boxes, labels and timers exist before any handler touches
        ' them.
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Stretches the whole background bitmap into the client area, whatever the file's own size.
    ''' Anything drawn through the CreateGraphics objects, such as the trail, fireworks or curtain
    ''' lines, is not kept by the form and is lost from any area repainted here.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        e.Graphics.DrawImage(backgroundImage, ClientRectangle, New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), GraphicsUnit.Pixel)
    End Sub

    ''' <summary>
    ''' Order matters here. updateLives first syncs the crayon icons to the current lives count. The
    ''' Graphics objects are created before placeArrow and before any timer starts, because mouse
    ''' moves and every timer tick draw through them.
    ''' </summary>
    Private Sub Form17_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        updateLives()

        ' With sound on, the music loop starts and both sound toggle images are shown. With sound
        ' off, neither toggle is made visible.
        If (CTD_Options.soundState = 1) Then
            Dim audio As New Sound(strAppDir + "\looper_er_distorter_riff_a_140bpm.wav")
            audio.Play()
            soundOFFPictureBox.Visible = True
            soundOn_PictureBox.Visible = True

        End If
        home.hideOpenForms()
        ' Each CreateGraphics call returns a separate Graphics bound to the form's surface, and a
        ' separate one is kept per effect. The six trail objects, gfxobj7, the five firework
        ' objects and close_gfx all draw straight onto the screen.
        gfxobj1 = CreateGraphics()
        gfxobj2 = CreateGraphics()
        gfxobj3 = CreateGraphics()
        gfxobj4 = CreateGraphics()
        gfxobj5 = CreateGraphics()
        gfxobj6 = CreateGraphics()
        gfxobj7 = CreateGraphics()
        fireowrks_gfx1 = CreateGraphics()
        fireowrks_gfx2 = CreateGraphics()
        fireowrks_gfx3 = CreateGraphics()
        fireowrks_gfx4 = CreateGraphics()
        fireowrks_gfx5 = CreateGraphics()
        close_gfx = CreateGraphics()
        ' Parks the arrow hint beside box1 when hints are enabled.
        placeArrow()

        ' Starts the game loop: color cycling, hit testing, the shared run clock, both moving
        ' boxes and the level clock. The curtain timer and the five firework timers stay off here.
        color_Timer.Enabled = True
        crash_Timer.Enabled = True
        Display_Timer.Enabled = True
        enemy1_Timer.Enabled = True
        enemy2_Timer.Enabled = True
        LevelTimer.Enabled = True
    End Sub

    ''' <summary>
    ''' Stores the pointer position for crash_Timer to test. While mouseon is 1, it also stamps six
    ''' 3 by 3 shapes, offset by up to three pixels around the pointer, to give a thick trail in the
    ''' current pen color. mouseon drops to 0 once the curtain starts, which ends the trail.
    ''' </summary>
    Private Sub Form17_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

        xloc = e.X
        yloc = e.Y
        If (mouseon = 1) Then
            ' Before the first color_Timer tick, thiscolor has not been assigned. pickcolor then
            ' runs with counter still 0 and yields an OrangeRed pen.
            If (thiscolor Is Nothing) Then
                pickcolor()
            End If
            gfxobj1.DrawRectangle(thiscolor, xloc + 1, yloc, 3, 3)
            gfxobj2.DrawEllipse(thiscolor, xloc + 2, yloc + 2, 3, 3)
            gfxobj3.DrawRectangle(thiscolor, xloc + 3, yloc, 3, 3)
            gfxobj4.DrawRectangle(thiscolor, xloc, yloc + 1, 3, 3)
            gfxobj5.DrawEllipse(thiscolor, xloc, yloc + 2, 3, 3)
            gfxobj6.DrawRectangle(thiscolor, xloc - 1, yloc + 1, 3, 3)
        End If

    End Sub

    ''' <summary>
    ''' Releasing the mouse button before levelDone is set counts as breaking the line, so the level
    ''' is reset through WrongOrder. After endLevel a release is ignored.
    ''' </summary>
    Private Sub Form17_MouseMove2(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        If (levelDone <> 1) Then
            WrongOrder()
        End If
    End Sub

    ''' <summary>
    ''' Guard so that lives drop at most once per attempt. WrongOrder clears it after taking a life,
    ''' and only capturing box1 sets it back to 1. Example: with 3 lives, a wrong box followed by a
    ''' mouse release calls WrongOrder twice but leaves 2 lives.
    ''' </summary>
    Private loosingLife As Integer = 1

    ''' <summary>
    ''' Resets the level after an out-of-order capture or a mouse release. It takes a life if
    ''' loosingLife allows, returns the arrow to box1, stops and rewinds the five fireworks, and
    ''' covers the trail by redrawing the background. It also clears every capture flag and shrinks
    ''' every box back to 24 by 24. Box positions are not changed, so boxes 16 and 17 stay wherever
    ''' they had moved.
    ''' </summary>
    Public Sub WrongOrder()

        If (loosingLife = 1) Then
            ' updateLives must follow the decrement. When lives reach 0 it stops the game timers
            ' and sets gameover, which then keeps the restart below from running.
            CTD_Options.lives = CTD_Options.lives - 1
            updateLives()
            loosingLife = 0
        End If
        placeArrow()

        ' Each firework returns to its start: timer off, size 5 by 5, and counter 0 further down.
        ' A later start then replays the full 49-step growth.
        fireworks_Timer.Enabled = False
        fireworks_Timer2.Enabled = False
        fireworks_Timer3.Enabled = False
        fireworks_Timer4.Enabled = False
        fireworks_Timer5.Enabled = False

        fireworks_xfactor = 5
        fireworks_yfactor = 5
        fireworks_xfactor2 = 5
        fireworks_yfactor2 = 5
        fireworks_xfactor3 = 5
        fireworks_yfactor3 = 5
        fireworks_xfactor4 = 5
        fireworks_yfactor4 = 5
        fireworks_xfactor5 = 5
        fireworks_yfactor5 = 5

        ' A fresh Bitmap is read from disk on each reset. It is drawn straight onto the form
        ' through gfxobj7, stretched the same way as in OnPaint, covering trail pixels. The field
        ' keeps the new image for later paints.
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))
        gfxobj1.Clear(Color.Transparent)
        gfxobj7.DrawImage(backgroundImage, ClientRectangle, New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), GraphicsUnit.Pixel)
        ' All seventeen flags and the count go back to 0, so crash_Timer again accepts only box1
        ' as a capture.
        capturedDots = 0
        dot1status = 0
        dot2status = 0
        dot3status = 0
        dot4status = 0
        dot5status = 0
        dot6status = 0
        dot7status = 0
        dot8status = 0
        dot9status = 0
        dot10status = 0
        dot11status = 0
        dot12status = 0
        dot13status = 0
        dot14status = 0
        dot15status = 0
        dot16status = 0
        dot17status = 0
        fwcounter = 0
        fwcounter2 = 0
        fwcounter3 = 0
        fwcounter4 = 0
        fwcounter5 = 0
        ' After game over, hit testing and box16's movement stay stopped. Otherwise both are
        ' switched on again.
        If (gameover = 0) Then
            crash_Timer.Enabled = True
            enemy1_Timer.Enabled = True
        End If

        ' Undoes the 1.2 growth applied on capture. Width and height feed the hit test, so a reset
        ' box is also a smaller target again.
        box1.Width = 24
        box1.Height = 24
        box2.Width = 24
        box2.Height = 24
        box3.Width = 24
        box3.Height = 24
        box4.Width = 24
        box4.Height = 24
        box5.Width = 24
        box5.Height = 24
        box6.Width = 24
        box6.Height = 24
        box7.Width = 24
        box7.Height = 24
        box8.Width = 24
        box8.Height = 24
        box9.Width = 24
        box9.Height = 24
        box10.Width = 24
        box10.Height = 24
        box11.Width = 24
        box11.Height = 24
        box12.Width = 24
        box12.Height = 24
        box13.Width = 24
        box13.Height = 24
        box14.Width = 24
        box14.Height = 24
        box15.Width = 24
        box15.Height = 24
        box16.Width = 24
        box16.Height = 24
        box17.Width = 24
        box17.Height = 24

    End Sub


    Public Sub ScrollScreen()

    End Sub

    ''' <summary>
    ''' Each boxN_Xpos and boxN_Ypos pair reads or sets the control's Left and Top in client pixels.
    ''' The hit test, arrow placement, placeDots and the bounce timers all go through these
    ''' properties, so a set moves the box on screen at once.
    ''' </summary>
    Public Property box1_Xpos() As Integer
        Get
            Return box1.Left
        End Get
        Set(ByVal value As Integer)
            box1.Left = value
        End Set
    End Property

    Public Property box1_Ypos() As Integer
        Get
            Return box1.Top
        End Get
        Set(ByVal value As Integer)
            box1.Top = value
        End Set
    End Property

    Public Property box2_Xpos() As Integer
        Get
            Return box2.Left
        End Get
        Set(ByVal value As Integer)
            box2.Left = value
        End Set
    End Property

    Public Property box2_Ypos() As Integer
        Get
            Return box2.Top
        End Get
        Set(ByVal value As Integer)
            box2.Top = value
        End Set
    End Property

    Public Property box3_Xpos() As Integer
        Get
            Return box3.Left
        End Get
        Set(ByVal value As Integer)
            box3.Left = value
        End Set
    End Property

    Public Property box3_Ypos() As Integer
        Get
            Return box3.Top
        End Get
        Set(ByVal value As Integer)
            box3.Top = value
        End Set
    End Property

    Public Property box4_Xpos() As Integer
        Get
            Return box4.Left
        End Get
        Set(ByVal value As Integer)
            box4.Left = value
        End Set
    End Property

    Public Property box4_Ypos() As Integer
        Get
            Return box4.Top
        End Get
        Set(ByVal value As Integer)
            box4.Top = value
        End Set
    End Property

    Public Property box5_Xpos() As Integer
        Get
            Return box5.Left
        End Get
        Set(ByVal value As Integer)
            box5.Left = value
        End Set
    End Property

    Public Property box5_Ypos() As Integer
        Get
            Return box5.Top
        End Get
        Set(ByVal value As Integer)
            box5.Top = value
        End Set
    End Property

    Public Property box6_Xpos() As Integer
        Get
            Return box6.Left
        End Get
        Set(ByVal value As Integer)
            box6.Left = value
        End Set
    End Property

    Public Property box6_Ypos() As Integer
        Get
            Return box6.Top
        End Get
        Set(ByVal value As Integer)
            box6.Top = value
        End Set
    End Property

    Public Property box7_Xpos() As Integer
        Get
            Return box7.Left
        End Get
        Set(ByVal value As Integer)
            box7.Left = value
        End Set
    End Property

    Public Property box7_Ypos() As Integer
        Get
            Return box7.Top
        End Get
        Set(ByVal value As Integer)
            box7.Top = value
        End Set
    End Property

    Public Property box8_Xpos() As Integer
        Get
            Return box8.Left
        End Get
        Set(ByVal value As Integer)
            box8.Left = value
        End Set
    End Property

    Public Property box8_Ypos() As Integer
        Get
            Return box8.Top
        End Get
        Set(ByVal value As Integer)
            box8.Top = value
        End Set
    End Property

    Public Property box9_Xpos() As Integer
        Get
            Return box9.Left
        End Get
        Set(ByVal value As Integer)
            box9.Left = value
        End Set
    End Property

    Public Property box9_Ypos() As Integer
        Get
            Return box9.Top
        End Get
        Set(ByVal value As Integer)
            box9.Top = value
        End Set
    End Property

    Public Property box10_Xpos() As Integer
        Get
            Return box10.Left
        End Get
        Set(ByVal value As Integer)
            box10.Left = value
        End Set
    End Property

    Public Property box10_Ypos() As Integer
        Get
            Return box10.Top
        End Get
        Set(ByVal value As Integer)
            box10.Top = value
        End Set
    End Property

    Public Property box11_Xpos() As Integer
        Get
            Return box11.Left
        End Get
        Set(ByVal value As Integer)
            box11.Left = value
        End Set
    End Property

    Public Property box11_Ypos() As Integer
        Get
            Return box11.Top
        End Get
        Set(ByVal value As Integer)
            box11.Top = value
        End Set
    End Property

    Public Property box12_Xpos() As Integer
        Get
            Return box12.Left
        End Get
        Set(ByVal value As Integer)
            box12.Left = value
        End Set
    End Property

    Public Property box12_Ypos() As Integer
        Get
            Return box12.Top
        End Get
        Set(ByVal value As Integer)
            box12.Top = value
        End Set
    End Property

    Public Property box13_Xpos() As Integer
        Get
            Return box13.Left
        End Get
        Set(ByVal value As Integer)
            box13.Left = value
        End Set
    End Property

    Public Property box13_Ypos() As Integer
        Get
            Return box13.Top
        End Get
        Set(ByVal value As Integer)
            box13.Top = value
        End Set
    End Property

    Public Property box14_Xpos() As Integer
        Get
            Return box14.Left
        End Get
        Set(ByVal value As Integer)
            box14.Left = value
        End Set
    End Property

    Public Property box14_Ypos() As Integer
        Get
            Return box14.Top
        End Get
        Set(ByVal value As Integer)
            box14.Top = value
        End Set
    End Property

    Public Property box15_Xpos() As Integer
        Get
            Return box15.Left
        End Get
        Set(ByVal value As Integer)
            box15.Left = value
        End Set
    End Property

    Public Property box15_Ypos() As Integer
        Get
            Return box15.Top
        End Get
        Set(ByVal value As Integer)
            box15.Top = value
        End Set
    End Property

    Public Property box16_Xpos() As Integer
        Get
            Return box16.Left
        End Get
        Set(ByVal value As Integer)
            box16.Left = value
        End Set
    End Property

    Public Property box16_Ypos() As Integer
        Get
            Return box16.Top
        End Get
        Set(ByVal value As Integer)
            box16.Top = value
        End Set
    End Property

    Public Property box17_Xpos() As Integer
        Get
            Return box17.Left
        End Get
        Set(ByVal value As Integer)
            box17.Left = value
        End Set
    End Property

    Public Property box17_Ypos() As Integer
        Get
            Return box17.Top
        End Get
        Set(ByVal value As Integer)
            box17.Top = value
        End Set
    End Property

    ''' <summary>
    ''' Arrow position pair used to park the hint just left of the next target. Left is set to the
    ''' target's Left minus the arrow's own width, and Top to the target's Top.
    ''' </summary>
    Public Property arrow_Xpos() As Integer
        Get
            Return arrow.Left
        End Get
        Set(ByVal value As Integer)
            arrow.Left = value
        End Set
    End Property

    Public Property arrow_Ypos() As Integer
        Get
            Return arrow.Top
        End Get
        Set(ByVal value As Integer)
            arrow.Top = value
        End Set
    End Property


    'Global variables

    Private gfxobj1, gfxobj2, gfxobj3, gfxobj4, gfxobj5, gfxobj6 As Graphics
    ''' <summary>
    ''' Color index rolled by color_Timer and read by both pickcolor methods.
    ''' </summary>
    Private counter As Integer = 0
    ''' <summary>
    ''' Directory of the running assembly's first module. The background image and sound files are
    ''' resolved against it, so they must sit beside the executable.
    ''' </summary>
    Private strAppDir As String = System.IO.Path.GetDirectoryName(Assembly.GetExecutingAssembly().GetModules()(0).FullyQualifiedName)
    ''' <summary>
    ''' Loaded while the form is being constructed, before InitializeComponent, so a missing or
    ''' unreadable bg2.gif stops the form from being created at all.
    ''' </summary>
    Private backgroundImage As Image = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))
    Private pencolor1 As New Pen(Color.Azure)
    Private pencolor2 As New Pen(Color.Aquamarine)
    Private pencolor3 As New Pen(Color.BlueViolet)
    Private pencolor4 As New Pen(Color.Plum)
    Private pencolor5 As New Pen(Color.DarkCyan)
    Private pencolor6 As New Pen(Color.OrangeRed)
    ''' <summary>
    ''' Current trail and curtain pen, replaced on every color_Timer tick.
    ''' </summary>
    Private thiscolor As Pen
    ''' <summary>
    ''' Firework pen, chosen from the same counter value as thiscolor, so both pens change on the
    ''' same tick.
    ''' </summary>
    Private thiscolor2 As Pen
    ''' <summary>
    ''' Level clock parts advanced by LevelTimer: tenths-style units, seconds and minutes.
    ''' </summary>
    Private seconds1 As Integer = 0
    Private milliseconds1 As Integer = 0
    Private minutes1 As Integer = 0
    ''' <summary>
    ''' Set to 1 by updateLives when lives reach 0. It stops endLevel from starting the curtain and
    ''' WrongOrder from restarting the timers.
    ''' </summary>
    Private gameover As Integer = 0
    ''' <summary>
    ''' Used only by WrongOrder to redraw the background over the trail.
    ''' </summary>
    Private gfxobj7 As Graphics
    Private fireowrks_gfx1 As Graphics
    Private fireowrks_gfx2 As Graphics
    Private fireowrks_gfx3 As Graphics
    Private fireowrks_gfx4 As Graphics
    Private fireowrks_gfx5 As Graphics
    Private close_gfx As Graphics
    ''' <summary>
    ''' Width and height of the rectangle each firework draws. Each starts at 5 and grows on every
    ''' firework tick.
    ''' </summary>
    Private fireworks_xfactor As Integer = 5
    Private fireworks_yfactor As Integer = 5
    Private fireworks_xfactor2 As Integer = 5
    Private fireworks_yfactor2 As Integer = 5
    Private fireworks_xfactor3 As Integer = 5
    Private fireworks_yfactor3 As Integer = 5
    Private fireworks_xfactor4 As Integer = 5
    Private fireworks_yfactor4 As Integer = 5
    Private fireworks_xfactor5 As Integer = 5
    Private fireworks_yfactor5 As Integer = 5
    ''' <summary>
    ''' Tick counts, one per firework. Drawing happens only while a count is below 50.
    ''' </summary>
    Private fwcounter As Integer = 0
    Private fwcounter2 As Integer = 0
    Private fwcounter3 As Integer = 0
    Private fwcounter4 As Integer = 0
    Private fwcounter5 As Integer = 0
    ''' <summary>
    ''' Last pointer position seen by MouseMove, in client coordinates, and 0 until the first move.
    ''' crash_Timer tests these values, so a box can be captured on a later tick even if the pointer
    ''' has stopped moving.
    ''' </summary>
    Private xloc As Integer
    Private yloc As Integer

    'Selecting color
    Private Sub color_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles color_Timer.Tick

        ' Int(Rnd() * 5) yields 0 to 4, because Rnd is below 1. For example, 0.99 × 5 = 4.95
        ' truncates to 4. Both pens are rebuilt from this one value.
        counter = Int(Rnd() * 5)
        pickcolor()
        pickcolor2()

    End Sub

    ''' <summary>
    ''' Maps counter to a new trail pen. A value that matches no branch leaves the previous pen in
    ''' place.
    ''' </summary>
    Public Sub pickcolor()
        If (counter = 0) Then
            thiscolor = New Pen(Color.OrangeRed)
        End If
        If (counter = 1) Then
            thiscolor = New Pen(Color.Tomato)
        End If
        If (counter = 2) Then
            thiscolor = New Pen(Color.Plum)
        End If
        If (counter = 3) Then
            thiscolor = New Pen(Color.LightSkyBlue)
        End If
        If (counter = 4) Then
            thiscolor = New Pen(Color.Aqua)
        End If
        If (counter = 5) Then
            thiscolor = New Pen(Color.Yellow)
        End If


    End Sub

    ''' <summary>
    ''' Same mapping for the firework pen. Values 2 and 4 both give AntiqueWhite.
    ''' </summary>
    Public Sub pickcolor2()
        If (counter = 0) Then
            thiscolor2 = New Pen(Color.CornflowerBlue)
        End If
        If (counter = 1) Then
            thiscolor2 = New Pen(Color.SeaGreen)
        End If
        If (counter = 2) Then
            thiscolor2 = New Pen(Color.AntiqueWhite)
        End If
        If (counter = 3) Then
            thiscolor2 = New Pen(Color.PapayaWhip)
        End If
        If (counter = 4) Then
            thiscolor2 = New Pen(Color.AntiqueWhite)
        End If
        If (counter = 5) Then
            thiscolor2 = New Pen(Color.Orchid)
        End If


    End Sub

    Private totaldots As Integer = 15

    ''' <summary>
    ''' Number of boxes captured so far, from 0 to 17. Together with the per-box flags it enforces
    ''' the capture order.
    ''' </summary>
    Private capturedDots As Integer = 0
    ''' <summary>
    ''' Per-box capture flags, set to 1 on capture. Each capture test also requires every lower flag
    ''' to be 1, in addition to the count.
    ''' </summary>
    Private dot1status As Integer = 0
    Private dot2status As Integer = 0
    Private dot3status As Integer = 0
    Private dot4status As Integer = 0
    Private dot5status As Integer = 0
    Private dot6status As Integer = 0
    Private dot7status As Integer = 0
    Private dot8status As Integer = 0
    Private dot9status As Integer = 0
    Private dot10status As Integer = 0
    Private dot11status As Integer = 0
    Private dot12status As Integer = 0
    Private dot13status As Integer = 0
    Private dot14status As Integer = 0
    Private dot15status As Integer = 0
    Private dot16status As Integer = 0
    Private dot17status As Integer = 0

    Private seconds As Integer = 0
    Private milliseconds As Integer = 0
    ''' <summary>
    ''' Becomes 1 in endLevel. After that, a mouse release no longer resets the level.
    ''' </summary>
    Private levelDone As Integer = 0

    'Has Screen Been Captured?

    Private Sub crash_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles crash_Timer.Tick

        ' Runs on each crash_Timer tick against the last pointer position. A box counts only when
        ' the pointer is strictly inside it: for box1 at Left 27 with width 24, x from 28 to 50
        ' hits, while 27 and 51 do not. All seventeen boxes are tested top to bottom in one tick,
        ' so capturing box n can let box n+1 be captured in the same tick if the pointer is over
        ' both.
        If (xloc > box1_Xpos And xloc < (box1_Xpos + box1.Width) And (yloc < (box1_Ypos + box1.Height)) And (yloc > box1_Ypos)) Then
            ' box1 has no wrong-order branch and is captured only from a fresh state. The 1.2
            ' growth converts back to Integer with rounding, so 24 becomes 29 (from 28.8) and the
            ' captured box looks larger.
            If (capturedDots = 0) Then
                'point captured = point 1
                box1.Width = box1.Width * 1.2
                box1.Height = box1.Height * 1.2
                capturedDots = 1
                dot1status = 1
                ' Moves the hint to box2, the next target.
                arrow_Xpos = box2_Xpos - arrow.Width
                arrow_Ypos = box2_Ypos
                ' Re-arms the life guard, so the next wrong move costs a life again.
                loosingLife = 1
                continueGame()
            End If
        End If


        If (xloc > box2_Xpos And xloc < (box2_Xpos + box2.Width) And (yloc < (box2_Ypos + box2.Height)) And (yloc > box2_Ypos)) Then
            ' Box n is captured only when exactly n-1 boxes are done. If fewer are done, the
            ' player skipped ahead and WrongOrder runs. If more are done, the pointer is back over
            ' an earlier box and nothing happens. Example: with capturedDots at 0, touching box2
            ' resets the level; with capturedDots at 3, touching box2 is ignored.
            If (capturedDots = 1 And dot1status = 1) Then
                'point captured = point 2
                box2.Width = box2.Width * 1.2
                box2.Height = box2.Height * 1.2
                capturedDots = 2
                dot2status = 1
                arrow_Xpos = box3_Xpos - arrow.Width
                arrow_Ypos = box3_Ypos
                continueGame()
            ElseIf (capturedDots < 1) Then
                WrongOrder()
            End If
        End If

        If (xloc > box3_Xpos And xloc < (box3_Xpos + box3.Width) And (yloc < (box3_Ypos + box3.Height)) And (yloc > box3_Ypos)) Then
            ' Same rule for box3: only a count of 2, with flags 1 and 2 set, captures it; a count
            ' below 2 resets.
            If (capturedDots = 2 And dot1status = 1 And dot2status = 1) Then
                'point captured = point 3
                box3.Width = box3.Width * 1.2
                box3.Height = box3.Height * 1.2
                capturedDots = 3
                dot3status = 1
                arrow_Xpos = box4_Xpos - arrow.Width
                arrow_Ypos = box4_Ypos
                continueGame()
            ElseIf (capturedDots < 2) Then
                WrongOrder()
            End If
        End If

        If (xloc > box4_Xpos And xloc < (box4_Xpos + box4.Width) And (yloc < (box4_Ypos + box4.Height)) And (yloc > box4_Ypos)) Then
            If (capturedDots = 3 And dot1status = 1 And dot2status = 1 And dot3status = 1) Then
                'point captured = point 4
                box4.Width = box4.Width * 1.2
                box4.Height = box4.Height * 1.2
                capturedDots = 4
                dot4status = 1
                arrow_Xpos = box5_Xpos - arrow.Width
                arrow_Ypos = box5_Ypos
                continueGame()
            ElseIf (capturedDots < 3) Then
                WrongOrder()
            End If
        End If

        If (xloc > box5_Xpos And xloc < (box5_Xpos + box5.Width) And (yloc < (box5_Ypos + box5.Height)) And (yloc > box5_Ypos)) Then
            If (capturedDots = 4 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1) Then
                'point captured = point 5
                box5.Width = box5.Width * 1.2
                box5.Height = box5.Height * 1.2
                capturedDots = 5
                dot5status = 1
                arrow_Xpos = box6_Xpos - arrow.Width
                arrow_Ypos = box6_Ypos
                continueGame()
            ElseIf (capturedDots < 4) Then
                WrongOrder()
            End If
        End If

        If (xloc > box6_Xpos And xloc < (box6_Xpos + box6.Width) And (yloc < (box6_Ypos + box6.Height)) And (yloc > box6_Ypos)) Then
            If (capturedDots = 5 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1) Then
                'point captured = point 6
                box6.Width = box6.Width * 1.2
                box6.Height = box6.Height * 1.2
                capturedDots = 6
                dot6status = 1
                arrow_Xpos = box7_Xpos - arrow.Width
                arrow_Ypos = box7_Ypos
                continueGame()
            ElseIf (capturedDots < 5) Then
                WrongOrder()
            End If
        End If
        If (xloc > box7_Xpos And xloc < (box7_Xpos + box7.Width) And (yloc < (box7_Ypos + box7.Height)) And (yloc > box7_Ypos)) Then
            If (capturedDots = 6 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1) Then
                'point captured = point 7
                box7.Width = box7.Width * 1.2
                box7.Height = box7.Height * 1.2
                capturedDots = 7
                dot7status = 1
                arrow_Xpos = box8_Xpos - arrow.Width
                arrow_Ypos = box8_Ypos
                continueGame()
            ElseIf (capturedDots < 6) Then
                WrongOrder()
            End If
        End If

        If (xloc > box8_Xpos And xloc < (box8_Xpos + box8.Width) And (yloc < (box8_Ypos + box8.Height)) And (yloc > box8_Ypos)) Then
            If (capturedDots = 7 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1) Then
                'point captured = point 8
                box8.Width = box8.Width * 1.2
                box8.Height = box8.Height * 1.2
                capturedDots = 8
                dot8status = 1
                arrow_Xpos = box9_Xpos - arrow.Width
                arrow_Ypos = box9_Ypos
                continueGame()
            ElseIf (capturedDots < 7) Then
                WrongOrder()
            End If
        End If

        If (xloc > box9_Xpos And xloc < (box9_Xpos + box9.Width) And (yloc < (box9_Ypos + box9.Height)) And (yloc > box9_Ypos)) Then
            ' Capturing box9 moves the hint to box10 without calling continueGame. This makes no
            ' difference while crash_Timer is already running.
            If (capturedDots = 8 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1) Then
                'point captured = point 9
                box9.Width = box9.Width * 1.2
                box9.Height = box9.Height * 1.2
                capturedDots = 9
                dot9status = 1
                arrow_Xpos = box10_Xpos - arrow.Width
                arrow_Ypos = box10_Ypos
            ElseIf (capturedDots < 8) Then
                WrongOrder()
            End If
        End If

        If (xloc > box10_Xpos And xloc < (box10_Xpos + box10.Width) And (yloc < (box10_Ypos + box10.Height)) And (yloc > box10_Ypos)) Then
            If (capturedDots = 9 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1) Then
                'point captured = point 10
                box10.Width = box10.Width * 1.2
                box10.Height = box10.Height * 1.2
                capturedDots = 10
                dot10status = 1
                arrow_Xpos = box11_Xpos - arrow.Width
                arrow_Ypos = box11_Ypos

            ElseIf (capturedDots < 9) Then
                WrongOrder()
            End If
        End If

        If (xloc > box11_Xpos And xloc < (box11_Xpos + box11.Width) And (yloc < (box11_Ypos + box11.Height)) And (yloc > box11_Ypos)) Then
            If (capturedDots = 10 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1) Then
                'point captured = point 11
                box11.Width = box11.Width * 1.2
                box11.Height = box11.Height * 1.2
                capturedDots = 11
                dot11status = 1

                arrow_Xpos = box12_Xpos - arrow.Width
                arrow_Ypos = box12_Ypos
                continueGame()
            ElseIf (capturedDots < 10) Then
                WrongOrder()
            End If
        End If
        If (xloc > box12_Xpos And xloc < (box12_Xpos + box12.Width) And (yloc < (box12_Ypos + box12.Height)) And (yloc > box12_Ypos)) Then
            If (capturedDots = 11 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1) Then
                'point captured = point 12
                box12.Width = box12.Width * 1.2
                box12.Height = box12.Height * 1.2
                capturedDots = 12
                dot12status = 1
                arrow_Xpos = box13_Xpos - arrow.Width
                arrow_Ypos = box13_Ypos
                continueGame()
            ElseIf (capturedDots < 11) Then
                WrongOrder()
            End If
        End If
        If (xloc > box13_Xpos And xloc < (box13_Xpos + box13.Width) And (yloc < (box13_Ypos + box13.Height)) And (yloc > box13_Ypos)) Then
            If (capturedDots = 12 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1) Then
                'point captured = point 13
                box13.Width = box13.Width * 1.2
                box13.Height = box13.Height * 1.2
                capturedDots = 13
                dot13status = 1
                arrow_Xpos = box14_Xpos - arrow.Width
                arrow_Ypos = box14_Ypos
                continueGame()
            ElseIf (capturedDots < 12) Then
                WrongOrder()
            End If
        End If

        If (xloc > box14_Xpos And xloc < (box14_Xpos + box14.Width) And (yloc < (box14_Ypos + box14.Height)) And (yloc > box14_Ypos)) Then
            If (capturedDots = 13 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1) Then
                'point captured = point 14
                box14.Width = box14.Width * 1.2
                box14.Height = box14.Height * 1.2
                capturedDots = 14
                dot14status = 1
                arrow_Xpos = box15_Xpos - arrow.Width
                arrow_Ypos = box15_Ypos

                continueGame()
            ElseIf (capturedDots < 13) Then
                WrongOrder()
            End If
        End If
        If (xloc > box15_Xpos And xloc < (box15_Xpos + box15.Width) And (yloc < (box15_Ypos + box15.Height)) And (yloc > box15_Ypos)) Then
            If (capturedDots = 14 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1) Then
                'point captured = point 15
                box15.Width = box15.Width * 1.2
                box15.Height = box15.Height * 1.2
                capturedDots = 15
                dot15status = 1

                ' After box15, the arrow is hidden and showArrow 1 hands it to enemy1_Timer. That
                ' timer places it beside the moving box16 on each tick when hints are on.
                arrow.Visible = False
                showArrow = 1

            ElseIf (capturedDots < 14) Then
                WrongOrder()
            End If
        End If

        If (xloc > box16_Xpos And xloc < (box16_Xpos + box16.Width) And (yloc < (box16_Ypos + box16.Height)) And (yloc > box16_Ypos)) Then
            If (capturedDots = 15 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1) Then
                'point captured = point 16
                box16.Width = box16.Width * 1.2
                box16.Height = box16.Height * 1.2
                capturedDots = 16
                dot16status = 1
                ' Capturing box16 stops its movement, so it stays where it was caught. showArrow 2
                ' hands the hint to box17's timer.
                enemy1_Timer.Enabled = False
                arrow.Visible = False
                showArrow = 2

            ElseIf (capturedDots < 15) Then
                WrongOrder()
            End If
        End If

        If (xloc > box17_Xpos And xloc < (box17_Xpos + box17.Width) And (yloc < (box17_Ypos + box17.Height)) And (yloc > box17_Ypos)) Then
            If (capturedDots = 16 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 And dot16status = 1) Then
                'point captured = point 17
                box17.Width = box17.Width * 1.2
                box17.Height = box17.Height * 1.2
                capturedDots = 17
                dot17status = 1
                ' box17 is the final target. Its movement stops, and endLevel starts the closing
                ' sequence.
                enemy2_Timer.Enabled = False
                endLevel()
            ElseIf (capturedDots < 16) Then
                WrongOrder()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Draws firework 1 as an outline rectangle anchored at box1's top-left corner, sized by the
    ''' current growth factors. dot2fx to dot5fx do the same for boxes 2 to 5 with their own
    ''' Graphics and factors.
    ''' </summary>
    Public Sub dot1fx()

        fireowrks_gfx1.DrawRectangle(thiscolor2, box1_Xpos, box1_Ypos, fireworks_xfactor, fireworks_yfactor)

    End Sub

    Public Sub dot2fx()

        fireowrks_gfx2.DrawRectangle(thiscolor2, box2_Xpos, box2_Ypos, fireworks_xfactor2, fireworks_yfactor2)

    End Sub

    Public Sub dot3fx()

        fireowrks_gfx3.DrawRectangle(thiscolor2, box3_Xpos, box3_Ypos, fireworks_xfactor3, fireworks_yfactor3)

    End Sub

    Public Sub dot4fx()

        fireowrks_gfx4.DrawRectangle(thiscolor2, box4_Xpos, box4_Ypos, fireworks_xfactor4, fireworks_yfactor4)

    End Sub

    Public Sub dot5fx()

        fireowrks_gfx5.DrawRectangle(thiscolor2, box5_Xpos, box5_Ypos, fireworks_xfactor5, fireworks_yfactor5)

    End Sub


    ''' <summary>
    ''' Marks the level done. Unless the game is over, it also stops the run clock and hit testing
    ''' and starts the curtain timer, which later opens Form31.
    ''' </summary>
    Public Sub endLevel()

        levelDone = 1
        If (gameover = 0) Then
            Display_Timer.Enabled = False
            crash_Timer.Enabled = False
            close_curtain_Timer.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Keeps hit testing enabled after a capture.
    ''' </summary>
    Public Sub continueGame()
        crash_Timer.Enabled = True
    End Sub


    ''' <summary>
    ''' Each tick adds 3 to the width and 1.3 to the height, then redraws. The height is an Integer,
    ''' so the sum rounds back: 5 becomes 6 (from 6.3), then 7 (from 7.3), so it grows by 1 per
    ''' tick. Ticks 1 to 49 draw, reaching a width of 5 + 49 × 3 = 152. Tick 50 draws nothing, and
    ''' tick 51 turns the timer off.
    ''' </summary>
    Private Sub fireworks_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer.Tick

        fwcounter = fwcounter + 1
        If (fwcounter < 50) Then
            fireworks_xfactor = fireworks_xfactor + 3
            fireworks_yfactor = fireworks_yfactor + 1.3
            dot1fx()
        End If
        If (fwcounter > 50) Then
            fireworks_Timer.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Same growth and stop rule as fireworks_Timer, applied to firework 2 at box2.
    ''' </summary>
    Private Sub fireworks_Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer2.Tick

        fwcounter2 = fwcounter2 + 1
        If (fwcounter2 < 50) Then
            fireworks_xfactor2 = fireworks_xfactor2 + 3
            fireworks_yfactor2 = fireworks_yfactor2 + 1.3
            dot2fx()
        End If
        If (fwcounter2 > 50) Then
            fireworks_Timer2.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Same growth and stop rule, applied to firework 3 at box3.
    ''' </summary>
    Private Sub fireworks_Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer3.Tick

        fwcounter3 = fwcounter3 + 1
        If (fwcounter3 < 50) Then
            fireworks_xfactor3 = fireworks_xfactor3 + 3
            fireworks_yfactor3 = fireworks_yfactor3 + 1.3
            dot3fx()
        End If
        If (fwcounter3 > 50) Then
            fireworks_Timer3.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Same growth and stop rule, applied to firework 4 at box4.
    ''' </summary>
    Private Sub fireworks_Timer4_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer4.Tick

        fwcounter4 = fwcounter4 + 1
        If (fwcounter4 < 50) Then
            fireworks_xfactor4 = fireworks_xfactor4 + 3
            fireworks_yfactor4 = fireworks_yfactor4 + 1.3
            dot4fx()
        End If
        If (fwcounter4 > 50) Then
            fireworks_Timer4.Enabled = False
        End If

    End Sub


    ''' <summary>
    ''' Same growth and stop rule, applied to firework 5 at box5.
    ''' </summary>
    Private Sub fireworks_Timer5_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer5.Tick

        fwcounter5 = fwcounter5 + 1
        If (fwcounter5 < 50) Then
            fireworks_xfactor5 = fireworks_xfactor5 + 3
            fireworks_yfactor5 = fireworks_yfactor5 + 1.3
            dot5fx()
        End If
        If (fwcounter5 > 50) Then
            fireworks_Timer5.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Advances the run clock kept in Form1's fields rather than in this form. Each tick adds one
    ''' unit, and ten units roll over into a second. Example: at 0 minutes, 59 seconds and unit 9,
    ''' the next tick gives unit 0 and second 60, which then rolls to minute 1 and second 0.
    ''' </summary>
    Private Sub Display_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Display_Timer.Tick

        Form1.milliseconds += 1
        If (Form1.milliseconds = 10) Then
            Form1.seconds += 1
            Form1.milliseconds = 0
        End If
        If (Form1.seconds = 60) Then
            Form1.minutes += 1
            Form1.seconds = 0
        End If
        minutes_Label.Text = Form1.minutes
        millisec_Label.Text = Form1.milliseconds
        sec_Label.Text = Form1.seconds
        ' Once the shared clock reaches five minutes, the game timers stop and a modal message
        ' ends the trial. Execution waits for the player before a home form is shown.
        If (Form1.minutes >= 5) Then
            color_Timer.Enabled = False
            crash_Timer.Enabled = False
            Display_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            enemy1_Timer.Enabled = False
            Dim response As MsgBoxResult = MsgBox("We hope you enjoyed the free trial.  Please go to Pocketgear.com or Handango.com to purchase the full version.", MsgBoxStyle.OkOnly, "ElroVo")

            ' An existing home form is closed and replaced, not reused, so the menu always starts
            ' from a new instance. The exit and try-again handlers follow the same rule.
            If (formTracker.frmhome Is Nothing) Then
                formTracker.frmhome = New home()
            Else
                formTracker.frmhome.Close()
                formTracker.frmhome = New home()
            End If
            formTracker.frmhome.Show()


        End If

    End Sub

    ''' <summary>
    ''' Sends the hint back to box1 and clears showArrow, so neither moving-box timer keeps
    ''' repositioning it. With hints off, the arrow is left as it is.
    ''' </summary>
    Public Sub placeArrow()

        showArrow = 0
        If (CTD_Options.arrowState = 1) Then
            arrow.Visible = True
            arrow_Xpos = box1_Xpos - arrow.Width
            arrow_Ypos = box1_Ypos
        End If

    End Sub

    ''' <summary>
    ''' Positions chosen by placeDots; placeDots fills these for boxes 1 to 13.
    ''' </summary>
    Private box1_randomX As Integer
    Private box1_randomY As Integer
    Private box2_randomX As Integer
    Private box2_randomY As Integer
    Private box3_randomX As Integer
    Private box3_randomY As Integer
    Private box4_randomX As Integer
    Private box4_randomY As Integer
    Private box5_randomX As Integer
    Private box5_randomY As Integer
    Private box6_randomX As Integer
    Private box6_randomY As Integer
    Private box7_randomX As Integer
    Private box7_randomY As Integer
    Private box8_randomX As Integer
    Private box8_randomY As Integer
    Private box9_randomX As Integer
    Private box9_randomY As Integer
    Private box10_randomX As Integer
    Private box10_randomY As Integer
    Private box11_randomX As Integer
    Private box11_randomY As Integer
    Private box12_randomX As Integer
    Private box12_randomY As Integer
    Private box13_randomX As Integer
    Private box13_randomY As Integer
    Private box14_randomX As Integer
    Private box14_randomY As Integer
    Private box15_randomX As Integer
    Private box15_randomY As Integer
    Private box16_randomX As Integer
    Private box16_randomY As Integer
    Private box17_randomX As Integer
    Private box17_randomY As Integer

    ''' <summary>
    ''' Scatters boxes 1 to 13 inside fixed windows, so the figure keeps its layout but shifts by a
    ''' few pixels. Random.Next excludes its upper bound, so box1's Left lands in 25 to 29 and its
    ''' Top in 15 to 19. The seed is the clock's ticks masked with Integer.MaxValue, which keeps the
    ''' value non-negative so CInt cannot overflow. Boxes 14 to 17 keep their current positions.
    ''' </summary>
    Public Sub placeDots()

        '**************styling*********************
        Dim myRandom As New Random(CInt(Date.Now.Ticks And Integer.MaxValue))
        'dot 1
        box1_randomX = myRandom.Next(25, 30)
        box1_randomY = myRandom.Next(15, 20)

        'dot 2
        box2_randomX = myRandom.Next(54, 60)
        box2_randomY = myRandom.Next(52, 60)

        'dot 3
        box3_randomX = myRandom.Next(85, 90)
        box3_randomY = myRandom.Next(82, 87)

        'dot 4
        box4_randomX = myRandom.Next(122, 130)
        box4_randomY = myRandom.Next(110, 115)

        'dot 5
        box5_randomX = myRandom.Next(152, 155)
        box5_randomY = myRandom.Next(140, 145)

        'dot 6
        box6_randomX = myRandom.Next(122, 130)
        box6_randomY = myRandom.Next(167, 170)

        'dot 7
        box7_randomX = myRandom.Next(85, 90)
        box7_randomY = myRandom.Next(190, 195)

        'dot 8
        box8_randomX = myRandom.Next(130, 135)
        box8_randomY = myRandom.Next(234, 239)

        'dot 9
        box9_randomX = myRandom.Next(202, 210)
        box9_randomY = myRandom.Next(234, 239)

        'dot 10
        box10_randomX = myRandom.Next(25, 30)
        box10_randomY = myRandom.Next(234, 239)

        'dot 11
        box11_randomX = myRandom.Next(75, 80)
        box11_randomY = myRandom.Next(234, 239)

        'dot 12
        box12_randomX = myRandom.Next(150, 180)
        ' box12 and box13 get wider windows than the others, 30 and 25 pixels across horizontally.
        box12_randomY = myRandom.Next(25, 50)

        'dot 13
        box13_randomX = myRandom.Next(140, 170)
        box13_randomY = myRandom.Next(60, 80)

        '**************Placing****************
        'Dot 1
        box1_Xpos = box1_randomX
        box1_Ypos = box1_randomY

        'Dot 2
        box2_Xpos = box2_randomX
        box2_Ypos = box2_randomY

        'Dot 3
        box3_Xpos = box3_randomX
        box3_Ypos = box3_randomY


        'Dot 4
        box4_Xpos = box4_randomX
        box4_Ypos = box4_randomY


        'Dot 5
        box5_Xpos = box5_randomX
        box5_Ypos = box5_randomY


        'Dot 6
        box6_Xpos = box6_randomX
        box6_Ypos = box6_randomY


        'Dot 7
        box7_Xpos = box7_randomX
        box7_Ypos = box7_randomY


        'Dot 8
        box8_Xpos = box8_randomX
        box8_Ypos = box8_randomY


        'Dot 9
        box9_Xpos = box9_randomX
        box9_Ypos = box9_randomY


        'Dot 10
        box10_Xpos = box10_randomX
        box10_Ypos = box10_randomY


        'Dot 11
        box11_Xpos = box11_randomX
        box11_Ypos = box11_randomY


        'Dot 12
        box12_Xpos = box12_randomX
        box12_Ypos = box12_randomY


        'Dot 13
        box13_Xpos = box13_randomX
        box13_Ypos = box13_randomY

    End Sub


    ''' <summary>
    ''' Start point of the next curtain line. Both start at 0, so the curtain sweeps down from the
    ''' top-left corner.
    ''' </summary>
    Private curtainX As Integer
    Private curtainY As Integer
    ''' <summary>
    ''' Curtain tick count. 320 ticks cover the 320-pixel-high area at one line per tick.
    ''' </summary>
    Private curtainCounter As Integer = 0
    ''' <summary>
    ''' Which box the arrow follows: 0 for none (a static hint), 1 for box16, 2 for box17.
    ''' </summary>
    Private showArrow As Integer = 0
    ''' <summary>
    ''' 1 while the trail is drawn; cleared once the curtain starts.
    ''' </summary>
    Private mouseon As Integer = 1

    ''' <summary>
    ''' Closing sequence started by endLevel. Each tick hides the play controls, then draws one
    ''' horizontal line from curtainX to x 240 at the current row and moves down a row. Ticks 1 to
    ''' 319 draw rows 0 to 318. On tick 320 the color and curtain timers stop, and Form31 is created
    ''' and shown.
    ''' </summary>
    Private Sub close_curtain_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles close_curtain_Timer.Tick
        LevelTimer.Enabled = False
        Display_Timer.Enabled = False
        level_Panel.Visible = True
        soundOFFPictureBox.Visible = False
        soundOn_PictureBox.Visible = False


        box1.Visible = False
        box2.Visible = False
        box3.Visible = False
        box4.Visible = False
        box5.Visible = False
        box6.Visible = False
        box7.Visible = False
        box8.Visible = False
        box9.Visible = False
        box10.Visible = False
        box11.Visible = False
        box12.Visible = False
        box13.Visible = False
        box14.Visible = False
        box15.Visible = False
        box16.Visible = False
        box17.Visible = False
        crayon1.Visible = False
        crayon2.Visible = False
        crayon3.Visible = False
        crayon4.Visible = False
        crayon5.Visible = False
        arrow.Visible = False

        curtainCounter = curtainCounter + 1
        mouseon = 0

        If (curtainCounter > 0 And curtainCounter < 320) Then

            sec_Label.Visible = False
            timeLabel.Visible = False
            millisec_Label.Visible = False
            minutes_Label.Visible = False
            Label2.Visible = False
            Label1.Visible = False
            PictureBox1.Visible = False
            Panel1.Visible = False
            ' thiscolor keeps changing with color_Timer until tick 320, so the curtain rows come
            ' out in mixed colors.
            close_gfx.DrawLine(thiscolor, curtainX, curtainY, 240, curtainY)
            curtainY = curtainY + 1
        End If
        If (curtainCounter > 270) Then
            Label1.Visible = False
        End If

        If (curtainCounter >= 320) Then

            color_Timer.Enabled = False
            close_curtain_Timer.Enabled = False

            formTracker.frmForm31 = New Form31()
            formTracker.frmForm31.Show()


        End If

    End Sub

    ''' <summary>
    ''' Moves box16 by CTD_Options.xmov and ymov on each tick, inside a 240 by 320 area. When the
    ''' box reaches or passes an edge, the matching step changes sign before the move. Example: with
    ''' ymov 3 and a 24-pixel-high box at Top 297, 297 &gt;= 296 flips ymov to -3 and Top becomes
    ''' 294.
    ''' </summary>
    Private Sub enemy1_Timer_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy1_Timer.Tick
        If (box16_Ypos >= (320 - box16.Height)) Then
            CTD_Options.ymov = CTD_Options.ymov * -1
        End If
        If (box16_Ypos <= 0) Then
            CTD_Options.ymov = CTD_Options.ymov * -1
        End If
        If (box16_Xpos >= (240 - box16.Width)) Then
            CTD_Options.xmov = CTD_Options.xmov * -1
        End If
        If (box16_Xpos <= 0) Then
            CTD_Options.xmov = CTD_Options.xmov * -1
        End If
        ' The arrow is placed from the position before this tick's move, so it trails the box by
        ' one step.
        If (showArrow = 1 And (CTD_Options.arrowState = 1)) Then
            arrow.Visible = True
            arrow_Xpos = box16_Xpos - arrow.Width
            arrow_Ypos = box16_Ypos
        End If

        box16_Ypos = box16_Ypos + CTD_Options.ymov
        box16_Xpos = box16_Xpos + CTD_Options.xmov
    End Sub

    ''' <summary>
    ''' Same bounce for box17 using xmov2 and ymov2, except the steps are subtracted, so a positive
    ''' step moves the box up and left. Here the arrow is placed after the move.
    ''' </summary>
    Private Sub enemy2_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy2_Timer.Tick
        If (box17_Ypos >= (320 - box17.Height)) Then
            CTD_Options.ymov2 = CTD_Options.ymov2 * -1
        End If
        If (box17_Ypos <= 0) Then
            CTD_Options.ymov2 = CTD_Options.ymov2 * -1
        End If
        If (box17_Xpos >= (240 - box17.Width)) Then
            CTD_Options.xmov2 = CTD_Options.xmov2 * -1
        End If
        If (box17_Xpos <= 0) Then
            CTD_Options.xmov2 = CTD_Options.xmov2 * -1
        End If
        box17_Ypos = box17_Ypos - CTD_Options.ymov2
        box17_Xpos = box17_Xpos - CTD_Options.xmov2
        If (showArrow = 2 And (CTD_Options.arrowState = 1)) Then
            arrow.Visible = True
            arrow_Xpos = box17_Xpos - arrow.Width
            arrow_Ypos = box17_Ypos
        End If
    End Sub

    ''' <summary>
    ''' Exit button. It pauses both clocks, plays the stop sound and asks for confirmation. Yes
    ''' stops the game timers and opens a new home form. No or Cancel restarts both clocks and, when
    ''' sound is on, the music loop.
    ''' </summary>
    Private Sub PictureBox1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Display_Timer.Enabled = False
        LevelTimer.Enabled = False
        Dim stopAudio = New sound_stop(strAppDir + "\stellar_0.wav")
        stopAudio.Play()
        Dim response As MsgBoxResult
        response = MsgBox("Do you really want to exit this level and return to the main menu?", MsgBoxStyle.YesNoCancel, "ElroVo")
        If (response = MsgBoxResult.Yes) Then
            color_Timer.Enabled = False
            crash_Timer.Enabled = False
            Display_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            enemy1_Timer.Enabled = False
            enemy2_Timer.Enabled = False
            If (formTracker.frmhome Is Nothing) Then
                formTracker.frmhome = New home()
            Else
                formTracker.frmhome.Close()
                formTracker.frmhome = New home()
            End If
            formTracker.frmhome.Show()
        Else
            Display_Timer.Enabled = True
            LevelTimer.Enabled = True
            If (CTD_Options.soundState = 1) Then
                Dim audio As New Sound(strAppDir + "\looper_er_distorter_riff_a_140bpm.wav")
                audio.Play()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows one crayon per remaining life for counts 0 to 5. Any other count leaves the crayons
    ''' unchanged. At 0 it stops hit testing, the run clock and both moving boxes, shows try_again
    ''' and sets gameover.
    ''' </summary>
    Public Sub updateLives()
        If (CTD_Options.lives = 5) Then
            crayon1.Visible = True
            crayon2.Visible = True
            crayon3.Visible = True
            crayon4.Visible = True
            crayon5.Visible = True


        End If
        If (CTD_Options.lives = 4) Then
            crayon1.Visible = True
            crayon2.Visible = True
            crayon3.Visible = True
            crayon4.Visible = True
            crayon5.Visible = False
        End If
        If (CTD_Options.lives = 3) Then
            crayon1.Visible = True
            crayon2.Visible = True
            crayon3.Visible = True
            crayon4.Visible = False
            crayon5.Visible = False
        End If
        If (CTD_Options.lives = 2) Then
            crayon1.Visible = True
            crayon2.Visible = True
            crayon3.Visible = False
            crayon4.Visible = False
            crayon5.Visible = False
        End If
        If (CTD_Options.lives = 1) Then
            crayon1.Visible = True
            crayon2.Visible = False
            crayon3.Visible = False
            crayon4.Visible = False
            crayon5.Visible = False
        End If
        If (CTD_Options.lives = 0) Then
            crayon1.Visible = False
            crayon2.Visible = False
            crayon3.Visible = False
            crayon4.Visible = False
            crayon5.Visible = False
            crash_Timer.Enabled = False
            Display_Timer.Enabled = False
            enemy1_Timer.Enabled = False
            enemy2_Timer.Enabled = False
            try_again.Visible = True
            gameover = 1
        End If
    End Sub

    ''' <summary>
    ''' Stops every game timer and returns to a new home form, closing any existing one first.
    ''' </summary>
    Private Sub try_again_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles try_again.Click
        color_Timer.Enabled = False
        crash_Timer.Enabled = False
        Display_Timer.Enabled = False
        close_curtain_Timer.Enabled = False
        enemy1_Timer.Enabled = False
        enemy2_Timer.Enabled = False
        If (formTracker.frmhome Is Nothing) Then
            formTracker.frmhome = New home()
        Else
            formTracker.frmhome.Close()
            formTracker.frmhome = New home()
        End If
        formTracker.frmhome.Show()
    End Sub

    ''' <summary>
    ''' Level clock kept on this form. It uses the same ten-units-per-second rollover as the shared
    ''' clock but writes to its own labels. It pauses during the exit prompt and stops when the
    ''' curtain starts.
    ''' </summary>
    Private Sub LevelTimer_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LevelTimer.Tick

        milliseconds1 += 1
        If (milliseconds1 = 10) Then
            seconds1 += 1
            milliseconds1 = 0
        End If
        If (seconds1 = 60) Then
            minutes1 += 1
            seconds1 = 0
        End If
        minutes_Label2.Text = minutes1
        sec_Label2.Text = seconds1
        millisec_Label2.Text = milliseconds1


    End Sub

    ''' <summary>
    ''' Creates a Sound for the looping track beside the executable and plays it.
    ''' </summary>
    Private Sub soundOn_PictureBox_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOn_PictureBox.Click
        Dim audio As New Sound(strAppDir + "\looper_er_distorter_riff_a_140bpm.wav")
        audio.Play()
    End Sub

    ''' <summary>
    ''' Creates a sound_stop for the stop sound file and plays it.
    ''' </summary>
    Private Sub soundOFFPictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOFFPictureBox.Click
        Dim stopAudio = New sound_stop(strAppDir + "\stellar_0.wav")
        stopAudio.Play()
    End Sub


End Class
