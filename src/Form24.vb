' Runs one timed level of a dot-connecting game. MouseMove records the pointer position and draws
' a colored trail, and crash_Timer polls that position against box1 to box15, accepting a box only
' when every earlier one has been captured. Going out of order or lifting the pointer calls
' WrongOrder, which may take a life from CTD_Options.lives, wipes the drawing and resets all
' progress. box14 and box15 bounce on their own timers, and the arrow hint follows the next target
' when CTD_Options.arrowState is 1. Capturing box15 calls endLevel, whose curtain timer covers the
' screen line by line and then opens Form25.
Imports Microsoft.WindowsCE.Forms

Public Class Form24

    ''' <summary>
    ''' Gate that lets WrongOrder take at most one life per attempt: it starts at 1, WrongOrder sets
    ''' it to 0 after taking a life, and only capturing box1 sets it back to 1. For example, with 5
    ''' lives, capturing box1 and then lifting the pointer leaves 4; lifting again before box1 is
    ''' recaptured still leaves 4.
    ''' </summary>
    Dim loosingLife As Integer = 1
    ''' <summary>
    ''' Level-only clock advanced by LevelTimer_Tick_1; milliseconds1 rolls into seconds1 at 10 and
    ''' seconds1 into minutes1 at 60.
    ''' </summary>
    Dim seconds1 As Integer = 0
    Dim milliseconds1 As Integer = 0
    Dim minutes1 As Integer = 0
    ''' <summary>
    ''' Set to 1 by updateLives when lives reach 0; while it is 1, WrongOrder no longer re-enables
    ''' crash_Timer and enemy1_Timer, and endLevel does not start the curtain.
    ''' </summary>
    Dim gameover As Integer = 0

    Dim pencolor1 As New Pen(Color.Azure)
    Dim pencolor2 As New Pen(Color.Aquamarine)
    Dim pencolor3 As New Pen(Color.BlueViolet)
    Dim pencolor4 As New Pen(Color.Plum)
    Dim pencolor5 As New Pen(Color.DarkCyan)
    Dim pencolor6 As New Pen(Color.OrangeRed)

    ''' <summary>
    ''' Pen for the pointer trail and the closing curtain; pickcolor replaces it on each color_Timer
    ''' tick, and MouseMove fills it on demand if no tick has run yet.
    ''' </summary>
    Dim thiscolor As Pen
    ''' <summary>
    ''' Pen for the growing rectangles drawn by dot1fx to dot5fx, chosen by pickcolor2 from the same
    ''' counter as thiscolor.
    ''' </summary>
    Dim thiscolor2 As Pen
    ''' <summary>
    ''' Color index shared by pickcolor and pickcolor2; color_Timer sets it to 0 through 4, and
    ''' before the first tick it is 0.
    ''' </summary>
    Dim counter As Integer = 0

    ''' <summary>
    ''' Separate surfaces from CreateGraphics, one per trail shape drawn in MouseMove; what they
    ''' draw goes straight to the screen and is painted over when OnPaint draws the background.
    ''' </summary>
    Dim gfxobj1 As System.Drawing.Graphics
    Dim gfxobj2 As System.Drawing.Graphics
    Dim gfxobj3 As System.Drawing.Graphics
    Dim gfxobj4 As System.Drawing.Graphics
    Dim gfxobj5 As System.Drawing.Graphics
    Dim gfxobj6 As System.Drawing.Graphics

    ''' <summary>
    ''' Bitmap loaded from bg2.gif in the application folder; stretched over the whole client area
    ''' by OnPaint, and by WrongOrder when it wipes the trail.
    ''' </summary>
    Dim backgroundImage As Image
    ''' <summary>
    ''' Used only by WrongOrder to paint backgroundImage over the trail at once instead of waiting
    ''' for a repaint.
    ''' </summary>
    Dim gfxobj7 As System.Drawing.Graphics

    ''' <summary>
    ''' One surface per firework effect, each drawn on by the matching dotNfx method.
    ''' </summary>
    Dim fireowrks_gfx1 As System.Drawing.Graphics
    Dim fireowrks_gfx2 As System.Drawing.Graphics
    Dim fireowrks_gfx3 As System.Drawing.Graphics
    Dim fireowrks_gfx4 As System.Drawing.Graphics
    Dim fireowrks_gfx5 As System.Drawing.Graphics
    ''' <summary>
    ''' Draws the horizontal lines of the closing curtain in close_curtain_Timer_Tick.
    ''' </summary>
    Dim close_gfx As System.Drawing.Graphics
    ''' <summary>
    ''' Width and height of the firework rectangle for each of the five effects; each pair starts at
    ''' 5, grows on its fireworks timer tick and is set back to 5 by WrongOrder.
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
    ''' Tick counts for the five fireworks timers; each timer draws while its count is below 50 and
    ''' disables itself once the count passes 50, and WrongOrder zeroes them.
    ''' </summary>
    Dim fwcounter As Integer = 0
    Dim fwcounter2 As Integer = 0
    Dim fwcounter3 As Integer = 0
    Dim fwcounter4 As Integer = 0
    Dim fwcounter5 As Integer = 0

    ''' <summary>
    ''' Last pointer position seen by MouseMove, in client coordinates; crash_Timer tests these
    ''' values, so a hit is found on the next timer tick rather than at the moment of the move.
    ''' </summary>
    Dim xloc As Integer
    Dim yloc As Integer
    Dim totaldots As Integer = 15
    ''' <summary>
    ''' Number of boxes captured in order, 0 to 15; box N can be captured only when this equals N -
    ''' 1.
    ''' </summary>
    Dim capturedDots As Integer = 0
    ''' <summary>
    ''' Per-box capture flags, 1 once captured; each is set together with capturedDots, so a count
    ''' of N - 1 means flags 1 through N - 1 are set, and WrongOrder clears them all.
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
    Dim seconds As Integer = 0
    Dim milliseconds As Integer = 0
    ''' <summary>
    ''' Set to 1 by endLevel; from then on MouseUp no longer calls WrongOrder, so lifting the
    ''' pointer after the last box costs nothing.
    ''' </summary>
    Dim levelDone As Integer = 0
    ''' <summary>
    ''' Random positions picked by placeDots for boxes 1 to 13, then copied onto the boxes through
    ''' the box Xpos and Ypos properties.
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

    ''' <summary>
    ''' curtainX keeps its default 0, so every curtain line runs from x 0 to 240; curtainY starts at
    ''' 0 and moves down one row per curtain tick.
    ''' </summary>
    Dim curtainX As Integer
    Dim curtainY As Integer
    ''' <summary>
    ''' Curtain tick count: lines are drawn on ticks 1 to 319 and Form25 opens on tick 320.
    ''' </summary>
    Dim curtainCounter As Integer = 0
    ''' <summary>
    ''' Which moving box the arrow tracks: 0 means neither (the arrow is placed directly), 1 means
    ''' box14 through enemy1_Timer, 2 means box15 through enemy2_Timer; placeArrow resets it to 0.
    ''' </summary>
    Dim showArrow As Integer = 0

    ''' <summary>
    ''' Trail switch: 1 lets MouseMove draw; close_curtain_Timer sets it to 0 so the trail stops
    ''' once the level ends.
    ''' </summary>
    Dim mouseon As Integer = 1
    ''' <summary>
    ''' Folder of the running assembly, used to build the paths to the background image and the WAV
    ''' files.
    ''' </summary>
    Dim strAppDir As String

    ''' <summary>
    ''' Loads the background image before the designer code runs, so backgroundImage is already set
    ''' when the form first paints; a missing bg2.gif makes the Bitmap constructor throw and
    ''' construction fail.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' Takes the directory part of the full path of the executing assembly's first module,
        ' which is the folder the program runs from.
        strAppDir = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.GetModules()(0).FullyQualifiedName)
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Stretches the whole background bitmap to fill the client rectangle on every paint, covering
    ''' anything drawn earlier through the CreateGraphics surfaces.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        g.DrawImage(backgroundImage, Me.ClientRectangle, New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), GraphicsUnit.Pixel)
    End Sub

    ''' <summary>
    ''' Sets up the level: shows the lives, optionally starts the music, hides other forms, creates
    ''' the drawing surfaces and starts the timers. The surfaces must exist before the timers and
    ''' MouseMove run, because those handlers draw on them without checking for Nothing.
    ''' </summary>
    Private Sub Form17_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Shows one crayon per remaining life from CTD_Options.lives.
        updateLives()

        ' The music and the two sound buttons appear only when CTD_Options.soundState is 1;
        ' otherwise the buttons' visibility is not changed here.
        If CTD_Options.soundState = 1 Then
            '************************************************
            'PUT YOUR BACKGROUND MUSIC CALL HERE**************
            'SIMPLY REPLACE THE WAV FILE NAME BELOW BY THE WAV FILE OF YOUR CHOICE 
            Dim sndInstance As New Sound(strAppDir & "\CavemanTranceLoop-140bpm.wav")
            sndInstance.Play()

            soundOFFPictureBox.Visible = True
            soundOn_PictureBox.Visible = True

        End If

        home.hideOpenForms()

        ' Each surface is created once here and reused for the whole life of the form.
        gfxobj1 = Me.CreateGraphics()
        gfxobj2 = Me.CreateGraphics()
        gfxobj3 = Me.CreateGraphics()
        gfxobj4 = Me.CreateGraphics()
        gfxobj5 = Me.CreateGraphics()
        gfxobj6 = Me.CreateGraphics()
        gfxobj7 = Me.CreateGraphics()

        fireowrks_gfx1 = Me.CreateGraphics()
        fireowrks_gfx2 = Me.CreateGraphics()
        fireowrks_gfx3 = Me.CreateGraphics()
        fireowrks_gfx4 = Me.CreateGraphics()
        fireowrks_gfx5 = Me.CreateGraphics()
        close_gfx = Me.CreateGraphics()
        ' Puts the arrow to the left of box1 if hints are on, and resets showArrow to 0.
        placeArrow()

        ' These six timers start together; this handler does not touch the fireworks timers or
        ' close_curtain_Timer.
        color_Timer.Enabled = True
        crash_Timer.Enabled = True
        Display_Timer.Enabled = True
        enemy1_Timer.Enabled = True
        enemy2_Timer.Enabled = True
        LevelTimer.Enabled = True

    End Sub

    ''' <summary>
    ''' Records every pointer move for crash_Timer and, while mouseon is 1, draws six 3-by-3 shapes
    ''' offset by up to 3 pixels across and 2 down from the point, giving a thick trail in the
    ''' current thiscolor.
    ''' </summary>
    Private Sub Form17_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove

        xloc = e.X
        yloc = e.Y

        If mouseon = 1 Then
            ' Covers moves before color_Timer has ticked: counter is still 0, so pickcolor yields
            ' an OrangeRed pen.
            If thiscolor Is Nothing Then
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
    ''' Lifting the pointer before the level is finished always counts as breaking the line, so the
    ''' whole path must be drawn in one stroke.
    ''' </summary>
    Private Sub Form17_MouseMove2(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        If levelDone <> 1 Then
            WrongOrder()
        End If
    End Sub

    ''' <summary>
    ''' Resets the attempt after an out-of-order box or a lifted pointer: takes at most one life,
    ''' puts the arrow back on box1, stops and resets the fireworks, wipes the trail by repainting
    ''' the background, clears every capture flag and shrinks the boxes back to 24 by 24.
    ''' updateLives runs before the gameover test, so the call that brings lives to 0 already leaves
    ''' crash_Timer and enemy1_Timer off.
    ''' </summary>
    Public Sub WrongOrder()

        If loosingLife = 1 Then
            CTD_Options.lives = CTD_Options.lives - 1
            updateLives()
            loosingLife = 0
        End If
        placeArrow()
        ' Stops any running effect and restores the starting sizes so the next effect begins again
        ' from 5 by 5.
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


        ' Reloads bg2.gif from disk, then draws it over the whole client area through gfxobj7,
        ' erasing the trail lines.
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))
        gfxobj1.Clear(Color.Transparent)
        gfxobj7.DrawImage(backgroundImage, Me.ClientRectangle, New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), GraphicsUnit.Pixel)

        ' Clearing the count and every flag means the next capture must start again at box1.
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
        fwcounter = 0
        fwcounter2 = 0
        fwcounter3 = 0
        fwcounter4 = 0
        fwcounter5 = 0


        ' Restarts hit testing and box14's motion, which capturing box14 stops, unless updateLives
        ' has just ended the game.
        If gameover = 0 Then
            crash_Timer.Enabled = True
            enemy1_Timer.Enabled = True
        End If

        ' Undoes the 1.2 growth applied on capture; every box returns to 24 by 24 whether or not
        ' it was captured.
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


    End Sub

    Public Sub ScrollScreen()
    End Sub

    ''' <summary>
    ''' Each box exposes its Left and Top as read-write properties; setting one moves the control at
    ''' once.
    ''' </summary>
    Public Property box1_Xpos() As Integer
        Get
            Return Me.box1.Left
        End Get
        Set(ByVal Value As Integer)
            Me.box1.Left = Value
        End Set
    End Property

    Public Property box1_Ypos() As Integer
        Get
            Return Me.box1.Top()
        End Get
        Set(ByVal Value As Integer)
            Me.box1.Top = Value
        End Set
    End Property

    Public Property box2_Xpos() As Integer
        Get
            Return Me.box2.Left
        End Get
        Set(ByVal Value As Integer)
            Me.box2.Left = Value
        End Set
    End Property

    Public Property box2_Ypos() As Integer
        Get
            Return Me.box2.Top()
        End Get
        Set(ByVal Value As Integer)
            Me.box2.Top = Value
        End Set
    End Property

    Public Property box3_Xpos() As Integer
        Get
            Return Me.box3.Left
        End Get
        Set(ByVal Value As Integer)
            Me.box3.Left = Value
        End Set
    End Property

    Public Property box3_Ypos() As Integer
        Get
            Return Me.box3.Top()
        End Get
        Set(ByVal Value As Integer)
            Me.box3.Top = Value
        End Set
    End Property

    Public Property box4_Xpos() As Integer
        Get
            Return Me.box4.Left
        End Get
        Set(ByVal Value As Integer)
            Me.box4.Left = Value
        End Set
    End Property

    Public Property box4_Ypos() As Integer
        Get
            Return Me.box4.Top()
        End Get
        Set(ByVal Value As Integer)
            Me.box4.Top = Value
        End Set
    End Property

    Public Property box5_Xpos() As Integer
        Get
            Return Me.box5.Left
        End Get
        Set(ByVal Value As Integer)
            Me.box5.Left = Value
        End Set
    End Property

    Public Property box5_Ypos() As Integer
        Get
            Return Me.box5.Top()
        End Get
        Set(ByVal Value As Integer)
            Me.box5.Top = Value
        End Set
    End Property

    Public Property box6_Xpos() As Integer
        Get
            Return Me.box6.Left
        End Get
        Set(ByVal Value As Integer)
            Me.box6.Left = Value
        End Set
    End Property

    Public Property box6_Ypos() As Integer
        Get
            Return Me.box6.Top()
        End Get
        Set(ByVal Value As Integer)
            Me.box6.Top = Value
        End Set
    End Property

    Public Property box7_Xpos() As Integer
        Get
            Return Me.box7.Left
        End Get
        Set(ByVal Value As Integer)
            Me.box7.Left = Value
        End Set
    End Property

    Public Property box7_Ypos() As Integer
        Get
            Return Me.box7.Top()
        End Get
        Set(ByVal Value As Integer)
            Me.box7.Top = Value
        End Set
    End Property

    Public Property box8_Xpos() As Integer
        Get
            Return Me.box8.Left
        End Get
        Set(ByVal Value As Integer)
            Me.box8.Left = Value
        End Set
    End Property

    Public Property box8_Ypos() As Integer
        Get
            Return Me.box8.Top()
        End Get
        Set(ByVal Value As Integer)
            Me.box8.Top = Value
        End Set
    End Property

    Public Property box9_Xpos() As Integer
        Get
            Return Me.box9.Left
        End Get
        Set(ByVal Value As Integer)
            Me.box9.Left = Value
        End Set
    End Property

    Public Property box9_Ypos() As Integer
        Get
            Return Me.box9.Top()
        End Get
        Set(ByVal Value As Integer)
            Me.box9.Top = Value
        End Set
    End Property

    Public Property box10_Xpos() As Integer
        Get
            Return Me.box10.Left
        End Get
        Set(ByVal Value As Integer)
            Me.box10.Left = Value
        End Set
    End Property

    Public Property box10_Ypos() As Integer
        Get
            Return Me.box10.Top()
        End Get
        Set(ByVal Value As Integer)
            Me.box10.Top = Value
        End Set
    End Property

    Public Property box11_Xpos() As Integer
        Get
            Return Me.box11.Left
        End Get
        Set(ByVal Value As Integer)
            Me.box11.Left = Value
        End Set
    End Property

    Public Property box11_Ypos() As Integer
        Get
            Return Me.box11.Top()
        End Get
        Set(ByVal Value As Integer)
            Me.box11.Top = Value
        End Set
    End Property

    Public Property box12_Xpos() As Integer
        Get
            Return Me.box12.Left
        End Get
        Set(ByVal Value As Integer)
            Me.box12.Left = Value
        End Set
    End Property

    Public Property box12_Ypos() As Integer
        Get
            Return Me.box12.Top()
        End Get
        Set(ByVal Value As Integer)
            Me.box12.Top = Value
        End Set
    End Property

    Public Property box13_Xpos() As Integer
        Get
            Return Me.box13.Left
        End Get
        Set(ByVal Value As Integer)
            Me.box13.Left = Value
        End Set
    End Property

    Public Property box13_Ypos() As Integer
        Get
            Return Me.box13.Top()
        End Get
        Set(ByVal Value As Integer)
            Me.box13.Top = Value
        End Set
    End Property

    Public Property box14_Xpos() As Integer
        Get
            Return Me.box14.Left
        End Get
        Set(ByVal Value As Integer)
            Me.box14.Left = Value
        End Set
    End Property

    Public Property box14_Ypos() As Integer
        Get
            Return Me.box14.Top()
        End Get
        Set(ByVal Value As Integer)
            Me.box14.Top = Value
        End Set
    End Property

    Public Property box15_Xpos() As Integer
        Get
            Return Me.box15.Left
        End Get
        Set(ByVal Value As Integer)
            Me.box15.Left = Value
        End Set
    End Property

    Public Property box15_Ypos() As Integer
        Get
            Return Me.box15.Top()
        End Get
        Set(ByVal Value As Integer)
            Me.box15.Top = Value
        End Set
    End Property

    ''' <summary>
    ''' Same wrapper for the hint arrow, which is always placed with its right edge against a box's
    ''' left edge and its top level with the box's top.
    ''' </summary>
    Public Property arrow_Xpos() As Integer
        Get
            Return Me.arrow.Left
        End Get
        Set(ByVal Value As Integer)
            Me.arrow.Left = Value
        End Set
    End Property

    Public Property arrow_Ypos() As Integer
        Get
            Return Me.arrow.Top()
        End Get
        Set(ByVal Value As Integer)
            Me.arrow.Top = Value
        End Set
    End Property

    ''' <summary>
    ''' Each tick picks a fresh random index and rebuilds both pens from it, so the trail and
    ''' firework colors change together.
    ''' </summary>
    Private Sub color_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles color_Timer.Tick

        ' Rnd returns a value from 0 up to but not including 1, so Int(Rnd() * 5) is 0, 1, 2, 3 or
        ' 4; for example 0.73 * 5 = 3.65 gives 3, LightSkyBlue.
        counter = Int(Rnd() * 5)
        pickcolor()
        pickcolor2()

    End Sub

    ''' <summary>
    ''' Maps counter to a new trail pen; a value matching none of the tests leaves thiscolor
    ''' unchanged.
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
    ''' Maps counter to a new fireworks pen by the same index rule as pickcolor; indices 2 and 4
    ''' both give AntiqueWhite.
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
    ''' Polls the last pointer position against each box in order 1 to 15 within one tick. A hit on
    ''' box N captures it when capturedDots equals N - 1 and every earlier flag is set: the box
    ''' grows by 1.2, the count and flag are updated and the arrow moves to box N + 1. A hit on a
    ''' box two or more ahead calls WrongOrder, and a hit on a box already captured does nothing.
    ''' Because capturedDots changes while the checks run, a pointer inside two consecutive boxes
    ''' captures both in one tick.
    ''' </summary>
    Private Sub crash_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles crash_Timer.Tick

        ' Strict comparisons leave out the edges: a box at Left 25 with Width 24 counts x only
        ' from 26 to 48, and y works the same way.
        If (xloc > box1_Xpos And xloc < (box1_Xpos + box1.Width)) And (yloc < (box1_Ypos + box1.Height) And yloc > box1_Ypos) Then
            ' box1 has no wrong-order branch; once anything is captured, touching it again is
            ' ignored.
            If capturedDots = 0 Then

                ' Integer width times 1.2 is rounded back to an Integer: 24 * 1.2 = 28.8 becomes
                ' 29, which also enlarges the hit area.
                box1.Width = box1.Width * 1.2
                box1.Height = box1.Height * 1.2
                capturedDots = 1
                dot1status = 1
                ' The arrow is moved beside box2 whether or not it is visible.
                arrow_Xpos = box2_Xpos - arrow.Width
                arrow_Ypos = box2_Ypos
                ' Capturing box1 starts a new attempt, so the next mistake may cost a life again.
                loosingLife = 1
                continueGame()
            End If
        End If

        If (xloc > box2_Xpos And xloc < (box2_Xpos + box2.Width)) And (yloc < (box2_Ypos + box2.Height) And yloc > box2_Ypos) Then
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

        If (xloc > box3_Xpos And xloc < (box3_Xpos + box3.Width)) And (yloc < (box3_Ypos + box3.Height) And yloc > box3_Ypos) Then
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

        If (xloc > box4_Xpos And xloc < (box4_Xpos + box4.Width)) And (yloc < (box4_Ypos + box4.Height) And yloc > box4_Ypos) Then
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

        If (xloc > box5_Xpos And xloc < (box5_Xpos + box5.Width)) And (yloc < (box5_Ypos + box5.Height) And yloc > box5_Ypos) Then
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

        If (xloc > box6_Xpos And xloc < (box6_Xpos + box6.Width)) And (yloc < (box6_Ypos + box6.Height) And yloc > box6_Ypos) Then
            If capturedDots = 5 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 Then
                box6.Width = box6.Width * 1.2
                box6.Height = box6.Height * 1.2
                capturedDots = 6
                dot6status = 1
                arrow_Xpos = box7_Xpos - arrow.Width
                arrow_Ypos = box7_Ypos
                continueGame()
            ElseIf capturedDots < 5 Then
                ' Example: with boxes 1 to 3 captured, capturedDots is 3, so touching box6 reaches
                ' this branch because 3 < 5, while touching box4 is captured normally.
                WrongOrder()
            End If
        End If

        If (xloc > box7_Xpos And xloc < (box7_Xpos + box7.Width)) And (yloc < (box7_Ypos + box7.Height) And yloc > box7_Ypos) Then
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

        If (xloc > box8_Xpos And xloc < (box8_Xpos + box8.Width)) And (yloc < (box8_Ypos + box8.Height) And yloc > box8_Ypos) Then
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

        If (xloc > box9_Xpos And xloc < (box9_Xpos + box9.Width)) And (yloc < (box9_Ypos + box9.Height) And yloc > box9_Ypos) Then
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

        If (xloc > box10_Xpos And xloc < (box10_Xpos + box10.Width)) And (yloc < (box10_Ypos + box10.Height) And yloc > box10_Ypos) Then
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

        If (xloc > box11_Xpos And xloc < (box11_Xpos + box11.Width)) And (yloc < (box11_Ypos + box11.Height) And yloc > box11_Ypos) Then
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

        If (xloc > box12_Xpos And xloc < (box12_Xpos + box12.Width)) And (yloc < (box12_Ypos + box12.Height) And yloc > box12_Ypos) Then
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


        If (xloc > box13_Xpos And xloc < (box13_Xpos + box13.Width)) And (yloc < (box13_Ypos + box13.Height) And yloc > box13_Ypos) Then
            If capturedDots = 12 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 Then
                box13.Width = box13.Width * 1.2
                box13.Height = box13.Height * 1.2
                capturedDots = 13
                dot13status = 1
                ' box14 moves, so instead of a fixed placement the arrow is hidden and handed to
                ' enemy1_Timer, which shows it beside box14 on each tick when hints are on.
                arrow.Visible = False
                showArrow = 1

            ElseIf capturedDots < 12 Then
                WrongOrder()
            End If
        End If


        If (xloc > box14_Xpos And xloc < (box14_Xpos + box14.Width)) And (yloc < (box14_Ypos + box14.Height) And yloc > box14_Ypos) Then
            If capturedDots = 13 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 Then
                box14.Width = box14.Width * 1.2
                box14.Height = box14.Height * 1.2
                capturedDots = 14
                dot14status = 1
                ' Freezes box14 where it is and hands the arrow to enemy2_Timer to follow box15.
                enemy1_Timer.Enabled = False
                arrow.Visible = False
                showArrow = 2


            ElseIf capturedDots < 13 Then
                WrongOrder()
            End If
        End If

        If (xloc > box15_Xpos And xloc < (box15_Xpos + box15.Width)) And (yloc < (box15_Ypos + box15.Height) And yloc > box15_Ypos) Then
            If capturedDots = 14 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 Then
                box15.Width = box15.Width * 1.2
                box15.Height = box15.Height * 1.2
                capturedDots = 15
                dot15status = 1
                ' The last capture stops box15 and ends the level; the arrow is not moved because
                ' no target remains.
                enemy2_Timer.Enabled = False
                endLevel()
            ElseIf capturedDots < 14 Then
                WrongOrder()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws one firework frame: a rectangle anchored at box1's top-left corner, sized by the
    ''' fields its timer grows. dot2fx to dot5fx do the same for boxes 2 to 5 with their own
    ''' surfaces and sizes.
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
    ''' Marks the level finished, then, unless the game is over, stops the running clock and hit
    ''' testing and starts the curtain animation that leads to Form25.
    ''' </summary>
    Public Sub endLevel()
        levelDone = 1
        If gameover = 0 Then
            Display_Timer.Enabled = False
            crash_Timer.Enabled = False
            close_curtain_Timer.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Keeps hit testing on after a capture; it only sets crash_Timer.Enabled.
    ''' </summary>
    Public Sub continueGame()
        crash_Timer.Enabled = True
    End Sub

    ''' <summary>
    ''' Animates box1's firework: ticks 1 to 49 each grow the rectangle and draw it, tick 50 draws
    ''' nothing, and tick 51 disables the timer. The width grows by 3 per tick, so the last frame is
    ''' 5 + 3 * 49 = 152 wide. The other four fireworks timers follow the same pattern for boxes 2
    ''' to 5.
    ''' </summary>
    Private Sub fireworks_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer.Tick
        fwcounter = fwcounter + 1
        If fwcounter < 50 Then
            fireworks_xfactor = fireworks_xfactor + 3
            ' The field is an Integer, so adding 1.3 is rounded every time: 5 + 1.3 = 6.3 becomes
            ' 6, so the height grows by only 1 per tick and reaches 54 on tick 49.
            fireworks_yfactor = fireworks_yfactor + 1.3
            dot1fx()
        End If
        If fwcounter > 50 Then
            fireworks_Timer.Enabled = False
        End If
    End Sub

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
    ''' Advances the running clock stored on Form1 rather than this form's fields: every 10 ticks
    ''' add one second, every 60 seconds add one minute, then the three labels are refreshed.
    ''' </summary>
    Private Sub Display_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Display_Timer.Tick

        Form1.milliseconds = Form1.milliseconds + 1
        If Form1.milliseconds = 10 Then
            Form1.seconds = Form1.seconds + 1
            Form1.milliseconds = 0
        End If
        ' Checked after the tick roll-over, so a second reaching 60 on this same tick rolls over
        ' at once: seconds 59 with 9 ticks, plus one tick, gives minutes + 1, seconds 0 and ticks
        ' 0.
        If Form1.seconds = 60 Then
            Form1.minutes = Form1.minutes + 1
            Form1.seconds = 0
        End If

        ' The Integers are converted to text without padding, so 5 seconds shows as 5, not 05.
        minutes_Label.Text = Form1.minutes
        millisec_Label.Text = Form1.milliseconds
        sec_Label.Text = Form1.seconds

    End Sub

    ''' <summary>
    ''' Returns the hint to box1 for a fresh attempt: showArrow goes back to 0 so neither moving-box
    ''' timer takes over the arrow, and the arrow is shown only when CTD_Options.arrowState is 1.
    ''' </summary>
    Public Sub placeArrow()
        showArrow = 0
        If CTD_Options.arrowState = 1 Then
            arrow.Visible = True

            arrow_Xpos = box1_Xpos - arrow.Width

            arrow_Ypos = box1_Ypos
        End If
    End Sub

    ''' <summary>
    ''' Scatters boxes 1 to 13 to random points inside fixed ranges; boxes 14 and 15 are left to
    ''' their own timers. Random.Next excludes its upper bound, so box1's X falls from 25 to 29 and
    ''' its Y from 15 to 19.
    ''' </summary>
    Public Sub placeDots()
        Dim rndm As Random
        ' Ticks is a 64-bit count; masking with &H7FFFFFFF keeps its low 31 bits, a non-negative
        ' value that fits the Integer seed.
        rndm = New Random(DateTime.Now.Ticks And &H7FFFFFFF)

        box1_randomX = rndm.Next(25, 30)
        box1_randomY = rndm.Next(15, 20)
        box2_randomX = rndm.Next(54, 60)
        box2_randomY = rndm.Next(52, 60)
        box3_randomX = rndm.Next(85, 90)
        box3_randomY = rndm.Next(82, 87)
        box4_randomX = rndm.Next(122, 130)
        box4_randomY = rndm.Next(110, 115)
        box5_randomX = rndm.Next(152, 155)
        box5_randomY = rndm.Next(140, 145)
        box6_randomX = rndm.Next(122, 130)
        box6_randomY = rndm.Next(167, 170)
        box7_randomX = rndm.Next(85, 90)
        box7_randomY = rndm.Next(190, 195)
        box8_randomX = rndm.Next(130, 135)
        box8_randomY = rndm.Next(234, 239)
        box9_randomX = rndm.Next(202, 210)
        box9_randomY = rndm.Next(234, 239)
        box10_randomX = rndm.Next(25, 30)
        box10_randomY = rndm.Next(234, 239)
        box11_randomX = rndm.Next(75, 80)
        box11_randomY = rndm.Next(234, 239)
        box12_randomX = rndm.Next(150, 180)
        box12_randomY = rndm.Next(25, 50)
        box13_randomX = rndm.Next(140, 170)
        box13_randomY = rndm.Next(60, 80)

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
    ''' Leaves the level without a prompt: stops these six timers and replaces any existing home
    ''' form with a new one.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        color_Timer.Enabled = False
        crash_Timer.Enabled = False
        Display_Timer.Enabled = False
        close_curtain_Timer.Enabled = False
        enemy1_Timer.Enabled = False
        enemy2_Timer.Enabled = False
        ' An existing home form is closed and replaced rather than reused, so a new home instance
        ' is shown each time.
        If formTracker.frmhome Is Nothing Then
            formTracker.frmhome = New home()

            formTracker.frmhome.Show()
        Else
            formTracker.frmhome.Close()
            formTracker.frmhome = New home()

            formTracker.frmhome.Show()
        End If
    End Sub

    ''' <summary>
    ''' Each tick keeps the play area hidden (boxes, crayons, arrow, sound buttons), shows
    ''' level_Panel and draws one more curtain line; clearing mouseon stops MouseMove from drawing
    ''' over the curtain.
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

        crayon1.Visible = False
        crayon2.Visible = False
        crayon3.Visible = False
        crayon4.Visible = False
        crayon5.Visible = False

        arrow.Visible = False

        curtainCounter = curtainCounter + 1
        mouseon = 0

        ' Ticks 1 to 319 each draw one full-width line at curtainY and move down a row, so the 319
        ' lines cover rows 0 to 318.
        If curtainCounter > 0 And curtainCounter < 320 Then
            sec_Label.Visible = False
            timeLabel.Visible = False
            millisec_Label.Visible = False
            minutes_Label.Visible = False
            Label2.Visible = False
            Label1.Visible = False
            PictureBox1.Visible = False

            Panel1.Visible = False

            ' Uses thiscolor, the trail pen, so each line takes whatever color color_Timer picked
            ' last.
            close_gfx.DrawLine(thiscolor, curtainX, curtainY, 240, curtainY)
            curtainY = curtainY + 1
        End If

        If curtainCounter > 270 Then
            Label1.Visible = False
        End If

        ' Tick 320 stops the color changes and this timer, then opens Form25; this form is not
        ' closed here.
        If (curtainCounter >= 320) Then
            color_Timer.Enabled = False
            close_curtain_Timer.Enabled = False

            formTracker.frmForm25 = New Form25()
            formTracker.frmForm25.Show()

        End If

    End Sub

    ''' <summary>
    ''' Bounces box14 inside a 240 by 320 area: when the box reaches an edge, the shared step in
    ''' CTD_Options is negated, then the box moves by that step. Example: with ymov 3 and a height
    ''' of 24, a Top of 296 meets 296 &gt;= 320 - 24, so ymov becomes -3 and the box moves up to
    ''' 293.
    ''' </summary>
    Private Sub enemy1_Timer_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy1_Timer.Tick
        If box14_Ypos >= 320 - box14.Height Then
            CTD_Options.ymov = CTD_Options.ymov * -1
        End If
        If box14_Ypos <= 0 Then
            CTD_Options.ymov = CTD_Options.ymov * -1
        End If
        If box14_Xpos >= 240 - box14.Width Then
            CTD_Options.xmov = CTD_Options.xmov * -1
        End If
        If box14_Xpos <= 0 Then
            CTD_Options.xmov = CTD_Options.xmov * -1
        End If
        ' The arrow is placed before the move, so it trails box14 by one step.
        If showArrow = 1 And CTD_Options.arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box14_Xpos - arrow.Width
            arrow_Ypos = box14_Ypos
        End If
        box14_Ypos = box14_Ypos + CTD_Options.ymov
        box14_Xpos = box14_Xpos + CTD_Options.xmov

    End Sub

    ''' <summary>
    ''' Same bounce for box15 using xmov2 and ymov2, but the step is subtracted, so a positive step
    ''' moves it up and left; negating the step at an edge reverses it either way.
    ''' </summary>
    Private Sub enemy2_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy2_Timer.Tick
        If box15_Ypos >= 320 - box15.Height Then
            CTD_Options.ymov2 = CTD_Options.ymov2 * -1
        End If
        If box15_Ypos <= 0 Then
            CTD_Options.ymov2 = CTD_Options.ymov2 * -1
        End If
        If box15_Xpos >= 240 - box15.Width Then
            CTD_Options.xmov2 = CTD_Options.xmov2 * -1
        End If
        If box15_Xpos <= 0 Then
            CTD_Options.xmov2 = CTD_Options.xmov2 * -1
        End If
        box15_Ypos = box15_Ypos - CTD_Options.ymov2
        box15_Xpos = box15_Xpos - CTD_Options.xmov2
        ' Unlike box14, the arrow is placed after the move and so lines up with box15's new
        ' position.
        If showArrow = 2 And CTD_Options.arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box15_Xpos - arrow.Width
            arrow_Ypos = box15_Ypos
        End If
    End Sub

    ''' <summary>
    ''' Pauses both clocks, plays stellar_0.wav through sound_stop and asks whether to leave. Yes
    ''' stops the remaining timers and opens a new home form; No or Cancel restarts both clocks and,
    ''' if sound is on, the background loop.
    ''' </summary>
    Private Sub PictureBox1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Dim response As MsgBoxResult
        Display_Timer.Enabled = False
        LevelTimer.Enabled = False
        Dim sndInstance2 As New sound_stop(strAppDir & "\stellar_0.wav")
        sndInstance2.Play()

        response = MsgBox("Do you really want to exit this level and return to the main menu?", MsgBoxStyle.YesNoCancel, "ElroVo")

        ' Evaluate user's response.   
        If response = MsgBoxResult.Yes Then
            color_Timer.Enabled = False
            crash_Timer.Enabled = False
            Display_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            enemy1_Timer.Enabled = False
            enemy2_Timer.Enabled = False


            If formTracker.frmhome Is Nothing Then
                formTracker.frmhome = New home()

                formTracker.frmhome.Show()
            Else
                formTracker.frmhome.Close()
                formTracker.frmhome = New home()

                formTracker.frmhome.Show()
            End If
        Else
            ' Only the two clocks were paused by this handler, so restarting them resumes play.
            Display_Timer.Enabled = True
            LevelTimer.Enabled = True

            If CTD_Options.soundState = 1 Then
                '************************************************
                'PUT YOUR BACKGROUND MUSIC CALL HERE**************
                'SIMPLY REPLACE THE WAV FILE NAME BELOW BY THE WAV FILE OF YOUR CHOICE 
                Dim sndInstance As New Sound(strAppDir & "\CavemanTranceLoop-140bpm.wav")
                sndInstance.Play()

            End If

        End If
    End Sub

    ''' <summary>
    ''' Shows one crayon per life for 0 to 5, crayon1 first; any other value leaves the crayons as
    ''' they are. At 0 it also stops hit testing, the running clock and both moving boxes, shows
    ''' try_again and sets gameover.
    ''' </summary>
    Public Sub updateLives()

        If CTD_Options.lives = 5 Then
            crayon1.Visible = True
            crayon2.Visible = True
            crayon3.Visible = True
            crayon4.Visible = True
            crayon5.Visible = True
        End If

        If CTD_Options.lives = 4 Then
            crayon1.Visible = True
            crayon2.Visible = True
            crayon3.Visible = True
            crayon4.Visible = True
            crayon5.Visible = False
        End If

        If CTD_Options.lives = 3 Then
            crayon1.Visible = True
            crayon2.Visible = True
            crayon3.Visible = True
            crayon4.Visible = False
            crayon5.Visible = False
        End If

        If CTD_Options.lives = 2 Then
            crayon1.Visible = True
            crayon2.Visible = True
            crayon3.Visible = False
            crayon4.Visible = False
            crayon5.Visible = False
        End If

        If CTD_Options.lives = 1 Then
            crayon1.Visible = True
            crayon2.Visible = False
            crayon3.Visible = False
            crayon4.Visible = False
            crayon5.Visible = False
        End If

        If CTD_Options.lives = 0 Then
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

            ' Checked by WrongOrder and endLevel so that neither restarts play after the game is
            ' over.
            gameover = 1

        End If

    End Sub

    ''' <summary>
    ''' Leaves the lost game: stops the timers and opens a new home form, closing any existing one
    ''' first.
    ''' </summary>
    Private Sub try_again_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles try_again.Click
        color_Timer.Enabled = False
        crash_Timer.Enabled = False
        Display_Timer.Enabled = False
        close_curtain_Timer.Enabled = False
        enemy1_Timer.Enabled = False
        enemy2_Timer.Enabled = False

        If formTracker.frmhome Is Nothing Then
            formTracker.frmhome = New home()

            formTracker.frmhome.Show()
        Else
            formTracker.frmhome.Close()
            formTracker.frmhome = New home()

            formTracker.frmhome.Show()
        End If
    End Sub

    ''' <summary>
    ''' Same roll-over as Display_Timer_Tick but on this form's own fields and labels, so it counts
    ''' time on this level only; the exit prompt pauses it and the curtain stops it.
    ''' </summary>
    Private Sub LevelTimer_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LevelTimer.Tick

        milliseconds1 = milliseconds1 + 1
        If milliseconds1 = 10 Then
            seconds1 = seconds1 + 1
            milliseconds1 = 0
        End If
        If seconds1 = 60 Then
            minutes1 = minutes1 + 1
            seconds1 = 0
        End If

        minutes_Label2.Text = minutes1
        sec_Label2.Text = seconds1
        millisec_Label2.Text = milliseconds1
    End Sub

    ''' <summary>
    ''' Builds a Sound for the background loop WAV in the application folder and plays it, without
    ''' checking CTD_Options.soundState.
    ''' </summary>
    Private Sub soundOn_PictureBox_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOn_PictureBox.Click
        '************************************************
        'PUT YOUR BACKGROUND MUSIC CALL HERE**************
        'SIMPLY REPLACE THE WAV FILE NAME BELOW BY THE WAV FILE OF YOUR CHOICE 
        Dim sndInstance As New Sound(strAppDir & "\CavemanTranceLoop-140bpm.wav")
        sndInstance.Play()
    End Sub

    ''' <summary>
    ''' Builds a sound_stop for stellar_0.wav in the application folder and calls Play.
    ''' </summary>
    Private Sub soundOFFPictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOFFPictureBox.Click
        Dim sndInstance As New sound_stop(strAppDir & "\stellar_0.wav")
        sndInstance.Play()
    End Sub
End Class
