''' <summary>
''' A timed tracing level: the player moves the pointer over twenty boxes, which must be touched in
''' order from 1 to 20, while a colored trail is drawn under the pointer. MouseMove stores the
''' pointer position, and crash_Timer hit-tests that position against every box on each tick. A
''' correct touch enlarges the box, raises capturedDots and moves the guide arrow to the next box.
''' An early touch or a mouse-button release calls WrongOrder, which can cost a life and resets all
''' progress. Boxes 18 to 20 bounce on their own timers. Capturing box 20 runs endLevel, whose
''' curtain animation then opens Form38.
''' </summary>
Public Class Form37
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to 1 when the next failure should cost a life. WrongOrder clears it after taking one
    ''' life, and only capturing box1 sets it again. So a run of failures before box1 is touched
    ''' again costs at most one life.
    ''' </summary>
    Dim loosingLife As Integer = 1
    ''' <summary>
    ''' Per-level clock driven by LevelTimer. milliseconds1 counts ticks up to 10 before rolling
    ''' into seconds1, and seconds1 rolls into minutes1 at 60.
    ''' </summary>
    Dim seconds1 As Integer = 0
    Dim milliseconds1 As Integer = 0
    Dim minutes1 As Integer = 0
    ''' <summary>
    ''' Becomes 1 in updateLives when lives reach zero. WrongOrder and endLevel check it so they do
    ''' not restart play or start the curtain after the game is lost.
    ''' </summary>
    Dim gameover As Integer = 0
#Region "Declare_gfx_objects"
    Dim pencolor1 As New Pen(Color.Azure)
    Dim pencolor2 As New Pen(Color.Aquamarine)
    Dim pencolor3 As New Pen(Color.BlueViolet)
    Dim pencolor4 As New Pen(Color.Plum)
    Dim pencolor5 As New Pen(Color.DarkCyan)
    Dim pencolor6 As New Pen(Color.OrangeRed)
    ''' <summary>
    ''' The pen that color_Timer replaces on each tick. It draws the pointer trail and the curtain
    ''' lines, while thiscolor2 draws the fireworks rectangles.
    ''' </summary>
    Dim thiscolor As Pen
    Dim thiscolor2 As Pen
    ''' <summary>
    ''' Colour index shared by pickcolor and pickcolor2. color_Timer sets it to Int(Rnd() * 5),
    ''' which yields 0 through 4.
    ''' </summary>
    Dim counter As Integer = 0
    ''' <summary>
    ''' Seven drawing surfaces from CreateGraphics. gfxobj1 to gfxobj6 each draw one piece of the
    ''' pointer trail, and gfxobj7 repaints the background in WrongOrder. Anything drawn through
    ''' them is not retained, so the next OnPaint covers it with the background image.
    ''' </summary>
    Dim gfxobj1 As Graphics
    Dim gfxobj2 As Graphics
    Dim gfxobj3 As Graphics
    Dim gfxobj4 As Graphics
    Dim gfxobj5 As Graphics
    Dim gfxobj6 As Graphics
    ''' <summary>
    ''' Background bitmap, stretched over the client area by OnPaint and by WrongOrder. It is loaded
    ''' in the constructor and loaded again on each WrongOrder.
    ''' </summary>
    Dim bgImage As Image
    Dim gfxobj7 As Graphics
    Dim fireowrks_gfx1 As Graphics
    Dim fireowrks_gfx2 As Graphics
    Dim fireowrks_gfx3 As Graphics
    Dim fireowrks_gfx4 As Graphics
    Dim fireowrks_gfx5 As Graphics
    Dim close_gfx As Graphics
#End Region

#Region "Declare_Variables"
    ''' <summary>
    ''' Width and height of the growing rectangle each fireworks timer draws at its box. Each starts
    ''' at 5, and WrongOrder sets each back to 5.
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
    ''' Tick counters for the five fireworks timers. Each timer draws while its counter is below 50
    ''' and disables itself once the counter passes 50.
    ''' </summary>
    Dim fwcounter As Integer = 0
    Dim fwcounter2 As Integer = 0
    Dim fwcounter3 As Integer = 0
    Dim fwcounter4 As Integer = 0
    Dim fwcounter5 As Integer = 0

    ''' <summary>
    ''' Last pointer position in client coordinates. MouseMove writes it and crash_Timer reads it,
    ''' so hit-testing uses wherever the pointer was last seen, even between mouse events.
    ''' </summary>
    Dim xloc As Integer
    Dim yloc As Integer

    Dim totaldots As Integer = 15
    ''' <summary>
    ''' Number of boxes captured in order, from 0 to 20. Box N can be captured only when this equals
    ''' N - 1.
    ''' </summary>
    Dim capturedDots As Integer = 0

    ''' <summary>
    ''' Each dotNstatus becomes 1 when box N is captured, and WrongOrder sets it back to 0. Each
    ''' capture test in crash_Timer requires every earlier flag to be 1 as well as the count in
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

#End Region

    Dim seconds As Integer = 0
    Dim milliseconds As Integer = 0
    ''' <summary>
    ''' Set to 1 by endLevel. After that, releasing the mouse button no longer calls WrongOrder.
    ''' </summary>
    Dim levelDone As Integer = 0

    ''' <summary>
    ''' Random positions filled in by placeDots for boxes 1 to 13 and then copied onto the controls.
    ''' The fields for boxes 14 to 20 are never assigned in this form.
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
    ''' Start point of each curtain line. Both start at 0, and curtainY moves down one pixel on each
    ''' curtain tick.
    ''' </summary>
    Dim curtainX As Integer
    Dim curtainY As Integer
    Dim curtainCounter As Integer = 0

    ''' <summary>
    ''' Selects what the arrow tracks. At 0, placeArrow puts it beside box1. Values 1, 2 and 3 make
    ''' enemy1_Timer, enemy2_Timer and enemy3_Timer keep it beside box18, box19 and box20
    ''' respectively.
    ''' </summary>
    Dim showArrow As Integer = 0
    ''' <summary>
    ''' While 1, pointer movement draws the trail. close_curtain_Timer sets it to 0 so the trail
    ''' stops once the level has ended.
    ''' </summary>
    Dim mouseon As Integer = 1

    ' Get the application startup path
    Dim strAppDir As String = _
        IO.Path.GetDirectoryName _
    (Reflection.Assembly.GetExecutingAssembly.GetModules()(0).FullyQualifiedName)


    ''' <summary>
    ''' Loads bg2.gif from the directory of the executing assembly's first module. This happens
    ''' before InitializeComponent, so a missing or unreadable file makes the Bitmap constructor
    ''' throw and the form is never built.
    ''' </summary>
    Public Sub New()
        bgImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Paints only the background, stretching the whole source image to the current client
    ''' rectangle. Because trail and fireworks drawings are made through CreateGraphics, any repaint
    ''' replaces them with this image.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        e.Graphics.DrawImage(bgImage, Me.ClientRectangle, _
        New Rectangle(0, 0, bgImage.Width, bgImage.Height), _
        GraphicsUnit.Pixel)
    End Sub

    ''' <summary>
    ''' Sets up the level. It shows the lives, starts the music and reveals both sound buttons only
    ''' when CTD_Options.soundState is 1, and creates the drawing surfaces. It places the arrow at
    ''' box1 before enabling the game timers, so the first tick already has surfaces and an arrow in
    ''' place. The fireworks timers and close_curtain_Timer are left off.
    ''' </summary>
    Private Sub Form17_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        updateLives()

        If CTD_Options.soundState = 1 Then
            Dim objSound As Sound = New Sound(strAppDir + "\analogue_jumper_c_140bpm0.wav")
            objSound.Play()
            soundOFFPictureBox.Visible = True
            soundOn_PictureBox.Visible = True
        End If

        home.hideOpenForms()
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
    ''' Records the pointer for crash_Timer, and while mouseon is 1 draws six 3-pixel shapes offset
    ''' by up to three pixels around the pointer. The result is a thick dotted trail in the current
    ''' pen colour.
    ''' </summary>
    Private Sub Form17_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        xloc = e.X
        yloc = e.Y

        If mouseon = 1 Then
            ' color_Timer may not have ticked yet when the first move arrives. pickcolor then uses
            ' the initial counter of 0, which gives an OrangeRed pen, so the draw calls never
            ' receive a null pen.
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
    ''' Releasing any mouse button during play counts as a failure. Once levelDone is 1, releases
    ''' are ignored so the curtain can run.
    ''' </summary>
    Private Sub Form17_MouseMove2(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        If levelDone <> 1 Then
            WrongOrder()
        End If
    End Sub

    ''' <summary>
    ''' Resets the attempt after an early touch or a button release. It takes one life if
    ''' loosingLife allows it, and updateLives runs before the gameover check below so a zero-life
    ''' result is seen. It then puts the arrow back at box1, stops the fireworks, erases the trail
    ''' by repainting the background and clears all capture state. Example: with lives at 3, a
    ''' release drops lives to 2, and touching box5 next only resets progress while lives stay at 2.
    ''' </summary>
    Sub WrongOrder()
        If loosingLife = 1 Then
            CTD_Options.lives = CTD_Options.lives - 1
            updateLives()
            loosingLife = 0
        End If
        ' placeArrow also sets showArrow to 0, so the enemy timers stop steering the arrow after a
        ' failure that came late in the sequence.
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

        ' The background is read from disk again and drawn through gfxobj7 over the whole client
        ' area. This covers every trail and fireworks drawing made so far.
        bgImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))
        gfxobj1.Clear(Color.Transparent)
        gfxobj7.DrawImage(bgImage, Me.ClientRectangle, _
        New Rectangle(0, 0, bgImage.Width, bgImage.Height), _
        GraphicsUnit.Pixel)
        ' All twenty flags and the count are cleared together so the capture tests in crash_Timer
        ' start again from box1.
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

        ' crash_Timer keeps hit-testing after a failure that leaves a life. enemy1_Timer and
        ' enemy2_Timer are restarted because capturing box18 and box19 stops them.
        If gameover = 0 Then
            crash_Timer.Enabled = True
            enemy1_Timer.Enabled = True
            enemy2_Timer.Enabled = True
        End If

        ' Restores each box to 24 by 24, undoing the 20% growth applied on capture.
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

    Sub ScrollScreen()
    End Sub

    ''' <summary>
    ''' These position properties map directly onto each control's Left and Top. crash_Timer,
    ''' placeDots, placeArrow and the enemy timers all read and write positions through them.
    ''' </summary>
    Public Property box1_Xpos() As Integer
        Get
            box1_Xpos = box1.Left
        End Get
        Set(ByVal Value As Integer)
            box1.Left = Value

        End Set
    End Property

    Public Property box1_Ypos() As Integer
        Get
            box1_Ypos = box1.Top
        End Get
        Set(ByVal Value As Integer)
            box1.Top = Value
        End Set
    End Property

    Public Property box2_Xpos() As Integer
        Get
            box2_Xpos = box2.Left
        End Get
        Set(ByVal Value As Integer)
            box2.Left = Value

        End Set
    End Property

    Public Property box2_Ypos() As Integer
        Get
            box2_Ypos = box2.Top
        End Get
        Set(ByVal Value As Integer)
            box2.Top = Value
        End Set
    End Property

    Public Property box3_Xpos() As Integer
        Get
            box3_Xpos = box3.Left
        End Get
        Set(ByVal Value As Integer)
            box3.Left = Value

        End Set
    End Property

    Public Property box3_Ypos() As Integer
        Get
            box3_Ypos = box3.Top
        End Get
        Set(ByVal Value As Integer)
            box3.Top = Value
        End Set
    End Property

    Public Property box4_Xpos() As Integer
        Get
            box4_Xpos = box4.Left
        End Get
        Set(ByVal Value As Integer)
            box4.Left = Value

        End Set
    End Property

    Public Property box4_Ypos() As Integer
        Get
            box4_Ypos = box4.Top
        End Get
        Set(ByVal Value As Integer)
            box4.Top = Value
        End Set
    End Property

    Public Property box5_Xpos() As Integer
        Get
            box5_Xpos = box5.Left
        End Get
        Set(ByVal Value As Integer)
            box5.Left = Value

        End Set
    End Property

    Public Property box5_Ypos() As Integer
        Get
            box5_Ypos = box5.Top
        End Get
        Set(ByVal Value As Integer)
            box5.Top = Value
        End Set
    End Property

    Public Property box6_Xpos() As Integer
        Get
            box6_Xpos = box6.Left
        End Get
        Set(ByVal Value As Integer)
            box6.Left = Value

        End Set
    End Property

    Public Property box6_Ypos() As Integer
        Get
            box6_Ypos = box6.Top
        End Get
        Set(ByVal Value As Integer)
            box6.Top = Value
        End Set
    End Property

    Public Property box7_Xpos() As Integer
        Get
            box7_Xpos = box7.Left
        End Get
        Set(ByVal Value As Integer)
            box7.Left = Value

        End Set
    End Property

    Public Property box7_Ypos() As Integer
        Get
            box7_Ypos = box7.Top
        End Get
        Set(ByVal Value As Integer)
            box7.Top = Value
        End Set
    End Property

    Public Property box8_Xpos() As Integer
        Get
            box8_Xpos = box8.Left
        End Get
        Set(ByVal Value As Integer)
            box8.Left = Value

        End Set
    End Property

    Public Property box8_Ypos() As Integer
        Get
            box8_Ypos = box8.Top
        End Get
        Set(ByVal Value As Integer)
            box8.Top = Value
        End Set
    End Property

    Public Property box9_Xpos() As Integer
        Get
            box9_Xpos = box9.Left
        End Get
        Set(ByVal Value As Integer)
            box9.Left = Value

        End Set
    End Property

    Public Property box9_Ypos() As Integer
        Get
            box9_Ypos = box9.Top
        End Get
        Set(ByVal Value As Integer)
            box9.Top = Value
        End Set
    End Property

    Public Property box10_Xpos() As Integer
        Get
            box10_Xpos = box10.Left
        End Get
        Set(ByVal Value As Integer)
            box10.Left = Value

        End Set
    End Property

    Public Property box10_Ypos() As Integer
        Get
            box10_Ypos = box10.Top
        End Get
        Set(ByVal Value As Integer)
            box10.Top = Value
        End Set
    End Property

    Public Property box11_Xpos() As Integer
        Get
            box11_Xpos = box11.Left
        End Get
        Set(ByVal Value As Integer)
            box11.Left = Value

        End Set
    End Property

    Public Property box11_Ypos() As Integer
        Get
            box11_Ypos = box11.Top
        End Get
        Set(ByVal Value As Integer)
            box11.Top = Value
        End Set
    End Property

    Public Property box12_Xpos() As Integer
        Get
            box12_Xpos = box12.Left
        End Get
        Set(ByVal Value As Integer)
            box12.Left = Value

        End Set
    End Property

    Public Property box12_Ypos() As Integer
        Get
            box12_Ypos = box12.Top
        End Get
        Set(ByVal Value As Integer)
            box12.Top = Value
        End Set
    End Property

    Public Property box13_Xpos() As Integer
        Get
            box13_Xpos = box13.Left
        End Get
        Set(ByVal Value As Integer)
            box13.Left = Value

        End Set
    End Property

    Public Property box13_Ypos() As Integer
        Get
            box13_Ypos = box13.Top
        End Get
        Set(ByVal Value As Integer)
            box13.Top = Value
        End Set
    End Property

    Public Property box14_Xpos() As Integer
        Get
            box14_Xpos = box14.Left
        End Get
        Set(ByVal Value As Integer)
            box14.Left = Value

        End Set
    End Property

    Public Property box14_Ypos() As Integer
        Get
            box14_Ypos = box14.Top
        End Get
        Set(ByVal Value As Integer)
            box14.Top = Value
        End Set
    End Property

    Public Property box15_Xpos() As Integer
        Get
            box15_Xpos = box15.Left
        End Get
        Set(ByVal Value As Integer)
            box15.Left = Value

        End Set
    End Property

    Public Property box15_Ypos() As Integer
        Get
            box15_Ypos = box15.Top
        End Get
        Set(ByVal Value As Integer)
            box15.Top = Value
        End Set
    End Property

    Public Property box16_Xpos() As Integer
        Get
            box16_Xpos = box16.Left
        End Get
        Set(ByVal Value As Integer)
            box16.Left = Value

        End Set
    End Property

    Public Property box16_Ypos() As Integer
        Get
            box16_Ypos = box16.Top
        End Get
        Set(ByVal Value As Integer)
            box16.Top = Value
        End Set
    End Property

    Public Property box17_Xpos() As Integer
        Get
            box17_Xpos = box17.Left
        End Get
        Set(ByVal Value As Integer)
            box17.Left = Value

        End Set
    End Property

    Public Property box17_Ypos() As Integer
        Get
            box17_Ypos = box17.Top
        End Get
        Set(ByVal Value As Integer)
            box17.Top = Value
        End Set
    End Property

    Public Property box18_Xpos() As Integer
        Get
            box18_Xpos = box18.Left
        End Get
        Set(ByVal Value As Integer)
            box18.Left = Value

        End Set
    End Property

    Public Property box18_Ypos() As Integer
        Get
            box18_Ypos = box18.Top
        End Get
        Set(ByVal Value As Integer)
            box18.Top = Value
        End Set
    End Property

    Public Property box19_Xpos() As Integer
        Get
            box19_Xpos = box19.Left
        End Get
        Set(ByVal Value As Integer)
            box19.Left = Value

        End Set
    End Property

    Public Property box19_Ypos() As Integer
        Get
            box19_Ypos = box19.Top
        End Get
        Set(ByVal Value As Integer)
            box19.Top = Value
        End Set
    End Property

    Public Property box20_Xpos() As Integer
        Get
            box20_Xpos = box20.Left
        End Get
        Set(ByVal Value As Integer)
            box20.Left = Value

        End Set
    End Property

    Public Property box20_Ypos() As Integer
        Get
            box20_Ypos = box20.Top
        End Get
        Set(ByVal Value As Integer)
            box20.Top = Value
        End Set
    End Property

    ''' <summary>
    ''' Arrow position. Callers put the arrow one arrow width to the left of a box, at the box's
    ''' top.
    ''' </summary>
    Public Property arrow_Xpos() As Integer
        Get
            arrow_Xpos = arrow.Left
        End Get
        Set(ByVal Value As Integer)
            arrow.Left = Value

        End Set
    End Property

    Public Property arrow_Ypos() As Integer
        Get
            arrow_Ypos = arrow.Top
        End Get
        Set(ByVal Value As Integer)
            arrow.Top = Value
        End Set
    End Property

    ''' <summary>
    ''' Picks a new colour index from 0 to 4 and refreshes both pens from it. The trail, the curtain
    ''' and the fireworks therefore change colour every tick.
    ''' </summary>
    Private Sub color_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles color_Timer.Tick
        counter = Int(Rnd() * 5)
        pickcolor()
        pickcolor2()
    End Sub

    ''' <summary>
    ''' Replaces thiscolor with a new Pen for the current counter value. An index with no matching
    ''' branch leaves the old pen in place.
    ''' </summary>
    Sub pickcolor()
        If counter = 0 Then thiscolor = New Pen(Color.OrangeRed)
        If counter = 1 Then thiscolor = New Pen(Color.Tomato)
        If counter = 2 Then thiscolor = New Pen(Color.Plum)
        If counter = 3 Then thiscolor = New Pen(Color.LightSkyBlue)
        If counter = 4 Then thiscolor = New Pen(Color.Aqua)
        If counter = 5 Then thiscolor = New Pen(Color.Yellow)
    End Sub

    ''' <summary>
    ''' Same mapping as pickcolor, but for thiscolor2, the pen used by the fireworks drawings.
    ''' </summary>
    Sub pickcolor2()
        If counter = 0 Then thiscolor2 = New Pen(Color.CornflowerBlue)
        If counter = 1 Then thiscolor2 = New Pen(Color.SeaGreen)
        If counter = 2 Then thiscolor2 = New Pen(Color.AntiqueWhite)
        If counter = 3 Then thiscolor2 = New Pen(Color.PapayaWhip)
        If counter = 4 Then thiscolor2 = New Pen(Color.AntiqueWhite)
        If counter = 5 Then thiscolor2 = New Pen(Color.Orchid)
    End Sub

    ''' <summary>
    ''' Hit-tests the last pointer position against all twenty boxes in order on every tick. The
    ''' tests use strict comparisons, so a box with Left 27 and Width 24 contains x from 28 to 50
    ''' but not 27 or 51. A later box in the same tick sees the updated count, so one tick can
    ''' capture several overlapping boxes in turn.
    ''' </summary>
    Private Sub crash_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles crash_Timer.Tick

        ' Box1 needs no earlier captures and has no else branch, so touching it again later never
        ' triggers a failure. Capturing it sets loosingLife back to 1, which makes the next
        ' failure cost a life again.
        If xloc > box1_Xpos And xloc < box1_Xpos + box1.Width _
            And yloc < box1_Ypos + box1.Height And yloc > box1_Ypos And capturedDots = 0 Then
            ' Growth by 20% is stored back into the Integer size. For example 24 * 1.2 = 28.8
            ' becomes 29, and WrongOrder sets it back to 24.
            box1.Width = box1.Width * 1.2
            box1.Height = box1.Height * 1.2
            capturedDots = 1
            dot1status = 1
            ' The arrow moves to the left of the next box in the sequence as a guide.
            arrow_Xpos = box2_Xpos - arrow.Width
            arrow_Ypos = box2_Ypos
            loosingLife = 1
            continueGame()
        End If

        ' Pattern repeated for boxes 2 to 20: box N is captured only when capturedDots is N - 1
        ' and every earlier flag is set. Otherwise a failure is called only when capturedDots is
        ' below N - 1. Example: capturedDots 0 with the pointer on box2 resets the attempt.
        ' capturedDots 3 on box2 does nothing, so resting on an already captured box is never
        ' punished.
        If xloc > box2_Xpos And xloc < box2_Xpos + box2.Width _
    And yloc < box2_Ypos + box2.Height And yloc > box2_Ypos Then
            If capturedDots = 1 And dot1status = 1 Then
                box2.Width = box2.Width * 1.2
                box2.Height = box2.Height * 1.2
                capturedDots = 2
                dot2status = 1
                arrow_Xpos = box3_Xpos - arrow.Width
                arrow_Ypos = box3_Ypos
                continueGame()
            Else
                If capturedDots < 1 Then WrongOrder()
            End If

        End If

        If xloc > box3_Xpos And xloc < box3_Xpos + box3.Width _
            And yloc < box3_Ypos + box3.Height And yloc > box3_Ypos Then

            ' The same condition applies here with N = 3: capturedDots must be 2 and the flags for
            ' boxes 1 and 2 must be set.
            If capturedDots = 2 And dot1status = 1 And dot2status = 1 Then
                box3.Width = box3.Width * 1.2
                box3.Height = box3.Height * 1.2
                capturedDots = 3
                dot3status = 1
                arrow_Xpos = box4_Xpos - arrow.Width
                arrow_Ypos = box4_Ypos
                continueGame()
            Else
                If capturedDots < 2 Then WrongOrder()
            End If

        End If

        If xloc > box4_Xpos And xloc < box4_Xpos + box4.Width _
            And yloc < box4_Ypos + box4.Height And yloc > box4_Ypos Then
            If capturedDots = 3 And dot1status = 1 And dot2status = 1 And dot3status = 1 Then
                box4.Width = box4.Width * 1.2
                box4.Height = box4.Height * 1.2
                capturedDots = 4
                dot4status = 1
                arrow_Xpos = box5_Xpos - arrow.Width
                arrow_Ypos = box5_Ypos
                continueGame()
            Else
                If capturedDots < 3 Then WrongOrder()
            End If
        End If

        If xloc > box5_Xpos And xloc < box5_Xpos + box5.Width _
            And yloc < box5_Ypos + box5.Height And yloc > box5_Ypos Then
            If capturedDots = 4 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 Then
                box5.Width = box5.Width * 1.2
                box5.Height = box5.Height * 1.2
                capturedDots = 5
                dot5status = 1
                arrow_Xpos = box6_Xpos - arrow.Width
                arrow_Ypos = box6_Ypos
                continueGame()
            Else
                If capturedDots < 4 Then WrongOrder()
            End If
        End If

        If xloc > box6_Xpos And xloc < box6_Xpos + box6.Width _
    And yloc < box6_Ypos + box6.Height And yloc > box6_Ypos Then
            If capturedDots = 5 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 Then
                box6.Width = box6.Width * 1.2
                box6.Height = box6.Height * 1.2
                capturedDots = 6
                dot6status = 1
                arrow_Xpos = box7_Xpos - arrow.Width
                arrow_Ypos = box7_Ypos
                continueGame()
            Else
                If capturedDots < 5 Then WrongOrder()
            End If
        End If

        If xloc > box7_Xpos And xloc < box7_Xpos + box7.Width _
            And yloc < box7_Ypos + box7.Height And yloc > box7_Ypos Then
            If capturedDots = 6 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 Then
                box7.Width = box7.Width * 1.2
                box7.Height = box7.Height * 1.2
                capturedDots = 7
                dot7status = 1
                arrow_Xpos = box8_Xpos - arrow.Width
                arrow_Ypos = box8_Ypos
                continueGame()
            Else
                If capturedDots < 6 Then WrongOrder()
            End If
        End If

        If xloc > box8_Xpos And xloc < box8_Xpos + box8.Width _
            And yloc < box8_Ypos + box8.Height And yloc > box8_Ypos Then
            If capturedDots = 7 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 Then
                box8.Width = box8.Width * 1.2
                box8.Height = box8.Height * 1.2
                capturedDots = 8
                dot8status = 1
                arrow_Xpos = box9_Xpos - arrow.Width
                arrow_Ypos = box9_Ypos
                continueGame()
            Else
                If capturedDots < 7 Then WrongOrder()
            End If
        End If

        If xloc > box9_Xpos And xloc < box9_Xpos + box9.Width _
    And yloc < box9_Ypos + box9.Height And yloc > box9_Ypos Then
            If capturedDots = 8 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 Then
                box9.Width = box9.Width * 1.2
                box9.Height = box9.Height * 1.2
                capturedDots = 9
                dot9status = 1
                arrow_Xpos = box10_Xpos - arrow.Width
                arrow_Ypos = box10_Ypos
            Else
                If capturedDots < 8 Then WrongOrder()
            End If
        End If

        If xloc > box10_Xpos And xloc < box10_Xpos + box10.Width _
            And yloc < box10_Ypos + box10.Height And yloc > box10_Ypos Then
            If capturedDots = 9 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 _
                And dot8status = 1 And dot9status = 1 Then
                box10.Width = box10.Width * 1.2
                box10.Height = box10.Height * 1.2
                capturedDots = 10
                dot10status = 1
                arrow_Xpos = box11_Xpos - arrow.Width
                arrow_Ypos = box11_Ypos
            Else
                If capturedDots < 9 Then WrongOrder()
            End If
        End If

        If xloc > box11_Xpos And xloc < box11_Xpos + box11.Width _
   And yloc < box11_Ypos + box11.Height And yloc > box11_Ypos Then
            If capturedDots = 10 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 _
                And dot8status = 1 And dot9status = 1 And dot10status = 1 Then
                box11.Width = box11.Width * 1.2
                box11.Height = box11.Height * 1.2
                capturedDots = 11
                dot11status = 1
                arrow_Xpos = box12_Xpos - arrow.Width
                arrow_Ypos = box12_Ypos
                continueGame()
            Else
                If capturedDots < 10 Then WrongOrder()
            End If
        End If

        If xloc > box12_Xpos And xloc < box12_Xpos + box12.Width _
             And yloc < box12_Ypos + box12.Height And yloc > box12_Ypos Then
            If capturedDots = 11 And dot1status = 1 And dot2status = 1 And dot3status = 1 _
                And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 _
                And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 Then
                box12.Width = box12.Width * 1.2
                box12.Height = box12.Height * 1.2
                capturedDots = 12
                dot12status = 1
                arrow_Xpos = box13_Xpos - arrow.Width
                arrow_Ypos = box13_Ypos
                continueGame()
            Else
                If capturedDots < 11 Then WrongOrder()
            End If
        End If

        If xloc > box13_Xpos And xloc < box13_Xpos + box13.Width _
   And yloc < box13_Ypos + box13.Height And yloc > box13_Ypos Then
            If capturedDots = 12 And dot1status = 1 And dot2status = 1 And dot3status = 1 _
                And dot4status = 1 And dot5status = 1 And _
                dot6status = 1 And dot7status = 1 And dot8status = 1 _
                And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 Then
                box13.Width = box13.Width * 1.2
                box13.Height = box13.Height * 1.2
                capturedDots = 13
                dot13status = 1
                arrow_Xpos = box14_Xpos - arrow.Width
                arrow_Ypos = box14_Ypos
                continueGame()
            Else
                If capturedDots < 12 Then WrongOrder()
            End If
        End If

        If xloc > box14_Xpos And xloc < box14_Xpos + box14.Width _
  And yloc < box14_Ypos + box14.Height And yloc > box14_Ypos Then
            If capturedDots = 13 And dot1status = 1 And dot2status = 1 And dot3status = 1 _
                And dot4status = 1 And dot5status = 1 And _
                dot6status = 1 And dot7status = 1 And dot8status = 1 _
                And dot9status = 1 And dot10status = 1 And dot11status = 1 _
                And dot12status = 1 And dot13status = 1 Then
                box14.Width = box14.Width * 1.2
                box14.Height = box14.Height * 1.2
                capturedDots = 14
                dot14status = 1
                arrow_Xpos = box15_Xpos - arrow.Width
                arrow_Ypos = box15_Ypos
                continueGame()
            Else
                If capturedDots < 13 Then WrongOrder()
            End If
        End If

        If xloc > box15_Xpos And xloc < box15_Xpos + box15.Width _
 And yloc < box15_Ypos + box15.Height And yloc > box15_Ypos Then
            If capturedDots = 14 And dot1status = 1 And dot2status = 1 And dot3status = 1 _
                And dot4status = 1 And dot5status = 1 And _
                dot6status = 1 And dot7status = 1 And dot8status = 1 _
                And dot9status = 1 And dot10status = 1 And dot11status = 1 _
                And dot12status = 1 And dot13status = 1 And dot14status = 1 Then
                box15.Width = box15.Width * 1.2
                box15.Height = box15.Height * 1.2
                capturedDots = 15
                dot15status = 1
                arrow_Xpos = box16_Xpos - arrow.Width
                arrow_Ypos = box16_Ypos
            Else
                If capturedDots < 14 Then WrongOrder()
            End If
        End If

        If xloc > box16_Xpos And xloc < box16_Xpos + box16.Width _
And yloc < box16_Ypos + box16.Height And yloc > box16_Ypos Then
            If capturedDots = 15 And dot1status = 1 And dot2status = 1 And dot3status = 1 _
                And dot4status = 1 And dot5status = 1 And _
                dot6status = 1 And dot7status = 1 And dot8status = 1 _
                And dot9status = 1 And dot10status = 1 And dot11status = 1 _
                And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 Then
                box16.Width = box16.Width * 1.2
                box16.Height = box16.Height * 1.2
                capturedDots = 16
                dot16status = 1
                arrow_Xpos = box17_Xpos - arrow.Width
                arrow_Ypos = box17_Ypos
            Else
                If capturedDots < 15 Then WrongOrder()
            End If
        End If
        ' box17
        If xloc > box17_Xpos And xloc < box17_Xpos + box17.Width _
      And yloc < box17_Ypos + box17.Height And yloc > box17_Ypos Then
            ' Box17 is the last fixed box. Its capture hides the arrow and sets showArrow to 1, so
            ' enemy1_Timer shows the arrow again beside the moving box18 when arrows are enabled.
            If capturedDots = 16 And dot1status = 1 And dot2status = 1 And dot3status = 1 _
                And dot4status = 1 And dot5status = 1 And _
                dot6status = 1 And dot7status = 1 And dot8status = 1 _
                And dot9status = 1 And dot10status = 1 And dot11status = 1 _
                And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 And dot16status = 1 Then
                box17.Width = box17.Width * 1.2
                box17.Height = box17.Height * 1.2
                capturedDots = 17
                dot17status = 1
                arrow.Visible = False
                showArrow = 1
            Else
                If capturedDots < 16 Then WrongOrder()
            End If
        End If

        'box18
        If xloc > box18_Xpos And xloc < box18_Xpos + box18.Width _
      And yloc < box18_Ypos + box18.Height And yloc > box18_Ypos Then
            ' Box18 moves under enemy1_Timer, so its bounds are read from its current position on
            ' each tick.
            If capturedDots = 17 And dot1status = 1 And dot2status = 1 And dot3status = 1 _
                And dot4status = 1 And dot5status = 1 And _
                dot6status = 1 And dot7status = 1 And dot8status = 1 _
                And dot9status = 1 And dot10status = 1 And dot11status = 1 _
                And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 And dot16status = 1 And dot17status = 1 Then
                box18.Width = box18.Width * 1.2
                box18.Height = box18.Height * 1.2
                capturedDots = 18
                dot18status = 1
                ' Stopping enemy1_Timer freezes box18 where it was caught and ends its arrow
                ' tracking. WrongOrder restarts it if the attempt fails while lives remain.
                enemy1_Timer.Enabled = False
                arrow.Visible = False
                showArrow = 2
            Else
                If capturedDots < 17 Then WrongOrder()
            End If
        End If

        'box19
        If xloc > box19_Xpos And xloc < box19_Xpos + box19.Width _
       And yloc < box19_Ypos + box19.Height And yloc > box19_Ypos Then
            If capturedDots = 18 And dot1status = 1 And dot2status = 1 And dot3status = 1 _
                And dot4status = 1 And dot5status = 1 And _
                dot6status = 1 And dot7status = 1 And dot8status = 1 _
                And dot9status = 1 And dot10status = 1 And dot11status = 1 _
                And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 _
                And dot16status = 1 And dot17status = 1 And dot18status = 1 Then
                box19.Width = box19.Width * 1.2
                box19.Height = box19.Height * 1.2
                capturedDots = 19
                dot19status = 1
                ' Box19 stops the same way, and showArrow = 3 hands the arrow to enemy3_Timer,
                ' which steers it to box20.
                enemy2_Timer.Enabled = False
                arrow.Visible = False
                showArrow = 3
            Else
                If capturedDots < 18 Then WrongOrder()
            End If
        End If

        'box20
        If xloc > box20_Xpos And xloc < box20_Xpos + box20.Width _
        And yloc < box20_Ypos + box20.Height And yloc > box20_Ypos Then
            If capturedDots = 19 And dot1status = 1 And dot2status = 1 And dot3status = 1 _
                And dot4status = 1 And dot5status = 1 And _
                dot6status = 1 And dot7status = 1 And dot8status = 1 _
                And dot9status = 1 And dot10status = 1 And dot11status = 1 _
                And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 _
                And dot16status = 1 And dot17status = 1 And dot18status = 1 And dot19status = 1 Then
                box20.Width = box20.Width * 1.2
                box20.Height = box20.Height * 1.2
                capturedDots = 20
                dot20status = 1
                ' enemy3_Timer is not among the timers WrongOrder restarts. That is not needed,
                ' because endLevel switches off hit-testing and levelDone blocks the mouse-release
                ' failure.
                enemy3_Timer.Enabled = False
                endLevel()
            Else
                If capturedDots < 19 Then WrongOrder()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Draws a rectangle whose top-left corner is the box's top-left corner and whose size is the
    ''' current fireworks size. It uses thiscolor2, so its colour follows color_Timer.
    ''' </summary>
    Sub dot1fx()
        fireowrks_gfx1.DrawRectangle(thiscolor2, box1_Xpos, box1_Ypos, fireworks_xfactor, fireworks_yfactor)
    End Sub

    Sub dot2fx()
        fireowrks_gfx2.DrawRectangle(thiscolor2, box2_Xpos, box2_Ypos, fireworks_xfactor2, fireworks_yfactor2)
    End Sub

    Sub dot3fx()
        fireowrks_gfx3.DrawRectangle(thiscolor2, box3_Xpos, box3_Ypos, fireworks_xfactor3, fireworks_yfactor3)
    End Sub

    Sub dot4fx()
        fireowrks_gfx4.DrawRectangle(thiscolor2, box4_Xpos, box4_Ypos, fireworks_xfactor4, fireworks_yfactor4)
    End Sub

    Sub dot5fx()
        fireowrks_gfx5.DrawRectangle(thiscolor2, box5_Xpos, box5_Ypos, fireworks_xfactor5, fireworks_yfactor5)
    End Sub

    ''' <summary>
    ''' Marks the level finished so mouse releases stop counting as failures. If the game is not
    ''' lost, it stops the shared clock and hit-testing and starts the curtain animation.
    ''' </summary>
    Sub endLevel()
        levelDone = 1
        If gameover = 0 Then
            Display_Timer.Enabled = False
            crash_Timer.Enabled = False
            close_curtain_Timer.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Only sets crash_Timer.Enabled to True. It is called from inside crash_Timer's own tick after
    ''' most captures.
    ''' </summary>
    Sub continueGame()
        crash_Timer.Enabled = True
    End Sub

    ''' <summary>
    ''' Grows the rectangle at box1 on ticks 1 to 49, draws nothing on tick 50 and stops on tick 51.
    ''' Because the sizes are Integer, 5 + 1.3 = 6.3 is stored as 6, so the height grows by 1 per
    ''' tick while the width grows by 3. After 49 draws the rectangle is 152 by 54.
    ''' </summary>
    Private Sub fireworks_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer.Tick
        fwcounter += 1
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
    ''' Same schedule as fireworks_Timer, applied to box2 with its own counter and sizes.
    ''' </summary>
    Private Sub fireworks_Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer2.Tick
        fwcounter2 += 1
        If fwcounter2 < 50 Then
            fireworks_xfactor2 = fireworks_xfactor2 + 3
            fireworks_yfactor2 = fireworks_yfactor2 + 1.3
            dot2fx()
        End If
        If fwcounter2 > 50 Then
            fireworks_Timer2.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same schedule as fireworks_Timer, applied to box3.
    ''' </summary>
    Private Sub fireworks_Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer3.Tick
        fwcounter3 += 1
        If fwcounter3 < 50 Then
            fireworks_xfactor3 = fireworks_xfactor3 + 3
            fireworks_yfactor3 = fireworks_yfactor3 + 1.3
            dot3fx()
        End If
        If fwcounter3 > 50 Then
            fireworks_Timer3.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same schedule as fireworks_Timer, applied to box4.
    ''' </summary>
    Private Sub fireworks_Timer4_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer4.Tick
        fwcounter4 += 1
        If fwcounter4 < 50 Then
            fireworks_xfactor4 = fireworks_xfactor4 + 3
            fireworks_yfactor4 = fireworks_yfactor4 + 1.3
            dot4fx()
        End If
        If fwcounter4 > 50 Then
            fireworks_Timer4.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same schedule as fireworks_Timer, applied to box5.
    ''' </summary>
    Private Sub fireworks_Timer5_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer5.Tick
        fwcounter5 += 1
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
    ''' Advances the running time kept in Form1's fields rather than this form's own, so this form's
    ''' creation does not reset it. Every ten ticks make one second, and sixty seconds make one
    ''' minute. Example: milliseconds going from 9 to 10 raises seconds and sets milliseconds back
    ''' to 0, and seconds reaching 60 raises minutes and sets seconds back to 0.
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
    ''' Returns arrow tracking to box1. The arrow is made visible and moved only when
    ''' CTD_Options.arrowState is 1; otherwise it keeps its previous visibility and position.
    ''' </summary>
    Sub placeArrow()
        showArrow = 0
        If CTD_Options.arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box1_Xpos - arrow.Width
            arrow_Ypos = box1_Ypos
        End If
    End Sub

    ''' <summary>
    ''' Moves boxes 1 to 13 to random spots inside fixed bands. Random.Next uses an exclusive upper
    ''' bound, so Next(25, 30) gives 25 to 29. Boxes 14 to 20 keep their existing positions.
    ''' </summary>
    Sub placeDots()

        ' Masking the tick count with &H7FFFFFFF keeps its low 31 bits, so the value always fits
        ' CInt as a non-negative seed without overflow.
        Dim myRandom As New Random(CInt(Date.Now.Ticks And &H7FFFFFFFL))

        box1_randomX = myRandom.Next(25, 30)
        box1_randomY = myRandom.Next(15, 20)
        box2_randomX = myRandom.Next(54, 60)
        box2_randomY = myRandom.Next(52, 60)
        box3_randomX = myRandom.Next(85, 90)
        box3_randomY = myRandom.Next(82, 87)
        box4_randomX = myRandom.Next(122, 130)
        box4_randomY = myRandom.Next(110, 115)
        box5_randomX = myRandom.Next(152, 155)
        box5_randomY = myRandom.Next(140, 145)
        box6_randomX = myRandom.Next(122, 130)
        box6_randomY = myRandom.Next(167, 170)
        box7_randomX = myRandom.Next(85, 90)
        box7_randomY = myRandom.Next(190, 195)
        box8_randomX = myRandom.Next(130, 135)
        box8_randomY = myRandom.Next(234, 239)
        box9_randomX = myRandom.Next(202, 210)
        box9_randomY = myRandom.Next(234, 239)
        box10_randomX = myRandom.Next(25, 30)
        box10_randomY = myRandom.Next(234, 239)
        box11_randomX = myRandom.Next(75, 80)
        box11_randomY = myRandom.Next(234, 239)
        box12_randomX = myRandom.Next(150, 180)
        box12_randomY = myRandom.Next(25, 50)
        box13_randomX = myRandom.Next(140, 170)
        box13_randomY = myRandom.Next(60, 80)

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
    ''' Runs once the level is won. Every tick it hides the play controls and disables the trail,
    ''' then adds one curtain step.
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
        box18.Visible = False
        box19.Visible = False
        box20.Visible = False
        crayon1.Visible = False
        crayon2.Visible = False
        crayon3.Visible = False
        crayon4.Visible = False
        crayon5.Visible = False
        arrow.Visible = False
        curtainCounter += 1
        mouseon = 0
        ' On ticks 1 to 319 it hides the labels and panels and draws one horizontal line from
        ' (curtainX, curtainY) to x = 240, then moves curtainY down one pixel. With curtainY
        ' starting at 0, the lines fill rows 0 to 318.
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
            curtainY += 1
        End If

        If curtainCounter > 270 Then
            Label1.Visible = False
        End If

        ' On tick 320 the colour changes and the curtain stop, and a new Form38 is created, stored
        ' in formTracker.frmForm38 and shown.
        If curtainCounter >= 320 Then
            color_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            formTracker.frmForm38 = New Form38()


            formTracker.frmForm38.Show()
        End If

    End Sub

    ''' <summary>
    ''' Bounces box18 inside a 240 by 320 area by reversing the shared CTD_Options.xmov or ymov
    ''' whenever the box is at or past an edge, and only then moving it. Example: with ymov 3,
    ''' Height 24 and Top 295, the check 295 &gt;= 296 fails and Top becomes 298. The next tick
    ''' reverses ymov and Top returns to 295, so the box can overshoot by less than one step.
    ''' </summary>
    Private Sub enemy1_Timer_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy1_Timer.Tick
        If box18_Ypos >= 320 - box18.Height Then
            CTD_Options.ymov = CTD_Options.ymov * -1

        End If
        If box18_Ypos <= 0 Then
            CTD_Options.ymov = CTD_Options.ymov * -1
        End If
        If box18_Xpos >= 240 - box18.Width Then
            CTD_Options.xmov = CTD_Options.xmov * -1
        End If
        If box18_Xpos <= 0 Then
            CTD_Options.xmov = CTD_Options.xmov * -1
        End If
        ' The arrow is positioned before box18 moves, so it points at the box's previous position,
        ' one step behind.
        If showArrow = 1 And CTD_Options.arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box18_Xpos - arrow.Width
            arrow_Ypos = box18_Ypos
        End If


        box18_Ypos = box18_Ypos + CTD_Options.ymov
        box18_Xpos = box18_Xpos + CTD_Options.xmov
    End Sub

    ''' <summary>
    ''' Bounces box19 like box18, but it subtracts CTD_Options.xmov2 and ymov2, so a positive value
    ''' moves it left or up. The arrow is placed after the move, so it lines up with the current
    ''' position.
    ''' </summary>
    Private Sub enemy2_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy2_Timer.Tick
        If box19_Ypos >= 320 - box19.Height Then
            CTD_Options.ymov2 = CTD_Options.ymov2 * -1

        End If
        If box19_Ypos <= 0 Then
            CTD_Options.ymov2 = CTD_Options.ymov2 * -1

        End If

        If box19_Xpos >= 240 - box19.Width Then
            CTD_Options.xmov2 = CTD_Options.xmov2 * -1

        End If
        If box19_Xpos <= 0 Then
            CTD_Options.xmov2 = CTD_Options.xmov2 * -1
        End If

        box19_Ypos = box19_Ypos - CTD_Options.ymov2
        box19_Xpos = box19_Xpos - CTD_Options.xmov2

        ' showArrow is 2 only after box18 is captured. Until box19 is captured, the arrow tracks
        ' box19 on every tick when arrows are enabled.
        If showArrow = 2 And CTD_Options.arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box19_Xpos - arrow.Width
            arrow_Ypos = box19_Ypos
        End If
    End Sub

    ''' <summary>
    ''' Moves box20 with the same edge rules and subtraction as box19, using CTD_Options.xmov3 and
    ''' ymov3. It stops only when box20 is captured or the game is lost.
    ''' </summary>
    Private Sub enemy3_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy3_Timer.Tick
        If box20_Ypos >= 320 - box20.Height Then
            CTD_Options.ymov3 = CTD_Options.ymov3 * -1

        End If
        If box20_Ypos <= 0 Then
            CTD_Options.ymov3 = CTD_Options.ymov3 * -1

        End If

        If box20_Xpos >= 240 - box20.Width Then
            CTD_Options.xmov3 = CTD_Options.xmov3 * -1

        End If

        If box20_Xpos <= 0 Then
            CTD_Options.xmov3 = CTD_Options.xmov3 * -1

        End If

        box20_Ypos = box20_Ypos - CTD_Options.ymov3
        box20_Xpos = box20_Xpos - CTD_Options.xmov3

        If showArrow = 3 And CTD_Options.arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box20_Xpos - arrow.Width
            arrow_Ypos = box20_Ypos
        End If
    End Sub

    ''' <summary>
    ''' Pauses both clocks before the modal question so the wait is not timed, then plays the
    ''' stop-sound object. Yes stops every game timer and shows a fresh home form; LevelTimer is
    ''' already off from the pause. No or Cancel restarts both clocks and replays the music when
    ''' sound is on.
    ''' </summary>
    Private Sub PictureBox1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Display_Timer.Enabled = False
        LevelTimer.Enabled = False
        Dim result As MsgBoxResult

        Dim objsound_stop As New sound_stop(strAppDir + "\stellar_0.wav")

        objsound_stop.Play()

        result = MsgBox("Do you really want to exit this level and return to the main menu?", MsgBoxStyle.YesNoCancel, "ElroVo")
        If (result = MsgBoxResult.Yes) Then
            color_Timer.Enabled = False
            crash_Timer.Enabled = False
            Display_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            enemy1_Timer.Enabled = False
            enemy2_Timer.Enabled = False
            enemy3_Timer.Enabled = False
            ' Any existing home form is closed and replaced, so formTracker.frmhome always refers
            ' to a newly created home form when it is shown.
            If formTracker.frmhome Is Nothing Then
                formTracker.frmhome = New home()
            Else

                formTracker.frmhome.Close()
                formTracker.frmhome = New home()
            End If

            formTracker.frmhome.Show()
        Else
            Display_Timer.Enabled = True
            LevelTimer.Enabled = True
            If CTD_Options.soundState = 1 Then
                Dim objSound As Sound = New Sound(strAppDir + "\analogue_jumper_c_140bpm0.wav")
                objSound.Play()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Shows one crayon per remaining life for values from 0 to 5; a value outside that range
    ''' changes nothing. At zero it stops hit-testing, the shared clock and all three moving boxes,
    ''' shows try_again and sets gameover. WrongOrder and endLevel then leave play stopped.
    ''' </summary>
    Sub updateLives()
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
            enemy3_Timer.Enabled = False

            try_again.Visible = True
            gameover = 1
        End If
    End Sub

    ''' <summary>
    ''' Same teardown as the Yes answer in PictureBox1_Click_1, without asking: stops the game
    ''' timers, replaces the home form and shows it.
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
            formTracker.frmhome = New home()
        Else

            formTracker.frmhome.Close()
            formTracker.frmhome = New home()
        End If

        formTracker.frmhome.Show()
    End Sub

#Region "timer_labels"
    ''' <summary>
    ''' Per-level clock kept in this form's own fields. Every ten ticks make one second and sixty
    ''' seconds make one minute, shown on the second set of labels.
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
#End Region

    ''' <summary>
    ''' Starts the level music whatever CTD_Options.soundState is, using a new Sound object for each
    ''' click.
    ''' </summary>
    Private Sub soundOn_PictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOn_PictureBox.Click
        Dim objSound As Sound = New Sound(strAppDir + "\analogue_jumper_c_140bpm0.wav")
        objSound.Play()
    End Sub

    ''' <summary>
    ''' Plays the stop-sound object built from stellar_0.wav, the same call the exit dialog makes.
    ''' </summary>
    Private Sub soundOFFPictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOFFPictureBox.Click
        Dim objsound_stop As New sound_stop(strAppDir + "\stellar_0.wav")
        objsound_stop.Play()
    End Sub

End Class
