''' <summary>
''' Runs one timed level where the pointer must enter twenty box controls in a fixed order.
''' crash_Timer polls the pointer position against each box and advances capturedDots on an in-order
''' hit. WrongOrder runs on an early hit or on any mouse release; it rewinds progress and may take a
''' life from CTD_Options. The guide arrow marks the next box and then follows boxes 18 to 20, which
''' bounce under their own timers. Capturing box20 starts a curtain that ends by showing Form37.
''' Load must run first, because it creates the Graphics objects that all the drawing uses.
''' </summary>
Public Class Form36
    Inherits System.Windows.Forms.Form
    'Level variables
    Dim loosingLife As Integer = 1
    ''' <summary>
    ''' Level-local clock counters advanced by LevelTimer. Unlike the Form1 counters that
    ''' Display_Timer advances, these start at zero for each new instance of this form.
    ''' </summary>
    Dim seconds1 As Integer = 0
    Dim milliseconds1 As Integer = 0
    Dim minutes1 As Integer = 0
    ''' <summary>
    ''' Set to 1 by updateLives when lives reach 0. After that, WrongOrder no longer restarts the
    ''' play timers and endLevel no longer starts the curtain.
    ''' </summary>
    Dim gameover As Integer = 0
    'Variables
    Dim pencolor1 As New Pen(Color.Azure)
    Dim pencolor2 As New Pen(Color.Aquamarine)
    Dim pencolor3 As New Pen(Color.BlueViolet)
    Dim pencolor4 As New Pen(Color.Plum)
    Dim pencolor5 As New Pen(Color.DarkCyan)
    Dim pencolor6 As New Pen(Color.OrangeRed)
    ''' <summary>
    ''' Pen for the pointer trail and the curtain lines. It stays Nothing until pickcolor first
    ''' runs, and MouseMove forces that call if the pointer moves before color_Timer has ticked.
    ''' </summary>
    Dim thiscolor As Pen
    ''' <summary>
    ''' Pen for the expanding rectangles drawn by the dotNfx methods. pickcolor2 sets it from the
    ''' same counter value that chose thiscolor, so the two pens always change together.
    ''' </summary>
    Dim thiscolor2 As Pen
    ''' <summary>
    ''' Shared selector for both pickcolor methods. color_Timer sets it to a value from 0 to 4 on
    ''' every tick, and its starting value of 0 makes the first trail pen OrangeRed.
    ''' </summary>
    Dim counter As Integer = 0
    'Declarations
    Dim gfxobj1, gfxobj2, gfxobj3, gfxobj4, gfxobj5, gfxobj6 As Graphics
    ''' <summary>
    ''' Bitmap stretched over the whole client area by OnPaint. WrongOrder reloads it from disk and
    ''' draws it through gfxobj7 to wipe the trail.
    ''' </summary>
    Dim backgroundImage As Image
    Dim gfxobj7 As Graphics
    ''' <summary>
    ''' One Graphics per fireworks effect; each is used only by the matching dotNfx method.
    ''' </summary>
    Dim fireowrks_gfx1, fireowrks_gfx2, fireowrks_gfx3, fireowrks_gfx4, fireowrks_gfx5 As Graphics
    Dim close_gfx As Graphics
    ''' <summary>
    ''' Width and height of each fireworks rectangle. The fireworks timers grow them from 5, and
    ''' WrongOrder puts all ten back to 5.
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
    'Counter for fireworks
    Dim fwcounter As Integer = 0
    ''' <summary>
    ''' Tick counts for the five fireworks timers. Each timer draws while its count is below 50 and
    ''' switches itself off once the count passes 50; WrongOrder zeroes all five.
    ''' </summary>
    Dim fwcounter2 As Integer = 0
    Dim fwcounter3 As Integer = 0
    Dim fwcounter4 As Integer = 0
    Dim fwcounter5 As Integer = 0
    'variables
    'mouse location
    Dim xloc As Integer
    ''' <summary>
    ''' xloc and yloc hold the last pointer position from MouseMove. crash_Timer tests this stored
    ''' point rather than the live cursor, so a capture can lag the pointer by up to one tick.
    ''' </summary>
    Dim yloc As Integer
    'next dot variables
    Dim totaldots As Integer = 15
    ''' <summary>
    ''' Number of boxes captured so far, from 0 to 20. Box N can only be captured when this equals
    ''' N-1 and every earlier dotNstatus is 1; WrongOrder resets it and all twenty flags to 0.
    ''' </summary>
    Dim capturedDots As Integer = 0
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
    Dim levelDone As Integer = 0
    ''' <summary>
    ''' Positions drawn by placeDots, which fills in values only for boxes 1 to 13 before copying
    ''' them onto the controls.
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
    'close curtain variables
    Dim curtainX As Integer
    ''' <summary>
    ''' Start point of each curtain line. Both default to 0, and close_curtain_Timer moves curtainY
    ''' down one pixel per tick while curtainX stays fixed.
    ''' </summary>
    Dim curtainY As Integer
    ''' <summary>
    ''' Ticks of close_curtain_Timer. At 320 the curtain ends and Form37 is opened.
    ''' </summary>
    Dim curtainCounter As Integer = 0
    ''' <summary>
    ''' Which moving box the arrow tracks: 0 none, 1 box18, 2 box19, 3 box20. The matching enemy
    ''' timer repositions the arrow on each tick while its value is set, and placeArrow puts it back
    ''' to 0.
    ''' </summary>
    Dim showArrow As Integer = 0
    ''' <summary>
    ''' Trail drawing switch. close_curtain_Timer sets it to 0 so MouseMove stops drawing over the
    ''' curtain.
    ''' </summary>
    Dim mouseon As Integer = 1
    ''' <summary>
    ''' Folder of the running assembly, used to build the paths of the background image and every
    ''' sound file.
    ''' </summary>
    Dim strAppDir As String
    ''' <summary>
    ''' The image must exist before the first paint, so it is loaded here ahead of the designer
    ''' initialisation.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' The first module's FullyQualifiedName is the file the assembly was loaded from, so its
        ' directory is where bg2.gif and the wav files must sit.
        strAppDir = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.GetModules()(0).FullyQualifiedName)
        ' The Bitmap constructor throws if the file cannot be loaded, so a missing image stops
        ' this form from being created at all.
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
    End Sub
    Protected Overrides Sub OnPaint(ByVal e As _
            System.Windows.Forms.PaintEventArgs)
        ' Draws the whole source image, from 0,0 to its full width and height, scaled into the
        ' client rectangle on every paint. This covers the trail, fireworks and curtain drawn
        ' through the CreateGraphics objects each time the form repaints.
        Dim g As Graphics = e.Graphics
        g.DrawImage(backgroundImage, _
              ClientRectangle, New Rectangle(0, 0, _
              backgroundImage.Width, _
              backgroundImage.Height), _
              GraphicsUnit.Pixel)
    End Sub
    ''' <summary>
    ''' Order matters here. The lives are shown first, the Graphics objects must exist before any
    ''' timer or mouse handler draws, and placeArrow runs before the timers start moving anything.
    ''' </summary>
    Private Sub Form17_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Update lives (crayons)
        Call updateLives()
        'Play music **********************************'
        If CTD_Options.soundState = 1 Then
            ' Music starts only when CTD_Options.soundState is 1, and only then are the two sound
            ' icons made visible.
            Dim theSound As New Sound(strAppDir & "\driver_bass_loop_a_140bpm_0.wav")
            theSound.Play()
            'Form sound Icons
            soundOFFPictureBox.Visible = True
            'Form sound Icons
            soundOn_PictureBox.Visible = True
        End If
        home.hideOpenForms()
        'Declarations
        gfxobj1 = Me.CreateGraphics()
        ' Every CreateGraphics call returns a new Graphics bound to this form. All thirteen are
        ' kept for the form's lifetime and shared by the handlers below.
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
        'Place next dot arrow
        Call placeArrow()
        'Enable timers
        color_Timer.Enabled = True
        ' Seven timers start here. The fireworks timers and close_curtain_Timer are not switched
        ' on by this method.
        crash_Timer.Enabled = True
        Display_Timer.Enabled = True
        enemy1_Timer.Enabled = True
        enemy2_Timer.Enabled = True
        enemy3_Timer.Enabled = True
        LevelTimer.Enabled = True
    End Sub
    ''' <summary>
    ''' Records the pointer for crash_Timer. While mouseon is 1, it also stamps six small shapes
    ''' around the pointer, so moving the pointer leaves a thick coloured trail.
    ''' </summary>
    Private Sub Form17_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        'store mouse location
        xloc = e.X()
        yloc = e.Y()
        If mouseon = 1 Then
            ' pickcolor is called here because the pointer can move before color_Timer's first
            ' tick, when thiscolor is still Nothing.
            If thiscolor Is Nothing Then
                pickcolor()
            End If
            ' With the pointer at (100, 50), the shapes start between x 99 and 103 and y 50 and
            ' 52. Each is 3 pixels square, so every move paints a small cluster.
            gfxobj1.DrawRectangle(thiscolor, xloc + 1, yloc, 3, 3)
            gfxobj2.DrawEllipse(thiscolor, xloc + 2, yloc + 2, 3, 3)
            gfxobj3.DrawRectangle(thiscolor, xloc + 3, yloc, 3, 3)
            gfxobj4.DrawRectangle(thiscolor, xloc, yloc + 1, 3, 3)
            gfxobj5.DrawEllipse(thiscolor, xloc, yloc + 2, 3, 3)
            gfxobj6.DrawRectangle(thiscolor, xloc - 1, yloc + 1, 3, 3)
        End If
    End Sub
    ''' <summary>
    ''' Releasing any mouse button counts as a mistake until levelDone is 1. WrongOrder then
    ''' restarts the sequence from box1 and may take a life.
    ''' </summary>
    Private Sub Form17_MouseMove2(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        If levelDone <> 1 Then
            Call WrongOrder()
        End If
    End Sub
    ''' <summary>
    ''' Returns the level to its starting state. It may cost one life, re-aims the arrow at box1,
    ''' stops and rewinds the fireworks, repaints the background to erase trails, clears all capture
    ''' state and shrinks every box back to 24 by 24.
    ''' </summary>
    Public Sub WrongOrder()
        ' loosingLife gates the penalty and is set back to 1 only by a box1 capture. Example:
        ' lives 3 and loosingLife 1 give lives 2, redrawn crayons and loosingLife 0; further
        ' mistakes before box1 is captured again leave lives at 2.
        If loosingLife = 1 Then
            CTD_Options.lives = CTD_Options.lives - 1
            ' updateLives runs before the gameover check below. If this was the last life, its
            ' timer shutdown is therefore not undone a few steps later.
            updateLives()
            loosingLife = 0
        End If
        Call placeArrow()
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
        ' The bitmap is reloaded and drawn through gfxobj7 straight onto the form. This covers the
        ' pointer trail and any fireworks at once, without waiting for a repaint.
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))
        gfxobj1.Clear(Color.Transparent)
        gfxobj7.DrawImage(backgroundImage, _
          ClientRectangle, New Rectangle(0, 0, _
          backgroundImage.Width, _
          backgroundImage.Height), _
          GraphicsUnit.Pixel)
        ' Clearing capturedDots and every flag means the next capture must start again at box1.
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
        ' After game over the play timers stay off. Otherwise crash_Timer, enemy1_Timer and
        ' enemy2_Timer are switched back on, which restarts box18 or box19 if a capture had
        ' stopped them.
        If gameover = 0 Then
            crash_Timer.Enabled = True
            enemy1_Timer.Enabled = True
            enemy2_Timer.Enabled = True
        End If
        ' Each capture grows a box by 20 percent, so every box is set back to 24 by 24. Positions
        ' are left alone, so boxes 18 to 20 resume from wherever they stopped.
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
    'Levels Coordinates functions
    Public Property box1_Xpos() As Integer
        Get
            ' Each boxN_Xpos and boxN_Ypos pair reads and writes the control's Left and Top
            ' directly. Hit tests therefore always use the box's current on-screen position,
            ' including the boxes that move.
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
    'Box2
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
    'Box3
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
    'Box4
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
    'Box5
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
    'Box6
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
    'Box7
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
    'Box8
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
    'Box9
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
    'Box10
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
    'Box11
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
    'Box12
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
    'Box13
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
    'Box14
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
    'Box15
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
    'Box16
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
    'Box17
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
    'Box18
    Public Property box18_Xpos() As Integer
        Get
            Return box18.Left
        End Get
        Set(ByVal value As Integer)
            box18.Left = value
        End Set
    End Property
    Public Property box18_Ypos() As Integer
        Get
            Return box18.Top
        End Get
        Set(ByVal value As Integer)
            box18.Top = value
        End Set
    End Property
    'Box19
    Public Property box19_Xpos() As Integer
        Get
            Return box19.Left
        End Get
        Set(ByVal value As Integer)
            box19.Left = value
        End Set
    End Property
    Public Property box19_Ypos() As Integer
        Get
            Return box19.Top
        End Get
        Set(ByVal value As Integer)
            box19.Top = value
        End Set
    End Property
    'Box20
    Public Property box20_Xpos() As Integer
        Get
            Return box20.Left
        End Get
        Set(ByVal value As Integer)
            box20.Left = value
        End Set
    End Property
    Public Property box20_Ypos() As Integer
        Get
            Return box20.Top
        End Get
        Set(ByVal value As Integer)
            box20.Top = value
        End Set
    End Property
    Public Property arrow_Xpos() As Integer
        Get
            ' Same wrapper for the arrow control. Callers set Left to a box's Left minus the arrow
            ' width, so the arrow's right edge touches the target box.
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
    Private Sub color_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles color_Timer.Tick
        ' Rnd returns a value in [0, 1), so Int(Rnd() * 5) gives 0 to 4. For example, 0.73 becomes
        ' 3.65, which truncates to 3 and picks LightSkyBlue for the trail and PapayaWhip for the
        ' fireworks.
        counter = Int(Rnd() * 5)
        Call pickcolor()
        Call pickcolor2()
    End Sub
    ''' <summary>
    ''' Replaces thiscolor with a new Pen chosen by counter. Any value not listed leaves the current
    ''' pen unchanged.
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
    ''' Same mapping for thiscolor2, the fireworks pen. Counter values 2 and 4 both give
    ''' AntiqueWhite.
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
    ''' Polling hit test run on every tick. For each box in turn, it checks whether the stored
    ''' pointer lies inside the box, then captures it, calls WrongOrder if the box is ahead of the
    ''' sequence, or does nothing if it is already past. Boxes are checked in order within one tick,
    ''' so a capture updates the count before the next box is tested.
    ''' </summary>
    Private Sub crash_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles crash_Timer.Tick
        'Box1
        If (xloc > box1_Xpos And xloc < box1_Xpos + box1.Width) Then
            ' Both tests are strict, so a pointer exactly on the left or top edge, or at Left +
            ' Width, does not count. With box1 at Left 25 and Width 24, x must be 26 to 48.
            If (yloc < box1_Ypos + box1.Height And yloc > box1_Ypos) Then
                ' box1 is captured from a count of zero with no other condition, and it is the
                ' only capture that re-arms the life penalty.
                If capturedDots = 0 Then
                    ' Width * 1.2 is a Double rounded back to Integer, so 24 * 1.2 = 28.8 is
                    ' stored as 29. The grown box becomes the hit area from the next tick on.
                    box1.Width = (box1.Width * 1.2)
                    box1.Height = (box1.Height * 1.2)
                    capturedDots = 1
                    dot1status = 1
                    ''''''''''''''''''''''''''''''''''
                    'Place next dot arrow
                    arrow_Xpos() = box2_Xpos() - arrow.Width()
                    ' The arrow is moved beside the next box, but its visibility is not changed,
                    ' so with arrows turned off it stays hidden.
                    arrow_Ypos() = box2_Ypos()
                    loosingLife = 1
                    Call continueGame()
                End If
            End If
        End If
        'Box2
        If (xloc > box2_Xpos And xloc < box2_Xpos + box2.Width) Then
            If (yloc < box2_Ypos + box2.Height And yloc > box2_Ypos) Then
                ' Capture needs a count of exactly 1 and box1's flag set. The ElseIf fires only
                ' when the pointer reaches this box too early; at a count of 2 or more, touching
                ' box2 again does nothing.
                If capturedDots = 1 And dot1status = 1 Then
                    box2.Width = (box2.Width * 1.2)
                    box2.Height = (box2.Height * 1.2)
                    capturedDots = 2
                    dot2status = 1
                    ''''''''''''''''''''''''''''''''''
                    'Place next dot arrow
                    arrow_Xpos() = box3_Xpos() - arrow.Width()
                    arrow_Ypos() = box3_Ypos()
                    Call continueGame()
                ElseIf capturedDots < 1 Then
                    Call WrongOrder()
                End If
            End If
        End If
        'Box3
        If (xloc > box3_Xpos And xloc < box3_Xpos + box3.Width) Then
            If (yloc < box3_Ypos + box3.Height And yloc > box3_Ypos) Then
                ' Every later box follows the same pattern. Box N is captured when capturedDots is
                ' N-1, penalised when it is below N-1, and ignored otherwise; at a count of 5, the
                ' pointer over box3 hits neither branch.
                If capturedDots = 2 And dot1status = 1 And dot2status = 1 Then
                    box3.Width = (box3.Width * 1.2)
                    box3.Height = (box3.Height * 1.2)
                    capturedDots = 3
                    dot3status = 1
                    ''''''''''''''''''''''''''''''''''
                    'Place next dot arrow
                    arrow_Xpos() = box4_Xpos() - arrow.Width()
                    arrow_Ypos() = box4_Ypos()
                    Call continueGame()
                ElseIf capturedDots < 2 Then
                    Call WrongOrder()
                End If
            End If
        End If
        'Box4
        If (xloc > box4_Xpos And xloc < box4_Xpos + box4.Width) Then
            If (yloc < box4_Ypos + box4.Height And yloc > box4_Ypos) Then
                If capturedDots = 3 And dot1status = 1 And dot2status = 1 And dot3status = 1 Then
                    box4.Width = (box4.Width * 1.2)
                    box4.Height = (box4.Height * 1.2)
                    capturedDots = 4
                    dot4status = 1
                    ''''''''''''''''''''''''''''''''''
                    'Place next dot arrow
                    arrow_Xpos() = box5_Xpos() - arrow.Width()
                    arrow_Ypos() = box5_Ypos()
                    Call continueGame()
                ElseIf capturedDots < 3 Then
                    Call WrongOrder()
                End If
            End If
        End If
        'Box5
        If (xloc > box5_Xpos And xloc < box5_Xpos + box5.Width) Then
            If (yloc < box5_Ypos + box5.Height And yloc > box5_Ypos) Then
                If capturedDots = 4 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 Then
                    box5.Width = (box5.Width * 1.2)
                    box5.Height = (box5.Height * 1.2)
                    capturedDots = 5
                    dot5status = 1
                    ''''''''''''''''''''''''''''''''''
                    'Place next dot arrow
                    arrow_Xpos() = box6_Xpos() - arrow.Width()
                    arrow_Ypos() = box6_Ypos()
                    Call continueGame()
                ElseIf capturedDots < 4 Then
                    Call WrongOrder()
                End If
            End If
        End If
        'Box6
        If (xloc > box6_Xpos And xloc < box6_Xpos + box6.Width) Then
            If (yloc < box6_Ypos + box6.Height And yloc > box6_Ypos) Then
                If capturedDots = 5 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 Then
                    box6.Width = (box6.Width * 1.2)
                    box6.Height = (box6.Height * 1.2)
                    capturedDots = 6
                    dot6status = 1
                    ''''''''''''''''''''''''''''''''''
                    'Place next dot arrow
                    arrow_Xpos() = box7_Xpos() - arrow.Width()
                    arrow_Ypos() = box7_Ypos()
                    Call continueGame()
                ElseIf capturedDots < 5 Then
                    Call WrongOrder()
                End If
            End If
        End If
        'Box7
        If (xloc > box7_Xpos And xloc < box7_Xpos + box7.Width) Then
            If (yloc < box7_Ypos + box7.Height And yloc > box7_Ypos) Then
                If capturedDots = 6 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 Then
                    box7.Width = (box7.Width * 1.2)
                    box7.Height = (box7.Height * 1.2)
                    capturedDots = 7
                    dot7status = 1
                    ''''''''''''''''''''''''''''''''''
                    'Place next dot arrow
                    arrow_Xpos() = box8_Xpos() - arrow.Width()
                    arrow_Ypos() = box8_Ypos()
                    Call continueGame()
                ElseIf capturedDots < 6 Then
                    Call WrongOrder()
                End If
            End If
        End If
        'Box8
        If (xloc > box8_Xpos And xloc < box8_Xpos + box8.Width) Then
            If (yloc < box8_Ypos + box8.Height And yloc > box8_Ypos) Then
                If capturedDots = 7 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 Then
                    box8.Width = (box8.Width * 1.2)
                    box8.Height = (box8.Height * 1.2)
                    capturedDots = 8
                    dot8status = 1
                    ''''''''''''''''''''''''''''''''''
                    'Place next dot arrow
                    arrow_Xpos() = box9_Xpos() - arrow.Width()
                    arrow_Ypos() = box9_Ypos()
                    Call continueGame()
                ElseIf capturedDots < 7 Then
                    Call WrongOrder()
                End If
            End If
        End If
        'Box9
        If (xloc > box9_Xpos And xloc < box9_Xpos + box9.Width) Then
            If (yloc < box9_Ypos + box9.Height And yloc > box9_Ypos) Then
                If capturedDots = 8 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 Then
                    box9.Width = (box9.Width * 1.2)
                    box9.Height = (box9.Height * 1.2)
                    capturedDots = 9
                    dot9status = 1
                    ''''''''''''''''''''''''''''''''''
                    'Place next dot arrow
                    arrow_Xpos() = box10_Xpos() - arrow.Width()
                    arrow_Ypos() = box10_Ypos()
                ElseIf capturedDots < 8 Then
                    Call WrongOrder()
                End If
            End If
        End If
        'Box10
        If (xloc > box10_Xpos And xloc < box10_Xpos + box10.Width) Then
            If (yloc < box10_Ypos + box10.Height And yloc > box10_Ypos) Then
                If capturedDots = 9 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 Then
                    box10.Width = (box10.Width * 1.2)
                    box10.Height = (box10.Height * 1.2)
                    capturedDots = 10
                    dot10status = 1
                    ''''''''''''''''''''''''''''''''''
                    'Place next dot arrow
                    arrow_Xpos() = box11_Xpos() - arrow.Width()
                    arrow_Ypos() = box11_Ypos()
                ElseIf capturedDots < 9 Then
                    Call WrongOrder()
                End If
            End If
        End If
        'Box11
        If (xloc > box11_Xpos And xloc < box11_Xpos + box11.Width) Then
            If (yloc < box11_Ypos + box11.Height And yloc > box11_Ypos) Then
                If capturedDots = 10 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 Then
                    box11.Width = (box11.Width * 1.2)
                    box11.Height = (box11.Height * 1.2)
                    capturedDots = 11
                    dot11status = 1
                    ''''''''''''''''''''''''''''''''''
                    'Place next dot arrow
                    arrow_Xpos() = box12_Xpos() - arrow.Width()
                    arrow_Ypos() = box12_Ypos()
                    Call continueGame()
                ElseIf capturedDots < 10 Then
                    Call WrongOrder()
                End If
            End If
        End If
        'Box12
        If (xloc > box12_Xpos And xloc < box12_Xpos + box12.Width) Then
            If (yloc < box12_Ypos + box12.Height And yloc > box12_Ypos) Then
                If capturedDots = 11 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 Then
                    box12.Width = (box12.Width * 1.2)
                    box12.Height = (box12.Height * 1.2)
                    capturedDots = 12
                    dot12status = 1
                    ''''''''''''''''''''''''''''''''''
                    'Place next dot arrow
                    arrow_Xpos() = box13_Xpos() - arrow.Width()
                    arrow_Ypos() = box13_Ypos()
                    Call continueGame()
                ElseIf capturedDots < 11 Then
                    Call WrongOrder()
                End If
            End If
        End If
        'Box13
        If (xloc > box13_Xpos And xloc < box13_Xpos + box13.Width) Then
            If (yloc < box13_Ypos + box13.Height And yloc > box13_Ypos) Then
                If capturedDots = 12 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 Then
                    box13.Width = (box13.Width * 1.2)
                    box13.Height = (box13.Height * 1.2)
                    capturedDots = 13
                    dot13status = 1
                    '''''''''''''''''''''''''''''''''''
                    'Place next dot arrow
                    arrow_Xpos() = box14_Xpos() - arrow.Width()
                    arrow_Ypos() = box14_Ypos()
                    Call continueGame()
                ElseIf capturedDots < 12 Then
                    Call WrongOrder()
                End If
            End If
        End If
        'Box14
        If (xloc > box14_Xpos And xloc < box14_Xpos + box14.Width) Then
            If (yloc < box14_Ypos + box14.Height And yloc > box14_Ypos) Then
                If capturedDots = 13 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 Then
                    box14.Width = (box14.Width * 1.2)
                    box14.Height = (box14.Height * 1.2)
                    capturedDots = 14
                    dot14status = 1
                    ''''''''''''''''''''''''''''''''''
                    'Place next dot arrow
                    arrow_Xpos() = box15_Xpos() - arrow.Width()
                    arrow_Ypos() = box15_Ypos()
                    Call continueGame()
                ElseIf capturedDots < 13 Then
                    Call WrongOrder()
                End If
            End If
        End If
        'Box15
        If (xloc > box15_Xpos And xloc < box15_Xpos + box15.Width) Then
            If (yloc < box15_Ypos + box15.Height And yloc > box15_Ypos) Then
                If capturedDots = 14 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 Then
                    box15.Width = (box15.Width * 1.2)
                    box15.Height = (box15.Height * 1.2)
                    capturedDots = 15
                    dot15status = 1
                    ''''''''''''''''''''''''''''''''''
                    'Place next dot arrow
                    arrow_Xpos() = box16_Xpos() - arrow.Width()
                    arrow_Ypos() = box16_Ypos()
                ElseIf capturedDots < 14 Then
                    Call WrongOrder()
                End If
            End If
        End If
        'Box16
        If (xloc > box16_Xpos And xloc < box16_Xpos + box16.Width) Then
            If (yloc < box16_Ypos + box16.Height And yloc > box16_Ypos) Then
                If capturedDots = 15 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 Then
                    box16.Width = (box16.Width * 1.2)
                    box16.Height = (box16.Height * 1.2)
                    capturedDots = 16
                    dot16status = 1
                    ''''''''''''''''''''''''''''''''''
                    'Place next dot arrow
                    arrow_Xpos() = box17_Xpos() - arrow.Width()
                    arrow_Ypos() = box17_Ypos()
                ElseIf capturedDots < 15 Then
                    Call WrongOrder()
                End If
            End If
        End If
        'Box17
        If (xloc > box17_Xpos And xloc < box17_Xpos + box17.Width) Then
            If (yloc < box17_Ypos + box17.Height And yloc > box17_Ypos) Then
                If capturedDots = 16 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 And dot16status = 1 Then
                    box17.Width = (box17.Width * 1.2)
                    box17.Height = (box17.Height * 1.2)
                    capturedDots = 17
                    dot17status = 1
                    ''''''''''''''''''''''''''''''''''
                    'Place next dot arrow
                    arrow.Visible = False
                    ' After box17 the targets move, so the arrow is hidden and showArrow 1 hands
                    ' it to enemy1_Timer. That timer shows it again beside box18 on its next tick
                    ' when arrows are on.
                    showArrow = 1
                ElseIf capturedDots < 16 Then
                    Call WrongOrder()
                End If
            End If
        End If
        'Box18
        If (xloc > box18_Xpos And xloc < box18_Xpos + box18.Width) Then
            If (yloc < box18_Ypos + box18.Height And yloc > box18_Ypos) Then
                If capturedDots = 17 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 And dot16status = 1 And dot17status = 1 Then
                    ' box18 moves under enemy1_Timer, so it grows at whatever spot it was caught.
                    ' The capture then stops that timer, freezing the box, and passes the arrow to
                    ' box19 through showArrow 2.
                    box18.Width = (box18.Width * 1.2)
                    box18.Height = (box18.Height * 1.2)
                    capturedDots = 18
                    dot18status = 1
                    '''''''''''''''''''''''''''''''''''''
                    enemy1_Timer.Enabled = False
                    ''''''''''''''''''''''''''''''''''
                    'Place next dot arrow
                    arrow.Visible = False
                    showArrow = 2
                ElseIf capturedDots < 17 Then
                    Call WrongOrder()
                End If
            End If
        End If
        'Box19
        If (xloc > box19_Xpos And xloc < box19_Xpos + box19.Width) Then
            If (yloc < box19_Ypos + box19.Height And yloc > box19_Ypos) Then
                If capturedDots = 18 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 And dot16status = 1 And dot17status = 1 And dot18status = 1 Then
                    ' Same as the box18 capture, but here enemy2_Timer is stopped and showArrow 3
                    ' sends the arrow after box20.
                    box19.Width = (box19.Width * 1.2)
                    box19.Height = (box19.Height * 1.2)
                    capturedDots = 19
                    dot19status = 1
                    '''''''''''''''''''''''''''''''''''''
                    enemy2_Timer.Enabled = False
                    ''''''''''''''''''''''''''''''''''
                    'Place next dot arrow
                    arrow.Visible = False
                    showArrow = 3
                ElseIf capturedDots < 18 Then
                    Call WrongOrder()
                End If
            End If
        End If
        'Box20
        If (xloc > box20_Xpos And xloc < box20_Xpos + box20.Width) Then
            If (yloc < box20_Ypos + box20.Height And yloc > box20_Ypos) Then
                If capturedDots = 19 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 And dot16status = 1 And dot17status = 1 And dot18status = 1 And dot19status = 1 Then
                    ' The final capture stops box20's timer and calls endLevel. endLevel sets
                    ' levelDone, so later mouse releases no longer call WrongOrder.
                    box20.Width = (box20.Width * 1.2)
                    box20.Height = (box20.Height * 1.2)
                    capturedDots = 20
                    dot20status = 1
                    '''''''''''''''''''''''''''''''''''''
                    enemy3_Timer.Enabled = False
                    Call endLevel()
                ElseIf capturedDots < 19 Then
                    Call WrongOrder()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Draws one outline rectangle anchored at box1's top-left corner, sized by the current
    ''' fireworks factors. It is called once per timer tick, so larger outlines pile up on the form
    ''' until a repaint.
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
    Sub endLevel()
        ' levelDone 1 turns off the mouse-release penalty, even when the game is already over.
        levelDone = 1 'to close curtain levelDone
        ' Unless the game is over, this stops the game clock and hit testing and starts
        ' close_curtain_Timer. LevelTimer keeps counting until the curtain's first tick stops it.
        If gameover = 0 Then
            Display_Timer.Enabled = False
            crash_Timer.Enabled = False
            close_curtain_Timer.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Only switches crash_Timer on. It is called from inside that timer's own tick, where the
    ''' timer is already running.
    ''' </summary>
    Sub continueGame()
        crash_Timer.Enabled = True
    End Sub
    ''' <summary>
    ''' Ticks 1 to 49 grow the rectangle and draw it, tick 50 does nothing, and tick 51 switches the
    ''' timer off. Width grows by 3 per tick, while 5 + 1.3 = 6.3 rounds back to Integer 6. Height
    ''' therefore grows by only 1 per tick, reaching 152 by 54 at tick 49.
    ''' </summary>
    Private Sub fireworks_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer.Tick
        fwcounter = fwcounter + 1
        If fwcounter < 50 Then
            fireworks_xfactor = fireworks_xfactor + 3
            fireworks_yfactor = fireworks_yfactor + 1.3
            dot1fx()
        End If
        If (fwcounter > 50) Then
            fireworks_Timer.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Same sequence as fireworks_Timer for box2, using its own counter and factors.
    ''' </summary>
    Private Sub fireworks_Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer2.Tick
        fwcounter2 = fwcounter2 + 1
        If fwcounter2 < 50 Then
            fireworks_xfactor2 = fireworks_xfactor2 + 3
            fireworks_yfactor2 = fireworks_yfactor2 + 1.3
            dot2fx()
        End If
        If (fwcounter2 > 50) Then
            fireworks_Timer2.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Same sequence for box3 with fwcounter3 and the third pair of factors.
    ''' </summary>
    Private Sub fireworks_Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer3.Tick
        fwcounter3 = fwcounter3 + 1
        If fwcounter3 < 50 Then
            fireworks_xfactor3 = fireworks_xfactor3 + 3
            fireworks_yfactor3 = fireworks_yfactor3 + 1.3
            dot3fx()
        End If
        If (fwcounter3 > 50) Then
            fireworks_Timer3.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Same sequence for box4 with fwcounter4 and the fourth pair of factors.
    ''' </summary>
    Private Sub fireworks_Timer4_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer4.Tick
        fwcounter4 = fwcounter4 + 1
        If fwcounter4 < 50 Then
            fireworks_xfactor4 = fireworks_xfactor4 + 3
            fireworks_yfactor4 = fireworks_yfactor4 + 1.3
            dot4fx()
        End If
        If (fwcounter4 > 50) Then
            fireworks_Timer4.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Same sequence for box5 with fwcounter5 and the fifth pair of factors.
    ''' </summary>
    Private Sub fireworks_Timer5_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer5.Tick
        fwcounter5 = fwcounter5 + 1
        If fwcounter5 < 50 Then
            fireworks_xfactor5 = fireworks_xfactor5 + 3
            fireworks_yfactor5 = fireworks_yfactor5 + 1.3
            dot5fx()
        End If
        If (fwcounter5 > 50) Then
            fireworks_Timer5.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Advances the game clock kept on Form1, so its value carries over from one form to the next.
    ''' Ten ticks roll into one second and 60 seconds into one minute.
    ''' </summary>
    Private Sub Display_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Display_Timer.Tick
        ' Example: milliseconds at 9 becomes 10 here, then drops to 0 as seconds goes up by one.
        ' The labels show the raw numbers with no zero padding.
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
    ''' Resets showArrow so no enemy timer drags the arrow. Only when CTD_Options.arrowState is 1
    ''' does it show the arrow just left of box1; otherwise the arrow's visibility and position stay
    ''' as they were.
    ''' </summary>
    Public Sub placeArrow()
        showArrow = 0
        If CTD_Options.arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos() = box1_Xpos() - arrow.Width()
            arrow_Ypos() = box1_Ypos()
        End If
    End Sub
    ''' <summary>
    ''' Gives boxes 1 to 13 random positions inside fixed bands. Random.Next excludes its upper
    ''' bound, so box1 gets X from 25 to 29 and Y from 15 to 19. Boxes 14 to 20 keep their current
    ''' positions.
    ''' </summary>
    Public Sub placeDots()
        ' Ticks is a Long. Masking it with Integer.MaxValue keeps its low 31 bits, which always
        ' fit CInt without overflow, giving a time-based seed that is never negative.
        Dim rndnumber As New Random(CInt(DateTime.Now.Ticks And Integer.MaxValue))
        box1_randomX = rndnumber.Next(25, 30)
        box1_randomY = rndnumber.Next(15, 20)
        box2_randomX = rndnumber.Next(54, 60)
        box2_randomY = rndnumber.Next(52, 60)
        box3_randomX = rndnumber.Next(85, 90)
        box3_randomY = rndnumber.Next(82, 87)
        box4_randomX = rndnumber.Next(122, 130)
        box4_randomY = rndnumber.Next(110, 115)
        box5_randomX = rndnumber.Next(152, 155)
        box5_randomY = rndnumber.Next(140, 145)
        box6_randomX = rndnumber.Next(122, 130)
        box6_randomY = rndnumber.Next(167, 170)
        box7_randomX = rndnumber.Next(85, 90)
        box7_randomY = rndnumber.Next(190, 195)
        box8_randomX = rndnumber.Next(130, 135)
        box8_randomY = rndnumber.Next(234, 239)
        box9_randomX = rndnumber.Next(202, 210)
        box9_randomY = rndnumber.Next(234, 239)
        box10_randomX = rndnumber.Next(25, 30)
        box10_randomY = rndnumber.Next(234, 239)
        box11_randomX = rndnumber.Next(75, 80)
        box11_randomY = rndnumber.Next(234, 239)
        box12_randomX = rndnumber.Next(150, 180)
        box12_randomY = rndnumber.Next(25, 50)
        box13_randomX = rndnumber.Next(140, 170)
        box13_randomY = rndnumber.Next(60, 80)
        box1_Xpos() = box1_randomX
        box1_Ypos() = box1_randomY
        box2_Xpos() = box2_randomX
        box2_Ypos() = box2_randomY
        box3_Xpos() = box3_randomX
        box3_Ypos() = box3_randomY
        box4_Xpos() = box4_randomX
        box4_Ypos() = box4_randomY
        box5_Xpos() = box5_randomX
        box5_Ypos() = box5_randomY
        box6_Xpos() = box6_randomX
        box6_Ypos() = box6_randomY
        box7_Xpos() = box7_randomX
        box7_Ypos() = box7_randomY
        box8_Xpos() = box8_randomX
        box8_Ypos() = box8_randomY
        box9_Xpos() = box9_randomX
        box9_Ypos() = box9_randomY
        box10_Xpos() = box10_randomX
        box10_Ypos() = box10_randomY
        box11_Xpos() = box11_randomX
        box11_Ypos() = box11_randomY
        box12_Xpos() = box12_randomX
        box12_Ypos() = box12_randomY
        box13_Xpos() = box13_randomX
        box13_Ypos() = box13_randomY
    End Sub
    ''' <summary>
    ''' Each tick hides the boxes, crayons and arrow again and turns off trail drawing. On ticks 1
    ''' to 319 it draws one horizontal line and moves down a pixel, so starting from 0 it fills rows
    ''' 0 to 318. The line colour follows thiscolor, which color_Timer keeps changing until the end.
    ''' </summary>
    Private Sub close_curtain_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles close_curtain_Timer.Tick
        ' Stopping LevelTimer and Display_Timer freezes both clocks at the moment the curtain
        ' starts.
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
        ' curtainCounter rises by one per tick, so the curtain and the hand-off to Form37 depend
        ' only on how many ticks have run.
        curtainCounter = curtainCounter + 1
        mouseon = 0
        If curtainCounter > 0 And curtainCounter < 320 Then
            sec_Label.visible = false
            timeLabel.Visible = False
            millisec_Label.visible = false
            minutes_Label.visible = false
            Label2.visible = false
            Label1.visible = false
            PictureBox1.visible = false
            Panel1.visible = false
            ' Each line runs from curtainX to a fixed x of 240, the same right-hand limit the
            ' bouncing boxes use.
            close_gfx.DrawLine(thiscolor, curtainX, curtainY, 240, curtainY)
            curtainY = curtainY + 1
        End If
        If curtainCounter > 270 Then
            Label1.visible = false
        End If
        ' At tick 320 the colour timer and this timer stop, and a new Form37 is created, stored in
        ' frmForm37 and shown.
        If curtainCounter >= 320 Then
            color_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            frmForm37 = New Form37()
            frmForm37.Show()
        End If
    End Sub
    ''' <summary>
    ''' Bounces box18 inside a 240 by 320 area: when an edge check passes, the sign of
    ''' CTD_Options.xmov or ymov flips before the move. Example: Top 300 and Height 24 give 300
    ''' &gt;= 296, so ymov flips. The direction is stored in CTD_Options, not on this form.
    ''' </summary>
    Private Sub enemy1_Timer_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy1_Timer.Tick
        If box18_Ypos() >= 320 - box18.Height Then
            CTD_Options.ymov = CTD_Options.ymov * -1
        End If
        If box18_Ypos() <= 0 Then
            CTD_Options.ymov = CTD_Options.ymov * -1
        End If
        If box18_Xpos() >= 240 - box18.Width Then
            CTD_Options.xmov = CTD_Options.xmov * -1
        End If
        If box18_Xpos() <= 0 Then
            CTD_Options.xmov = CTD_Options.xmov * -1
        End If
        ' The arrow is placed from the position before this tick's move, so it trails box18 by one
        ' step.
        If showArrow = 1 And CTD_Options.arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos() = box18_Xpos() - arrow.Width()
            arrow_Ypos() = box18_Ypos()
        End If
        ' box18 adds its velocity, while box19 and box20 subtract theirs, so the same signs send
        ' them in opposite directions.
        box18_Ypos() = box18_Ypos() + CTD_Options.ymov
        box18_Xpos() = box18_Xpos() + CTD_Options.xmov
    End Sub
    ''' <summary>
    ''' Same bounce for box19 with xmov2 and ymov2. Here the move is subtracted and happens before
    ''' the arrow is placed, so the arrow follows the new position.
    ''' </summary>
    Private Sub enemy2_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy2_Timer.Tick
        If box19_Ypos() >= 320 - box19.Height Then
            CTD_Options.ymov2 = CTD_Options.ymov2 * -1
        End If
        If box19_Ypos() <= 0 Then
            CTD_Options.ymov2 = CTD_Options.ymov2 * -1
        End If
        If box19_Xpos() >= 240 - box19.Width Then
            CTD_Options.xmov2 = CTD_Options.xmov2 * -1
        End If
        If box19_Xpos() <= 0 Then
            CTD_Options.xmov2 = CTD_Options.xmov2 * -1
        End If
        box19_Ypos() = box19_Ypos() - CTD_Options.ymov2
        box19_Xpos() = box19_Xpos() - CTD_Options.xmov2
        ' showArrow becomes 2 only when box18 is captured, so the arrow starts following box19
        ' from then on.
        If showArrow = 2 And CTD_Options.arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos() = box19_Xpos() - arrow.Width()
            arrow_Ypos() = box19_Ypos()
        End If
    End Sub
    ''' <summary>
    ''' Same as enemy2_Timer for box20, using xmov3 and ymov3. It stops only on the box20 capture or
    ''' in the game-over branch of updateLives.
    ''' </summary>
    Private Sub enemy3_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy3_Timer.Tick
        If box20_Ypos() >= 320 - box20.Height Then
            CTD_Options.ymov3 = CTD_Options.ymov3 * -1
        End If
        If box20_Ypos() <= 0 Then
            CTD_Options.ymov3 = CTD_Options.ymov3 * -1
        End If
        If box20_Xpos() >= 240 - box20.Width Then
            CTD_Options.xmov3 = CTD_Options.xmov3 * -1
        End If
        If box20_Xpos() <= 0 Then
            CTD_Options.xmov3 = CTD_Options.xmov3 * -1
        End If
        box20_Ypos() = box20_Ypos() - CTD_Options.ymov3
        box20_Xpos() = box20_Xpos() - CTD_Options.xmov3
        If showArrow = 3 And CTD_Options.arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos() = box20_Xpos() - arrow.Width()
            arrow_Ypos() = box20_Ypos()
        End If
    End Sub
    ''' <summary>
    ''' Pauses both clocks, plays the stellar file through sound_stop and asks Yes, No or Cancel.
    ''' Yes stops the game timers and shows a fresh home form. No and Cancel both resume the clocks
    ''' and, when sound is on, start the music again.
    ''' </summary>
    Private Sub PictureBox1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Display_Timer.Enabled = False
        LevelTimer.Enabled = False
        Dim msgboxresult As MsgBoxResult
        'set up variable so msgbox can use for respnse. Yes, no, cancel.
        Dim sndObj2 As New sound_stop(strAppDir & "\stellar_0.wav")
        sndObj2.Play()
        msgboxresult = MsgBox("Do you really want to exit this level and return to the main menu?", MsgBoxStyle.YesNoCancel, "ElroVo")
        'check if pressed no and no; IF YES, EXIT, if NO, CONTINUE.
        If msgboxresult = MsgBoxResult.Yes Then
            'Disable timers
            color_Timer.Enabled = False
            crash_Timer.Enabled = False
            Display_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            enemy1_Timer.Enabled = False
            enemy2_Timer.Enabled = False
            enemy3_Timer.Enabled = False
            ' frmhome is rebuilt rather than reused, closing any existing one first, so the home
            ' form shown always starts from its initial state.
            If frmhome Is Nothing Then
                frmhome = New home()
            Else
                frmhome.Close()
                frmhome = New home()
            End If
            frmhome.Show()
        Else
            Display_Timer.Enabled = True
            LevelTimer.Enabled = True
            If CTD_Options.soundState = 1 Then
                Dim theSound As New Sound(strAppDir & "\driver_bass_loop_a_140bpm_0.wav")
                theSound.play()
            End If
        End If
    End Sub
    ''' <summary>
    ''' For lives 5 down to 1, shows one crayon per remaining life; any value outside 0 to 5 leaves
    ''' the crayons as they are.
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
        ' At zero lives, this hides every crayon and stops hit testing, the game clock and the
        ' three moving boxes. It then shows try_again and sets gameover, which keeps WrongOrder
        ' and endLevel from restarting play.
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
    ''' Same shutdown as the Yes branch of the exit prompt, followed by a freshly built home form.
    ''' </summary>
    Private Sub try_again_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles try_again.Click
        'Disable timers
        color_Timer.Enabled = False
        crash_Timer.Enabled = False
        Display_Timer.Enabled = False
        close_curtain_Timer.Enabled = False
        enemy1_Timer.Enabled = False
        enemy2_Timer.Enabled = False
        enemy3_Timer.Enabled = False
        If frmhome Is Nothing Then
            frmhome = New home()
        Else
            frmhome.Close()
            frmhome = New home()
        End If
        frmhome.Show()
    End Sub
    ''' <summary>
    ''' Same 10-tick and 60-second rollover as Display_Timer, but on this form's own counters and
    ''' shown in the second set of labels. The exit prompt pauses it, and the curtain's first tick
    ''' stops it.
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
        millisec_Label2.text = milliseconds1
    End Sub
    ''' <summary>
    ''' Creates and plays a new Sound for the music loop on each click. This icon becomes visible
    ''' only when soundState was 1 at load.
    ''' </summary>
    Private Sub soundOn_PictureBox_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOn_PictureBox.Click
        Dim TheSound As New Sound(strAppDir & "\driver_bass_loop_a_140bpm_0.wav")
        TheSound.Play()
    End Sub
    ''' <summary>
    ''' Plays the stellar file through sound_stop, the same call the exit prompt makes.
    ''' </summary>
    Private Sub soundOFFPictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOFFPictureBox.Click
        Dim sndObj2 As New sound_stop(strAppDir & "\stellar_0.wav")
        sndObj2.Play()
    End Sub
End Class
