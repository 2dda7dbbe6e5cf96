''' <summary>
''' Runs one level of a connect-the-dots game: the player must pass the pointer over twenty boxes in
''' a fixed order while three of the boxes bounce around the form. MouseMove records the pointer and
''' paints a coloured trail, and crash_Timer polls that position against each box. It accepts only
''' the next box in sequence and sends any out-of-order hit to WrongOrder, which resets progress and
''' may cost a life; a mouse release does the same. Taking box20 calls endLevel, whose curtain timer
''' wipes the screen and opens Form39. Lives, sound and arrow settings and the running clock on
''' Form1 are read and updated here but held outside this class.
''' </summary>
Public Class Form38
    ''' <summary>
    ''' While this is 1, a mistake costs a life. WrongOrder takes a life only while it is 1 and then
    ''' clears it, so a pointer resting on a wrong box for many crash_Timer ticks costs one life,
    ''' not one per tick. Capturing box1 sets it back to 1.
    ''' </summary>
    Dim loosingLife As Integer = 1
    ''' <summary>
    ''' Per-level clock driven by LevelTimer. milliseconds1 counts ticks and rolls into seconds1 at
    ''' 10, which rolls into minutes1 at 60.
    ''' </summary>
    Dim seconds1 As Integer = 0
    Dim milliseconds1 As Integer = 0
    Dim minutes1 As Integer = 0
    ''' <summary>
    ''' Becomes 1 once updateLives sees zero lives. After that, WrongOrder no longer restarts the
    ''' hit-test and enemy timers, and endLevel no longer starts the curtain.
    ''' </summary>
    Dim gameover As Integer = 0
    Dim pencolor1 As New Pen(Color.Azure)
    Dim pencolor2 As New Pen(Color.Aquamarine)
    Dim pencolor3 As New Pen(Color.BlueViolet)
    Dim pencolor4 As New Pen(Color.Plum)
    Dim pencolor5 As New Pen(Color.DarkCyan)
    Dim pencolor6 As New Pen(Color.OrangeRed)
    ''' <summary>
    ''' Trail pen used by MouseMove and by the curtain line; pickcolor replaces it on each
    ''' color_Timer tick. thiscolor2 is the matching pen for the fireworks rectangles.
    ''' </summary>
    Dim thiscolor As Pen
    Dim thiscolor2 As Pen
    Dim counter As Integer = 0
    ''' <summary>
    ''' Each of these is a separate Graphics obtained from CreateGraphics in Load, and all of them
    ''' draw onto the same window surface. What they draw is not kept by the form and is covered
    ''' when OnPaint repaints the background.
    ''' </summary>
    Dim gfxobj1 As Graphics
    Dim gfxobj2 As Graphics
    Dim gfxobj3 As Graphics
    Dim gfxobj4 As Graphics
    Dim gfxobj5 As Graphics
    Dim gfxobj6 As Graphics
    Dim backgroundImage As System.Drawing.Image
    Dim gfxobj7 As Graphics
    Dim fireowrks_gfx1 As Graphics
    Dim fireowrks_gfx2 As Graphics
    Dim fireowrks_gfx3 As Graphics
    Dim fireowrks_gfx4 As Graphics
    Dim fireowrks_gfx5 As Graphics
    Dim close_gfx As Graphics
    ''' <summary>
    ''' Width and height of each growing fireworks rectangle. The fireworks timers enlarge them, and
    ''' WrongOrder puts them all back to 5.
    ''' </summary>
    Dim fireworks_xfactor As Integer = 5
    Dim fireworks_yfactor As Integer = 5
    Dim fireworks_xfactor2 As Integer = 5
    Dim fireworks_yfactor2 As Integer = 5
    Dim fireworks_xfactor3 As Integer = 5
    Dim fireworks_yfactor3 As Integer = 5
    Dim fireworks_xfactor4 As Integer = 5
    Dim fireworks_yfactor4 As Integer = 5
    Dim fireworks_xfactor5 As Integer = 5
    Dim fireworks_yfactor5 As Integer = 5
    ''' <summary>
    ''' Tick counts for the five fireworks timers. Each timer draws while its count is under 50 and
    ''' turns itself off once the count passes 50.
    ''' </summary>
    Dim fwcounter As Integer = 0
    Dim fwcounter2 As Integer = 0
    Dim fwcounter3 As Integer = 0
    Dim fwcounter4 As Integer = 0
    Dim fwcounter5 As Integer = 0

    ''' <summary>
    ''' Last pointer position over the form. MouseMove writes it and crash_Timer reads it on every
    ''' tick, so hit-testing uses where the pointer was last seen rather than a live query.
    ''' </summary>
    Dim xloc As Integer
    Dim yloc As Integer
    Dim totaldots As Integer = 15
    ''' <summary>
    ''' Number of boxes taken in order, from 0 to 20. Box n is accepted only when this equals n
    ''' minus 1, so it always identifies the next box to reach.
    ''' </summary>
    Dim capturedDots As Integer = 0
    ''' <summary>
    ''' Set to 1 once the matching box has been taken. crash_Timer requires every earlier flag to be
    ''' 1 as well as the right capturedDots, and WrongOrder clears them all together with
    ''' capturedDots.
    ''' </summary>
    Dim dot1status As Integer = 0
    Dim dot2status As Integer = 0
    Dim dot3status As Integer = 0
    Dim dot4status As Integer = 0
    Dim dot5status As Integer = 0
    Dim dot6status As Integer = 0
    Dim dot7status As Integer = 0
    Dim dot8status As Integer = 0
    Dim dot9status As Integer = 0
    Dim dot10status As Integer = 0
    Dim dot11status As Integer = 0
    Dim dot12status As Integer = 0
    Dim dot13status As Integer = 0
    Dim dot14status As Integer = 0
    Dim dot15status As Integer = 0
    Dim dot16status As Integer = 0
    Dim dot17status As Integer = 0
    Dim dot18status As Integer = 0
    Dim dot19status As Integer = 0
    Dim dot20status As Integer = 0

    Dim seconds As Integer = 0
    Dim milliseconds As Integer = 0

    ''' <summary>
    ''' Set to 1 by endLevel. While it is 1, a mouse release no longer resets the level.
    ''' </summary>
    Dim levelDone As Integer = 0

    ''' <summary>
    ''' Positions chosen by placeDots, which then copies them into the box controls through the
    ''' _Xpos and _Ypos properties.
    ''' </summary>
    Dim box1_randomX As Integer
    Dim box1_randomY As Integer
    Dim box2_randomX As Integer
    Dim box2_randomY As Integer
    Dim box3_randomX As Integer
    Dim box3_randomY As Integer
    Dim box4_randomX As Integer
    Dim box4_randomY As Integer
    Dim box5_randomX As Integer
    Dim box5_randomY As Integer
    Dim box6_randomX As Integer
    Dim box6_randomY As Integer
    Dim box7_randomX As Integer
    Dim box7_randomY As Integer
    Dim box8_randomX As Integer
    Dim box8_randomY As Integer
    Dim box9_randomX As Integer
    Dim box9_randomY As Integer
    Dim box10_randomX As Integer
    Dim box10_randomY As Integer
    Dim box11_randomX As Integer
    Dim box11_randomY As Integer
    Dim box12_randomX As Integer
    Dim box12_randomY As Integer
    Dim box13_randomX As Integer
    Dim box13_randomY As Integer
    Dim box14_randomX As Integer
    Dim box14_randomY As Integer
    Dim box15_randomX As Integer
    Dim box15_randomY As Integer
    Dim box16_randomX As Integer
    Dim box16_randomY As Integer
    Dim box17_randomX As Integer
    Dim box17_randomY As Integer
    Dim box18_randomX As Integer
    Dim box18_randomY As Integer
    Dim box19_randomX As Integer
    Dim box19_randomY As Integer
    Dim box20_randomX As Integer
    Dim box20_randomY As Integer
    ''' <summary>
    ''' Start point of the curtain. Each curtain tick draws a horizontal line from here to x 240 and
    ''' then moves curtainY down one pixel.
    ''' </summary>
    Dim curtainX As Integer
    Dim curtainY As Integer
    ''' <summary>
    ''' Ticks of close_curtain_Timer so far. Lines are drawn for counts 1 to 319, and the form hands
    ''' over to Form39 at 320.
    ''' </summary>
    Dim curtainCounter As Integer = 0
    ''' <summary>
    ''' Which moving box the arrow tracks: 0 none, 1 box18, 2 box19, 3 box20. crash_Timer advances
    ''' it as boxes 17 to 19 are taken, each enemy timer reacts only to its own value, and
    ''' placeArrow sets it back to 0.
    ''' </summary>
    Dim showArrow As Integer = 0
    ''' <summary>
    ''' While this is 1, MouseMove paints the trail. The curtain timer sets it to 0 so the pointer
    ''' no longer draws over the closing animation.
    ''' </summary>
    Dim mouseon As Integer = 1
    ''' <summary>
    ''' Folder that holds the running assembly's first module. The background image and every sound
    ''' file are loaded by path from here.
    ''' </summary>
    Dim strAppDir As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.GetModules()(0).FullyQualifiedName)
    Public Sub New()
        ' The background is loaded before InitializeComponent, so the image exists before the form
        ' can paint. Constructing the Bitmap throws if bg2.gif cannot be read from strAppDir, and
        ' the form then cannot be created.
        backgroundImage = New Bitmap((IO.Path.Combine(strAppDir, "bg2.gif")))
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Stretches the whole background image over the client area on every repaint. This also covers
    ''' anything drawn earlier through the CreateGraphics objects.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        g.DrawImage(backgroundImage, Me.ClientRectangle, New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), GraphicsUnit.Pixel)
    End Sub
    ''' <summary>
    ''' The order of steps matters. updateLives first shows the crayons for the lives carried in
    ''' from earlier play. The Graphics objects must exist before any timer tick or MouseMove draws
    ''' with them. placeArrow positions the arrow before the timers start moving boxes. The music
    ''' loop and both sound buttons appear only when soundState is 1.
    ''' </summary>
    Private Sub Form17_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        updateLives()
        If soundState = 1 Then
            Dim mySound As Sound
            mySound = New Sound(strAppDir + "\CavemanTranceLoop-140bpm.wav")
            mySound.Play()
            soundOFFPictureBox.Visible = True
            soundOn_PictureBox.Visible = True
        End If
        home.hideOpenForms()
        ' These are created once here and kept for the life of the form; every later draw call in
        ' the class goes through one of them.
        gfxobj1 = Me.CreateGraphics
        gfxobj2 = Me.CreateGraphics
        gfxobj3 = Me.CreateGraphics
        gfxobj4 = Me.CreateGraphics
        gfxobj5 = Me.CreateGraphics
        gfxobj6 = Me.CreateGraphics
        gfxobj7 = Me.CreateGraphics
        fireowrks_gfx1 = Me.CreateGraphics
        fireowrks_gfx2 = Me.CreateGraphics
        fireowrks_gfx3 = Me.CreateGraphics
        fireowrks_gfx4 = Me.CreateGraphics
        fireowrks_gfx5 = Me.CreateGraphics
        close_gfx = Me.CreateGraphics
        ' Runs before the timers are enabled, so the arrow already sits beside box1 on the first
        ' tick.
        placeArrow()
        color_Timer.Enabled = True
        crash_Timer.Enabled = True
        Display_Timer.Enabled = True
        enemy1_Timer.Enabled = True
        enemy2_Timer.Enabled = True
        enemy3_Timer.Enabled = True
        LevelTimer.Enabled = True
    End Sub
    ''' <summary>
    ''' The pointer is stored for crash_Timer whether or not drawing is on. The six 3-pixel shapes
    ''' sit at small offsets around the pointer. For example, at pointer (100, 50) the first
    ''' rectangle starts at (101, 50) and the last at (99, 51), which gives a small clump rather
    ''' than a single dot.
    ''' </summary>
    Private Sub Form17_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        xloc = e.X
        yloc = e.Y
        If mouseon = 1 Then
            ' thiscolor stays Nothing until color_Timer first ticks. pickcolor fills it from
            ' counter, which starts at 0, so the first trail is OrangeRed.
            If thiscolor Is Nothing Then
                pickcolor()
            End If
            ' Every shape uses the same pen, so the whole clump changes colour together when
            ' color_Timer ticks.
            gfxobj1.DrawRectangle(thiscolor, xloc + 1, yloc, 3, 3)
            gfxobj2.DrawEllipse(thiscolor, xloc + 2, yloc + 2, 3, 3)
            gfxobj3.DrawRectangle(thiscolor, xloc + 3, yloc, 3, 3)
            gfxobj4.DrawRectangle(thiscolor, xloc, yloc + 1, 3, 3)
            gfxobj5.DrawEllipse(thiscolor, xloc, yloc + 2, 3, 3)
            gfxobj6.DrawRectangle(thiscolor, xloc - 1, yloc + 1, 3, 3)
        End If
    End Sub
    ''' <summary>
    ''' Releasing any mouse button before the level is done resets all progress through WrongOrder,
    ''' the same as touching a box out of order.
    ''' </summary>
    Private Sub Form17_MouseMove2(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        If levelDone <> 1 Then

            WrongOrder()
        End If
    End Sub
    ''' <summary>
    ''' Resets the level to its start. At most one life is lost per round (see loosingLife), the
    ''' arrow returns to box1, the fireworks stop and shrink, the background is redrawn over the
    ''' trail, every capture flag is cleared and every box returns to 24 by 24. crash_Timer can call
    ''' this on many ticks in a row while the pointer stays on a wrong box, so each step here must
    ''' be harmless to repeat.
    ''' </summary>
    Public Sub WrongOrder()
        If (loosingLife = 1) Then
            ' lives is held outside this class. updateLives then refreshes the crayons and, at
            ' zero, ends the game.
            lives = lives - 1
            updateLives()
            loosingLife = 0
        End If

        ' Clears showArrow, so none of the enemy timers keeps pulling the arrow onto a moving box
        ' after the reset.
        placeArrow()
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
        ' The image is loaded again from disk and drawn straight onto the window through gfxobj7.
        ' This paints over the trail without waiting for a repaint.
        backgroundImage = New Bitmap((IO.Path.Combine(strAppDir, "bg2.gif")))
        gfxobj1.Clear(Color.Transparent)
        gfxobj7.DrawImage(backgroundImage, Me.ClientRectangle, New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), GraphicsUnit.Pixel)
        ' capturedDots and every status flag return to 0 together, which keeps the two checks in
        ' crash_Timer consistent with each other.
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
        dot18status = 0
        dot19status = 0
        dot20status = 0
        fwcounter = 0
        fwcounter2 = 0
        fwcounter3 = 0
        fwcounter4 = 0
        fwcounter5 = 0
        ' While lives remain, crash_Timer resumes hit-testing. enemy1_Timer and enemy2_Timer are
        ' started again because taking box18 and box19 stops them.
        If gameover = 0 Then
            crash_Timer.Enabled = True
            enemy1_Timer.Enabled = True
            enemy2_Timer.Enabled = True
        End If
        ' Restores the size each box had before capture. Every capture multiplies width and height
        ' by 1.2, so a taken box had grown from 24 to 29 (28.8 rounded).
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
        box18.Width = 24
        box18.Height = 24
        box19.Width = 24
        box19.Height = 24
        box20.Width = 24
        box20.Height = 24


    End Sub
    Public Sub ScrollScreen()

    End Sub
    ''' <summary>
    ''' Each _Xpos and _Ypos property passes straight through to the control's Left or Top, so
    ''' setting one moves the box on screen at once. crash_Timer reads these for hit tests, the
    ''' enemy timers write them to animate boxes 18 to 20, and placeDots writes them for boxes 1 to
    ''' 13.
    ''' </summary>
    Public Property box1_Xpos() As Integer

        Get
            Return box1.Left
        End Get
        Set(ByVal Value As Integer)
            box1.Left = Value
        End Set
    End Property
    Public Property box1_Ypos() As Integer
        Get
            Return box1.Top
        End Get
        Set(ByVal Value As Integer)
            box1.Top = Value
        End Set
    End Property
    Public Property box2_Xpos() As Integer
        Get
            Return box2.Left
        End Get
        Set(ByVal Value As Integer)
            box2.Left = Value
        End Set
    End Property
    Public Property box2_Ypos() As Integer
        Get
            Return box2.Top
        End Get
        Set(ByVal Value As Integer)
            box2.Top = Value
        End Set
    End Property
    Public Property box3_Xpos() As Integer
        Get
            Return box3.Left
        End Get
        Set(ByVal Value As Integer)
            box3.Left = Value
        End Set
    End Property
    Public Property box3_Ypos() As Integer
        Get
            Return box3.Top
        End Get
        Set(ByVal Value As Integer)
            box3.Top = Value
        End Set
    End Property
    Public Property box4_Xpos() As Integer
        Get
            Return box4.Left
        End Get
        Set(ByVal Value As Integer)
            box4.Left = Value
        End Set
    End Property
    Public Property box4_Ypos() As Integer
        Get
            Return box4.Top
        End Get
        Set(ByVal Value As Integer)
            box4.Top = Value
        End Set
    End Property
    Public Property box5_Xpos() As Integer
        Get
            Return box5.Left
        End Get
        Set(ByVal Value As Integer)
            box5.Left = Value
        End Set
    End Property
    Public Property box5_Ypos() As Integer
        Get
            Return box5.Top
        End Get
        Set(ByVal Value As Integer)
            box5.Top = Value
        End Set
    End Property
    Public Property box6_Xpos() As Integer
        Get
            Return box6.Left
        End Get
        Set(ByVal Value As Integer)
            box6.Left = Value
        End Set
    End Property
    Public Property box6_Ypos() As Integer
        Get
            Return box6.Top
        End Get
        Set(ByVal Value As Integer)
            box6.Top = Value
        End Set
    End Property
    Public Property box7_Xpos() As Integer
        Get
            Return box7.Left
        End Get
        Set(ByVal Value As Integer)
            box7.Left = Value
        End Set
    End Property
    Public Property box7_Ypos() As Integer
        Get
            Return box7.Top
        End Get
        Set(ByVal Value As Integer)
            box7.Top = Value
        End Set
    End Property
    Public Property box8_Xpos() As Integer
        Get
            Return box8.Left
        End Get
        Set(ByVal Value As Integer)
            box8.Left = Value
        End Set
    End Property
    Public Property box8_Ypos() As Integer
        Get
            Return box8.Top
        End Get
        Set(ByVal Value As Integer)
            box8.Top = Value
        End Set
    End Property
    Public Property box9_Xpos() As Integer
        Get
            Return box9.Left
        End Get
        Set(ByVal Value As Integer)
            box9.Left = Value
        End Set
    End Property
    Public Property box9_Ypos() As Integer
        Get
            Return box9.Top
        End Get
        Set(ByVal Value As Integer)
            box9.Top = Value
        End Set
    End Property
    Public Property box10_Xpos() As Integer

        Get
            Return box10.Left
        End Get
        Set(ByVal Value As Integer)
            box10.Left = Value
        End Set
    End Property
    Public Property box10_Ypos() As Integer
        Get
            Return box10.Top
        End Get
        Set(ByVal Value As Integer)
            box10.Top = Value
        End Set
    End Property
    Public Property box11_Xpos() As Integer

        Get
            Return box11.Left
        End Get
        Set(ByVal Value As Integer)
            box11.Left = Value
        End Set
    End Property
    Public Property box11_Ypos() As Integer
        Get
            Return box11.Top
        End Get
        Set(ByVal Value As Integer)
            box11.Top = Value
        End Set
    End Property
    Public Property box12_Xpos() As Integer

        Get
            Return box12.Left
        End Get
        Set(ByVal Value As Integer)
            box12.Left = Value
        End Set
    End Property
    Public Property box12_Ypos() As Integer
        Get
            Return box12.Top
        End Get
        Set(ByVal Value As Integer)
            box12.Top = Value
        End Set
    End Property
    Public Property box13_Xpos() As Integer

        Get
            Return box13.Left
        End Get
        Set(ByVal Value As Integer)
            box13.Left = Value
        End Set
    End Property
    Public Property box13_Ypos() As Integer
        Get
            Return box13.Top
        End Get
        Set(ByVal Value As Integer)
            box13.Top = Value
        End Set
    End Property
    Public Property box14_Xpos() As Integer
        Get
            Return box14.Left
        End Get
        Set(ByVal Value As Integer)
            box14.Left = Value
        End Set
    End Property
    Public Property box14_Ypos() As Integer
        Get
            Return box14.Top
        End Get
        Set(ByVal Value As Integer)
            box14.Top = Value
        End Set
    End Property
    Public Property box15_Xpos() As Integer
        Get
            Return box15.Left
        End Get
        Set(ByVal Value As Integer)
            box15.Left = Value
        End Set
    End Property
    Public Property box15_Ypos() As Integer
        Get
            Return box15.Top
        End Get
        Set(ByVal Value As Integer)
            box15.Top = Value
        End Set
    End Property
    Public Property box16_Xpos() As Integer

        Get
            Return box16.Left
        End Get
        Set(ByVal Value As Integer)
            box16.Left = Value
        End Set
    End Property
    Public Property box16_Ypos() As Integer
        Get
            Return box16.Top
        End Get
        Set(ByVal Value As Integer)
            box16.Top = Value
        End Set
    End Property
    Public Property box17_Xpos() As Integer

        Get
            Return box17.Left
        End Get
        Set(ByVal Value As Integer)
            box17.Left = Value
        End Set
    End Property
    Public Property box17_Ypos() As Integer
        Get
            Return box17.Top
        End Get
        Set(ByVal Value As Integer)
            box17.Top = Value
        End Set
    End Property
    Public Property box18_Xpos() As Integer

        Get
            Return box18.Left
        End Get
        Set(ByVal Value As Integer)
            box18.Left = Value
        End Set
    End Property
    Public Property box18_Ypos() As Integer
        Get
            Return box18.Top
        End Get
        Set(ByVal Value As Integer)
            box18.Top = Value
        End Set
    End Property
    Public Property box19_Xpos() As Integer

        Get
            Return box19.Left
        End Get
        Set(ByVal Value As Integer)
            box19.Left = Value
        End Set
    End Property
    Public Property box19_Ypos() As Integer
        Get
            Return box19.Top
        End Get
        Set(ByVal Value As Integer)
            box19.Top = Value
        End Set
    End Property
    Public Property box20_Xpos() As Integer

        Get
            Return box20.Left
        End Get
        Set(ByVal Value As Integer)
            box20.Left = Value
        End Set
    End Property
    Public Property box20_Ypos() As Integer
        Get
            Return box20.Top
        End Get
        Set(ByVal Value As Integer)
            box20.Top = Value
        End Set
    End Property
    ''' <summary>
    ''' Callers set X to a box's X minus arrow.Width, which puts the arrow's right edge against the
    ''' box's left edge. For example, a box at X 54 with a 20-pixel-wide arrow puts the arrow at X
    ''' 34.
    ''' </summary>
    Public Property arrow_Xpos() As Integer

        Get
            Return arrow.Left
        End Get
        Set(ByVal Value As Integer)
            arrow.Left = Value
        End Set
    End Property
    Public Property arrow_Ypos() As Integer
        Get
            Return arrow.Top
        End Get
        Set(ByVal Value As Integer)
            arrow.Top = Value
        End Set
    End Property

    ''' <summary>
    ''' Int(Rnd() * 5) gives a whole number from 0 to 4, because Rnd returns at least 0 and less
    ''' than 1. Both pens are chosen from the same counter, so trail and fireworks colours change
    ''' together; for example, 1 gives Tomato and SeaGreen.
    ''' </summary>
    Private Sub color_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles color_Timer.Tick
        counter = Int(Rnd() * 5)
        pickcolor()
        pickcolor2()


    End Sub
    ''' <summary>
    ''' Builds a new Pen from counter on each call. A counter with no matching branch leaves
    ''' thiscolor as it was.
    ''' </summary>
    Public Sub pickcolor()

        If counter = 0 Then
            thiscolor = New Pen(Color.OrangeRed)
        End If
        If counter = 1 Then
            thiscolor = New Pen(Color.Tomato)
        End If
        If counter = 2 Then
            thiscolor = New Pen(Color.Plum)
        End If
        If counter = 3 Then
            thiscolor = New Pen(Color.LightSkyBlue)
        End If
        If counter = 4 Then
            thiscolor = New Pen(Color.Aqua)
        End If
        If counter = 5 Then
            thiscolor = New Pen(Color.Yellow)
        End If

    End Sub
    ''' <summary>
    ''' Same mapping for the fireworks pen. Counters 2 and 4 both give AntiqueWhite.
    ''' </summary>
    Public Sub pickcolor2()

        If counter = 0 Then
            thiscolor2 = New Pen(Color.CornflowerBlue)
        End If
        If counter = 1 Then
            thiscolor2 = New Pen(Color.SeaGreen)
        End If
        If counter = 2 Then
            thiscolor2 = New Pen(Color.AntiqueWhite)
        End If
        If counter = 3 Then
            thiscolor2 = New Pen(Color.PapayaWhip)
        End If
        If counter = 4 Then
            thiscolor2 = New Pen(Color.AntiqueWhite)
        End If
        If counter = 5 Then
            thiscolor2 = New Pen(Color.Orchid)
        End If

    End Sub
    ''' <summary>
    ''' Checks the last pointer position against all twenty boxes on every tick, in box order. A box
    ''' counts as hit only when the pointer is strictly inside it: with box1 at (25, 15) and size
    ''' 24, x must be 26 to 48 and y must be 16 to 38. A hit on box n is taken when capturedDots is
    ''' n minus 1, a hit while capturedDots is smaller goes to WrongOrder, and a hit on a box
    ''' already taken does nothing. For example, with capturedDots at 3, touching box5 resets the
    ''' level, while touching box2 is ignored.
    ''' </summary>
    Private Sub crash_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles crash_Timer.Tick

        ' Box1 is taken only from a fresh start. It also re-arms loosingLife, so the next mistake
        ' costs a life again.
        If xloc > box1_Xpos And xloc < box1_Xpos + box1.Width Then
            If yloc < box1_Ypos + box1.Height And yloc > box1_Ypos Then
                If capturedDots = 0 Then
                    ' Width and Height are Integer, so 24 * 1.2 = 28.8 is rounded to 29. The grown
                    ' box also gives a larger hit area on later ticks, where the check above
                    ' simply finds nothing to do.
                    box1.Width *= 1.2
                    box1.Height *= 1.2
                    capturedDots = 1
                    dot1status = 1
                    ' The arrow moves to the left side of the next box, so it always points at the
                    ' box the player must reach next.
                    arrow_Xpos = box2_Xpos - arrow.Width
                    arrow_Ypos = box2_Ypos
                    loosingLife = 1
                    continueGame()
                End If
            End If
        End If
        If xloc > box2_Xpos And xloc < box2_Xpos + box2.Width Then

            If yloc < box2_Ypos + box2.Height And yloc > box2_Ypos Then
                If capturedDots = 1 And dot1status = 1 Then
                    box2.Width = box2.Width * 1.2
                    box2.Height = box2.Height * 1.2
                    capturedDots = 2
                    dot2status = 1
                    arrow_Xpos = box3_Xpos - arrow.Width
                    arrow_Ypos = box3_Ypos
                    continueGame()
                ElseIf capturedDots < 1 Then
                    WrongOrder()
                End If
            End If
        End If
        If xloc > box3_Xpos And xloc < box3_Xpos + box3.Width Then
            If yloc < box3_Ypos + box3.Height And yloc > box3_Ypos Then
                If capturedDots = 2 And dot1status = 1 And dot2status = 1 Then
                    box3.Width = box3.Width * 1.2
                    box3.Height = box3.Height * 1.2
                    capturedDots = 3
                    dot3status = 1
                    arrow_Xpos = box4_Xpos - arrow.Width
                    arrow_Ypos = box4_Ypos
                    continueGame()
                ElseIf capturedDots < 2 Then
                    WrongOrder()
                End If
            End If
        End If
        If xloc > box4_Xpos And xloc < box4_Xpos + box4.Width Then
            If yloc < box4_Ypos + box4.Height And yloc > box4_Ypos Then
                If capturedDots = 3 And dot1status = 1 And dot2status = 1 And dot3status = 1 Then
                    box4.Width = box4.Width * 1.2
                    box4.Height = box4.Height * 1.2
                    capturedDots = 4
                    dot4status = 1
                    arrow_Xpos = box5_Xpos - arrow.Width
                    arrow_Ypos = box5_Ypos
                    continueGame()
                ElseIf capturedDots < 3 Then
                    WrongOrder()
                End If
            End If
        End If
        If xloc > box5_Xpos And xloc < box5_Xpos + box5.Width Then

            If yloc < box5_Ypos + box5.Height And yloc > box5_Ypos Then
                If capturedDots = 4 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 Then
                    box5.Width = box5.Width * 1.2
                    box5.Height = box5.Height * 1.2
                    capturedDots = 5
                    dot5status = 1
                    arrow_Xpos = box6_Xpos - arrow.Width
                    arrow_Ypos = box6_Ypos
                    continueGame()
                ElseIf capturedDots < 4 Then
                    WrongOrder()
                End If
            End If
        End If
        If xloc > box6_Xpos And xloc < box6_Xpos + box6.Width Then

            If yloc < box6_Ypos + box6.Height And yloc > box6_Ypos Then
                If capturedDots = 5 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 Then

                    box6.Width = box6.Width * 1.2
                    box6.Height = box6.Height * 1.2
                    capturedDots = 6
                    dot6status = 1
                    arrow_Xpos = box7_Xpos - arrow.Width
                    arrow_Ypos = box7_Ypos
                    continueGame()
                ElseIf capturedDots < 5 Then
                    WrongOrder()
                End If
            End If
        End If
        If xloc > box7_Xpos And xloc < box7_Xpos + box7.Width Then

            If yloc < box7_Ypos + box7.Height And yloc > box7_Ypos Then
                If capturedDots = 6 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 Then
                    box7.Width = box7.Width * 1.2
                    box7.Height = box7.Height * 1.2
                    capturedDots = 7
                    dot7status = 1
                    arrow_Xpos = box8_Xpos - arrow.Width
                    arrow_Ypos = box8_Ypos
                    continueGame()
                ElseIf capturedDots < 6 Then
                    WrongOrder()
                End If
            End If
        End If
        If xloc > box8_Xpos And xloc < box8_Xpos + box8.Width Then

            If yloc < box8_Ypos + box8.Height And yloc > box8_Ypos Then
                If capturedDots = 7 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 Then

                    box8.Width = box8.Width * 1.2
                    box8.Height = box8.Height * 1.2
                    capturedDots = 8
                    dot8status = 1
                    arrow_Xpos = box9_Xpos - arrow.Width
                    arrow_Ypos = box9_Ypos
                    continueGame()
                ElseIf capturedDots < 7 Then
                    WrongOrder()
                End If
            End If
        End If
        If xloc > box9_Xpos And xloc < box9_Xpos + box9.Width Then

            If yloc < box9_Ypos + box9.Height And yloc > box9_Ypos Then
                If capturedDots = 8 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 Then
                    box9.Width = box9.Width * 1.2
                    box9.Height = box9.Height * 1.2
                    capturedDots = 9
                    dot9status = 1
                    arrow_Xpos = box10_Xpos - arrow.Width
                    arrow_Ypos = box10_Ypos
                ElseIf capturedDots < 8 Then
                    WrongOrder()
                End If
            End If
        End If
        If xloc > box10_Xpos And xloc < box10_Xpos + box10.Width Then

            If yloc < box10_Ypos + box10.Height And yloc > box10_Ypos Then
                If capturedDots = 9 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 Then
                    box10.Width = box10.Width * 1.2
                    box10.Height = box10.Height * 1.2
                    capturedDots = 10
                    dot10status = 1
                    arrow_Xpos = box11_Xpos - arrow.Width
                    arrow_Ypos = box11_Ypos

                ElseIf capturedDots < 9 Then
                    WrongOrder()
                End If
            End If
        End If
        If xloc > box11_Xpos And xloc < box11_Xpos + box11.Width Then

            If yloc < box11_Ypos + box11.Height And yloc > box11_Ypos Then
                If capturedDots = 10 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 Then
                    box11.Width = box11.Width * 1.2
                    box11.Height = box11.Height * 1.2
                    capturedDots = 11
                    dot11status = 1
                    arrow_Xpos = box12_Xpos - arrow.Width
                    arrow_Ypos = box12_Ypos
                    continueGame()
                ElseIf capturedDots < 10 Then
                    WrongOrder()
                End If
            End If
        End If
        If xloc > box12_Xpos And xloc < box12_Xpos + box12.Width Then
            If yloc < box12_Ypos + box12.Height And yloc > box12_Ypos Then

                If capturedDots = 11 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 Then
                    box12.Width = box12.Width * 1.2
                    box12.Height = box12.Height * 1.2
                    capturedDots = 12
                    dot12status = 1
                    arrow_Xpos = box13_Xpos - arrow.Width
                    arrow_Ypos = box13_Ypos
                    continueGame()
                ElseIf capturedDots < 11 Then
                    WrongOrder()
                End If
            End If
        End If
        If xloc > box13_Xpos And xloc < box13_Xpos + box13.Width Then

            If yloc < box13_Ypos + box13.Height And yloc > box13_Ypos Then
                If capturedDots = 12 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 Then
                    box13.Width = box13.Width * 1.2
                    box13.Height = box13.Height * 1.2
                    capturedDots = 13
                    dot13status = 1
                    arrow_Xpos = box14_Xpos - arrow.Width
                    arrow_Ypos = box14_Ypos
                    continueGame()
                ElseIf capturedDots < 12 Then
                    WrongOrder()
                End If
            End If
        End If
        If xloc > box14_Xpos And xloc < box14_Xpos + box14.Width Then
            If yloc < box14_Ypos + box14.Height And yloc > box14_Ypos Then

                If capturedDots = 13 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 Then

                    box14.Width = box14.Width * 1.2
                    box14.Height = box14.Height * 1.2
                    capturedDots = 14
                    dot14status = 1
                    arrow_Xpos = box15_Xpos - arrow.Width
                    arrow_Ypos = box15_Ypos
                    continueGame()
                ElseIf capturedDots < 13 Then
                    WrongOrder()
                End If
            End If
        End If
        If xloc > box15_Xpos And xloc < box15_Xpos + box15.Width Then

            If yloc < box15_Ypos + box15.Height And yloc > box15_Ypos Then
                If capturedDots = 14 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 Then

                    box15.Width = box15.Width * 1.2
                    box15.Height = box15.Height * 1.2
                    capturedDots = 15
                    dot15status = 1
                    arrow_Xpos = box16_Xpos - arrow.Width
                    arrow_Ypos = box16_Ypos
                ElseIf capturedDots < 14 Then
                    WrongOrder()
                End If
            End If
        End If
        If xloc > box16_Xpos And xloc < box16_Xpos + box16.Width Then

            If yloc < box16_Ypos + box16.Height And yloc > box16_Ypos Then
                If capturedDots = 15 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 Then

                    box16.Width = box16.Width * 1.2
                    box16.Height = box16.Height * 1.2
                    capturedDots = 16
                    dot16status = 1
                    arrow_Xpos = box17_Xpos - arrow.Width
                    arrow_Ypos = box17_Ypos

                ElseIf capturedDots < 15 Then
                    WrongOrder()
                End If
            End If
        End If
        If xloc > box17_Xpos And xloc < box17_Xpos + box17.Width Then

            If yloc < box17_Ypos + box17.Height And yloc > box17_Ypos Then
                If capturedDots = 16 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 And dot16status = 1 Then
                    box17.Width = box17.Width * 1.2
                    box17.Height = box17.Height * 1.2
                    capturedDots = 17
                    dot17status = 1
                    ' No fixed box follows, so the arrow is hidden here. showArrow 1 lets
                    ' enemy1_Timer show it again beside the moving box18 on its next tick, if
                    ' arrowState is 1.
                    arrow.Visible = False
                    showArrow = 1
                ElseIf capturedDots < 16 Then
                    WrongOrder()
                End If
            End If
        End If
        If xloc > box18_Xpos And xloc < box18_Xpos + box18.Width Then

            If yloc < box18_Ypos + box18.Height And yloc > box18_Ypos Then
                If capturedDots = 17 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 And dot16status = 1 And dot17status = 1 Then

                    box18.Width = box18.Width * 1.2
                    box18.Height = box18.Height * 1.2
                    capturedDots = 18
                    dot18status = 1
                    ' Stopping enemy1_Timer freezes box18 where it was taken. showArrow 2 hands
                    ' the arrow to enemy2_Timer, which tracks box19.
                    enemy1_Timer.Enabled = False
                    arrow.Visible = False
                    showArrow = 2
                ElseIf capturedDots < 17 Then
                    WrongOrder()
                End If
            End If
        End If
        If xloc > box19_Xpos And xloc < box19_Xpos + box19.Width Then

            If yloc < box19_Ypos + box19.Height And yloc > box19_Ypos Then
                If capturedDots = 18 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 And dot16status = 1 And dot17status = 1 And dot18status = 1 Then

                    box19.Width = box19.Width * 1.2
                    box19.Height = box19.Height * 1.2
                    capturedDots = 19
                    dot19status = 1
                    ' The same hand-over happens for box19: its timer stops, and showArrow 3
                    ' passes the arrow to enemy3_Timer and box20.
                    enemy2_Timer.Enabled = False
                    arrow.Visible = False
                    showArrow = 3
                ElseIf capturedDots < 18 Then
                    WrongOrder()
                End If
            End If
        End If
        If xloc > box20_Xpos And xloc < box20_Xpos + box20.Width Then

            If yloc < box20_Ypos + box20.Height And yloc > box20_Ypos Then
                If capturedDots = 19 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 And dot16status = 1 And dot17status = 1 And dot18status = 1 And dot19status = 1 Then

                    box20.Width = box20.Width * 1.2
                    box20.Height = box20.Height * 1.2
                    capturedDots = 20
                    dot20status = 1
                    ' Box20 is the last box. Freezing it and calling endLevel ends hit-testing,
                    ' because endLevel stops crash_Timer when the game is not over.
                    enemy3_Timer.Enabled = False
                    endLevel()
                ElseIf capturedDots < 19 Then
                    WrongOrder()
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Draws one outline rectangle anchored at the box's top-left corner with the current fireworks
    ''' pen. The fireworks timers call these with ever larger sizes, so the outlines spread right
    ''' and down from the box; dot2fx to dot5fx do the same for boxes 2 to 5.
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
    ''' levelDone is set first, so a mouse release during the curtain no longer resets the level.
    ''' Display_Timer stops here so the running clock on Form1 stops at the finish, and then the
    ''' curtain timer takes over the screen.
    ''' </summary>
    Public Sub endLevel()
        levelDone = 1
        If gameover = 0 Then
            Display_Timer.Enabled = False
            crash_Timer.Enabled = False
            close_curtain_Timer.Enabled = True
        End If

    End Sub
    Public Sub continueGame()
        crash_Timer.Enabled = True

    End Sub
    ''' <summary>
    ''' Grows the rectangle 3 pixels wider and 1 pixel taller per tick. The yfactor is Integer, so 5
    ''' + 1.3 = 6.3 rounds to 6 and the fraction is lost each time. Ticks 1 to 49 draw, ending at
    ''' 152 by 54. Tick 50 draws nothing, and tick 51 turns the timer off. Only WrongOrder resets
    ''' fwcounter, so if the timer is re-enabled without that reset it switches itself off on its
    ''' first tick.
    ''' </summary>
    Private Sub fireworks_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer.Tick
        fwcounter = fwcounter + 1
        If fwcounter < 50 Then
            fireworks_xfactor = fireworks_xfactor + 3
            fireworks_yfactor = fireworks_yfactor + 1.3
            dot1fx()
        End If
        If fwcounter > 50 Then
            fireworks_Timer.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same growth and lifetime as fireworks_Timer, applied to box2's rectangle. Timers 3 to 5 do
    ''' the same for boxes 3 to 5.
    ''' </summary>
    Private Sub fireworks_Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer2.Tick
        fwcounter2 = fwcounter2 + 1
        If fwcounter2 < 50 Then
            fireworks_xfactor2 = fireworks_xfactor2 + 3
            fireworks_yfactor2 = fireworks_yfactor2 + 1.3
            dot2fx()
        End If
        If fwcounter2 > 50 Then
            fireworks_Timer2.Enabled = False
        End If
    End Sub
    Private Sub fireworks_Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer3.Tick
        fwcounter3 = fwcounter3 + 1
        If fwcounter3 < 50 Then
            fireworks_xfactor3 = fireworks_xfactor3 + 3
            fireworks_yfactor3 = fireworks_yfactor3 + 1.3
            dot3fx()
        End If
        If fwcounter3 > 50 Then
            fireworks_Timer3.Enabled = False
        End If
    End Sub
    Private Sub fireworks_Timer4_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer4.Tick
        fwcounter4 = fwcounter4 + 1
        If fwcounter4 < 50 Then
            fireworks_xfactor4 = fireworks_xfactor4 + 3
            fireworks_yfactor4 = fireworks_yfactor4 + 1.3
            dot4fx()
        End If
        If fwcounter4 > 50 Then
            fireworks_Timer4.Enabled = False
        End If
    End Sub
    Private Sub fireworks_Timer5_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer5.Tick
        fwcounter5 = fwcounter5 + 1
        If fwcounter5 < 50 Then
            fireworks_xfactor5 = fireworks_xfactor5 + 3
            fireworks_yfactor5 = fireworks_yfactor5 + 1.3
            dot5fx()
        End If
        If fwcounter5 > 50 Then
            fireworks_Timer5.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Advances the running clock kept on Form1. This form never resets those fields, so the count
    ''' continues from whatever Form1 holds. Ten ticks make one second and 60 seconds make one
    ''' minute; for example, a tick at 9 shows 0 and adds a second.
    ''' </summary>
    Private Sub Display_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Display_Timer.Tick
        Form1.milliseconds += 1

        If Form1.milliseconds = 10 Then
            Form1.seconds += 1
            Form1.milliseconds = 0
        End If
        If Form1.seconds = 60 Then
            Form1.minutes += 1
            Form1.seconds = 0
        End If
        minutes_Label.Text = Form1.minutes
        millisec_Label.Text = Form1.milliseconds
        sec_Label.Text = Form1.seconds
    End Sub
    ''' <summary>
    ''' Clears showArrow first, so no enemy timer keeps moving the arrow. When arrowState is not 1
    ''' the arrow is left as it is; otherwise it is shown against box1's left side.
    ''' </summary>
    Public Sub placeArrow()
        showArrow = 0
        If arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box1_Xpos - arrow.Width
            arrow_Ypos = box1_Ypos
        End If
    End Sub
    ''' <summary>
    ''' Seeds a new Random from the clock ticks masked to the low 31 bits, which keeps the seed a
    ''' non-negative Integer. Next excludes its upper bound, so box1's X falls in 25 to 29 and its Y
    ''' in 15 to 19. Only boxes 1 to 13 are placed; the other boxes keep their current positions.
    ''' </summary>
    Public Sub placeDots()

        Dim generator As New Random(DateTime.Now.Ticks And &H7FFFFFFF)
        box1_randomX = generator.Next(25, 30)
        box1_randomY = generator.Next(15, 20)
        box2_randomX = generator.Next(54, 60)
        box2_randomY = generator.Next(52, 60)
        box3_randomX = generator.Next(85, 90)
        box3_randomY = generator.Next(82, 87)
        box4_randomX = generator.Next(122, 130)
        box4_randomY = generator.Next(110, 115)
        box5_randomX = generator.Next(152, 155)
        box5_randomY = generator.Next(140, 145)
        box6_randomX = generator.Next(122, 130)
        box6_randomY = generator.Next(167, 170)
        box7_randomX = generator.Next(85, 90)
        box7_randomY = generator.Next(190, 195)
        box8_randomX = generator.Next(130, 135)
        box8_randomY = generator.Next(234, 239)
        box9_randomX = generator.Next(202, 210)
        box9_randomY = generator.Next(234, 239)
        box10_randomX = generator.Next(25, 30)
        box10_randomY = generator.Next(234, 239)
        box11_randomX = generator.Next(75, 80)
        box11_randomY = generator.Next(234, 239)
        box12_randomX = generator.Next(150, 180)
        box12_randomY = generator.Next(25, 50)
        box13_randomX = generator.Next(140, 170)
        box13_randomY = generator.Next(60, 80)

        box1_Xpos = box1_randomX
        box1_Ypos = box1_randomY
        box2_Xpos = box2_randomX
        box2_Ypos = box2_randomY
        box3_Xpos = box3_randomX
        box3_Ypos = box3_randomY
        box4_Xpos = box4_randomX
        box4_Ypos = box4_randomY
        box5_Xpos = box5_randomX
        box5_Ypos = box5_randomY
        box6_Xpos = box6_randomX
        box6_Ypos = box6_randomY
        box7_Xpos = box7_randomX
        box7_Ypos = box7_randomY
        box8_Xpos = box8_randomX
        box8_Ypos = box8_randomY
        box9_Xpos = box9_randomX
        box9_Ypos = box9_randomY
        box10_Xpos = box10_randomX
        box10_Ypos = box10_randomY
        box11_Xpos = box11_randomX
        box11_Ypos = box11_randomY
        box12_Xpos = box12_randomX
        box12_Ypos = box12_randomY
        box13_Xpos = box13_randomX
        box13_Ypos = box13_randomY
    End Sub
    ''' <summary>
    ''' Each tick hides the playing pieces and the timer display again, stops the trail, and draws
    ''' one line of the curtain in the trail colour before moving down a pixel. With curtainX and
    ''' curtainY left at 0, ticks 1 to 319 cover rows 0 to 318 across x 0 to 240. At tick 320 the
    ''' colour and curtain timers stop, and a new Form39 is stored in formTracker and shown.
    ''' </summary>
    Private Sub close_curtain_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles close_curtain_Timer.Tick
        ' LevelTimer stops on the first tick, which freezes this level's own time.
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
        box18.Visible = False
        box19.Visible = False
        box20.Visible = False
        crayon1.Visible = False
        crayon2.Visible = False
        crayon3.Visible = False
        crayon4.Visible = False
        crayon5.Visible = False
        arrow.Visible = False
        curtainCounter = curtainCounter + 1
        ' Turning the trail off here also stops MouseMove from drawing over the curtain lines.
        mouseon = 0
        If curtainCounter > 0 And curtainCounter < 320 Then
            sec_Label.Visible = False
            timeLabel.Visible = False
            millisec_Label.Visible = False
            minutes_Label.Visible = False
            Label2.Visible = False
            Label1.Visible = False
            PictureBox1.Visible = False
            Panel1.Visible = False
            close_gfx.DrawLine(thiscolor, curtainX, curtainY, 240, curtainY)
            curtainY = curtainY + 1
        End If
        If curtainCounter > 270 Then
            Label1.Visible = False
        End If
        ' The count stops at 320, so Form39 is created and shown only once, because the timer that
        ' reaches this branch disables itself.
        If curtainCounter >= 320 Then
            color_Timer.Enabled = False
            close_curtain_Timer.Enabled = False

            formTracker.frmForm39 = New Form39
            formTracker.frmForm39.Show()
        End If
    End Sub
    ''' <summary>
    ''' Bounces box18 inside a 240 by 320 area. A step direction flips when the box touches or
    ''' passes an edge, and the far edges are reduced by the box size so the whole box stays inside.
    ''' For example, at height 24, reaching Y 296 flips ymov. xmov and ymov are held outside this
    ''' class.
    ''' </summary>
    Private Sub enemy1_Timer_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy1_Timer.Tick
        If box18_Ypos >= 320 - box18.Height Then
            ymov = ymov * -1
        End If
        If box18_Ypos <= 0 Then
            ymov = ymov * -1
        End If
        If box18_Xpos >= 240 - box18.Width Then
            xmov = xmov * -1
        End If
        If box18_Xpos <= 0 Then
            xmov = xmov * -1

        End If
        ' The arrow is placed before this tick's move, so it trails box18 by one step.
        If showArrow = 1 And arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box18_Xpos - arrow.Width
            arrow_Ypos = box18_Ypos

        End If
        box18_Ypos = box18_Ypos + ymov
        box18_Xpos = box18_Xpos + xmov
    End Sub
    ''' <summary>
    ''' Same bounce for box19, but the step is subtracted, so a positive xmov2 moves the box left
    ''' and a positive ymov2 moves it up.
    ''' </summary>
    Private Sub enemy2_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy2_Timer.Tick
        If box19_Ypos >= 320 - box19.Height Then

            ymov2 = ymov2 * -1
        End If
        If box19_Ypos <= 0 Then
            ymov2 = ymov2 * -1


        End If
        If box19_Xpos >= 240 - box19.Width Then
            xmov2 = xmov2 * -1
        End If
        If box19_Xpos <= 0 Then
            xmov2 = xmov2 * -1

        End If
        box19_Ypos = box19_Ypos - ymov2
        box19_Xpos = box19_Xpos - xmov2

        ' The arrow is placed after the move, so it stays level with box19.
        If showArrow = 2 And arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box19_Xpos - arrow.Width
            arrow_Ypos = box19_Ypos

        End If
    End Sub
    ''' <summary>
    ''' Same movement as enemy2_Timer, applied to box20. WrongOrder neither stops nor restarts this
    ''' timer. It stops only when box20 is taken, the lives run out, or the player leaves through
    ''' PictureBox1 or try_again.
    ''' </summary>
    Private Sub enemy3_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy3_Timer.Tick
        If box20_Ypos >= 320 - box20.Height Then

            ymov3 = ymov3 * -1
        End If
        If box20_Ypos <= 0 Then
            ymov3 = ymov3 * -1


        End If
        If box20_Xpos >= 240 - box20.Width Then
            xmov3 = xmov3 * -1
        End If
        If box20_Xpos <= 0 Then
            xmov3 = xmov3 * -1

        End If
        box20_Ypos = box20_Ypos - ymov3
        box20_Xpos = box20_Xpos - xmov3
        If showArrow = 3 And arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box20_Xpos - arrow.Width
            arrow_Ypos = box20_Ypos

        End If

    End Sub
    ''' <summary>
    ''' Pauses both clocks while the confirmation box is open. Yes stops every game timer and swaps
    ''' in a fresh home form; No or Cancel resume the clocks and restart the music loop when
    ''' soundState is 1.
    ''' </summary>
    Private Sub PictureBox1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Display_Timer.Enabled = False
        LevelTimer.Enabled = False
        Dim response As MsgBoxResult
        Dim mySoundStop As New sound_stop(strAppDir + "\stellar_0.wav")
        mySoundStop.Play()
        ' MsgBox blocks until it is answered, and any answer other than Yes is handled the same
        ' way.
        response = MsgBox("Do you really want to exit this level and return to the main menu?", MsgBoxStyle.YesNoCancel, "ElroVo")
        If response = MsgBoxResult.Yes Then
            color_Timer.Enabled = False
            crash_Timer.Enabled = False
            Display_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            enemy1_Timer.Enabled = False
            enemy2_Timer.Enabled = False
            enemy3_Timer.Enabled = False
            ' formTracker keeps one home form. An existing one is closed and replaced, so the menu
            ' always starts from a new instance.
            If formTracker.frmhome Is Nothing Then
                formTracker.frmhome = New home
            Else
                formTracker.frmhome.Close()
                formTracker.frmhome = New home
            End If

            formTracker.frmhome.Show()

        Else
            Display_Timer.Enabled = True
            LevelTimer.Enabled = True
            If soundState = 1 Then
                Dim mySound As Sound
                mySound = New Sound(strAppDir + "\CavemanTranceLoop-140bpm.wav")
                mySound.Play()

            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows one crayon per remaining life, starting from crayon1. Values of lives other than 0 to
    ''' 5 change nothing.
    ''' </summary>
    Public Sub updateLives()
        If lives = 5 Then
            crayon1.Visible = True
            crayon2.Visible = True
            crayon3.Visible = True
            crayon4.Visible = True
            crayon5.Visible = True
        End If
        If lives = 4 Then
            crayon1.Visible = True
            crayon2.Visible = True
            crayon3.Visible = True
            crayon4.Visible = True
            crayon5.Visible = False
        End If
        If lives = 3 Then
            crayon1.Visible = True
            crayon2.Visible = True
            crayon3.Visible = True
            crayon4.Visible = False
            crayon5.Visible = False
        End If
        If lives = 2 Then
            crayon1.Visible = True
            crayon2.Visible = True
            crayon3.Visible = False
            crayon4.Visible = False
            crayon5.Visible = False
        End If
        If lives = 1 Then
            crayon1.Visible = True
            crayon2.Visible = False
            crayon3.Visible = False
            crayon4.Visible = False
            crayon5.Visible = False
        End If
        ' At zero lives, hit-testing, the running clock and all three moving boxes stop, try_again
        ' appears, and gameover is set so that WrongOrder and endLevel no longer restart play.
        If lives = 0 Then
            crayon1.Visible = False
            crayon2.Visible = False
            crayon3.Visible = False
            crayon4.Visible = False
            crayon5.Visible = False
            crash_Timer.Enabled = False
            Display_Timer.Enabled = False
            enemy1_Timer.Enabled = False
            enemy2_Timer.Enabled = False
            enemy3_Timer.Enabled = False
            try_again.Visible = True
            gameover = 1


        End If
    End Sub
    ''' <summary>
    ''' Stops the game timers and returns to a fresh home form the same way as confirming exit from
    ''' PictureBox1, without asking first.
    ''' </summary>
    Private Sub try_again_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles try_again.Click
        color_Timer.Enabled = False
        crash_Timer.Enabled = False
        Display_Timer.Enabled = False
        close_curtain_Timer.Enabled = False
        enemy1_Timer.Enabled = False
        enemy2_Timer.Enabled = False
        enemy3_Timer.Enabled = False
        If formTracker.frmhome Is Nothing Then
            formTracker.frmhome = New home

        Else
            formTracker.frmhome.Close()
            formTracker.frmhome = New home

        End If
        formTracker.frmhome.Show()
    End Sub
    ''' <summary>
    ''' Counts this level's own time, separate from Form1's running clock. It starts from zero with
    ''' the form, pauses during the exit prompt and stops when the curtain begins.
    ''' </summary>
    Private Sub LevelTimer_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LevelTimer.Tick


        milliseconds1 += 1

        If milliseconds1 = 10 Then
            seconds1 += 1
            milliseconds1 = 0
        End If
        If seconds1 = 60 Then
            minutes1 += 1
            seconds1 = 0
        End If
        minutes_Label2.Text = minutes1
        sec_Label2.Text = seconds1
        millisec_Label2.Text = milliseconds1
    End Sub
    ''' <summary>
    ''' Each click creates a new Sound for the music loop and plays it, using the same file path as
    ''' Load and the exit prompt.
    ''' </summary>
    Private Sub soundOn_PictureBox_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOn_PictureBox.Click
        Dim mySound As Sound
        mySound = New Sound(strAppDir + "\CavemanTranceLoop-140bpm.wav")
        mySound.Play()
    End Sub
    ''' <summary>
    ''' Builds a sound_stop on stellar_0.wav and plays it; the exit prompt makes the same call
    ''' before asking.
    ''' </summary>
    Private Sub soundOFFPictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOFFPictureBox.Click


        Dim mySoundStop As New sound_stop(strAppDir + "\stellar_0.wav")
        mySoundStop.Play()
    End Sub
End Class
