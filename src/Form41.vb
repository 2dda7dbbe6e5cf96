' Runs one dot-to-dot level on a WinForms window. The player moves the mouse through 21
' picture-box targets in numbered order, leaving a coloured trail drawn straight onto the window,
' while boxes 18 to 21 bounce around the play area. MouseMove records the cursor, and crash_Timer
' polls that position against the boxes: a correct hit advances capturedDots and the guiding
' arrow, and a skipped box calls WrongOrder, which can cost a life and resets the attempt;
' releasing a mouse button also calls WrongOrder until the level is done. The enemy timers move
' the last four boxes and, through showArrow, keep the arrow beside the moving target. Taking
' box21 calls endLevel, whose curtain timer sweeps lines down the window and then opens Form42,
' while updateLives ends play with a try-again button once lives reach 0.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Reflection


Public Class Form41
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' 1 while a mistake may still cost a life. WrongOrder drops it to 0 after taking one, and only
    ''' capturing box1 sets it back to 1. A run of mistakes before box1 is retaken therefore costs a
    ''' single life.
    ''' </summary>
    Dim loosingLife As Integer = 1
    ''' <summary>
    ''' seconds1, milliseconds1 and minutes1 make up the per-level clock advanced by LevelTimer.
    ''' milliseconds1 counts timer ticks and rolls over into seconds1 at 10.
    ''' </summary>
    Dim seconds1 As Integer = 0
    Dim milliseconds1 As Integer = 0
    Dim minutes1 As Integer = 0
    ''' <summary>
    ''' Set to 1 by updateLives when lives reach 0. WrongOrder and endLevel check it, so once it is
    ''' set neither restarts the play timers or starts the curtain.
    ''' </summary>
    Dim gameover As Integer = 0
    Dim pencolor1 As New Pen(System.Drawing.Color.Azure)
    Dim pencolor2 As New Pen(System.Drawing.Color.Aquamarine)
    Dim pencolor3 As New Pen(Color.BlueViolet)
    Dim pencolor4 As New Pen(Color.Plum)
    Dim pencolor5 As New Pen(Color.DarkCyan)
    Dim pencolor6 As New Pen(Color.OrangeRed)
    ''' <summary>
    ''' Pen for the mouse trail and the curtain lines, replaced by pickcolor on each color_Timer
    ''' tick.
    ''' </summary>
    Dim thiscolor As Pen
    ''' <summary>
    ''' Pen for the fireworks rectangles, replaced by pickcolor2 on the same tick as thiscolor.
    ''' </summary>
    Dim thiscolor2 As Pen
    ''' <summary>
    ''' Colour index set by color_Timer and read by both pickcolor methods, so the two pens always
    ''' change together.
    ''' </summary>
    Dim counter As Integer = 0
    ''' <summary>
    ''' Drawing surfaces made with CreateGraphics in Form17_Load. They paint straight onto the
    ''' window, so whatever is drawn through them is lost when the form repaints, and OnPaint puts
    ''' back only the background.
    ''' </summary>
    Dim gfxobj1 As Graphics
    Dim gfxobj2 As Graphics
    Dim gfxobj3 As Graphics
    Dim gfxobj4 As Graphics
    Dim gfxobj5 As Graphics
    Dim gfxobj6 As Graphics
    Dim backgroundImage As Image
    Dim gfxobj7 As Graphics

    ''' <summary>
    ''' Separate window surfaces for the five fireworks rectangles and for the curtain lines,
    ''' created in Form17_Load alongside the trail surfaces.
    ''' </summary>
    Dim fireowrks_gfx1 As Graphics
    Dim fireowrks_gfx2 As Graphics
    Dim fireowrks_gfx3 As Graphics
    Dim fireowrks_gfx4 As Graphics
    Dim fireowrks_gfx5 As Graphics
    Dim close_gfx As Graphics
    ''' <summary>
    ''' Width and height of each fireworks rectangle. They start at 5 by 5, grow on each fireworks
    ''' tick, and are put back to 5 by WrongOrder.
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
    ''' Tick count for each fireworks timer; the timer turns itself off once its count passes 50.
    ''' </summary>
    Dim fwcounter As Integer = 0
    Dim fwcounter2 As Integer = 0
    Dim fwcounter3 As Integer = 0
    Dim fwcounter4 As Integer = 0
    Dim fwcounter5 As Integer = 0

    ''' <summary>
    ''' Last cursor position in client coordinates, written by Form17_MouseMove and polled by
    ''' crash_Timer. A hit is therefore detected on the next crash_Timer tick rather than inside the
    ''' mouse event.
    ''' </summary>
    Dim xloc As Integer, yloc As Integer
    Dim totaldots As Integer = 15
    ''' <summary>
    ''' Number of boxes taken in order, from 0 to 21. Box N can be taken only while this equals N-1,
    ''' and WrongOrder sets it back to 0.
    ''' </summary>
    Dim capturedDots As Integer = 0
    ''' <summary>
    ''' Each dotNstatus becomes 1 once the box with the same number is taken in the current attempt.
    ''' Every capture test also requires all earlier flags to be 1, and WrongOrder clears them all.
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
    Dim dot21status As Integer = 0
    Dim seconds As Integer = 0
    Dim milliseconds As Integer = 0
    ''' <summary>
    ''' Set to 1 by endLevel. After that a mouse button release no longer calls WrongOrder.
    ''' </summary>
    Dim levelDone As Integer = 0

    'curtain jarbage
    Dim box1_randomX, box1_randomY As Integer
    ''' <summary>
    ''' Each boxN_randomX/boxN_randomY pair holds a position picked by placeDots before it is copied
    ''' into that box's Left and Top.
    ''' </summary>
    Dim box2_randomX, box2_randomY As Integer
    Dim box3_randomX, box3_randomY As Integer
    Dim box4_randomX, box4_randomY As Integer
    Dim box5_randomX, box5_randomY As Integer
    Dim box6_randomX, box6_randomY As Integer
    Dim box7_randomX, box7_randomY As Integer
    Dim box8_randomX, box8_randomY As Integer
    Dim box9_randomX, box9_randomY As Integer
    Dim box10_randomX, box10_randomY As Integer
    Dim box11_randomX, box11_randomY As Integer
    Dim box12_randomX, box12_randomY As Integer
    Dim box13_randomX, box13_randomY As Integer
    Dim box14_randomX, box14_randomY As Integer
    Dim box15_randomX, box15_randomY As Integer
    Dim box16_randomX, box16_randomY As Integer
    Dim box17_randomX, box17_randomY As Integer
    Dim box18_randomX, box18_randomY As Integer
    Dim box19_randomX, box19_randomY As Integer
    Dim box20_randomX, box20_randomY As Integer
    Dim box21_randomX, box21_randomY As Integer
    ''' <summary>
    ''' Start point of the next curtain line. curtainY moves down one pixel per close_curtain_Timer
    ''' tick from its default of 0, and with curtainX at its default of 0 each line spans x 0 to
    ''' 240.
    ''' </summary>
    Dim curtainX As Integer, curtainY As Integer
    ''' <summary>
    ''' Ticks of close_curtain_Timer so far. It decides when the line drawing stops and when Form42
    ''' opens.
    ''' </summary>
    Dim curtainCounter As Integer = 0


    ''' <summary>
    ''' Arrow stage. At 0 the arrow is placed by capture code next to fixed boxes. Values 1 to 4
    ''' tell enemy timers 1 to 4 to keep the arrow beside moving boxes 18 to 21.
    ''' </summary>
    Dim showArrow As Integer = 0
    ''' <summary>
    ''' 1 while the trail is drawn. close_curtain_Timer sets it to 0 so mouse moves stop painting
    ''' over the curtain, although xloc and yloc keep updating.
    ''' </summary>
    Dim mouseon As Integer = 1
    ''' <summary>
    ''' Folder holding the running assembly's first module. The background image and the wav files
    ''' are loaded from this folder.
    ''' </summary>
    Dim strAppDir As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.GetModules()(0).FullyQualifiedName)
    ''' <summary>
    ''' Stretches the whole background image over the client area on every repaint. This background
    ''' is the only thing restored, so trail, fireworks and curtain drawings disappear.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        e.Graphics.DrawImage(backgroundImage, Me.ClientRectangle, New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), GraphicsUnit.Pixel)
    End Sub
    ''' <summary>
    ''' The background is loaded before InitializeComponent, so backgroundImage is set before any
    ''' paint can reach OnPaint.
    ''' </summary>
    Public Sub New()
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' Starts the level. It shows the lives, starts the loop music if sound is on, creates the
    ''' drawing surfaces, places the arrow at box1, and only then enables the timers, so every timer
    ''' tick finds its Graphics objects ready.
    ''' </summary>
    Private Sub Form17_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Shows one crayon per remaining life before play starts. With 0 lives this also stops
        ' timers, but they are then enabled again further down.
        updateLives()
        ' soundState 1 means music is on. Both sound toggle pictures are shown only in that case.
        If soundState = 1 Then
            Dim objSound2 As New Sound(strAppDir & "\looper_tr.wav")
            objSound2.Play()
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
        'fireowrks graphics
        fireowrks_gfx1 = Me.CreateGraphics
        fireowrks_gfx2 = Me.CreateGraphics
        fireowrks_gfx3 = Me.CreateGraphics
        fireowrks_gfx4 = Me.CreateGraphics
        fireowrks_gfx5 = Me.CreateGraphics
        close_gfx = Me.CreateGraphics
        ' Runs before the timers start, so the arrow already sits beside box1 when play begins,
        ' provided arrowState is 1.
        placeArrow()

        ' color_Timer changes pens, crash_Timer does hit tests, Display_Timer and LevelTimer keep
        ' the clocks, and the four enemy timers move boxes 18 to 21. The close_curtain and
        ' fireworks timers are not started here.
        color_Timer.Enabled = True
        crash_Timer.Enabled = True
        Display_Timer.Enabled = True
        enemy1_Timer.Enabled = True
        enemy2_Timer.Enabled = True
        enemy3_Timer.Enabled = True
        enemy4_Timer.Enabled = True
        LevelTimer.Enabled = True

    End Sub


    ''' <summary>
    ''' Stores the cursor for crash_Timer and, while mouseon is 1, stamps a small cluster of shapes
    ''' around it. This builds the visible trail one move event at a time.
    ''' </summary>
    Private Sub Form17_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        xloc = e.X
        yloc = e.Y
        If mouseon = 1 Then
            ' A move can arrive before color_Timer's first tick. With counter still 0 this creates
            ' an OrangeRed pen, so the draw calls below have a pen to use.
            If IsNothing(thiscolor) Then
                pickcolor()
            End If

            ' Six 3-by-3 rectangles and ellipses offset by one to three pixels from the cursor
            ' thicken the trail. Each goes through its own surface but all land on the same
            ' window.
            gfxobj1.DrawRectangle(thiscolor, xloc + 1, yloc, 3, 3)
            gfxobj2.DrawEllipse(thiscolor, xloc + 2, yloc + 2, 3, 3)
            gfxobj3.DrawRectangle(thiscolor, xloc + 3, yloc, 3, 3)


            gfxobj4.DrawRectangle(thiscolor, xloc, yloc + 1, 3, 3)
            gfxobj5.DrawEllipse(thiscolor, xloc, yloc + 2, 3, 3)
            gfxobj6.DrawRectangle(thiscolor, xloc - 1, yloc + 1, 3, 3)

        End If
    End Sub
    ''' <summary>
    ''' Releasing any mouse button mid-level counts as a mistake. Once endLevel has set levelDone, a
    ''' release is ignored.
    ''' </summary>
    Private Sub Form17_MouseMove2(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        If levelDone <> 1 Then
            WrongOrder()

        End If

    End Sub
    ''' <summary>
    ''' Handles a mistake. It may take a life, puts the arrow back at box1, stops and resets the
    ''' fireworks, wipes the trail by redrawing the background, clears all capture progress, and
    ''' restarts the hit test and the first three enemies unless the game is over.
    ''' </summary>
    Public Sub WrongOrder()

        ' Example: with lives 3, entering box5 too early gives lives 2 and loosingLife 0. A mouse
        ' release right after changes nothing more until box1 is taken again.
        If loosingLife = 1 Then
            lives = lives - 1
            updateLives()
            loosingLife = 0
        End If

        ' The arrow goes back beside box1 and showArrow returns to 0, which stops enemy timers
        ' from moving it.
        placeArrow()
        ' Fireworks timers are stopped before their sizes and counters are reset below, so a tick
        ' between the steps cannot redraw an old rectangle.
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
        ' Reloads the background from disk and paints it over the whole client area through
        ' gfxobj7. This covers every trail shape drawn through the other surfaces.
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))
        gfxobj1.Clear(Color.Transparent)
        gfxobj7.DrawImage(backgroundImage, Me.ClientRectangle, New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), GraphicsUnit.Pixel)
        ' Resets progress so the next valid capture must be box1 again.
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
        dot21status = 0

        ' Counters back at 0 let a restarted fireworks timer run its full 50 ticks.
        fwcounter = 0
        fwcounter2 = 0
        fwcounter3 = 0
        fwcounter4 = 0
        fwcounter5 = 0
        ' Only crash_Timer and the first three enemy timers are switched back on here; taking box21
        ' ends the level.
        If gameover = 0 Then
            crash_Timer.Enabled = True

            enemy1_Timer.Enabled = True
            enemy2_Timer.Enabled = True
            enemy3_Timer.Enabled = True
        End If
        ' Boxes 1 to 20 go back to 24 by 24, undoing the 1.2 growth each received when taken.
        ' Without this the hit areas would keep growing across attempts.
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

#Region "actplacemnt"

    ''' <summary>
    ''' Each boxN_Xpos/boxN_Ypos pair reads and writes the control's Left and Top. crash_Timer
    ''' compares these directly with the mouse coordinates, and enemy timers move boxes by assigning
    ''' them.
    ''' </summary>
    Public Property box1_Xpos() As Integer
        Get
            Return Me.box1.Left
        End Get
        Set(ByVal value As Integer)
            Me.box1.Left = value
        End Set
    End Property
    Public Property box1_Ypos() As Integer
        Get
            Return Me.box1.Top
        End Get
        Set(ByVal value As Integer)
            Me.box1.Top = value
        End Set
    End Property
    Public Property box2_Xpos() As Integer
        Get
            Return Me.box2.Left
        End Get
        Set(ByVal value As Integer)
            Me.box2.Left = value
        End Set
    End Property
    Public Property box2_Ypos() As Integer
        Get
            Return Me.box2.Top
        End Get
        Set(ByVal value As Integer)
            Me.box2.Top = value
        End Set
    End Property
    Public Property box3_Xpos() As Integer
        Get
            Return Me.box3.Left
        End Get
        Set(ByVal value As Integer)
            Me.box3.Left = value
        End Set
    End Property
    Public Property box3_Ypos() As Integer
        Get
            Return Me.box3.Top
        End Get
        Set(ByVal value As Integer)
            Me.box3.Top = value
        End Set
    End Property
    Public Property box4_Xpos() As Integer
        Get
            Return Me.box4.Left
        End Get
        Set(ByVal value As Integer)
            Me.box4.Left = value
        End Set
    End Property
    Public Property box4_Ypos() As Integer
        Get
            Return Me.box4.Top
        End Get
        Set(ByVal value As Integer)
            Me.box4.Top = value
        End Set
    End Property
    Public Property box5_Xpos() As Integer
        Get
            Return Me.box5.Left
        End Get
        Set(ByVal value As Integer)
            Me.box5.Left = value
        End Set
    End Property
    Public Property box5_Ypos() As Integer
        Get
            Return Me.box5.Top
        End Get
        Set(ByVal value As Integer)
            Me.box5.Top = value
        End Set
    End Property

    Public Property box6_Xpos() As Integer
        Get
            Return Me.box6.Left
        End Get
        Set(ByVal value As Integer)
            Me.box6.Left = value
        End Set
    End Property
    Public Property box6_Ypos() As Integer
        Get
            Return Me.box6.Top
        End Get
        Set(ByVal value As Integer)
            Me.box6.Top = value
        End Set
    End Property
    Public Property box7_Xpos() As Integer
        Get
            Return Me.box7.Left
        End Get
        Set(ByVal value As Integer)
            Me.box7.Left = value
        End Set
    End Property
    Public Property box7_Ypos() As Integer
        Get
            Return Me.box7.Top
        End Get
        Set(ByVal value As Integer)
            Me.box7.Top = value
        End Set
    End Property

    Public Property box8_Xpos() As Integer
        Get
            Return Me.box8.Left
        End Get
        Set(ByVal value As Integer)
            Me.box8.Left = value
        End Set
    End Property
    Public Property box8_Ypos() As Integer
        Get
            Return Me.box8.Top
        End Get
        Set(ByVal value As Integer)
            Me.box8.Top = value
        End Set
    End Property
    Public Property box9_Xpos() As Integer
        Get
            Return Me.box9.Left
        End Get
        Set(ByVal value As Integer)
            Me.box9.Left = value
        End Set
    End Property
    Public Property box9_Ypos() As Integer
        Get
            Return Me.box9.Top
        End Get
        Set(ByVal value As Integer)
            Me.box9.Top = value
        End Set
    End Property
    Public Property box10_Xpos() As Integer
        Get
            Return Me.box10.Left
        End Get
        Set(ByVal value As Integer)
            Me.box10.Left = value
        End Set
    End Property
    Public Property box10_Ypos() As Integer
        Get
            Return Me.box10.Top
        End Get
        Set(ByVal value As Integer)
            Me.box10.Top = value
        End Set
    End Property

    Public Property box11_Xpos() As Integer
        Get
            Return Me.box11.Left
        End Get
        Set(ByVal value As Integer)
            Me.box11.Left = value
        End Set
    End Property
    Public Property box11_Ypos() As Integer
        Get
            Return Me.box11.Top
        End Get
        Set(ByVal value As Integer)
            Me.box11.Top = value
        End Set
    End Property
    Public Property box12_Xpos() As Integer
        Get
            Return Me.box12.Left
        End Get
        Set(ByVal value As Integer)
            Me.box12.Left = value
        End Set
    End Property
    Public Property box12_Ypos() As Integer
        Get
            Return Me.box12.Top
        End Get
        Set(ByVal value As Integer)
            Me.box12.Top = value
        End Set
    End Property

    Public Property box13_Xpos() As Integer
        Get
            Return Me.box13.Left
        End Get
        Set(ByVal value As Integer)
            Me.box13.Left = value
        End Set
    End Property
    Public Property box13_Ypos() As Integer
        Get
            Return Me.box13.Top
        End Get
        Set(ByVal value As Integer)
            Me.box13.Top = value
        End Set
    End Property
    Public Property box14_Xpos() As Integer
        Get
            Return Me.box14.Left
        End Get
        Set(ByVal value As Integer)
            Me.box14.Left = value
        End Set
    End Property
    Public Property box14_Ypos() As Integer
        Get
            Return Me.box14.Top
        End Get
        Set(ByVal value As Integer)
            Me.box14.Top = value
        End Set
    End Property
    Public Property box15_Xpos() As Integer
        Get
            Return Me.box15.Left
        End Get
        Set(ByVal value As Integer)
            Me.box15.Left = value
        End Set
    End Property
    Public Property box15_Ypos() As Integer
        Get
            Return Me.box15.Top
        End Get
        Set(ByVal value As Integer)
            Me.box15.Top = value
        End Set
    End Property

    Public Property box16_Xpos() As Integer
        Get
            Return Me.box16.Left
        End Get
        Set(ByVal value As Integer)
            Me.box16.Left = value
        End Set
    End Property
    Public Property box16_Ypos() As Integer
        Get
            Return Me.box16.Top
        End Get
        Set(ByVal value As Integer)
            Me.box16.Top = value
        End Set
    End Property
    Public Property box17_Xpos() As Integer
        Get
            Return Me.box17.Left
        End Get
        Set(ByVal value As Integer)
            Me.box17.Left = value
        End Set
    End Property
    Public Property box17_Ypos() As Integer
        Get
            Return Me.box17.Top
        End Get
        Set(ByVal value As Integer)
            Me.box17.Top = value
        End Set
    End Property
    Public Property box18_Xpos() As Integer
        Get
            Return Me.box18.Left
        End Get
        Set(ByVal value As Integer)
            Me.box18.Left = value
        End Set
    End Property
    Public Property box18_Ypos() As Integer
        Get
            Return Me.box18.Top
        End Get
        Set(ByVal value As Integer)
            Me.box18.Top = value
        End Set
    End Property
    Public Property box19_Xpos() As Integer
        Get
            Return Me.box19.Left
        End Get
        Set(ByVal value As Integer)
            Me.box19.Left = value
        End Set
    End Property
    Public Property box19_Ypos() As Integer
        Get
            Return Me.box19.Top
        End Get
        Set(ByVal value As Integer)
            Me.box19.Top = value
        End Set
    End Property
    Public Property box20_Xpos() As Integer
        Get
            Return Me.box20.Left
        End Get
        Set(ByVal value As Integer)
            Me.box20.Left = value
        End Set
    End Property
    Public Property box20_Ypos() As Integer
        Get
            Return Me.box20.Top
        End Get
        Set(ByVal value As Integer)
            Me.box20.Top = value
        End Set
    End Property
    Public Property box21_Xpos() As Integer
        Get
            Return Me.box21.Left
        End Get
        Set(ByVal value As Integer)
            Me.box21.Left = value
        End Set
    End Property
    Public Property box21_Ypos() As Integer
        Get
            Return Me.box21.Top
        End Get
        Set(ByVal value As Integer)
            Me.box21.Top = value
        End Set
    End Property
    ''' <summary>
    ''' Left and Top of the guiding arrow. Capture code and enemy timers set arrow_Xpos to a box's
    ''' left minus the arrow width, so the arrow's right edge meets the box.
    ''' </summary>
    Public Property arrow_Xpos() As Integer
        Get
            Return Me.arrow.Left
        End Get
        Set(ByVal value As Integer)
            Me.arrow.Left = value
        End Set
    End Property
    Public Property arrow_Ypos() As Integer
        Get
            Return Me.arrow.Top
        End Get
        Set(ByVal value As Integer)
            Me.arrow.Top = value
        End Set
    End Property

    ''' <summary>
    ''' Int(Rnd() * 5) gives a whole number from 0 to 4. Both pens are then rebuilt from that same
    ''' index.
    ''' </summary>
    Private Sub color_Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles color_Timer.Tick
        counter = Int(Rnd() * 5)
        pickcolor()
        pickcolor2()
    End Sub
    ''' <summary>
    ''' Maps counter to a new trail pen. Any value that matches no branch leaves thiscolor as it
    ''' was, which is Nothing before the first assignment.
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
    ''' Maps the same counter to the fireworks pen, so a given index always pairs one trail colour
    ''' with one fireworks colour.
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
#End Region

    ''' <summary>
    ''' Polls the last cursor position against all 21 boxes in ascending order on each tick. The
    ''' next box in sequence is grown and counted, while a box entered ahead of sequence calls
    ''' WrongOrder. Because capturedDots updates immediately, a cursor inside overlapping boxes N
    ''' and N+1 can take both in one tick.
    ''' </summary>
    Private Sub crash_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles crash_Timer.Tick
        'box1
        If xloc > Me.box1_Xpos And xloc < Me.box1_Xpos + Me.box1.Width AndAlso _
                 yloc < Me.box1_Ypos + Me.box1.Height And yloc > Me.box1_Ypos AndAlso capturedDots = 0 Then
            ' The test above uses strict inequalities. With Left 25 and Width 24 the cursor counts
            ' only for x from 26 to 48, and the same applies in y. Box1 needs only capturedDots =
            ' 0, so it has no wrong-order branch. Width times 1.2 is rounded back to an Integer,
            ' turning 24 into 29.
            Me.box1.Width = Me.box1.Width * 1.2
            Me.box1.Height = Me.box1.Height * 1.2
            capturedDots = 1
            dot1status = 1
            ' The arrow moves to the left of the next box so the player sees where to go.
            arrow_Xpos = box2_Xpos - arrow.Width
            arrow_Ypos = box2_Ypos
            ' A new run has begun, so the next mistake may cost a life again.
            loosingLife = 1

            continueGame()
        End If
        'box2
        If xloc > Me.box2_Xpos And xloc < Me.box2_Xpos + Me.box2.Width AndAlso _
          yloc < Me.box2_Ypos + Me.box2.Height And yloc > Me.box2_Ypos Then

            ' There are three outcomes. If box2 is the next box in order it is taken. If box1 is
            ' not yet taken (capturedDots below 1), WrongOrder runs. If box2 is already taken,
            ' nothing happens, so resting inside it costs nothing.
            If capturedDots = 1 And dot1status = 1 Then
                Me.box2.Width = Me.box2.Width * 1.2
                Me.box2.Height = Me.box2.Height * 1.2
                capturedDots = 2
                dot2status = 1
                arrow_Xpos = box3_Xpos - arrow.Width
                arrow_Ypos = box3_Ypos
                continueGame()
            ElseIf capturedDots < 1 Then
                WrongOrder()
            End If
        End If
        'box3
        If xloc > Me.box3_Xpos And xloc < Me.box3_Xpos + Me.box3.Width AndAlso _
           yloc < Me.box3_Ypos + Me.box3.Height And yloc > Me.box3_Ypos Then

            ' Example: with only box1 taken, capturedDots is 1. Entering box3 fails the first
            ' test, and 1 < 2 calls WrongOrder. Entering it after box2 succeeds and sets
            ' capturedDots to 3.
            If capturedDots = 2 And dot1status = 1 And dot2status = 1 Then
                Me.box3.Width = Me.box3.Width * 1.2
                Me.box3.Height = Me.box3.Height * 1.2
                capturedDots = 3
                dot3status = 1
                arrow_Xpos = box4_Xpos - arrow.Width
                arrow_Ypos = box4_Ypos
                continueGame()
            ElseIf capturedDots < 2 Then
                WrongOrder()
            End If
        End If
        'box4
        If xloc > Me.box4_Xpos And xloc < Me.box4_Xpos + Me.box4.Width AndAlso _
          yloc < Me.box4_Ypos + Me.box4.Height And yloc > Me.box4_Ypos Then

            If capturedDots = 3 And dot1status = 1 And dot2status = 1 And dot3status = 1 Then
                Me.box4.Width = Me.box4.Width * 1.2
                Me.box4.Height = Me.box4.Height * 1.2
                capturedDots = 4
                dot4status = 1
                arrow_Xpos = box5_Xpos - arrow.Width
                arrow_Ypos = box5_Ypos
                continueGame()
            ElseIf capturedDots < 3 Then
                WrongOrder()
            End If
        End If
        'box5
        If xloc > Me.box5_Xpos And xloc < Me.box5_Xpos + Me.box5.Width AndAlso _
        yloc < Me.box5_Ypos + Me.box5.Height And yloc > Me.box5_Ypos Then

            If capturedDots = 4 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 Then
                Me.box5.Width = Me.box5.Width * 1.2
                Me.box5.Height = Me.box5.Height * 1.2
                capturedDots = 5
                dot5status = 1
                arrow_Xpos = box6_Xpos - arrow.Width
                arrow_Ypos = box6_Ypos
                continueGame()
            ElseIf capturedDots < 4 Then
                WrongOrder()
            End If
        End If
        'box6
        If xloc > Me.box6_Xpos And xloc < Me.box6_Xpos + Me.box6.Width AndAlso _
       yloc < Me.box6_Ypos + Me.box6.Height And yloc > Me.box6_Ypos Then

            If capturedDots = 5 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 Then
                Me.box6.Width = Me.box6.Width * 1.2
                Me.box6.Height = Me.box6.Height * 1.2
                capturedDots = 6
                dot6status = 1
                arrow_Xpos = box7_Xpos - arrow.Width
                arrow_Ypos = box7_Ypos
                continueGame()
            ElseIf capturedDots < 5 Then
                WrongOrder()
            End If
        End If
        'box7
        If xloc > Me.box7_Xpos And xloc < Me.box7_Xpos + Me.box7.Width AndAlso _
       yloc < Me.box7_Ypos + Me.box7.Height And yloc > Me.box7_Ypos Then

            If capturedDots = 6 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 Then
                Me.box7.Width = Me.box7.Width * 1.2
                Me.box7.Height = Me.box7.Height * 1.2
                capturedDots = 7
                dot7status = 1
                arrow_Xpos = box8_Xpos - arrow.Width
                arrow_Ypos = box8_Ypos
                continueGame()
            ElseIf capturedDots < 6 Then
                WrongOrder()
            End If
        End If
        'box8
        If xloc > Me.box8_Xpos And xloc < Me.box8_Xpos + Me.box8.Width AndAlso _
    yloc < Me.box8_Ypos + Me.box8.Height And yloc > Me.box8_Ypos Then

            If capturedDots = 7 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 Then
                Me.box8.Width = Me.box8.Width * 1.2
                Me.box8.Height = Me.box8.Height * 1.2
                capturedDots = 8
                dot8status = 1
                arrow_Xpos = box9_Xpos - arrow.Width
                arrow_Ypos = box9_Ypos
                continueGame()
            ElseIf capturedDots < 7 Then
                WrongOrder()
            End If
        End If
        'box9
        If xloc > Me.box9_Xpos And xloc < Me.box9_Xpos + Me.box9.Width AndAlso _
yloc < Me.box9_Ypos + Me.box9.Height And yloc > Me.box9_Ypos Then

            If capturedDots = 8 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 Then
                ' From here on each box follows the same rule. Box N is taken when capturedDots is
                ' N-1 and all earlier flags are 1, and WrongOrder runs when capturedDots is below
                ' N-1.
                Me.box9.Width = Me.box9.Width * 1.2
                Me.box9.Height = Me.box9.Height * 1.2
                capturedDots = 9
                dot9status = 1
                arrow_Xpos = box10_Xpos - arrow.Width
                arrow_Ypos = box10_Ypos
            ElseIf capturedDots < 8 Then
                WrongOrder()
            End If
        End If
        'box10
        If xloc > Me.box10_Xpos And xloc < Me.box10_Xpos + Me.box10.Width AndAlso _
     yloc < Me.box10_Ypos + Me.box10.Height And yloc > Me.box10_Ypos Then

            If capturedDots = 9 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 Then
                Me.box10.Width = Me.box10.Width * 1.2
                Me.box10.Height = Me.box10.Height * 1.2
                capturedDots = 10
                dot10status = 1
                arrow_Xpos = box11_Xpos - arrow.Width
                arrow_Ypos = box11_Ypos
            ElseIf capturedDots < 9 Then
                WrongOrder()
            End If
        End If
        'box11
        If xloc > Me.box11_Xpos And xloc < Me.box11_Xpos + Me.box11.Width AndAlso _
            yloc < Me.box11_Ypos + Me.box11.Height And yloc > Me.box11_Ypos Then

            If capturedDots = 10 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 Then
                Me.box11.Width = Me.box11.Width * 1.2
                Me.box11.Height = Me.box11.Height * 1.2
                capturedDots = 11
                dot11status = 1
                arrow_Xpos = box12_Xpos - arrow.Width
                arrow_Ypos = box12_Ypos
                continueGame()
            ElseIf capturedDots < 10 Then
                WrongOrder()
            End If
        End If
        'box12
        If xloc > Me.box12_Xpos And xloc < Me.box12_Xpos + Me.box12.Width AndAlso _
   yloc < Me.box12_Ypos + Me.box12.Height And yloc > Me.box12_Ypos Then

            If capturedDots = 11 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 Then
                Me.box12.Width = Me.box12.Width * 1.2
                Me.box12.Height = Me.box12.Height * 1.2
                capturedDots = 12
                dot12status = 1
                arrow_Xpos = box13_Xpos - arrow.Width
                arrow_Ypos = box13_Ypos
                continueGame()
            ElseIf capturedDots < 11 Then
                WrongOrder()
            End If
        End If
        'box13
        If xloc > Me.box13_Xpos And xloc < Me.box13_Xpos + Me.box13.Width AndAlso _
     yloc < Me.box13_Ypos + Me.box13.Height And yloc > Me.box13_Ypos Then

            If capturedDots = 12 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 Then
                Me.box13.Width = Me.box13.Width * 1.2
                Me.box13.Height = Me.box13.Height * 1.2
                capturedDots = 13
                dot13status = 1
                arrow_Xpos = box14_Xpos - arrow.Width
                arrow_Ypos = box14_Ypos
                continueGame()
            ElseIf capturedDots < 12 Then
                WrongOrder()
            End If
        End If
        'box14
        If xloc > Me.box14_Xpos And xloc < Me.box14_Xpos + Me.box14.Width AndAlso _
yloc < Me.box14_Ypos + Me.box14.Height And yloc > Me.box14_Ypos Then

            If capturedDots = 13 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 Then
                Me.box14.Width = Me.box14.Width * 1.2
                Me.box14.Height = Me.box14.Height * 1.2
                capturedDots = 14
                dot14status = 1
                arrow_Xpos = box15_Xpos - arrow.Width
                arrow_Ypos = box15_Ypos
                continueGame()
            ElseIf capturedDots < 13 Then
                WrongOrder()
            End If
        End If
        'box15
        If xloc > Me.box15_Xpos And xloc < Me.box15_Xpos + Me.box15.Width AndAlso _
     yloc < Me.box15_Ypos + Me.box15.Height And yloc > Me.box15_Ypos Then

            If capturedDots = 14 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 Then
                Me.box15.Width = Me.box15.Width * 1.2
                Me.box15.Height = Me.box15.Height * 1.2
                capturedDots = 15
                dot15status = 1
                arrow_Xpos = box16_Xpos - arrow.Width
                arrow_Ypos = box16_Ypos
            ElseIf capturedDots < 14 Then
                WrongOrder()
            End If
        End If
        'box16
        If xloc > Me.box16_Xpos And xloc < Me.box16_Xpos + Me.box16.Width AndAlso _
    yloc < Me.box16_Ypos + Me.box16.Height And yloc > Me.box16_Ypos Then

            If capturedDots = 15 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 Then
                Me.box16.Width = Me.box16.Width * 1.2
                Me.box16.Height = Me.box16.Height * 1.2
                capturedDots = 16
                dot16status = 1
                arrow_Xpos = box17_Xpos - arrow.Width
                arrow_Ypos = box17_Ypos
            ElseIf capturedDots < 15 Then
                WrongOrder()
            End If
        End If
        'box17
        If xloc > Me.box17_Xpos And xloc < Me.box17_Xpos + Me.box17.Width AndAlso _
    yloc < Me.box17_Ypos + Me.box17.Height And yloc > Me.box17_Ypos Then

            If capturedDots = 16 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 And dot16status = 1 Then
                Me.box17.Width = Me.box17.Width * 1.2
                Me.box17.Height = Me.box17.Height * 1.2
                capturedDots = 17
                dot17status = 1
                ' Box18 moves, so the arrow is hidden here and showArrow 1 lets enemy1_Timer show
                ' it beside box18 on its next tick.
                arrow.Visible = False
                showArrow = 1
            ElseIf capturedDots < 16 Then
                WrongOrder()
            End If
        End If
        'box18
        If xloc > Me.box18_Xpos And xloc < Me.box18_Xpos + Me.box18.Width AndAlso _
     yloc < Me.box18_Ypos + Me.box18.Height And yloc > Me.box18_Ypos Then

            If capturedDots = 17 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 And dot16status = 1 And dot17status = 1 Then
                Me.box18.Width = Me.box18.Width * 1.2
                Me.box18.Height = Me.box18.Height * 1.2
                capturedDots = 18
                dot18status = 1
                ' Stopping enemy1_Timer freezes box18 where it was taken. showArrow 2 passes the
                ' arrow to enemy2_Timer and box19.
                enemy1_Timer.Enabled = False
                arrow.Visible = False
                showArrow = 2
            ElseIf capturedDots < 17 Then
                WrongOrder()
            End If
        End If
        'box19
        If xloc > Me.box19_Xpos And xloc < Me.box19_Xpos + Me.box19.Width AndAlso _
    yloc < Me.box19_Ypos + Me.box19.Height And yloc > Me.box19_Ypos Then

            If capturedDots = 18 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 And dot16status = 1 And dot17status = 1 And dot18status = 1 Then
                Me.box19.Width = Me.box19.Width * 1.2
                Me.box19.Height = Me.box19.Height * 1.2
                capturedDots = 19
                dot19status = 1
                ' Box19 stops moving once taken, and the arrow follows box20 via enemy3_Timer.
                enemy2_Timer.Enabled = False
                arrow.Visible = False
                showArrow = 3
            ElseIf capturedDots < 18 Then
                WrongOrder()
            End If
        End If
        'box20
        If xloc > Me.box20_Xpos And xloc < Me.box20_Xpos + Me.box20.Width AndAlso _
   yloc < Me.box20_Ypos + Me.box20.Height And yloc > Me.box20_Ypos Then

            If capturedDots = 19 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 And dot16status = 1 And dot17status = 1 And dot18status = 1 And dot19status = 1 Then
                Me.box20.Width = Me.box20.Width * 1.2
                Me.box20.Height = Me.box20.Height * 1.2
                capturedDots = 20
                dot20status = 1
                ' Box20 stops moving once taken, and the arrow follows box21 via enemy4_Timer.
                enemy3_Timer.Enabled = False
                arrow.Visible = False
                showArrow = 4
            ElseIf capturedDots < 19 Then
                WrongOrder()
            End If
        End If
        'box21
        If xloc > Me.box21_Xpos And xloc < Me.box21_Xpos + Me.box21.Width AndAlso _
   yloc < Me.box21_Ypos + Me.box21.Height And yloc > Me.box21_Ypos Then

            If capturedDots = 20 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 And dot16status = 1 And dot17status = 1 And dot18status = 1 And dot19status = 1 And dot20status = 1 Then
                Me.box21.Width = Me.box21.Width * 1.2
                Me.box21.Height = Me.box21.Height * 1.2
                capturedDots = 21
                dot21status = 1
                ' Taking the last box stops it and ends the level. No later box test exists to
                ' call WrongOrder in the same tick.
                enemy4_Timer.Enabled = False
                endLevel()
            ElseIf capturedDots < 20 Then
                WrongOrder()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Draws an outlined rectangle anchored at box1's top-left corner, sized by the current
    ''' fireworks factors, in the fireworks pen. Repeated ticks leave a widening stack of outlines.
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
    ''' levelDone stops mouse releases from costing lives. Unless the game is over, the clock and
    ''' hit test stop and the curtain sequence starts.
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
    ''' Enables crash_Timer. The capture code calls it from inside a crash_Timer tick, where the
    ''' timer is already running.
    ''' </summary>
    Public Sub continueGame()
        crash_Timer.Enabled = True

    End Sub


    ''' <summary>
    ''' Example: from 5 by 5, each tick adds 3 to the width. Adding 1.3 to the Integer height rounds
    ''' 6.3 down to 6, so the height grows by 1. Ticks 1 to 49 draw, ending near 152 by 54.
    ''' </summary>
    Private Sub fireworks_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer.Tick
        fwcounter = fwcounter + 1
        If fwcounter < 50 Then
            fireworks_xfactor = fireworks_xfactor + 3
            fireworks_yfactor = fireworks_yfactor + 1.3
            dot1fx()

        End If
        ' At a count of exactly 50 neither branch runs. The timer turns itself off on the 51st
        ' tick.
        If fwcounter > 50 Then
            fireworks_Timer.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Same growth and stop rule as fireworks_Timer, applied to box2 through its own counter and
    ''' factors.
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

    ''' <summary>
    ''' Same growth and stop rule, applied to box3.
    ''' </summary>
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

    ''' <summary>
    ''' Same growth and stop rule, applied to box4.
    ''' </summary>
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

    ''' <summary>
    ''' Same growth and stop rule, applied to box5.
    ''' </summary>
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
    ''' Advances the clock stored on Form1 rather than on this form, so its total carries on from
    ''' whatever Form1 already holds. Ten ticks make one second and 60 seconds make one minute.
    ''' </summary>
    Private Sub Display_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Display_Timer.Tick
        Form1.milliseconds = Form1.milliseconds + 1
        If Form1.milliseconds = 10 Then
            Form1.seconds = Form1.seconds + 1
            Form1.milliseconds = 0
        End If
        If Form1.seconds = 60 Then
            Form1.minutes = Form1.minutes + 1
            Form1.seconds = 0
        End If
        minutes_Label.Text = Form1.minutes
        millisec_Label.Text = Form1.milliseconds
        sec_Label.Text = Form1.seconds
    End Sub
    ''' <summary>
    ''' Resets the arrow stage to 0. The arrow is shown beside box1 only when arrowState is 1;
    ''' otherwise its visibility is left unchanged.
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
    ''' Gives boxes 1 to 13 positions jittered within small fixed ranges, so their layout varies
    ''' slightly between calls while keeping its overall shape.
    ''' </summary>
    Public Sub placeDots()
        'random box positions
        Dim RandObj As New Random(CInt((System.DateTime.Now.Ticks And &H7FFFFFFFL)))

        ' Ticks And &H7FFFFFFF keeps the low 31 bits, so CInt cannot overflow when making the
        ' seed. Next(25, 30) excludes its upper bound and returns 25 to 29.
        box1_randomX = RandObj.Next(25, 30)
        box1_randomY = RandObj.Next(15, 20)

        box2_randomX = RandObj.Next(54, 60)
        box2_randomY = RandObj.Next(52, 60)

        box3_randomX = RandObj.Next(85, 90)
        box3_randomY = RandObj.Next(82, 87)

        box4_randomX = RandObj.Next(122, 130)
        box4_randomY = RandObj.Next(110, 115)

        box5_randomX = RandObj.Next(152, 155)
        box5_randomY = RandObj.Next(140, 145)

        box6_randomX = RandObj.Next(122, 130)
        box6_randomY = RandObj.Next(167, 170)

        box7_randomX = RandObj.Next(85, 90)
        box7_randomY = RandObj.Next(190, 195)

        box8_randomX = RandObj.Next(130, 135)
        box8_randomY = RandObj.Next(234, 239)

        box9_randomX = RandObj.Next(202, 210)
        box9_randomY = RandObj.Next(234, 239)

        box10_randomX = RandObj.Next(25, 30)
        box10_randomY = RandObj.Next(234, 239)

        box11_randomX = RandObj.Next(75, 80)
        box11_randomY = RandObj.Next(234, 239)

        box12_randomX = RandObj.Next(150, 180)
        box12_randomY = RandObj.Next(25, 50)

        box13_randomX = RandObj.Next(140, 170)
        box13_randomY = RandObj.Next(60, 80)

        ' The picked values are copied into the controls only after all of them are drawn. Boxes
        ' 14 to 21 keep the positions they already have.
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
    ''' Runs the end-of-level curtain. Every tick hides the play controls and disables the trail,
    ''' and the first 319 ticks each draw one line one pixel lower. On tick 320 it stops and opens
    ''' Form42.
    ''' </summary>
    Private Sub close_curtain_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles close_curtain_Timer.Tick
        'scrolls the curtain down 
        LevelTimer.Enabled = False
        ' Both clocks stop here, so the level time shown is frozen at the moment the curtain
        ' started.
        Display_Timer.Enabled = False
        level_Panel.Visible = True
        soundOFFPictureBox.Visible = False
        soundOn_PictureBox.Visible = False
        ' The boxes, crayons and arrow are hidden on every tick, not just the first. Nothing that
        ' sets Visible elsewhere can bring them back during the curtain.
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
        box21.Visible = False
        crayon1.Visible = False
        crayon2.Visible = False
        crayon3.Visible = False
        crayon4.Visible = False
        crayon5.Visible = False
        arrow.Visible = False
        ' The counter is incremented before the checks below, so the first tick already counts as
        ' 1 and draws the first line.
        curtainCounter = curtainCounter + 1
        mouseon = 0

        ' Example: ticks 1 to 319 draw lines at y 0 to 318, each from curtainX to x 240. This is
        ' the same 240 by 320 area the enemy timers bounce within.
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
        ' On tick 320 the pen stops changing and the curtain timer stops itself, so Form42 is
        ' created and shown once.
        If curtainCounter >= 320 Then
            color_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            frmForm42 = New Form42
            frmForm42.Show()
        End If
    End Sub
    ''' <summary>
    ''' Bounces box18 inside a 240 by 320 area. A step whose sign flips at an edge reverses
    ''' direction: with a step of 2, a 24-pixel box at Top 296 meets 320 - 24, so its next moves go
    ''' up.
    ''' </summary>
    Private Sub enemy1_Timer_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy1_Timer.Tick

        'Enemy moves don in the y axis
        If box18_Ypos >= 320 - box18.Height Then
            ymov = ymov * -1
        End If
        If box18_Ypos <= 0 Then
            ymov = ymov * -1
        End If
        'Enemy moves don in the x axis
        If box18_Xpos >= 240 - box18.Width Then
            xmov = xmov * -1
        End If
        If box18_Xpos <= 0 Then
            xmov = xmov * -1
        End If
        ' While box18 is the target, the arrow is placed before the move below, so it trails the
        ' box by one step.
        If showArrow = 1 And arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box18_Xpos - arrow.Width
            arrow_Ypos = box18_Ypos
        End If
        ' Box18 adds its steps, while boxes 19 to 21 subtract theirs. With equal starting steps
        ' they therefore head in opposite directions.
        box18_Ypos = box18_Ypos + ymov
        box18_Xpos = box18_Xpos + xmov

    End Sub

    ''' <summary>
    ''' Same bounce rule for box19 with its own steps ymov2 and xmov2. Here the arrow is positioned
    ''' after the move, so it sits exactly beside the box.
    ''' </summary>
    Private Sub enemy2_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy2_Timer.Tick

        'Enemy moves don in the y axis
        If box19_Ypos >= 320 - box19.Height Then
            ymov2 = ymov2 * -1
        End If
        If box19_Ypos <= 0 Then
            ymov2 = ymov2 * -1
        End If
        'Enemy moves don in the x axis
        If box19_Xpos >= 240 - box19.Width Then
            xmov2 = xmov2 * -1
        End If
        If box19_Xpos <= 0 Then
            xmov2 = xmov2 * -1
        End If
        box19_Ypos = box19_Ypos - ymov2
        box19_Xpos = box19_Xpos - xmov2
        If showArrow = 2 And arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box19_Xpos - arrow.Width
            arrow_Ypos = box19_Ypos
        End If
    End Sub

    ''' <summary>
    ''' Same bounce rule for box20 with ymov3 and xmov3. The arrow follows it while showArrow is 3.
    ''' </summary>
    Private Sub enemy3_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy3_Timer.Tick

        'Enemy moves don in the y axis
        If box20_Ypos >= 320 - box20.Height Then
            ymov3 = ymov3 * -1
        End If
        If box20_Ypos <= 0 Then
            ymov3 = ymov3 * -1
        End If
        'Enemy moves don in the x axis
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
    ''' Same bounce rule for box21 with ymov4 and xmov4. The arrow follows it while showArrow is 4,
    ''' until taking box21 stops this timer.
    ''' </summary>
    Private Sub enemy4_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy4_Timer.Tick

        'Enemy moves don in the y axis
        If box21_Ypos >= 320 - box21.Height Then
            ymov4 = ymov4 * -1
        End If
        If box21_Ypos <= 0 Then
            ymov4 = ymov4 * -1
        End If
        'Enemy moves don in the x axis
        If box21_Xpos >= 240 - box21.Width Then
            xmov4 = xmov4 * -1
        End If
        If box21_Xpos <= 0 Then
            xmov4 = xmov4 * -1
        End If
        box21_Ypos = box21_Ypos - ymov4
        box21_Xpos = box21_Xpos - xmov4
        If showArrow = 4 And arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box21_Xpos - arrow.Width
            arrow_Ypos = box21_Ypos
        End If
    End Sub

    ''' <summary>
    ''' Pauses both clocks while the exit question is shown. Only Yes leaves; No and Cancel both
    ''' resume the clocks and, with sound on, restart the loop music.
    ''' </summary>
    Private Sub PictureBox1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Display_Timer.Enabled = False
        LevelTimer.Enabled = False
        Dim MyMsgBox As MsgBoxResult
        Dim objSound As New sound_stop(strAppDir & "\stellar_0.wav")
        objSound.Play()

        MyMsgBox = MsgBox("Do you really want to exit this level and return to the main menu?", MsgBoxStyle.YesNoCancel, "ElroVo")

        ' Yes stops every timer this form runs before showing a fresh home form, so no tick keeps
        ' drawing or testing hits behind it.
        If MyMsgBox = MsgBoxResult.Yes Then
            color_Timer.Enabled = False
            crash_Timer.Enabled = False
            Display_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            enemy1_Timer.Enabled = False
            enemy2_Timer.Enabled = False
            enemy3_Timer.Enabled = False
            enemy4_Timer.Enabled = False
            ' An existing home form is closed and replaced rather than reused, so the menu always
            ' opens as a new instance.
            If frmhome Is Nothing Then
                frmhome = New home
            Else
                frmhome.Close()
                frmhome = New home
            End If
            frmhome.Show()
        Else
            Display_Timer.Enabled = True
            LevelTimer.Enabled = True
            If soundState = 1 Then
                Dim objSound2 As New Sound(strAppDir & "\looper_tr.wav")
                objSound2.Play()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shows crayon1 up to crayonN for lives N from 5 down to 1. Any lives value outside 0 to 5
    ''' changes nothing.
    ''' </summary>
    Sub updateLives()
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
        ' At 0 lives the hit test, clock and enemies stop, and gameover is set. This stops
        ' WrongOrder from restarting them and stops endLevel from starting the curtain.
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
            enemy4_Timer.Enabled = False
            try_again.Visible = True
            gameover = 1
        End If
    End Sub

    ''' <summary>
    ''' Stops all timers, closes any existing home form, and shows a new one, the same as choosing
    ''' Yes on the exit question.
    ''' </summary>
    Private Sub try_again_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles try_again.Click
        color_Timer.Enabled = False
        crash_Timer.Enabled = False
        Display_Timer.Enabled = False
        close_curtain_Timer.Enabled = False
        enemy1_Timer.Enabled = False
        enemy2_Timer.Enabled = False
        enemy3_Timer.Enabled = False
        enemy4_Timer.Enabled = False
        If frmhome Is Nothing Then
            frmhome = New home
        Else
            frmhome.Close()
            frmhome = New home
        End If
        frmhome.Show()
    End Sub

    ''' <summary>
    ''' Same tick-to-seconds-to-minutes rollover as Display_Timer, but on this form's own counters,
    ''' which start at 0 for each new Form41.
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
    ''' Creates and plays the loop sound again. soundState is not changed by this handler.
    ''' </summary>
    Private Sub soundOn_PictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOn_PictureBox.Click
        Dim objSound2 As New Sound(strAppDir & "\looper_tr.wav")
        objSound2.Play()
    End Sub


    ''' <summary>
    ''' Creates a sound_stop object for stellar_0.wav and calls Play. soundState is left unchanged,
    ''' so resuming after the exit question can still restart the music.
    ''' </summary>
    Private Sub soundOFFPictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOFFPictureBox.Click

        Dim objSound As New sound_stop(strAppDir & "\stellar_0.wav")
        objSound.Play()

    End Sub

End Class
