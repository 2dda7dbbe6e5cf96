''' <summary>
''' Runs one timed level in which the player moves the pointer across fifteen boxes in a fixed
''' order, box1 through box15, while box14 and box15 bounce around a 240 by 320 area. MouseMove
''' records the pointer position and paints a coloured trail, and crash_Timer polls that position
''' each tick: it grows a box and advances capturedDots when the next box in order is hit, and calls
''' WrongOrder when a later box is hit too early. WrongOrder also runs on every MouseUp before the
''' level is done; it charges at most one life, resets all capture state and repaints the background
''' to erase the trail. Capturing box15 calls endLevel, which starts close_curtain_Timer to sweep
''' lines down the form and then open Form26. Several timers share the fields below, and these
''' methods switch the timers on and off.
''' </summary>
Public Class Form25


    ''' <summary>
    ''' Arms the life penalty. While it is 1, the next WrongOrder subtracts one life and clears it
    ''' to 0, so a burst of wrong moves costs a single life. Capturing box1 sets it back to 1.
    ''' </summary>
    Dim loosingLife As Integer = 1

    ''' <summary>
    ''' Per-level clock driven by LevelTimer. Ten ticks of milliseconds1 make one step of seconds1,
    ''' and sixty of those make one minute.
    ''' </summary>
    Dim seconds1 As Integer = 0
    Dim milliseconds1 As Integer = 0
    Dim minutes1 As Integer = 0

    ''' <summary>
    ''' Set to 1 by updateLives when lives reach 0. While it is set, WrongOrder no longer restarts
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
    ''' Pen for the pointer trail and the curtain lines, replaced by pickcolor on every color_Timer
    ''' tick. thiscolor2 is the firework pen set by pickcolor2.
    ''' </summary>
    Dim thiscolor As Pen
    Dim thiscolor2 As Pen
    ''' <summary>
    ''' Colour index shared by pickcolor and pickcolor2. color_Timer sets it to a whole number from
    ''' 0 to 4.
    ''' </summary>
    Dim counter As Integer = 0

    ''' <summary>
    ''' Drawing surfaces created with CreateGraphics in the Load handler. gfxobj1 to gfxobj6 draw
    ''' the trail and gfxobj7 repaints the background in WrongOrder. What they draw is not kept, so
    ''' a repaint through OnPaint covers it.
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
    ''' Surfaces for the five firework effects drawn by dot1fx to dot5fx, plus close_gfx for the
    ''' curtain lines.
    ''' </summary>
    Dim fireowrks_gfx1 As Graphics
    Dim fireowrks_gfx2 As Graphics
    Dim fireowrks_gfx3 As Graphics
    Dim fireowrks_gfx4 As Graphics
    Dim fireowrks_gfx5 As Graphics
    Dim close_gfx As Graphics

    ''' <summary>
    ''' Current width and height of each firework rectangle. They start at 5, grow on each fireworks
    ''' timer tick, and WrongOrder resets them to 5.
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
    ''' Tick counts for the five fireworks timers. Each timer draws while its count is below 50 and
    ''' stops itself once the count passes 50.
    ''' </summary>
    Dim fwcounter As Integer = 0
    Dim fwcounter2 As Integer = 0
    Dim fwcounter3 As Integer = 0
    Dim fwcounter4 As Integer = 0
    Dim fwcounter5 As Integer = 0


    ''' <summary>
    ''' Last pointer position in client coordinates. MouseMove writes it and crash_Timer reads it
    ''' for hit tests.
    ''' </summary>
    Dim xloc As Integer
    Dim yloc As Integer

    Dim totaldots As Integer = 15
    ''' <summary>
    ''' Number of boxes captured in order, from 0 to 15. Box n can only be captured while this
    ''' equals n - 1.
    ''' </summary>
    Dim capturedDots As Integer = 0
    ''' <summary>
    ''' Each dotNstatus becomes 1 when box N is captured. crash_Timer requires every earlier flag to
    ''' be 1 as well as the count, and WrongOrder sets them all back to 0.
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
    ''' Set to 1 by endLevel. After that, MouseUp no longer calls WrongOrder, so lifting the pointer
    ''' cannot undo a finished level.
    ''' </summary>
    Dim levelDone As Integer = 0

    ''' <summary>
    ''' Positions picked at random by placeDots and then copied onto the box controls.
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
    ''' Start point of the next curtain line. Both values begin at 0, and close_curtain_Timer moves
    ''' curtainY down one pixel per tick.
    ''' </summary>
    Dim curtainX As Integer
    Dim curtainY As Integer
    Dim curtainCounter As Integer = 0

    ''' <summary>
    ''' Tells which box the arrow tracks. 0 means it sits beside a fixed box, 1 means enemy1_Timer
    ''' keeps it beside moving box14, and 2 means enemy2_Timer keeps it beside box15.
    ''' </summary>
    Dim showArrow As Integer = 0
    ''' <summary>
    ''' While this is 1, MouseMove paints the trail. The curtain sets it to 0 so the pointer no
    ''' longer draws over the closing animation.
    ''' </summary>
    Dim mouseon As Integer = 1

    ''' <summary>
    ''' Folder of the running assembly's first module, used to build the paths of the background
    ''' image and the sound files.
    ''' </summary>
    Dim strAppDir As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().GetModules()(0).FullyQualifiedName)

    Sub New()

        ' Loaded before InitializeComponent so OnPaint has an image as soon as the form is first
        ' painted. The Bitmap constructor throws if bg2.gif cannot be loaded from strAppDir.
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))

        ' Required for Windows Form Designer support 
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Stretches the whole background image over the client area on every repaint. The source
    ''' rectangle is the full image, so the picture takes the form's aspect ratio, not the file's.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        e.Graphics.DrawImage(backgroundImage, Me.ClientRectangle, New Rectangle(0, 0, _
        backgroundImage.Width, backgroundImage.Height), GraphicsUnit.Pixel)
    End Sub

    ''' <summary>
    ''' Syncs the lives display first and plays the start sound when CTD_Options.soundState is 1. It
    ''' then creates the drawing surfaces, sets the arrow beside box1 and starts the gameplay
    ''' timers, whose handlers draw through those surfaces.
    ''' </summary>
    Private Sub Form17_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        updateLives()

        ' The two sound icons are made visible only when sound is on.
        If CTD_Options.soundState = 1 Then
            Dim connectSound As New Sound(strAppDir & "\PW-Flute1b-Short-FadeOut-96bpm-C0.wav")
            connectSound.Play()
            soundOFFPictureBox.Visible = True
            soundOn_PictureBox.Visible = True
        End If
        home.hideOpenForms()

        ' Every surface is created from the same form, so the separate objects all draw onto one
        ' client area.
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

        LevelTimer.Enabled = True
    End Sub

    ''' <summary>
    ''' Stores the pointer position for crash_Timer. While mouseon is 1, it also stamps six small 3
    ''' by 3 squares and circles around the pointer, at offsets from -1 to +3 pixels, which together
    ''' form a thick crayon stroke. No hit test is done here, so a capture is noticed only on the
    ''' next crash_Timer tick.
    ''' </summary>
    Private Sub Form17_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        xloc = e.X
        yloc = e.Y

        If mouseon = 1 Then
            ' thiscolor is still Nothing until color_Timer first ticks. Calling pickcolor then
            ' uses counter's starting value of 0, which gives OrangeRed.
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
    ''' Releasing the mouse button before the level ends counts as breaking the line, so WrongOrder
    ''' resets the progress.
    ''' </summary>
    Private Sub Form17_MouseMove2(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        If levelDone <> 1 Then
            WrongOrder()
        End If
    End Sub


    ''' <summary>
    ''' Handles any broken sequence. It charges a life if one is armed, puts the arrow back beside
    ''' box1, stops and resets the five firework animations, and erases the trail by repainting the
    ''' background. It then clears all capture flags and shrinks the boxes back to 24 by 24.
    ''' </summary>
    Sub WrongOrder()


        ' Only one life is lost per arming, because loosingLife stays 0 until box1 is captured
        ' again. For example, with lives at 3, a wrong touch followed by a MouseUp leaves lives at
        ' 2, not 1.
        If loosingLife = 1 Then
            CTD_Options.lives = CTD_Options.lives - 1
            ' updateLives runs before the gameover test below. When this deduction reaches 0,
            ' updateLives sets gameover to 1, so the timers it stopped are not turned back on.
            updateLives()
            loosingLife = 0
        End If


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
        ' The background image is reloaded from disk on every reset.
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))
        ' Clearing to Color.Transparent wipes everything drawn on the form surface, including the
        ' trail. gfxobj7 then paints the background back in its place.
        gfxobj1.Clear(Color.Transparent)

        gfxobj7.DrawImage(backgroundImage, Me.ClientRectangle, New Rectangle(0, 0, _
        backgroundImage.Width, backgroundImage.Height), GraphicsUnit.Pixel)

        ' Progress restarts from box1, with capturedDots at 0 and every status flag at 0.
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

        ' enemy1_Timer is restarted here because capturing box14 stops it. enemy2_Timer is not
        ' touched here.
        If gameover = 0 Then
            crash_Timer.Enabled = True
            enemy1_Timer.Enabled = True
        End If
        ' Undoes the 1.2 growth applied on capture. Every box returns to 24 by 24, so the hit
        ' areas are the same on each attempt.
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

    Sub ScrollScreen()
    End Sub

    ''' <summary>
    ''' Each boxN_Xpos and boxN_Ypos property reads and writes the Left and Top of the matching box
    ''' control, so setting one moves the control on screen. crash_Timer and the enemy timers
    ''' position and test boxes through these properties.
    ''' </summary>
    Property box1_Xpos() As Integer
        Get
            box1_Xpos = box1.Left
        End Get
        Set(ByVal MyValue As Integer)
            box1.Left = MyValue
        End Set
    End Property
    Property box1_Ypos() As Integer
        Get
            box1_Ypos = box1.Top
        End Get
        Set(ByVal MyValue As Integer)
            box1.Top = MyValue
        End Set
    End Property
    Property box2_Xpos() As Integer
        Get
            box2_Xpos = box2.Left
        End Get
        Set(ByVal MyValue As Integer)
            box2.Left = MyValue
        End Set
    End Property
    Property box2_Ypos() As Integer
        Get
            box2_Ypos = box2.Top
        End Get
        Set(ByVal MyValue As Integer)
            box2.Top = MyValue
        End Set
    End Property
    Property box3_Xpos() As Integer
        Get
            box3_Xpos = box3.Left
        End Get
        Set(ByVal MyValue As Integer)
            box3.Left = MyValue
        End Set
    End Property
    Property box3_Ypos() As Integer
        Get
            box3_Ypos = box3.Top
        End Get
        Set(ByVal MyValue As Integer)
            box3.Top = MyValue
        End Set
    End Property
    Property box4_Xpos() As Integer
        Get
            box4_Xpos = box4.Left
        End Get
        Set(ByVal MyValue As Integer)
            box4.Left = MyValue
        End Set
    End Property
    Property box4_Ypos() As Integer
        Get
            box4_Ypos = box4.Top
        End Get
        Set(ByVal MyValue As Integer)
            box4.Top = MyValue
        End Set
    End Property
    Property box5_Xpos() As Integer
        Get
            box5_Xpos = box5.Left
        End Get
        Set(ByVal MyValue As Integer)
            box5.Left = MyValue
        End Set
    End Property
    Property box5_Ypos() As Integer
        Get
            box5_Ypos = box5.Top
        End Get
        Set(ByVal MyValue As Integer)
            box5.Top = MyValue
        End Set
    End Property
    Property box6_Xpos() As Integer
        Get
            box6_Xpos = box6.Left
        End Get
        Set(ByVal MyValue As Integer)
            box6.Left = MyValue
        End Set
    End Property
    Property box6_Ypos() As Integer
        Get
            box6_Ypos = box6.Top
        End Get
        Set(ByVal MyValue As Integer)
            box6.Top = MyValue
        End Set
    End Property
    Property box7_Xpos() As Integer
        Get
            box7_Xpos = box7.Left
        End Get
        Set(ByVal MyValue As Integer)
            box7.Left = MyValue
        End Set
    End Property
    Property box7_Ypos() As Integer
        Get
            box7_Ypos = box7.Top
        End Get
        Set(ByVal MyValue As Integer)
            box7.Top = MyValue
        End Set
    End Property
    Property box8_Xpos() As Integer
        Get
            box8_Xpos = box8.Left
        End Get
        Set(ByVal MyValue As Integer)
            box8.Left = MyValue
        End Set
    End Property
    Property box8_Ypos() As Integer
        Get
            box8_Ypos = box8.Top
        End Get
        Set(ByVal MyValue As Integer)
            box8.Top = MyValue
        End Set
    End Property
    Property box9_Xpos() As Integer
        Get
            box9_Xpos = box9.Left
        End Get
        Set(ByVal MyValue As Integer)
            box9.Left = MyValue
        End Set
    End Property
    Property box9_Ypos() As Integer
        Get
            box9_Ypos = box9.Top
        End Get
        Set(ByVal MyValue As Integer)
            box9.Top = MyValue
        End Set
    End Property
    Property box10_Xpos() As Integer
        Get
            box10_Xpos = box10.Left
        End Get
        Set(ByVal MyValue As Integer)
            box10.Left = MyValue
        End Set
    End Property
    Property box10_Ypos() As Integer
        Get
            box10_Ypos = box10.Top
        End Get
        Set(ByVal MyValue As Integer)
            box10.Top = MyValue
        End Set
    End Property
    Property box11_Xpos() As Integer
        Get
            box11_Xpos = box11.Left
        End Get
        Set(ByVal MyValue As Integer)
            box11.Left = MyValue
        End Set
    End Property
    Property box11_Ypos() As Integer
        Get
            box11_Ypos = box11.Top
        End Get
        Set(ByVal MyValue As Integer)
            box11.Top = MyValue
        End Set
    End Property
    Property box12_Xpos() As Integer
        Get
            box12_Xpos = box12.Left
        End Get
        Set(ByVal MyValue As Integer)
            box12.Left = MyValue
        End Set
    End Property
    Property box12_Ypos() As Integer
        Get
            box12_Ypos = box12.Top
        End Get
        Set(ByVal MyValue As Integer)
            box12.Top = MyValue
        End Set
    End Property
    Property box13_Xpos() As Integer
        Get
            box13_Xpos = box13.Left
        End Get
        Set(ByVal MyValue As Integer)
            box13.Left = MyValue
        End Set
    End Property
    Property box13_Ypos() As Integer
        Get
            box13_Ypos = box13.Top
        End Get
        Set(ByVal MyValue As Integer)
            box13.Top = MyValue
        End Set
    End Property
    Property box14_Xpos() As Integer
        Get
            box14_Xpos = box14.Left
        End Get
        Set(ByVal MyValue As Integer)
            box14.Left = MyValue
        End Set
    End Property
    Property box14_Ypos() As Integer
        Get
            box14_Ypos = box14.Top
        End Get
        Set(ByVal MyValue As Integer)
            box14.Top = MyValue
        End Set
    End Property
    Property box15_Xpos() As Integer
        Get
            box15_Xpos = box15.Left
        End Get
        Set(ByVal MyValue As Integer)
            box15.Left = MyValue
        End Set
    End Property
    Property box15_Ypos() As Integer
        Get
            box15_Ypos = box15.Top
        End Get
        Set(ByVal MyValue As Integer)
            box15.Top = MyValue
        End Set
    End Property


    ''' <summary>
    ''' Same mapping for the arrow control. The code places the arrow with its right edge against
    ''' the left edge of the box to capture next.
    ''' </summary>
    Property arrow_Xpos() As Integer
        Get
            arrow_Xpos = arrow.Left
        End Get
        Set(ByVal MyValue As Integer)
            arrow.Left = MyValue
        End Set
    End Property
    Property arrow_Ypos() As Integer
        Get
            arrow_Ypos = arrow.Top
        End Get
        Set(ByVal MyValue As Integer)
            arrow.Top = MyValue
        End Set
    End Property


    ''' <summary>
    ''' Int(Rnd() * 5) gives a whole number from 0 to 4, because Rnd returns at least 0 and less
    ''' than 1. Both pens are chosen from that one value, so the trail and firework colours change
    ''' together.
    ''' </summary>
    Private Sub color_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles color_Timer.Tick
        counter = (Int(Rnd() * 5))
        pickcolor()
        pickcolor2()
    End Sub

    ''' <summary>
    ''' Maps counter to the trail pen. A counter value with no matching branch leaves thiscolor as
    ''' it was.
    ''' </summary>
    Sub pickcolor()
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
    ''' Maps the same counter to the firework pen. Values 2 and 4 both give AntiqueWhite.
    ''' </summary>
    Sub pickcolor2()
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
    ''' Polls the stored pointer position against each box in turn. For box n, if the pointer is
    ''' strictly inside it and boxes 1 to n-1 are all captured, box n grows by 1.2, the count
    ''' becomes n and the arrow moves to box n+1. If fewer than n-1 boxes are captured, WrongOrder
    ''' resets the attempt. If box n is already captured, nothing happens, so passing back over old
    ''' boxes is harmless.
    ''' </summary>
    Private Sub crash_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles crash_Timer.Tick

        ' Box1 has no wrong-order branch, because the capturedDots = 0 test in its condition
        ' simply ignores it once it is captured. Capturing it re-arms loosingLife.
        If xloc > box1_Xpos And xloc < box1_Xpos + box1.Width And yloc < box1_Ypos + box1.Height And yloc > box1_Ypos And capturedDots = 0 Then
            ' Width and Height are Integer, so the Double product is rounded on assignment. For
            ' example, 24 * 1.2 = 28.8 becomes 29.
            box1.Width = box1.Width * 1.2
            box1.Height = box1.Height * 1.2

            capturedDots = 1
            dot1status = 1

            arrow_Xpos = box2_Xpos - arrow.Width
            arrow_Ypos = box2_Ypos

            loosingLife = 1
            continueGame()

        End If

        ' Example: with capturedDots at 0, touching box2 takes the ElseIf and calls WrongOrder.
        ' With capturedDots at 2 or more, neither branch runs.
        If xloc > box2_Xpos And xloc < box2_Xpos + box2.Width And yloc < box2_Ypos + box2.Height And yloc > box2_Ypos Then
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

        If xloc > box3_Xpos And xloc < box3_Xpos + box3.Width And yloc < box3_Ypos + box3.Height And yloc > box3_Ypos Then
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

        If xloc > box4_Xpos And xloc < box4_Xpos + box4.Width And yloc < box4_Ypos + box4.Height And yloc > box4_Ypos Then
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

        If xloc > box5_Xpos And xloc < box5_Xpos + box5.Width And yloc < box5_Ypos + box5.Height And yloc > box5_Ypos Then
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

        If xloc > box6_Xpos And xloc < box6_Xpos + box6.Width And yloc < box6_Ypos + box6.Height And yloc > box6_Ypos Then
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

        If xloc > box7_Xpos And xloc < box7_Xpos + box7.Width And yloc < box7_Ypos + box7.Height And yloc > box7_Ypos Then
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

        If xloc > box8_Xpos And xloc < box8_Xpos + box8.Width And yloc < box8_Ypos + box8.Height And yloc > box8_Ypos Then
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

        If xloc > box9_Xpos And xloc < box9_Xpos + box9.Width And yloc < box9_Ypos + box9.Height And yloc > box9_Ypos Then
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

        If xloc > box10_Xpos And xloc < box10_Xpos + box10.Width And yloc < box10_Ypos + box10.Height And yloc > box10_Ypos Then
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

        If xloc > box11_Xpos And xloc < box11_Xpos + box11.Width And yloc < box11_Ypos + box11.Height And yloc > box11_Ypos Then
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

        If xloc > box12_Xpos And xloc < box12_Xpos + box12.Width And yloc < box12_Ypos + box12.Height And yloc > box12_Ypos Then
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

        If xloc > box13_Xpos And xloc < box13_Xpos + box13.Width And yloc < box13_Ypos + box13.Height And yloc > box13_Ypos Then
            If capturedDots = 12 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 Then
                box13.Width = box13.Width * 1.2
                box13.Height = box13.Height * 1.2
                capturedDots = 13
                dot13status = 1

                ' Box14 is next and it moves, so the arrow is hidden here. Setting showArrow to 1
                ' hands its placement to enemy1_Timer.
                arrow.Visible = False
                showArrow = 1

            ElseIf capturedDots < 12 Then
                WrongOrder()

            End If
        End If

        If xloc > box14_Xpos And xloc < box14_Xpos + box14.Width And yloc < box14_Ypos + box14.Height And yloc > box14_Ypos Then
            If capturedDots = 13 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 Then
                box14.Width = box14.Width * 1.2
                box14.Height = box14.Height * 1.2
                capturedDots = 14
                dot14status = 1
                ' Stopping enemy1_Timer freezes box14 once it is captured. Setting showArrow to 2
                ' lets enemy2_Timer steer the arrow to box15.
                enemy1_Timer.Enabled = False
                arrow.Visible = False
                showArrow = 2

            ElseIf capturedDots < 13 Then
                WrongOrder()

            End If
        End If

        If xloc > box15_Xpos And xloc < box15_Xpos + box15.Width And yloc < box15_Ypos + box15.Height And yloc > box15_Ypos Then
            If capturedDots = 14 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 Then
                box15.Width = box15.Width * 1.2
                box15.Height = box15.Height * 1.2

                capturedDots = 15
                dot15status = 1
                ' Box15 stops moving before endLevel starts the closing sequence.
                enemy2_Timer.Enabled = False

                endLevel()

            ElseIf capturedDots < 14 Then
                WrongOrder()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Each dotNfx draws one rectangle outline in thiscolor2, anchored at box N's top-left corner
    ''' and sized by that box's firework factors. Repeated ticks leave a fan of growing outlines.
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
    ''' Marks the level finished so MouseUp no longer resets it. When the game is not over, it stops
    ''' the clock and the hit tests and starts the curtain.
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
    ''' Called after most captures. It only makes sure crash_Timer is enabled.
    ''' </summary>
    Sub continueGame()
        crash_Timer.Enabled = True
    End Sub

    ''' <summary>
    ''' Grows the first firework. Ticks 1 to 49 widen the rectangle by 3 and draw it, tick 50 does
    ''' neither, and tick 51 stops the timer. The width ends at 5 + 3 * 49 = 152.
    ''' </summary>
    Private Sub fireworks_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer.Tick
        fwcounter = fwcounter + 1
        If fwcounter < 50 Then
            fireworks_xfactor = fireworks_xfactor + 3
            ' fireworks_yfactor is an Integer, so adding 1.3 rounds back to a gain of 1. For
            ' example, 5 becomes 6.3, which is stored as 6. After 49 ticks the height is 54.
            fireworks_yfactor = fireworks_yfactor + 1.3
            dot1fx()
        End If
        If fwcounter > 50 Then
            fireworks_Timer.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same growth as fireworks_Timer, applied to the second firework with its own counter and
    ''' factors; timers 3 to 5 repeat it for their boxes.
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
    ''' Advances the game clock kept in Form1's fields. Ten ticks of milliseconds add one second and
    ''' sixty seconds add one minute, and the labels then show the new values.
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

        minutes_Label.Text = CStr(Form1.minutes)
        millisec_Label.Text = CStr(Form1.milliseconds)
        sec_Label.Text = CStr(Form1.seconds)

        ' At five minutes on that clock, the trial ends. The gameplay timers listed here stop, a
        ' message box is shown, and a new home form replaces any existing one.
        If Form1.minutes >= 5 Then
            color_Timer.Enabled = False
            crash_Timer.Enabled = False
            Display_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            enemy1_Timer.Enabled = False

            Dim msgresults As MsgBoxResult = MsgBox("We hope you enjoyed the free trial.  Please go to Pocketgear.com or Handango.com to purchase the full version.", MsgBoxStyle.OkOnly, "ElroVo")

            ' A tracked home form is closed and a new instance is created, so a fresh home
            ' instance is always the one shown.
            If formTracker.frmhome Is Nothing Then
                formTracker.frmhome = New home()
            Else
                formTracker.frmhome.Close()
                formTracker.frmhome = New home()
            End If
            formTracker.frmhome.Show()

        End If

    End Sub

    ''' <summary>
    ''' Returns arrow tracking to fixed-box mode. Only when CTD_Options.arrowState is 1 does it show
    ''' the arrow just left of box1; with the option off, the arrow's visibility is left unchanged.
    ''' </summary>
    Sub placeArrow()

        showArrow = 0

        'place arrow
        If CTD_Options.arrowState = 1 Then
            arrow.Visible = True

            arrow_Xpos = box1_Xpos - arrow.Width
            arrow_Ypos = box1_Ypos

        End If
    End Sub

    ''' <summary>
    ''' Scatters boxes 1 to 13 within small fixed windows so each layout varies slightly.
    ''' Random.Next excludes its upper bound, so box1 lands at X 25 to 29 and Y 15 to 19.
    ''' </summary>
    Sub placeDots()
        ' Masking Ticks with &H7FFFFFFF keeps the seed within the non-negative Integer range, so
        ' CInt cannot overflow.
        Dim rand As New Random(CInt(DateTime.Now.Ticks And &H7FFFFFFFL))

        box1_randomX = rand.Next(25, 30)
        box1_randomY = rand.Next(15, 20)
        box2_randomX = rand.Next(54, 60)
        box2_randomY = rand.Next(52, 60)
        box3_randomX = rand.Next(85, 90)
        box3_randomY = rand.Next(82, 87)
        box4_randomX = rand.Next(122, 130)
        box4_randomY = rand.Next(110, 115)
        box5_randomX = rand.Next(152, 155)
        box5_randomY = rand.Next(140, 145)
        box6_randomX = rand.Next(122, 130)
        box6_randomY = rand.Next(167, 170)
        box7_randomX = rand.Next(85, 90)
        box7_randomY = rand.Next(190, 195)
        box8_randomX = rand.Next(130, 135)
        box8_randomY = rand.Next(234, 239)
        box9_randomX = rand.Next(202, 210)
        box9_randomY = rand.Next(234, 239)
        box10_randomX = rand.Next(25, 30)
        box10_randomY = rand.Next(234, 239)
        box11_randomX = rand.Next(75, 80)
        box11_randomY = rand.Next(234, 239)
        box12_randomX = rand.Next(150, 180)
        box12_randomY = rand.Next(25, 50)
        box13_randomX = rand.Next(140, 170)
        box13_randomY = rand.Next(60, 80)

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
    ''' Stops all six gameplay timers and shows a fresh home form. It has no Handles clause, so it
    ''' runs only when attached to an event some other way.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        color_Timer.Enabled = False
        crash_Timer.Enabled = False
        Display_Timer.Enabled = False
        close_curtain_Timer.Enabled = False
        enemy1_Timer.Enabled = False
        enemy2_Timer.Enabled = False

        If formTracker.frmhome Is Nothing Then
            formTracker.frmhome = New home()
        Else
            formTracker.frmhome.Close()
            formTracker.frmhome = New home()
        End If
        formTracker.frmhome.Show()
    End Sub

    ''' <summary>
    ''' Plays the closing sequence one tick at a time. Each tick hides the sound icons, boxes,
    ''' crayons and arrow, pauses both clocks and turns off trail drawing. On ticks 1 to 319 it also
    ''' hides the labels and panels and draws one horizontal line from curtainX to x 240 at
    ''' curtainY, moving down a pixel each tick. On tick 320 it stops itself and color_Timer and
    ''' opens Form26.
    ''' </summary>
    Private Sub close_curtain_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles close_curtain_Timer.Tick

        soundOFFPictureBox.Visible = False
        soundOn_PictureBox.Visible = False

        LevelTimer.Enabled = False
        Display_Timer.Enabled = False
        level_Panel.Visible = True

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
        ' Starting from curtainY 0, the 319 lines cover rows 0 to 318 of the 240 by 320 area. Each
        ' line uses whatever colour thiscolor holds at that tick.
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
        If curtainCounter >= 320 Then
            color_Timer.Enabled = False

            close_curtain_Timer.Enabled = False
            ' formTracker.frmForm26 is replaced with a new instance before it is shown.
            formTracker.frmForm26 = New Form26()
            formTracker.frmForm26.Show()
        End If

    End Sub

    ''' <summary>
    ''' Bounces box14 inside the 240 by 320 area. A velocity component in CTD_Options flips sign
    ''' when the box touches or passes an edge, then the box moves by xmov and ymov. Because the
    ''' velocity is stored in CTD_Options rather than on this form, its sign carries over between
    ''' ticks and uses.
    ''' </summary>
    Private Sub enemy1_Timer_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy1_Timer.Tick

        If box14_Ypos >= 320 - box14.Height Then
            CTD_Options.ymov = CTD_Options.ymov * -1
        End If
        If box14_Ypos <= 0 Then
            CTD_Options.ymov = CTD_Options.ymov * -1
        End If
        If box14_Xpos >= (240 - box14.Width) Then
            CTD_Options.xmov = CTD_Options.xmov * -1
        End If
        If box14_Xpos <= 0 Then
            CTD_Options.xmov = CTD_Options.xmov * -1
        End If

        ' The arrow is set beside box14 before the move below, so it trails the box by one step.
        If showArrow = 1 And CTD_Options.arrowState = 1 Then
            arrow.Visible = True

            arrow_Xpos = box14_Xpos - arrow.Width
            arrow_Ypos = box14_Ypos
        End If

        box14_Ypos = box14_Ypos + CTD_Options.ymov
        box14_Xpos = box14_Xpos + CTD_Options.xmov

    End Sub

    ''' <summary>
    ''' Bounces box15 the way enemy1_Timer bounces box14, but subtracts xmov2 and ymov2, so a
    ''' positive value moves it up or left. Example: with ymov2 = 2 the box rises until Top &lt;= 0,
    ''' the sign flips to -2, and it falls again.
    ''' </summary>
    Private Sub enemy2_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy2_Timer.Tick

        If box15_Ypos >= 320 - box15.Height Then
            CTD_Options.ymov2 = CTD_Options.ymov2 * -1
        End If
        If box15_Ypos <= 0 Then
            CTD_Options.ymov2 = CTD_Options.ymov2 * -1
        End If
        If box15_Xpos >= (240 - box15.Width) Then
            CTD_Options.xmov2 = CTD_Options.xmov2 * -1
        End If
        If box15_Xpos <= 0 Then
            CTD_Options.xmov2 = CTD_Options.xmov2 * -1
        End If

        box15_Ypos = box15_Ypos - CTD_Options.ymov2
        box15_Xpos = box15_Xpos - CTD_Options.xmov2

        ' Here the arrow is placed after the move, so it stays level with box15's current
        ' position.
        If showArrow = 2 And CTD_Options.arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box15_Xpos - arrow.Width
            arrow_Ypos = box15_Ypos
        End If

    End Sub

    ''' <summary>
    ''' Pauses both clocks and asks whether to leave. Yes stops every gameplay timer and shows a
    ''' fresh home form. No or Cancel restarts the two clocks and replays the start sound if sound
    ''' is on. Other timers, such as crash_Timer, are not paused by this handler.
    ''' </summary>
    Private Sub PictureBox1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

        Display_Timer.Enabled = False
        LevelTimer.Enabled = False
        Dim msgresults As MsgBoxResult
        Dim connectSound As New sound_stop(strAppDir & "\stellar_0.wav")
        connectSound.Play()

        msgresults = MsgBox("Do you really want to exit this level and return to the main menu?", MsgBoxStyle.YesNoCancel, "ElroVo")
        If msgresults = MsgBoxResult.Yes Then

            color_Timer.Enabled = False
            crash_Timer.Enabled = False
            Display_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            enemy1_Timer.Enabled = False
            enemy2_Timer.Enabled = False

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
                Dim connectSound2 As New Sound(strAppDir & "\PW-Flute1b-Short-FadeOut-96bpm-C0.wav")
                connectSound2.Play()
            End If
        End If
    End Sub

    ''' <summary>
    ''' For lives from 5 down to 1, shows one crayon per remaining life. Any value outside 0 to 5
    ''' leaves the crayons as they were. At 0 it hides all crayons, stops the hit test, clock and
    ''' enemy timers, shows try_again and sets gameover.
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
            try_again.Visible = True
            gameover = 1
        End If
    End Sub

    ''' <summary>
    ''' Leaves after game over. It stops the gameplay timers and shows a fresh home form, the same
    ''' way PictureBox1_Click_1 does on Yes.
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
        Else
            formTracker.frmhome.Close()
            formTracker.frmhome = New home()
        End If
        formTracker.frmhome.Show()

    End Sub

    ''' <summary>
    ''' Per-level clock, separate from the one kept in Form1, shown in the second set of labels. It
    ''' uses the same rollover: ten ticks per second step and sixty seconds per minute. The exit
    ''' dialog pauses it and the curtain stops it.
    ''' </summary>
    Private Sub LevelTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LevelTimer.Tick

        milliseconds1 = milliseconds1 + 1
        If milliseconds1 = 10 Then
            seconds1 = seconds1 + 1
            milliseconds1 = 0
        End If
        If seconds1 = 60 Then
            minutes1 = minutes1 + 1
            seconds1 = 0
        End If

        minutes_Label2.Text = CStr(minutes1)
        sec_Label2.Text = CStr(seconds1)
        millisec_Label2.Text = CStr(milliseconds1)

    End Sub

    ''' <summary>
    ''' Each sound icon builds a Sound or sound_stop object for a wav file in strAppDir and calls
    ''' Play. Neither handler changes CTD_Options.soundState.
    ''' </summary>
    Private Sub soundOn_PictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOn_PictureBox.Click
        Dim connectSound As New Sound(strAppDir & "\PW-Flute1b-Short-FadeOut-96bpm-C0.wav")
        connectSound.Play()
    End Sub

    Private Sub soundOFFPictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOFFPictureBox.Click
        Dim connectSound As New sound_stop(strAppDir & "\stellar_0.wav")
        connectSound.Play()
    End Sub
End Class
