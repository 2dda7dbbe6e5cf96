''' <summary>
''' Runs one connect-the-dots level in which the player moves the cursor, leaving a randomly
''' coloured trail, across twenty-one picture-box dots that must be touched in order from box1 to
''' box21. MouseMove stores the cursor in xloc/yloc, and crash_Timer hit-tests that point against
''' every dot, advancing capturedDots and the per-dot status flags and moving the arrow hint to the
''' next dot. Boxes 18 to 21 bounce around a 240 by 320 area on their own enemy timers, using speed
''' fields kept on CTD_Options. A touch out of order, or a mouse release before the level ends, goes
''' to WrongOrder, which may take a life, wipes the drawing and resets progress; updateLives turns
''' zero lives into game over. Capturing box21 calls endLevel, which starts the curtain timer that
''' wipes the screen line by line and then opens Form43.
''' </summary>
Public Class Form42

    Inherits System.Windows.Forms.Form

    ' Define the Pens.
    Dim pencolor1 As Pen = New Pen(Color.Azure)
    Dim pencolor2 As Pen = New Pen(Color.Aquamarine)
    Dim pencolor3 As Pen = New Pen(Color.BlueViolet)
    Dim pencolor4 As Pen = New Pen(Color.Plum)
    Dim pencolor5 As Pen = New Pen(Color.DarkCyan)
    Dim pencolor6 As Pen = New Pen(Color.OrangeRed)
    ''' <summary>
    ''' Pen for the cursor trail and the curtain lines, replaced by pickcolor on each color_Timer
    ''' tick; it stays Nothing until the first pick, which MouseMove checks for.
    ''' </summary>
    Dim thiscolor As Pen
    ''' <summary>
    ''' Pen for the dot1fx to dot5fx rectangles, replaced by pickcolor2 in the same color_Timer tick
    ''' as thiscolor.
    ''' </summary>
    Dim thiscolor2 As Pen
    ''' <summary>
    ''' Colour index read by both pickcolor and pickcolor2, so the two pens change together;
    ''' color_Timer sets it to a whole number from 0 to 4.
    ''' </summary>
    Dim counter As Integer = 0
    'Define the Graphics objects.
    Dim gfxobj1 As Graphics
    Dim gfxobj2 As Graphics
    Dim gfxobj3 As Graphics
    Dim gfxobj4 As Graphics
    Dim gfxobj5 As Graphics
    Dim gfxobj6 As Graphics
    Dim backgroundImage As Image
    ''' <summary>
    ''' Surface WrongOrder uses to paint the background back after it has cleared the window.
    ''' </summary>
    Dim gfxobj7 As Graphics
    Dim fireowrks_gfx1 As Graphics
    Dim fireowrks_gfx2 As Graphics
    Dim fireowrks_gfx3 As Graphics
    Dim fireowrks_gfx4 As Graphics
    Dim fireowrks_gfx5 As Graphics
    ''' <summary>
    ''' Surface the curtain timer draws its horizontal lines on.
    ''' </summary>
    Dim close_gfx As Graphics
    ''' <summary>
    ''' Width and height of the rectangle dot1fx draws; the matching fireworks timer grows each
    ''' pair, and WrongOrder puts all five pairs back to 5.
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
    ''' Tick counts for the five fireworks timers, each of which disables itself once its count
    ''' passes 50; WrongOrder sets them back to 0.
    ''' </summary>
    Dim fwcounter As Integer = 0
    Dim fwcounter2 As Integer = 0
    Dim fwcounter3 As Integer = 0
    Dim fwcounter4 As Integer = 0
    Dim fwcounter5 As Integer = 0
    ''' <summary>
    ''' Set to 1 when box1 is captured and to 0 after WrongOrder takes a life, so one failed attempt
    ''' costs at most one life even though crash_Timer and MouseUp can both call WrongOrder many
    ''' times before box1 is captured again. It starts at 1, so the first failure costs a life.
    ''' </summary>
    Dim loosingLife As Integer = 1
    ''' <summary>
    ''' Clock for this level only, advanced by LevelTimer; the running total that Display_Timer
    ''' keeps lives in Form1's fields instead.
    ''' </summary>
    Dim seconds1 As Integer = 0
    Dim milliseconds1 As Integer = 0
    Dim minutes1 As Integer = 0
    ''' <summary>
    ''' Set to 1 by updateLives when lives reach 0; WrongOrder and endLevel check it so they do not
    ''' restart gameplay timers or the curtain after game over.
    ''' </summary>
    Dim gameover As Integer = 0

    'Define the coordinates variables.
    Dim xloc, yloc As Integer

    'Define if captured dots totals:
    Dim totaldots As Integer = 15
    ''' <summary>
    ''' Count of dots captured in order, which is also the number of the last captured dot;
    ''' crash_Timer accepts dot N only when this equals N minus 1.
    ''' </summary>
    Dim capturedDots As Integer = 0

    'Track if dots were captured or not:
    Dim dot1status As Integer = 0
    ''' <summary>
    ''' Each dotNstatus becomes 1 when dot N is captured in order; crash_Timer requires every
    ''' earlier flag as well as capturedDots, and WrongOrder puts all twenty-one back to 0.
    ''' </summary>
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
    ''' Set to 1 by endLevel; from then on MouseUp no longer treats a mouse release as a mistake.
    ''' </summary>
    Dim levelDone As Integer = 0

    'Define dots position variables:
    Dim box1_randomX As Integer
    ''' <summary>
    ''' The boxN_random pairs hold the coordinates placeDots draws; only boxes 1 to 13 get values
    ''' there, and those values are copied straight onto the controls.
    ''' </summary>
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
    Dim box21_randomX As Integer
    Dim box21_randomY As Integer

    ''' <summary>
    ''' Start point of the next curtain line; both begin at 0, and the curtain timer moves curtainY
    ''' down one pixel per tick.
    ''' </summary>
    Dim curtainX, curtainY As Integer
    Dim curtainCounter As Integer = 0
    ''' <summary>
    ''' Tells the enemy timers whether the arrow should follow a moving dot: 0 means it does not,
    ''' and 1, 2, 3 or 4 make it track box18, box19, box20 or box21.
    ''' </summary>
    Dim showArrow As Integer = 0
    ''' <summary>
    ''' 1 lets MouseMove draw the trail; the curtain timer sets it to 0 so cursor movement stops
    ''' drawing.
    ''' </summary>
    Dim mouseon As Integer = 1
    ''' <summary>
    ''' Folder holding the running assembly's first module, used to locate bg2.gif and the wav files
    ''' next to the executable.
    ''' </summary>
    Dim strAppDir As String = System.IO.Path.GetDirectoryName( _
       System.Reflection.Assembly.GetExecutingAssembly.GetModules()(0).FullyQualifiedName)

    ''' <summary>
    ''' Loads the background before InitializeComponent, so backgroundImage is already set when
    ''' OnPaint reads it on the first paint.
    ''' </summary>
    Sub New()
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Paints the whole background bitmap stretched over the client rectangle; the source rectangle
    ''' is the full image, so a 120 by 160 image on a 240 by 320 client area is drawn at twice its
    ''' size.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        e.Graphics.DrawImage(backgroundImage, Me.ClientRectangle, _
          New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), GraphicsUnit.Pixel)
        'Scaled to the customer area
    End Sub

    ''' <summary>
    ''' Sets up the level in a fixed order: lives display, optional music, hiding other forms,
    ''' drawing surfaces, arrow, then the timers that drive play.
    ''' </summary>
    Private Sub Form17_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Runs first so the crayons match the lives carried over in CTD_Options before the player
        ' can move.
        updateLives()
        ' Music plays and both sound picture boxes are shown only when soundState is 1.
        If CTD_Options.soundState = 1 Then
            Dim mysoud As Sound
            mysoud = New Sound(strAppDir & "\GZero_Clubber01_15000.wav")
            mysoud.Play()
            soundOFFPictureBox.Visible = True
            soundOn_PictureBox.Visible = True
        End If

        ' Hide All Open Forms before proceding with the game code:
        home.hideOpenForms()

        'Initialize the Graphics objects.
        gfxobj1 = Me.CreateGraphics()
        ' Each of these is a separate Graphics for the same form window, so all of them draw on
        ' one surface, and anything drawn this way is painted over the next time the form
        ' repaints.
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

        ' places the Arrow next to the first Dot:
        placeArrow()

        ' enables Timers:
        color_Timer.Enabled = True
        ' The fireworks and curtain timers are not started here; endLevel starts the curtain.
        crash_Timer.Enabled = True
        Display_Timer.Enabled = True
        enemy1_Timer.Enabled = True
        enemy2_Timer.Enabled = True
        enemy3_Timer.Enabled = True
        enemy4_Timer.Enabled = True
        LevelTimer.Enabled = True

    End Sub

    ''' <summary>
    ''' Records the cursor for crash_Timer's hit tests on every move, whether or not drawing is
    ''' allowed, then draws the trail when mouseon is 1.
    ''' </summary>
    Private Sub Form17_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseMove

        ' Get the coordinates of the cursor.
        xloc = e.X
        yloc = e.Y

        ' The curtain sets mouseon to 0, so the cursor keeps updating xloc/yloc but leaves no
        ' trail.
        If mouseon = 1 Then

            ' Choose a random color for the current trace.
            If thiscolor Is Nothing Then
                ' Before color_Timer's first tick counter is still 0, so this first pick gives an
                ' OrangeRed pen.
                Call pickcolor()

            Else
                ' Otherwise, use the current color.
            End If

            ' Draw a set of pixels.
            gfxobj1.DrawRectangle(thiscolor, xloc + 1, yloc, 3, 3)
            ' Six 3 by 3 shapes at small offsets around the cursor form the trail; at cursor (100,
            ' 50) they cover roughly x 99 to 106 and y 50 to 55.
            gfxobj2.DrawEllipse(thiscolor, xloc + 2, yloc + 2, 3, 3)
            gfxobj3.DrawRectangle(thiscolor, xloc + 3, yloc, 3, 3)
            gfxobj4.DrawRectangle(thiscolor, xloc, yloc + 1, 3, 3)
            gfxobj5.DrawEllipse(thiscolor, xloc, yloc + 2, 3, 3)
            gfxobj6.DrawRectangle(thiscolor, xloc - 1, yloc + 1, 3, 3)
        End If
    End Sub


    ''' <summary>
    ''' A mouse release before the level is done counts as a mistake and resets progress through
    ''' WrongOrder; after endLevel sets levelDone it does nothing.
    ''' </summary>
    Private Sub Form17_MouseMove2(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseUp
        If levelDone = 1 Then
        Else
            'wrong order
            WrongOrder()
        End If


    End Sub

    ''' <summary>
    ''' Handles a failed attempt: takes at most one life per attempt, stops the fireworks, repaints
    ''' the background over the trail, clears all capture progress and shrinks the grown dots back,
    ''' so play restarts from box1.
    ''' </summary>
    Sub WrongOrder()
        ' loosingLife guards against draining several lives at once, because crash_Timer calls
        ' this on every tick while the cursor stays over a wrong dot.
        If loosingLife = 1 Then
            CTD_Options.lives = CTD_Options.lives - 1
            Me.updateLives()
            loosingLife = 0
        End If

        ' Parks the arrow by box1 again and sets showArrow to 0, so the enemy timers stop moving
        ' it.
        placeArrow()
        ' Stops the fireworks before their sizes are reset, so no tick draws with a half-reset
        ' size.
        fireworks_Timer.Enabled = False
        fireworks_Timer2.Enabled = False
        fireworks_Timer3.Enabled = False
        fireworks_Timer4.Enabled = False
        fireworks_Timer5.Enabled = False
        ' Each fireworks rectangle starts again at 5 by 5.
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

        ' clear fw surface also:
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))

        ' gfxobj1 belongs to the whole form window, so clearing it wipes the entire trail; gfxobj7
        ' then paints the freshly loaded background back over the client area.
        gfxobj1.Clear(Color.Transparent)
        gfxobj7.DrawImage(backgroundImage, Me.ClientRectangle, _
          New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), GraphicsUnit.Pixel)
        'Scaled to the customer area

        capturedDots = 0
        ' All per-dot flags go back to 0 together with capturedDots, so the next capture has to
        ' start from box1.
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
        ' Zeroing the tick counts lets each fireworks timer run its full 50 ticks again if it is
        ' restarted.
        fwcounter = 0
        fwcounter2 = 0
        fwcounter3 = 0
        fwcounter4 = 0
        fwcounter5 = 0

        ' restore smaller dots; to their original witdth/height
        If gameover = 0 Then
            ' updateLives has already run above, so a life lost to zero sets gameover first and
            ' these timers stay off.
            crash_Timer.Enabled = True
            enemy1_Timer.Enabled = True
            enemy2_Timer.Enabled = True
            enemy3_Timer.Enabled = True
        End If
        ' Undoes the growth crash_Timer applies on capture (24 becomes 29), so the hit areas are
        ' 24 by 24 again.
        box1.Width = 24 : box1.Height = 24
        box2.Width = 24 : box2.Height = 24
        box3.Width = 24 : box3.Height = 24
        box4.Width = 24 : box4.Height = 24
        box5.Width = 24 : box5.Height = 24
        box6.Width = 24 : box6.Height = 24
        box7.Width = 24 : box7.Height = 24
        box8.Width = 24 : box8.Height = 24
        box9.Width = 24 : box9.Height = 24
        box10.Width = 24 : box10.Height = 24
        box11.Width = 24 : box11.Height = 24
        box12.Width = 24 : box12.Height = 24
        box13.Width = 24 : box13.Height = 24
        box14.Width = 24 : box14.Height = 24
        box15.Width = 24 : box15.Height = 24
        box16.Width = 24 : box16.Height = 24
        box17.Width = 24 : box17.Height = 24
        box18.Width = 24 : box18.Height = 24
        box19.Width = 24 : box19.Height = 24
        box20.Width = 24 : box20.Height = 24

    End Sub


    Sub ScrollScreen()
    End Sub

    ''' <summary>
    ''' The paired boxN_Xpos and boxN_Ypos properties read and write the Left and Top of dot N's
    ''' control, so setting one moves the control at once; crash_Timer, the enemy timers and
    ''' placeDots all work through them.
    ''' </summary>
    Property box1_Xpos() As Integer
        Get
            Return box1.Left
        End Get
        Set(ByVal Value As Integer)
            box1.Left = Value
        End Set
    End Property

    Property box1_Ypos() As Integer
        Get
            Return box1.Top
        End Get
        Set(ByVal Value As Integer)
            box1.Top = Value

        End Set
    End Property
    Property box2_Xpos() As Integer
        Get
            Return box2.Left
        End Get
        Set(ByVal Value As Integer)
            box2.Left = Value
        End Set
    End Property

    Property box2_Ypos() As Integer
        Get
            Return box2.Top
        End Get
        Set(ByVal Value As Integer)
            box2.Top = Value

        End Set
    End Property
    Property box3_Xpos() As Integer
        Get
            Return box3.Left
        End Get
        Set(ByVal Value As Integer)
            box3.Left = Value
        End Set
    End Property

    Property box3_Ypos() As Integer
        Get
            Return box3.Top
        End Get
        Set(ByVal Value As Integer)
            box3.Top = Value

        End Set
    End Property
    Property box4_Xpos() As Integer
        Get
            Return box4.Left
        End Get
        Set(ByVal Value As Integer)
            box4.Left = Value
        End Set
    End Property

    Property box4_Ypos() As Integer
        Get
            Return box4.Top
        End Get
        Set(ByVal Value As Integer)
            box4.Top = Value

        End Set
    End Property
    Property box5_Xpos() As Integer
        Get
            Return box5.Left
        End Get
        Set(ByVal Value As Integer)
            box5.Left = Value
        End Set
    End Property

    Property box5_Ypos() As Integer
        Get
            Return box5.Top
        End Get
        Set(ByVal Value As Integer)
            box5.Top = Value

        End Set
    End Property
    Property box6_Xpos() As Integer
        Get
            Return box6.Left
        End Get
        Set(ByVal Value As Integer)
            box6.Left = Value
        End Set
    End Property

    Property box6_Ypos() As Integer
        Get
            Return box6.Top
        End Get
        Set(ByVal Value As Integer)
            box6.Top = Value

        End Set
    End Property
    Property box7_Xpos() As Integer
        Get
            Return box7.Left
        End Get
        Set(ByVal Value As Integer)
            box7.Left = Value
        End Set
    End Property

    Property box7_Ypos() As Integer
        Get
            Return box7.Top
        End Get
        Set(ByVal Value As Integer)
            box7.Top = Value

        End Set
    End Property
    Property box8_Xpos() As Integer
        Get
            Return box8.Left
        End Get
        Set(ByVal Value As Integer)
            box8.Left = Value
        End Set
    End Property

    Property box8_Ypos() As Integer
        Get
            Return box8.Top
        End Get
        Set(ByVal Value As Integer)
            box8.Top = Value

        End Set
    End Property
    Property box9_Xpos() As Integer
        Get
            Return box9.Left
        End Get
        Set(ByVal Value As Integer)
            box9.Left = Value
        End Set
    End Property

    Property box9_Ypos() As Integer
        Get
            Return box9.Top
        End Get
        Set(ByVal Value As Integer)
            box9.Top = Value

        End Set
    End Property
    Property box10_Xpos() As Integer
        Get
            Return box10.Left
        End Get
        Set(ByVal Value As Integer)
            box10.Left = Value
        End Set
    End Property

    Property box10_Ypos() As Integer
        Get
            Return box10.Top
        End Get
        Set(ByVal Value As Integer)
            box10.Top = Value

        End Set
    End Property
    Property box11_Xpos() As Integer
        Get
            Return box11.Left
        End Get
        Set(ByVal Value As Integer)
            box11.Left = Value
        End Set
    End Property

    Property box11_Ypos() As Integer
        Get
            Return box11.Top
        End Get
        Set(ByVal Value As Integer)
            box11.Top = Value

        End Set
    End Property
    Property box12_Xpos() As Integer
        Get
            Return box12.Left
        End Get
        Set(ByVal Value As Integer)
            box12.Left = Value
        End Set
    End Property

    Property box12_Ypos() As Integer
        Get
            Return box12.Top
        End Get
        Set(ByVal Value As Integer)
            box12.Top = Value

        End Set
    End Property
    Property box13_Xpos() As Integer
        Get
            Return box13.Left
        End Get
        Set(ByVal Value As Integer)
            box13.Left = Value
        End Set
    End Property

    Property box13_Ypos() As Integer
        Get
            Return box13.Top
        End Get
        Set(ByVal Value As Integer)
            box13.Top = Value
        End Set
    End Property
    Property box14_Xpos() As Integer
        Get
            Return box14.Left
        End Get
        Set(ByVal Value As Integer)
            box14.Left = Value
        End Set
    End Property

    Property box14_Ypos() As Integer
        Get
            Return box14.Top
        End Get
        Set(ByVal Value As Integer)
            box14.Top = Value

        End Set
    End Property
    Property box15_Xpos() As Integer
        Get
            Return box15.Left
        End Get
        Set(ByVal Value As Integer)
            box15.Left = Value
        End Set
    End Property

    Property box15_Ypos() As Integer
        Get
            Return box15.Top
        End Get
        Set(ByVal Value As Integer)
            box15.Top = Value

        End Set
    End Property
    Property box16_Xpos() As Integer
        Get
            Return box16.Left
        End Get
        Set(ByVal Value As Integer)
            box16.Left = Value
        End Set
    End Property

    Property box16_Ypos() As Integer
        Get
            Return box16.Top
        End Get
        Set(ByVal Value As Integer)
            box16.Top = Value

        End Set
    End Property
    Property box17_Xpos() As Integer
        Get
            Return box17.Left
        End Get
        Set(ByVal Value As Integer)
            box17.Left = Value
        End Set
    End Property

    Property box17_Ypos() As Integer
        Get
            Return box17.Top
        End Get
        Set(ByVal Value As Integer)
            box17.Top = Value

        End Set
    End Property
    Property box18_Xpos() As Integer
        Get
            Return box18.Left
        End Get
        Set(ByVal Value As Integer)
            box18.Left = Value
        End Set
    End Property

    Property box18_Ypos() As Integer
        Get
            Return box18.Top
        End Get
        Set(ByVal Value As Integer)
            box18.Top = Value

        End Set
    End Property

    Property box19_Xpos() As Integer
        Get
            Return box19.Left
        End Get
        Set(ByVal Value As Integer)
            box19.Left = Value
        End Set
    End Property

    Property box19_Ypos() As Integer
        Get
            Return box19.Top
        End Get
        Set(ByVal Value As Integer)
            box19.Top = Value

        End Set
    End Property
    Property box20_Xpos() As Integer
        Get
            Return box20.Left
        End Get
        Set(ByVal Value As Integer)
            box20.Left = Value
        End Set
    End Property

    Property box20_Ypos() As Integer
        Get
            Return box20.Top
        End Get
        Set(ByVal Value As Integer)
            box20.Top = Value

        End Set
    End Property
    Property box21_Xpos() As Integer
        Get
            Return box21.Left
        End Get
        Set(ByVal Value As Integer)
            box21.Left = Value
        End Set
    End Property

    Property box21_Ypos() As Integer
        Get
            Return box21.Top
        End Get
        Set(ByVal Value As Integer)
            box21.Top = Value

        End Set
    End Property

    ''' <summary>
    ''' Left and Top of the hint arrow; callers place it to the left of the target dot by
    ''' subtracting arrow.Width from the dot's X.
    ''' </summary>
    Property arrow_Xpos() As Integer
        Get
            Return arrow.Left
        End Get
        Set(ByVal Value As Integer)
            arrow.Left = Value
        End Set
    End Property

    Property arrow_Ypos() As Integer
        Get
            Return arrow.Top
        End Get
        Set(ByVal Value As Integer)
            arrow.Top = Value

        End Set
    End Property

    ''' <summary>
    ''' Each tick picks a new index from 0 to 4 and rebuilds both pens from it, which is what makes
    ''' the trail, curtain and fireworks change colour over time.
    ''' </summary>
    Private Sub color_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles color_Timer.Tick

        ' Pick a random color index
        counter = Int(Rnd() * 5)
        ' Both picks read the same counter, so the two pens always come from the same index.
        Call Me.pickcolor()
        Call Me.pickcolor2()

    End Sub

    ''' <summary>
    ''' Maps counter to a new Pen for the trail; a counter value matching no branch leaves thiscolor
    ''' as it was.
    ''' </summary>
    Sub pickcolor()

        ' declare the thiscolor pen variable based on a random number.
        If counter = 0 Then thiscolor = New Pen(Color.OrangeRed)
        If counter = 1 Then thiscolor = New Pen(Color.Tomato)
        If counter = 2 Then thiscolor = New Pen(Color.Plum)
        If counter = 3 Then thiscolor = New Pen(Color.LightSkyBlue)
        If counter = 4 Then thiscolor = New Pen(Color.Aqua)
        If counter = 5 Then thiscolor = New Pen(Color.Yellow)

    End Sub


    ''' <summary>
    ''' Maps counter to the fireworks pen; indexes 2 and 4 both give AntiqueWhite.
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
    ''' Hit-tests the last cursor position against all twenty-one dots in one tick. Dot N is
    ''' captured only when capturedDots is N minus 1 and every earlier status flag is 1; touching it
    ''' while capturedDots is lower than N minus 1 calls WrongOrder, and touching an already
    ''' captured dot does nothing. For example, with capturedDots at 3, touching box6 triggers
    ''' WrongOrder because 3 is below 5, but touching box2 again changes nothing.
    ''' </summary>
    Private Sub crash_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles crash_Timer.Tick
        ' The bounds are strict on every side, so with box1 at Left 25 and Width 24 only cursor x
        ' from 26 to 48 counts as inside; the edge pixels do not.
        If xloc > box1_Xpos And xloc < box1_Xpos + box1.Width And yloc < box1_Ypos + box1.Height And yloc > box1_Ypos Then
            If capturedDots = 0 Then
                ' Grows the captured dot by a fifth; the result is rounded back to a whole number,
                ' so 24 becomes 28.8 and then 29.
                box1.Width = box1.Width * 1.2 : box1.Height = box1.Height * 1.2
                capturedDots = 1
                dot1status = 1
                ' Moves the hint arrow next to the dot that must be touched next.
                arrow_Xpos = box2_Xpos - arrow.Width
                arrow_Ypos = box2_Ypos
                ' Capturing box1 starts a new attempt, so the next mistake may cost a life again.
                loosingLife = 1
                ' Keeps the crash timer enabled; here it is already running, since this code is
                ' inside its own tick.
                continueGame()
            End If
        End If

        If xloc > box2_Xpos And xloc < box2_Xpos + box2.Width And yloc < box2_Ypos + box2.Height And yloc > box2_Ypos Then
            ' Box1 is checked earlier in the same tick, so with the cursor over an overlap of box1
            ' and box2, both can be captured within a single tick.
            If capturedDots = 1 And dot1status = 1 Then
                box2.Width = box2.Width * 1.2 : box2.Height = box2.Height * 1.2
                capturedDots = 2
                dot2status = 1
                arrow_Xpos = box3_Xpos - arrow.Width
                arrow_Ypos = box3_Ypos
                continueGame()
            ElseIf capturedDots < 1 Then
                ' Only a touch that is too early is a mistake; here that means box2 touched before
                ' box1.
                WrongOrder()
            End If

        End If

        If xloc > box3_Xpos And xloc < box3_Xpos + box3.Width And yloc < box3_Ypos + box3.Height And yloc > box3_Ypos Then
            If capturedDots = 2 And dot1status = 1 And dot2status = 1 Then
                box3.Width = box3.Width * 1.2 : box3.Height = box3.Height * 1.2
                capturedDots = 3
                dot3status = 1
                arrow_Xpos = box4_Xpos - arrow.Width
                arrow_Ypos = box4_Ypos
                continueGame()
            ElseIf capturedDots < 2 Then
                WrongOrder()
            End If
        End If

        If xloc > box4_Xpos And xloc < box4_Xpos + box4.Width And yloc < box4_Ypos + box4.Height And yloc > box4_Ypos Then
            If capturedDots = 3 And dot1status = 1 And dot2status = 1 And dot3status = 1 Then
                box4.Width = box4.Width * 1.2 : box4.Height = box4.Height * 1.2
                capturedDots = 4
                dot4status = 1
                arrow_Xpos = box5_Xpos - arrow.Width
                arrow_Ypos = box5_Ypos
                continueGame()
            ElseIf capturedDots < 3 Then
                WrongOrder()
            End If
        End If

        If xloc > box5_Xpos And xloc < box5_Xpos + box5.Width And yloc < box5_Ypos + box5.Height And yloc > box5_Ypos Then
            If capturedDots = 4 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 Then
                box5.Width = box5.Width * 1.2 : box5.Height = box5.Height * 1.2
                capturedDots = 5
                dot5status = 1
                arrow_Xpos = box6_Xpos - arrow.Width
                arrow_Ypos = box6_Ypos
                continueGame()
            ElseIf capturedDots < 4 Then
                WrongOrder()
            End If
        End If

        If xloc > box6_Xpos And xloc < box6_Xpos + box6.Width And yloc < box6_Ypos + box6.Height And yloc > box6_Ypos Then
            If capturedDots = 5 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 Then
                box6.Width = box6.Width * 1.2 : box6.Height = box6.Height * 1.2
                capturedDots = 6
                dot6status = 1
                arrow_Xpos = box7_Xpos - arrow.Width
                arrow_Ypos = box7_Ypos
                continueGame()
            ElseIf capturedDots < 5 Then
                WrongOrder()
            End If
        End If

        If xloc > box7_Xpos And xloc < box7_Xpos + box7.Width And yloc < box7_Ypos + box7.Height And yloc > box7_Ypos Then
            If capturedDots = 6 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 Then
                box7.Width = box7.Width * 1.2 : box7.Height = box7.Height * 1.2
                capturedDots = 7
                dot7status = 1
                arrow_Xpos = box8_Xpos - arrow.Width
                arrow_Ypos = box8_Ypos
                continueGame()
            ElseIf capturedDots < 6 Then
                WrongOrder()
            End If
        End If

        If xloc > box8_Xpos And xloc < box8_Xpos + box8.Width And yloc < box8_Ypos + box8.Height And yloc > box8_Ypos Then
            If capturedDots = 7 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 Then
                box8.Width = box8.Width * 1.2 : box8.Height = box8.Height * 1.2
                capturedDots = 8
                dot8status = 1
                arrow_Xpos = box9_Xpos - arrow.Width
                arrow_Ypos = box9_Ypos
                continueGame()
            ElseIf capturedDots < 7 Then
                WrongOrder()
            End If
        End If

        If xloc > box9_Xpos And xloc < box9_Xpos + box9.Width And yloc < box9_Ypos + box9.Height And yloc > box9_Ypos Then
            If capturedDots = 8 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 Then
                box9.Width = box9.Width * 1.2 : box9.Height = box9.Height * 1.2
                capturedDots = 9
                dot9status = 1
                arrow_Xpos = box10_Xpos - arrow.Width
                arrow_Ypos = box10_Ypos
            ElseIf capturedDots < 8 Then
                WrongOrder()
            End If
        End If

        If xloc > box10_Xpos And xloc < box10_Xpos + box10.Width And yloc < box10_Ypos + box10.Height And yloc > box10_Ypos Then
            If capturedDots = 9 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 Then
                box10.Width = box10.Width * 1.2 : box10.Height = box10.Height * 1.2
                capturedDots = 10
                dot10status = 1
                arrow_Xpos = box11_Xpos - arrow.Width
                arrow_Ypos = box11_Ypos
            ElseIf capturedDots < 9 Then
                WrongOrder()
            End If
        End If

        If xloc > box11_Xpos And xloc < box11_Xpos + box11.Width And yloc < box11_Ypos + box11.Height And yloc > box11_Ypos Then
            If capturedDots = 10 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 Then
                box11.Width = box11.Width * 1.2 : box11.Height = box11.Height * 1.2
                capturedDots = 11
                dot11status = 1
                arrow_Xpos = box12_Xpos - arrow.Width
                arrow_Ypos = box12_Ypos
                continueGame()
            ElseIf capturedDots < 10 Then
                WrongOrder()
            End If
        End If

        If xloc > box12_Xpos And xloc < box12_Xpos + box12.Width And yloc < box12_Ypos + box12.Height And yloc > box12_Ypos Then
            If capturedDots = 11 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 Then
                box12.Width = box12.Width * 1.2 : box12.Height = box12.Height * 1.2
                capturedDots = 12
                dot12status = 1
                arrow_Xpos = box13_Xpos - arrow.Width
                arrow_Ypos = box13_Ypos
                continueGame()
            ElseIf capturedDots < 11 Then
                WrongOrder()
            End If
        End If

        If xloc > box13_Xpos And xloc < box13_Xpos + box13.Width And yloc < box13_Ypos + box13.Height And yloc > box13_Ypos Then
            If capturedDots = 12 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 Then
                box13.Width = box13.Width * 1.2 : box13.Height = box13.Height * 1.2
                capturedDots = 13
                dot13status = 1
                arrow_Xpos = box14_Xpos - arrow.Width
                arrow_Ypos = box14_Ypos
                continueGame()
            ElseIf capturedDots < 12 Then
                WrongOrder()
            End If
        End If

        If xloc > box14_Xpos And xloc < box14_Xpos + box14.Width And yloc < box14_Ypos + box14.Height And yloc > box14_Ypos Then
            If capturedDots = 13 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 Then
                box14.Width = box14.Width * 1.2 : box14.Height = box14.Height * 1.2
                capturedDots = 14
                dot14status = 1
                arrow_Xpos = box15_Xpos - arrow.Width
                arrow_Ypos = box15_Ypos
                continueGame()
            ElseIf capturedDots < 13 Then
                WrongOrder()
            End If
        End If

        If xloc > box15_Xpos And xloc < box15_Xpos + box15.Width And yloc < box15_Ypos + box15.Height And yloc > box15_Ypos Then
            If capturedDots = 14 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 Then
                box15.Width = box15.Width * 1.2 : box15.Height = box15.Height * 1.2
                capturedDots = 15
                dot15status = 1
                arrow_Xpos = box16_Xpos - arrow.Width
                arrow_Ypos = box16_Ypos
            ElseIf capturedDots < 14 Then
                WrongOrder()
            End If
        End If

        If xloc > box16_Xpos And xloc < box16_Xpos + box16.Width And yloc < box16_Ypos + box16.Height And yloc > box16_Ypos Then
            If capturedDots = 15 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 Then
                box16.Width = box16.Width * 1.2 : box16.Height = box16.Height * 1.2
                capturedDots = 16
                dot16status = 1
                arrow_Xpos = box17_Xpos - arrow.Width
                arrow_Ypos = box17_Ypos
            ElseIf capturedDots < 15 Then
                WrongOrder()
            End If
        End If

        If xloc > box17_Xpos And xloc < box17_Xpos + box17.Width And yloc < box17_Ypos + box17.Height And yloc > box17_Ypos Then
            If capturedDots = 16 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 And dot16status = 1 Then
                box17.Width = box17.Width * 1.2 : box17.Height = box17.Height * 1.2
                capturedDots = 17
                dot17status = 1
                ' Box17 is the last fixed dot; the next target, box18, moves, so the arrow is
                ' hidden and showArrow 1 hands its placement to enemy1_Timer.
                arrow.Visible = False
                showArrow = 1
            ElseIf capturedDots < 16 Then
                WrongOrder()
            End If
        End If

        If xloc > box18_Xpos And xloc < box18_Xpos + box18.Width And yloc < box18_Ypos + box18.Height And yloc > box18_Ypos Then
            If capturedDots = 17 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 And dot16status = 1 And dot17status = 1 Then
                box18.Width = box18.Width * 1.2 : box18.Height = box18.Height * 1.2
                capturedDots = 18
                dot18status = 1
                ' A captured moving dot stops moving, and showArrow 2 makes enemy2_Timer take over
                ' the arrow for box19.
                enemy1_Timer.Enabled = False
                arrow.Visible = False
                showArrow = 2
            ElseIf capturedDots < 17 Then
                WrongOrder()
            End If
        End If

        If xloc > box19_Xpos And xloc < box19_Xpos + box19.Width And yloc < box19_Ypos + box19.Height And yloc > box19_Ypos Then
            If capturedDots = 18 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 And dot16status = 1 And dot17status = 1 And dot18status = 1 Then
                box19.Width = box19.Width * 1.2 : box19.Height = box19.Height * 1.2
                capturedDots = 19
                dot19status = 1
                enemy2_Timer.Enabled = False
                arrow.Visible = False
                showArrow = 3
            ElseIf capturedDots < 18 Then
                WrongOrder()
            End If
        End If

        If xloc > box20_Xpos And xloc < box20_Xpos + box20.Width And yloc < box20_Ypos + box20.Height And yloc > box20_Ypos Then
            If capturedDots = 19 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 And dot16status = 1 And dot17status = 1 And dot18status = 1 And dot19status = 1 Then
                box20.Width = box20.Width * 1.2 : box20.Height = box20.Height * 1.2
                capturedDots = 20
                dot20status = 1
                enemy3_Timer.Enabled = False
                arrow.Visible = False
                showArrow = 4
            ElseIf capturedDots < 19 Then
                WrongOrder()
            End If
        End If

        If xloc > box21_Xpos And xloc < box21_Xpos + box21.Width And yloc < box21_Ypos + box21.Height And yloc > box21_Ypos Then
            If capturedDots = 20 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 And dot16status = 1 And dot17status = 1 And dot18status = 1 And dot19status = 1 And dot20status = 1 Then
                box21.Width = box21.Width * 1.2 : box21.Height = box21.Height * 1.2
                capturedDots = 21
                dot21status = 1
                ' Stops the last moving dot before endLevel begins the end-of-level sequence.
                enemy4_Timer.Enabled = False
                endLevel()
            ElseIf capturedDots < 20 Then
                WrongOrder()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Draws one outline rectangle anchored at box1's top-left corner with the current fireworks
    ''' size and colour; the five dotNfx methods differ only in which dot, surface and size pair
    ''' they use.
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
    ''' Marks the level finished so MouseUp no longer penalises a release, and, unless the game is
    ''' already over, stops the clock and hit tests and starts the curtain.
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
    ''' Turns the crash timer on; called after most captures in crash_Timer.
    ''' </summary>
    Sub continueGame()
        crash_Timer.Enabled = True
    End Sub


    ''' <summary>
    ''' Grows and redraws the box1 rectangle once per tick. Ticks 1 to 49 draw, tick 50 neither
    ''' draws nor stops, and tick 51 disables the timer. After 49 ticks the width is 5 + 49 × 3 =
    ''' 152.
    ''' </summary>
    Private Sub fireworks_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer.Tick
        fwcounter = fwcounter + 1

        If fwcounter < 50 Then
            fireworks_xfactor = fireworks_xfactor + 3
            ' Adding 1.3 to an Integer rounds the result back to a whole number, so 5 becomes 6.3
            ' and then 6; the height grows by 1 per tick while the width grows by 3, reaching 54
            ' after 49 ticks.
            fireworks_yfactor = fireworks_yfactor + 1.3
            dot1fx()

        End If

        ' The check is > 50 rather than >= 50, so the timer switches itself off on tick 51.
        If fwcounter > 50 Then
            fireworks_Timer.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Same growth and stop rule as fireworks_Timer, applied to box2.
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
    ''' Same growth and stop rule as fireworks_Timer, applied to box3.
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
    ''' Same growth and stop rule as fireworks_Timer, applied to box4.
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
    ''' Same growth and stop rule as fireworks_Timer, applied to box5.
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
    ''' Advances the total play clock kept in Form1's fields, not in this form, and shows it on the
    ''' first row of labels. Ten ticks make one unit in seconds and sixty seconds make a minute.
    ''' </summary>
    Private Sub Display_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Display_Timer.Tick

        Form1.milliseconds = Form1.milliseconds + 1
        ' The counter rolls over at 10, so it counts tenths, and the seconds step up on every
        ' tenth tick; 9 ticks show 0 seconds and 9, while the tenth shows 1 and 0.
        If Form1.milliseconds = 10 Then
            Form1.seconds = Form1.seconds + 1
            Form1.milliseconds = 0
        End If
        ' Checked after the seconds step, so reaching 60 rolls straight into a minute in the same
        ' tick and 60 is never displayed.
        If Form1.seconds = 60 Then
            Form1.minutes = Form1.minutes + 1 : Form1.seconds = 0
        End If
        minutes_Label.Text = Form1.minutes
        millisec_Label.Text = Form1.milliseconds
        sec_Label.Text = Form1.seconds

    End Sub

    ''' <summary>
    ''' Resets the hint arrow to box1 at the start of an attempt; showArrow 0 stops the enemy timers
    ''' from moving it. If arrowState is not 1, the arrow is neither shown nor moved here.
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
    ''' Places boxes 1 to 13 at random points within small fixed ranges, so the outline keeps its
    ''' shape while the exact positions vary; the other boxes keep their designer positions.
    ''' </summary>
    Sub placeDots()
        ' Masking the tick count to its low 31 bits keeps CInt within the range of Integer, and
        ' the seed changes each time this runs.
        Dim ran As New System.Random(CInt(System.DateTime.Now.Ticks And 2147483647L))

        'COORDINATES FOR RANDOM PLACEMENT OF DOTS :

        box1_randomX = ran.Next(25, 30)
        ' Random.Next excludes its upper bound, so box1 gets x 25 to 29 and y 15 to 19.
        box1_randomY = ran.Next(15, 20)

        box2_randomX = ran.Next(54, 60)
        box2_randomY = ran.Next(52, 60)

        box3_randomX = ran.Next(85, 90)
        box3_randomY = ran.Next(82, 87)

        box4_randomX = ran.Next(122, 130)
        box4_randomY = ran.Next(110, 115)

        box5_randomX = ran.Next(152, 155)
        box5_randomY = ran.Next(140, 145)

        box6_randomX = ran.Next(122, 130)
        box6_randomY = ran.Next(167, 170)

        box7_randomX = ran.Next(85, 90)
        box7_randomY = ran.Next(190, 195)

        box8_randomX = ran.Next(130, 135)
        box8_randomY = ran.Next(234, 239)


        box9_randomX = ran.Next(202, 210)
        box9_randomY = ran.Next(234, 239)

        box10_randomX = ran.Next(25, 30)
        box10_randomY = ran.Next(234, 239)

        box11_randomX = ran.Next(75, 80)
        box11_randomY = ran.Next(234, 239)

        box12_randomX = ran.Next(150, 180)
        box12_randomY = ran.Next(25, 50)

        box13_randomX = ran.Next(140, 170)
        box13_randomY = ran.Next(60, 80)

        ' Writing through the position properties moves each control at once, so the hit tests in
        ' crash_Timer use the new places on their next tick.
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
    ''' Each tick hides the play controls, draws one horizontal line across the window and moves
    ''' down a pixel; after 319 lines it stops itself and opens Form43. Because color_Timer keeps
    ''' running until the last tick, the lines change colour as the curtain falls.
    ''' </summary>
    Private Sub close_curtain_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles close_curtain_Timer.Tick

        ' The level clock and the total clock both stop as soon as the curtain starts.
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
        box21.Visible = False
        crayon1.Visible = False
        crayon2.Visible = False
        crayon3.Visible = False
        crayon4.Visible = False
        crayon5.Visible = False
        arrow.Visible = False

        ' The counter is 1 on the first tick, so drawing covers ticks 1 to 319 and rows y 0 to
        ' 318.
        curtainCounter = curtainCounter + 1
        ' Stops the cursor trail so it does not draw over the curtain.
        mouseon = 0

        ' DRAW CURTAIN:
        If curtainCounter > 0 And curtainCounter < 320 Then
            sec_Label.Visible = False
            timeLabel.Visible = False
            millisec_Label.Visible = False
            minutes_Label.Visible = False
            Label2.Visible = False
            Label1.Visible = False
            PictureBox1.Visible = False
            Panel1.Visible = False

            ' Lines run from curtainX, which stays 0, across to x 240, the width the enemy timers
            ' bounce within.
            close_gfx.DrawLine(thiscolor, curtainX, curtainY, 240, curtainY)
            ' One pixel lower per tick; after tick 319 curtainY is 319.
            curtainY = curtainY + 1
        End If

        If curtainCounter > 270 Then
            Label1.Visible = False
        End If
        ' At tick 320 both color_Timer and this timer stop, so Form43 is created and shown only
        ' once.
        If (curtainCounter >= 320) Then
            color_Timer.Enabled = False
            close_curtain_Timer.Enabled = False

            ' The new form is stored on formTracker so other code can find it.
            formTracker.frmForm43 = New Form43()
            formTracker.frmForm43.Show()
        End If
    End Sub


    ''' <summary>
    ''' Moves box18 by CTD_Options.xmov and ymov each tick, reversing a direction whenever the dot
    ''' reaches or passes an edge of the 240 by 320 area. With Left 220 and Width 24, 220 &gt;= 216
    ''' flips xmov, so a step of +3 becomes -3 and Left goes to 217.
    ''' </summary>
    Private Sub enemy1_Timer_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy1_Timer.Tick

        ' The comparison uses >= and <= rather than equality, so a dot that overshoots an edge
        ' still reverses instead of leaving the area.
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

        ' When box18 is the next target, the arrow is placed beside it before the move, so it
        ' trails the dot by one step.
        If showArrow = 1 And CTD_Options.arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box18_Xpos - arrow.Width
            arrow_Ypos = box18_Ypos
        End If

        ' Box18 adds its speeds, while boxes 19 to 21 subtract theirs, so equal speed values send
        ' them in opposite directions.
        box18_Ypos = box18_Ypos + CTD_Options.ymov
        box18_Xpos = box18_Xpos + CTD_Options.xmov

    End Sub

    ''' <summary>
    ''' Same bounce rule as enemy1_Timer for box19 using xmov2 and ymov2, but the speeds are
    ''' subtracted; here the arrow is placed after the move, so it sits beside the dot's new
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

        ' A positive ymov2 moves box19 up, and the edge checks above flip the sign when it reaches
        ' y 0.
        box19_Ypos = box19_Ypos - CTD_Options.ymov2
        box19_Xpos = box19_Xpos - CTD_Options.xmov2

        If showArrow = 2 And CTD_Options.arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box19_Xpos - arrow.Width
            arrow_Ypos = box19_Ypos
        End If

    End Sub

    ''' <summary>
    ''' Same bounce and arrow rule as enemy2_Timer for box20, using xmov3 and ymov3; the arrow
    ''' follows when showArrow is 3.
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
    ''' Same bounce and arrow rule as enemy2_Timer for box21, using xmov4 and ymov4; the arrow
    ''' follows when showArrow is 4.
    ''' </summary>
    Private Sub enemy4_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy4_Timer.Tick
        If box21_Ypos >= 320 - box21.Height Then
            CTD_Options.ymov4 = CTD_Options.ymov4 * -1
        End If

        If box21_Ypos <= 0 Then
            CTD_Options.ymov4 = CTD_Options.ymov4 * -1
        End If

        If box21_Xpos >= 240 - box21.Width Then
            CTD_Options.xmov4 = CTD_Options.xmov4 * -1
        End If

        If box21_Xpos <= 0 Then
            CTD_Options.xmov4 = CTD_Options.xmov4 * -1
        End If

        box21_Ypos = box21_Ypos - CTD_Options.ymov4
        box21_Xpos = box21_Xpos - CTD_Options.xmov4

        If showArrow = 4 And CTD_Options.arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box21_Xpos - arrow.Width
            arrow_Ypos = box21_Ypos
        End If

    End Sub


    ''' <summary>
    ''' Pauses both clocks while asking whether to leave the level. Yes stops every timer and opens
    ''' a fresh home form, replacing any existing one; No or Cancel restarts the clocks and the
    ''' music.
    ''' </summary>
    Private Sub PictureBox1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

        ' The clocks are paused before the dialog so the time the player spends answering is not
        ' counted.
        Display_Timer.Enabled = False
        LevelTimer.Enabled = False

        ' Plays the sound through the sound_stop class using stellar_0.wav.
        Dim soundStateEXIT As sound_stop
        soundStateEXIT = New sound_stop(strAppDir & "\stellar_0.wav")
        soundStateEXIT.Play()

        Dim thisChoice As MsgBoxResult
        thisChoice = MsgBox("Do you really want to exit this level and return to the main menu?", MsgBoxStyle.YesNoCancel, "ElroVo")
        ' Only Yes leaves the level; Cancel is handled the same way as No.
        If thisChoice = MsgBoxResult.Yes Then

            color_Timer.Enabled = False
            crash_Timer.Enabled = False
            Display_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            enemy1_Timer.Enabled = False
            enemy2_Timer.Enabled = False
            enemy3_Timer.Enabled = False
            enemy4_Timer.Enabled = False

            ' An existing home form is closed and replaced rather than reused, so the menu always
            ' opens fresh.
            If formTracker.frmhome Is Nothing Then
                formTracker.frmhome = New home()
                formTracker.frmhome.Show()
            Else
                formTracker.frmhome.Close()
                formTracker.frmhome = New home()
                formTracker.frmhome.Show()
            End If
        Else
            ' Restarts only the two clocks; the other timers were not stopped, and the music
            ' restarts only when soundState is 1.
            Display_Timer.Enabled = True
            LevelTimer.Enabled = True
            If CTD_Options.soundState = 1 Then
                Dim mysoud As Sound
                mysoud = New Sound(strAppDir & "\GZero_Clubber01_15000.wav")
                mysoud.Play()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows one crayon per remaining life for values from 0 to 5, so 3 lives leave crayon1 to
    ''' crayon3 visible; any other value changes nothing.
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
        ' Zero lives ends play: every crayon is hidden, the gameplay timers stop and the try_again
        ' button appears.
        If CTD_Options.lives = 0 Then
            crayon1.Visible = False
            crayon2.Visible = False
            crayon3.Visible = False
            crayon4.Visible = False
            crayon5.Visible = False

            ' LevelTimer and color_Timer are not in this list and keep running.
            crash_Timer.Enabled = False
            Display_Timer.Enabled = False
            enemy1_Timer.Enabled = False
            enemy2_Timer.Enabled = False
            enemy3_Timer.Enabled = False
            enemy4_Timer.Enabled = False

            try_again.Visible = True
            ' Set after the timers stop; WrongOrder checks this value so it does not switch them
            ' back on.
            gameover = 1

        End If

    End Sub

    ''' <summary>
    ''' Stops every game timer and opens a fresh home form, closing any existing one first, the same
    ''' way the exit confirmation does.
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
    ''' Advances this level's own clock, which goes up by one unit of seconds for every ten ticks,
    ''' and shows it on the second row of labels; unlike Display_Timer, the count lives on this
    ''' form.
    ''' </summary>
    Private Sub LevelTimer_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LevelTimer.Tick
        milliseconds1 = milliseconds1 + 1
        If milliseconds1 = 10 Then
            seconds1 = seconds1 + 1
            milliseconds1 = 0
        End If
        ' Checked after the seconds step, so 60 seconds roll into a minute in the same tick.
        If seconds1 = 60 Then
            minutes1 = minutes1 + 1
            seconds1 = 0
        End If

        minutes_Label2.Text = minutes1
        sec_Label2.Text = seconds1

        millisec_Label2.Text = milliseconds1
    End Sub

    ''' <summary>
    ''' Starts the background music again from the same wav file the level plays at load.
    ''' </summary>
    Private Sub soundOn_PictureBox_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOn_PictureBox.Click
        Dim mysoud As Sound
        mysoud = New Sound(strAppDir & "\GZero_Clubber01_15000.wav")
        mysoud.Play()
    End Sub

    ''' <summary>
    ''' Plays stellar_0.wav through sound_stop, the same call the exit button makes before its
    ''' dialog.
    ''' </summary>
    Private Sub soundOFFPictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOFFPictureBox.Click
        Dim soundStateObj As sound_stop
        soundStateObj = New sound_stop(strAppDir & "\stellar_0.wav")
        soundStateObj.Play()
    End Sub
End Class
