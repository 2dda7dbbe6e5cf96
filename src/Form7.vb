''' <summary>
''' Runs one dot-connecting level on a Windows Form: seven picture boxes are scattered at random,
''' the player drags the pointer to leave a colored trail across them, and a timer checks whether
''' the pointer enters them in the order box1 through box7. The mouse handlers only record the
''' pointer position and paint. crash_Timer runs the ordering test against the shared capture
''' counter and the dotNstatus flags, WrongOrder rolls that progress back and may cost a life, and
''' capturing box7 starts the curtain animation that opens Form8. Box7 keeps moving under
''' enemy1_Timer, bouncing inside a 240 by 320 area. Lives, sound and arrow settings live in
''' CTD_Options and the shared clock lives on Form1, and the load handler creates the Graphics
''' objects before it starts the timers that draw with them.
''' </summary>
Public Class Form7

    ''' <summary>
    ''' Gate for the life penalty, where 1 means the next WrongOrder removes a life. WrongOrder
    ''' drops it to 0 and only a fresh capture of box1 sets it back to 1. So while crash_Timer keeps
    ''' firing with the pointer over a wrong box, the player loses one life, not one per tick.
    ''' </summary>
    Dim loosingLife As Integer = 1
    ''' <summary>
    ''' Per-level clock fields advanced by LevelTimer in tenths, with seconds1 rolling into minutes1
    ''' at 60.
    ''' </summary>
    Dim seconds1 As Integer = 0
    Dim milliseconds1 As Integer = 0
    Dim minutes1 As Integer = 0
    ''' <summary>
    ''' updateLives sets this to 1 when lives reach 0. From then on WrongOrder no longer re-enables
    ''' crash_Timer and endLevel skips the curtain.
    ''' </summary>
    Dim gameover As Integer = 0

    'pen colors
    Dim pencolor1 As New Pen(Color.Azure)
    Dim pencolor2 As New Pen(Color.Aquamarine)
    Dim pencolor3 As New Pen(Color.BlueViolet)
    Dim pencolor4 As New Pen(Color.Plum)
    Dim pencolor5 As New Pen(Color.DarkCyan)
    Dim pencolor6 As New Pen(Color.OrangeRed)
    ''' <summary>
    ''' thiscolor is the trail pen set by pickcolor and thiscolor2 is the fireworks pen set by
    ''' pickcolor2. Both are replaced with a new Pen on every color_Timer tick.
    ''' </summary>
    Dim thiscolor As Pen
    Dim thiscolor2 As Pen

    ''' <summary>
    ''' Shared index for both color pickers. color_Timer sets it from Int(Rnd() * 5), and because
    ''' Rnd returns values from 0 up to but not including 1, the result is 0 through 4.
    ''' </summary>
    Dim counter As Integer = 0

    'Variables
    Dim gfxobj1 As Graphics
    ''' <summary>
    ''' Each of these comes from CreateGraphics in the load handler, so it draws straight onto the
    ''' client area. Nothing it draws is kept, and OnPaint covers it whenever the form repaints its
    ''' background.
    ''' </summary>
    Dim gfxobj2 As Graphics
    Dim gfxobj3 As Graphics
    Dim gfxobj4 As Graphics
    Dim gfxobj5 As Graphics
    Dim gfxobj6 As Graphics

    Dim backgroundImage As Image
    Dim gfxobj7 As Graphics


    Dim fireowrks_gfx1 As Graphics
    Dim fireowrks_gfx2 As Graphics
    Dim fireowrks_gfx3 As Graphics
    Dim fireowrks_gfx4 As Graphics
    Dim fireowrks_gfx5 As Graphics

    Dim close_gfx As Graphics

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
    ''' disables itself once the count passes 50, and WrongOrder zeroes all five.
    ''' </summary>
    Dim fwcounter As Integer = 0
    Dim fwcounter2 As Integer = 0
    Dim fwcounter3 As Integer = 0
    Dim fwcounter4 As Integer = 0
    Dim fwcounter5 As Integer = 0

    'variables
    Dim xloc As Integer
    ''' <summary>
    ''' Last pointer position from MouseMove, in client coordinates. It is updated even when mouseon
    ''' is 0, and crash_Timer hit-tests against it on every tick rather than on mouse events.
    ''' </summary>
    Dim yloc As Integer
    Dim totaldots As Integer = 7
    ''' <summary>
    ''' Number of boxes taken in order so far, from 0 to 7. Box N can be captured only when this
    ''' equals N-1, and the dotNstatus flags below record the same progress as per-box 1/0 markers
    ''' that crash_Timer also requires.
    ''' </summary>
    Dim capturedDots As Integer = 0
    Dim dot1status As Integer = 0
    Dim dot2status As Integer = 0
    Dim dot3status As Integer = 0
    Dim dot4status As Integer = 0
    Dim dot5status As Integer = 0
    Dim dot6status As Integer = 0
    Dim dot7status As Integer = 0

    Dim seconds As Integer = 0
    Dim milliseconds As Integer = 0
    ''' <summary>
    ''' Set to 1 by endLevel. After that the MouseUp handler no longer resets the attempt.
    ''' </summary>
    Dim levelDone As Integer = 0


    'random variables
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


    'curtain close values
    Dim curtainX As Integer
    Dim curtainY As Integer
    ''' <summary>
    ''' Tick count for close_curtain_Timer. curtainX and curtainY start at 0, and curtainY moves
    ''' down one pixel per tick while the counter is below 320.
    ''' </summary>
    Dim curtainCounter As Integer = 0


    'show arrow trigger
    Dim showArrow As Integer = 0

    'turn on / off mouse movement
    Dim mouseon As Integer = 1

    'connect to app directory
    Dim strAppDir As String = _
    System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().GetModules()(0).FullyQualifiedName)

    ''' <summary>
    ''' The background bitmap is loaded before InitializeComponent, so OnPaint always has an image
    ''' to draw once the form starts painting.
    ''' </summary>
    Sub New()
        backgroundImage = New System.Drawing.Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Stretches the whole bitmap onto the client rectangle, so the image scales to the form size.
    ''' Anything drawn through the CreateGraphics objects is overwritten whenever this repaint runs.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        e.Graphics.DrawImage(backgroundImage, Me.ClientRectangle, _
            New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), _
            GraphicsUnit.Pixel)
    End Sub

#Region "Form Stuff"
    ''' <summary>
    ''' updateLives runs first so the crayons match the lives carried over in CTD_Options before
    ''' play starts. Other open forms are hidden through home.hideOpenForms, and the drawing objects
    ''' are created before any timer is enabled.
    ''' </summary>
    Private Sub Form5_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'call updateLives subroutine
        updateLives()

        'play music from here
        If CTD_Options.soundState = 1 Then
            ' Music starts only when CTD_Options.soundState is 1, and the two sound buttons are
            ' shown only in that case.
            Dim sound1 As New Sound(strAppDir & "\GZero_Clubber01_15000.wav")
            sound1.Play()
            soundOFFPictureBox.Visible = True
            soundOn_PictureBox.Visible = True
        End If

        'check all forms for any open forms and hide them
        home.hideOpenForms()

        'create the objects for drawing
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

        'start the game 
        placeDots()
        ' placeArrow must follow placeDots because it positions the arrow from box1's new
        ' location. The timers start last, after every Graphics object they and the mouse handlers
        ' use exists.
        placeArrow()
        color_Timer.Enabled = True
        crash_Timer.Enabled = True
        Display_Timer.Enabled = True
        enemy1_Timer.Enabled = True
        LevelTimer.Enabled = True


    End Sub

#End Region

#Region "move the drawing on the screen"
    '// this event will move the picture on the screen and draw on the screen
    Private Sub Form5_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        ' The position is stored before the mouseon check, so crash_Timer keeps seeing the pointer
        ' even while the curtain has drawing switched off.
        xloc = e.X
        yloc = e.Y

        'mouseon = 1 is to allow the mouse movement and drawing to work.
        ' mouseon = 0 will disable drawing while not in this screen
        If mouseon = 1 Then

            'this code will change the line color
            If thiscolor Is Nothing Then
                ' Before the first color_Timer tick thiscolor is still Nothing, so a pen is made
                ' from the current counter, which is 0 at start and gives OrangeRed.
                pickcolor()
            End If

            ' Six 3-by-3 outlines at small offsets around the pointer make a thick trail. For
            ' example, at pointer (100, 50) the shapes together cover about x 99 to 106 and y 50
            ' to 55.
            gfxobj1.DrawRectangle(thiscolor, xloc + 1, yloc, 3, 3)
            gfxobj2.DrawEllipse(thiscolor, xloc + 2, yloc + 2, 3, 3)
            gfxobj3.DrawRectangle(thiscolor, xloc + 3, yloc, 3, 3)

            gfxobj4.DrawRectangle(thiscolor, xloc, yloc + 1, 3, 3)
            gfxobj5.DrawEllipse(thiscolor, xloc, yloc + 2, 3, 3)
            gfxobj6.DrawRectangle(thiscolor, xloc - 1, yloc + 1, 3, 3)

        End If

    End Sub

#End Region

#Region "Check the lines for match"

    ''' <summary>
    ''' Releasing the mouse button counts as breaking the line. Unless endLevel has already set
    ''' levelDone, the attempt is reset through WrongOrder.
    ''' </summary>
    Private Sub Form5_MouseMove2(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp

        'look to see if they finished the level first
        If levelDone <> 1 Then
            WrongOrder()
        End If
    End Sub

    ''' <summary>
    ''' Resets the current attempt to its starting state. It is called from MouseUp and from
    ''' crash_Timer whenever a box is entered too early, and it charges at most one life per mistake
    ''' through the loosingLife gate.
    ''' </summary>
    Sub WrongOrder()

        If loosingLife = 1 Then
            CTD_Options.lives = CTD_Options.lives - 1
            updateLives()

            loosingLife = 0
        End If

        ' Puts the arrow back beside box1 when arrows are enabled, because the sequence starts
        ' over.
        placeArrow()

        ' Stops any running fireworks and resets their rectangle sizes to the 5-pixel start, so
        ' the next burst grows from scratch.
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

        ' The bitmap is reloaded from disk and painted over the whole client area through gfxobj7
        ' after the transparent Clear. This wipes the drawn trail and any fireworks from the
        ' screen.
        backgroundImage = New System.Drawing.Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))

        gfxobj1.Clear(Color.Transparent)

        gfxobj7.DrawImage(backgroundImage, Me.ClientRectangle, _
            New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), _
            GraphicsUnit.Pixel)

        ' Progress is rewound to zero, so crash_Timer again accepts only box1 as the first
        ' capture.
        capturedDots = 0
        dot1status = 0
        dot2status = 0
        dot3status = 0
        dot4status = 0
        dot5status = 0

        fwcounter = 0
        fwcounter2 = 0
        fwcounter3 = 0
        fwcounter4 = 0
        fwcounter5 = 0

        ' After game over crash_Timer stays off, so no further captures or penalties occur.
        If gameover = 0 Then
            crash_Timer.Enabled = True
        End If

        ' Boxes that grew by 1.2 on capture go back to 24 pixels, which also restores the hit
        ' areas that crash_Timer tests.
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
    End Sub

#End Region

#Region "scroll screen"
    Sub ScrollScreen()

    End Sub


#End Region

#Region "Boxes"

    '/////////////////////////////////////////////
    'box position and size functions.
    '/////////////////////////////////////////////
    'box1
    Public Property box1_Xpos() As Integer
        Get
            ' Each boxN_Xpos and boxN_Ypos pair reads and writes the control's Left and Top
            ' directly, so an assignment moves the picture box on screen at once.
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

    'box2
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

    'box3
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

    'box4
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

    'box5 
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

    'box6 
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

    'box7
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

    'arrow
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
#End Region

#Region "colors"

    '/////////////////////////////////////////////
    'This timer is set to trigger every so often and thru a random
    'color for each dot 
    '/////////////////////////////////////////////
    Private Sub color_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles color_Timer.Tick

        'pick a random color index
        counter = CInt(Int(Rnd() * 5))

        'choose colors
        pickcolor()
        pickcolor2()
    End Sub

    '/////////////////////////////////////////////
    'color picker for drawing lines
    '/////////////////////////////////////////////
    Sub pickcolor()
        ' Replaces thiscolor with a new Pen that matches counter. A counter value without a branch
        ' leaves the previous pen in place.
        If counter = 0 Then thiscolor = New Pen(Color.OrangeRed)
        If counter = 1 Then thiscolor = New Pen(Color.Tomato)
        If counter = 2 Then thiscolor = New Pen(Color.Plum)
        If counter = 3 Then thiscolor = New Pen(Color.LightSkyBlue)
        If counter = 4 Then thiscolor = New Pen(Color.Aqua)
        If counter = 5 Then thiscolor = New Pen(Color.Yellow)
    End Sub

    '/////////////////////////////////////////////
    'color picker for fireworks
    '/////////////////////////////////////////////
    Sub pickcolor2()
        ' Uses the same index as pickcolor but a separate palette, so the trail and fireworks
        ' colors change together on each tick.
        If counter = 0 Then thiscolor2 = New Pen(Color.CornflowerBlue)
        If counter = 1 Then thiscolor2 = New Pen(Color.SeaGreen)
        If counter = 2 Then thiscolor2 = New Pen(Color.AntiqueWhite)
        If counter = 3 Then thiscolor2 = New Pen(Color.PapayaWhip)
        If counter = 4 Then thiscolor2 = New Pen(Color.AntiqueWhite)
        If counter = 5 Then thiscolor2 = New Pen(Color.Orchid)
    End Sub

#End Region

#Region "determine if box was clicked on"

    ''' <summary>
    ''' Polled hit test against the last pointer position, using strict bounds: for box1 at Left 30
    ''' with Width 24, only x 31 to 53 counts. A box is captured only when capturedDots equals its
    ''' predecessor count and every earlier status flag is 1. Entering a box while fewer boxes are
    ''' taken calls WrongOrder, while entering one already captured does nothing. Box1 has no
    ''' wrong-order branch because it is always the valid first target.
    ''' </summary>
    Private Sub crash_Timer_Tick(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles crash_Timer.Tick

        'this checks for the edges of the box and whether or not it was captured
        'in the correct order

        If (xloc > box1_Xpos And xloc < box1_Xpos + box1.Width) AndAlso _
           (yloc < box1_Ypos + box1.Height And yloc > box1_Ypos) Then

            If capturedDots = 0 Then
                ' Multiplying by 1.2 and storing back into an Integer rounds the result, so 24
                ' becomes 29 (from 28.8). The larger box shows it was taken and also widens its
                ' hit area.
                box1.Width = box1.Width * 1.2
                box1.Height = box1.Height * 1.2

                capturedDots = 1
                dot1status = 1
                'moveArrow
                arrow_Xpos = box2_Xpos - arrow.Width
                ' With arrow_Xpos set to box2's Left minus the arrow width, the arrow sits flush
                ' against box2's left side, top-aligned, marking the next target.
                arrow_Ypos = box2_Ypos


                ' A successful box1 capture re-arms the life penalty for the next mistake.
                loosingLife = 1
                continueGame()
            End If
        End If

        If (xloc > box2_Xpos And xloc < box2_Xpos + box2.Width) AndAlso _
           (yloc < box2_Ypos + box2.Height And yloc > box2_Ypos) Then

            If capturedDots = 1 And dot1status = 1 Then
                box2.Width = box2.Width * 1.2
                box2.Height = box2.Height * 1.2

                capturedDots = 2
                dot2status = 1
                'moveArrow
                arrow_Xpos = box3_Xpos - arrow.Width
                arrow_Ypos = box3_Ypos

                continueGame()
            ElseIf capturedDots < 1 Then
                ' Reached only when the pointer enters box2 before box1 is taken. With
                ' capturedDots above 1, box2 is already done and neither branch runs.
                WrongOrder()
            End If
        End If

        If (xloc > box3_Xpos And xloc < box3_Xpos + box3.Width) AndAlso _
           (yloc < box3_Ypos + box3.Height And yloc > box3_Ypos) Then

            If capturedDots = 2 And dot1status = 1 And dot2status = 1 Then
                box3.Width = box3.Width * 1.2
                box3.Height = box3.Height * 1.2

                capturedDots = 3
                dot3status = 1
                'moveArrow
                arrow_Xpos = box4_Xpos - arrow.Width
                arrow_Ypos = box4_Ypos

                continueGame()
            ElseIf capturedDots < 2 Then
                WrongOrder()
            End If
        End If

        If (xloc > box4_Xpos And xloc < box4_Xpos + box4.Width) AndAlso _
        (yloc < box4_Ypos + box4.Height And yloc > box4_Ypos) Then

            If capturedDots = 3 And dot1status = 1 And dot2status = 1 And _
                        dot3status = 1 Then
                box4.Width = box4.Width * 1.2
                box4.Height = box4.Height * 1.2

                capturedDots = 4
                dot4status = 1
                'moveArrow
                arrow_Xpos = box5_Xpos - arrow.Width
                arrow_Ypos = box5_Ypos

                continueGame()
            ElseIf capturedDots < 3 Then
                WrongOrder()
            End If
        End If


        If (xloc > box5_Xpos And xloc < box5_Xpos + box5.Width) AndAlso _
        (yloc < box5_Ypos + box5.Height And yloc > box5_Ypos) Then

            If capturedDots = 4 And dot1status = 1 And dot2status = 1 And _
            dot3status = 1 And dot4status = 1 Then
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

        If (xloc > box6_Xpos And xloc < box6_Xpos + box6.Width) AndAlso _
       (yloc < box6_Ypos + box6.Height And yloc > box6_Ypos) Then

            If capturedDots = 5 And dot1status = 1 And dot2status = 1 And _
            dot3status = 1 And dot4status = 1 And dot5status = 1 Then
                box6.Width = box6.Width * 1.2
                box6.Height = box6.Height * 1.2

                capturedDots = 6
                dot6status = 1
                ' Box7 keeps moving, so no fixed arrow spot exists. The arrow is hidden here and
                ' showArrow hands its placement to enemy1_Timer, which puts it beside box7 on each
                ' tick.
                arrow.Visible = False
                showArrow = 1
                continueGame()
            ElseIf capturedDots < 5 Then
                WrongOrder()
            End If
        End If

        If (xloc > box7_Xpos And xloc < box7_Xpos + box7.Width) AndAlso _
       (yloc < box7_Ypos + box7.Height And yloc > box7_Ypos) Then

            If capturedDots = 6 And dot1status = 1 And dot2status = 1 And _
            dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 Then
                box7.Width = box7.Width * 1.2
                box7.Height = box7.Height * 1.2

                capturedDots = 7
                dot7status = 1

                ' Stopping enemy1_Timer freezes box7 before endLevel starts the curtain.
                enemy1_Timer.Enabled = False
                endLevel()

            ElseIf capturedDots < 6 Then
                WrongOrder()
            End If
        End If
    End Sub
#End Region

#Region "Fireworks"
    ''' <summary>
    ''' Each dotNfx draws one outline anchored at its box's top-left corner in the fireworks pen.
    ''' Its width and height come from the matching fireworks factor pair, which the fireworks
    ''' timers grow.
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
#End Region

#Region "Level Management"
    ''' <summary>
    ''' Marks the level finished. If the game is not over, it stops the shared clock and the hit
    ''' test and starts the curtain, which later opens Form8.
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
    ''' Re-enables crash_Timer. It is called from inside crash_Timer's own tick, where the timer is
    ''' already on, so polling simply continues.
    ''' </summary>
    Sub continueGame()
        crash_Timer.Enabled = True
    End Sub

#End Region

#Region "Timers"

    '/////////////////////////////////////////////
    'firework timers.  sets off line from boxes in random colors
    '/////////////////////////////////////////////
    Private Sub fireworks_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer.Tick

        'limit the amount of time fireworks happen
        fwcounter = fwcounter + 1

        ' Each drawing tick widens the outline by 3 and, because CInt(5 + 1.3) rounds to 6, adds 1
        ' to its height. After the 49 drawing ticks the outline is 152 by 54. Tick 50 draws
        ' nothing and tick 51 disables the timer.
        If fwcounter < 50 Then
            fireworks_xfactor = fireworks_xfactor + 3
            fireworks_yfactor = CInt(fireworks_yfactor + 1.3)
            dot1fx()
        End If

        If fwcounter > 50 Then
            fireworks_Timer.Enabled = False
        End If
    End Sub

    Private Sub fireworks_Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer2.Tick

        'limit the amount of time fireworks happen
        fwcounter2 = fwcounter2 + 1

        If fwcounter2 < 50 Then
            fireworks_xfactor2 = fireworks_xfactor2 + 3
            fireworks_yfactor2 = CInt(fireworks_yfactor2 + 1.3)
            dot2fx()
        End If

        If fwcounter2 > 50 Then
            fireworks_Timer2.Enabled = False
        End If
    End Sub

    Private Sub fireworks_Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer3.Tick

        'limit the amount of time fireworks happen
        fwcounter3 = fwcounter3 + 1

        If fwcounter3 < 50 Then
            fireworks_xfactor3 = fireworks_xfactor3 + 3
            fireworks_yfactor3 = CInt(fireworks_yfactor3 + 1.3)
            dot3fx()
        End If

        If fwcounter3 > 50 Then
            fireworks_Timer3.Enabled = False
        End If
    End Sub

    Private Sub fireworks_Timer4_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer4.Tick

        'limit the amount of time fireworks happen
        fwcounter4 = fwcounter4 + 1

        If fwcounter4 < 50 Then
            fireworks_xfactor4 = fireworks_xfactor4 + 3
            fireworks_yfactor4 = CInt(fireworks_yfactor4 + 1.3)
            dot4fx()
        End If

        If fwcounter4 > 50 Then
            fireworks_Timer4.Enabled = False
        End If
    End Sub

    Private Sub fireworks_Timer5_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer5.Tick

        'limit the amount of time fireworks happen
        fwcounter5 = fwcounter5 + 1

        If fwcounter5 < 50 Then
            fireworks_xfactor5 = fireworks_xfactor5 + 3
            fireworks_yfactor5 = CInt(fireworks_yfactor5 + 1.3)
            dot5fx()
        End If

        If fwcounter5 > 50 Then
            fireworks_Timer5.Enabled = False
        End If
    End Sub

    '/////////////////////////////////////////////
    'Display the time to the user on screen
    '/////////////////////////////////////////////
    Private Sub Display_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Display_Timer.Tick
        ' Counts tenths on counters held by Form1, so the running time carries across levels
        ' instead of restarting: 10 tenths make a second and 60 seconds a minute. The labels show
        ' the raw numbers, so 1 minute 5.3 seconds appears as 1, 5 and 3.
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

    End Sub
#End Region

#Region "arrows and dot placement"
    ''' <summary>
    ''' Clearing showArrow stops enemy1_Timer from moving the arrow to box7. When arrows are turned
    ''' off in CTD_Options, the arrow is neither shown nor moved.
    ''' </summary>
    Sub placeArrow()
        'hide arrow
        showArrow = 0

        'check to see if user wants arrows shown
        If CTD_Options.arrowState = 1 Then
            arrow.Visible = True

            'place arrow in default positionarrow
            arrow_Xpos = box1_Xpos - arrow.Width
            arrow_Ypos = box1_Ypos
        End If
    End Sub

    '/////////////////////////////////////////////
    'this function will randomly place the dots on the screen
    '/////////////////////////////////////////////
    Sub placeDots()

        'create the random number variables
        Dim rnd As New Random(CInt(DateTime.Now.Ticks And Integer.MaxValue))


        '//////////////////////
        'adjust the bounderies for the random variable areas. 
        'There are a set amount of areas that I can divid into sections
        'Right now I can have 7 locations that are about 40 pixels high and 60 pixels wide.
        'Right now I don't mind over laying the boxes on top of each other
        '//////////////////////

        box1_randomX = rnd.Next(25, 50)
        ' Random is seeded from the clock ticks masked with Integer.MaxValue, so the seed is a
        ' non-negative Integer. The upper bound of Next is exclusive, so box1 lands at x 25 to 49
        ' and y 50 to 124, and box4's x range is only 205 to 209. The ranges overlap, so boxes can
        ' cover each other.
        box1_randomY = rnd.Next(50, 125)

        box2_randomX = rnd.Next(80, 100)
        box2_randomY = rnd.Next(50, 100)

        box3_randomX = rnd.Next(130, 140)
        box3_randomY = rnd.Next(75, 125)

        box4_randomX = rnd.Next(205, 210)
        box4_randomY = rnd.Next(50, 100)

        box5_randomX = rnd.Next(170, 180)
        box5_randomY = rnd.Next(50, 150)

        box6_randomX = rnd.Next(100, 180)
        box6_randomY = rnd.Next(150, 230)

        box7_randomX = rnd.Next(130, 150)
        box7_randomY = rnd.Next(150, 230)

        ' Writing through the position properties moves each control immediately.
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


    End Sub

#End Region

#Region "buttons on screen"
    '/////////////////////////////////////////////
    'this will take me out of one form and into the next
    '/////////////////////////////////////////////
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Stops every game timer before switching forms, so nothing on this level keeps drawing or
        ' counting.
        color_Timer.Enabled = False
        crash_Timer.Enabled = False
        Display_Timer.Enabled = False
        close_curtain_Timer.Enabled = False
        enemy1_Timer.Enabled = False
        If formTracker.frmhome Is Nothing Then
            formTracker.frmhome = New home
        Else
            formTracker.frmhome.Close()
            formTracker.frmhome = New home
        End If
        formTracker.frmhome.Show()
    End Sub

    '/////////////////////////////////////////////
    'this closes the curtain after successful completion of the level
    '/////////////////////////////////////////////
    Private Sub close_curtain_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles close_curtain_Timer.Tick
        ' Runs until the counter reaches 320. The first tick hides the boxes, crayons, arrow and
        ' sound buttons, stops the level clock and sets mouseon to 0 so the trail stops drawing.
        ' Later ticks repeat the same assignments.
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

        crayon1.Visible = False
        crayon2.Visible = False
        crayon3.Visible = False
        crayon4.Visible = False
        crayon5.Visible = False

        arrow.Visible = False

        curtainCounter = curtainCounter + 1
        mouseon = 0

        If curtainCounter > 0 And curtainCounter < 320 Then
            sec_Label.Visible = False
            timeLabel.Visible = False
            millisec_Label.Visible = False
            minutes_Label.Visible = False
            Label2.Visible = False
            Label1.Visible = False
            arrow.Visible = False
            PictureBox1.Visible = False
            Panel1.Visible = False

            ' Draws one horizontal line across to x 240 per tick in the trail pen, starting at row
            ' 0 and moving down. By tick 319 rows 0 to 318 are covered, the same 240 by 320 area
            ' that enemy1_Timer uses.
            close_gfx.DrawLine(thiscolor, curtainX, curtainY, 240, curtainY)
            curtainY = curtainY + 1

        End If

        If curtainCounter > 270 Then
            Label1.Visible = False
        End If

        ' At 320 the curtain is complete. The timer switches itself off here so that Form8 is
        ' created and shown once.
        If curtainCounter >= 320 Then
            color_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            formTracker.frmForm8 = New Form8
            formTracker.frmForm8.Show()
        End If

    End Sub


    '/////////////////////////////////////////////
    'This is the intended movement of the enemy within the screen
    '/////////////////////////////////////////////
    Private Sub enemy1_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy1_Timer.Tick

        ' Bounces box7 by flipping the step signs kept in CTD_Options, and the far-edge tests use
        ' box5's size. For example, with ymov 2 and box5.Height 24, box7 at Top 296 flips ymov to
        ' -2 and moves to 294 on the same tick.
        If box7_Ypos >= 320 - box5.Height Then
            CTD_Options.ymov = CTD_Options.ymov * -1
        End If


        If box7_Ypos <= 0 Then
            CTD_Options.ymov = CTD_Options.ymov * -1
        End If

        If box7_Xpos >= 240 - box5.Width Then
            CTD_Options.xmov = CTD_Options.xmov * -1
        End If


        If box7_Xpos <= 0 Then
            CTD_Options.xmov = CTD_Options.xmov * -1
        End If

        box7_Ypos = box7_Ypos + CTD_Options.ymov
        box7_Xpos = box7_Xpos + CTD_Options.xmov

        'show the arrow for the user if needed
        If showArrow = 1 And CTD_Options.arrowState = 1 Then
            ' The arrow follows box7 only after the box6 capture has set showArrow, and only when
            ' arrows are enabled.
            arrow.Visible = True
            arrow_Xpos = box7_Xpos - arrow.Width
            arrow_Ypos = box7_Ypos
        End If

    End Sub

    '/////////////////////////////////////////////
    'this will take me out of one form and into the next 
    '/////////////////////////////////////////////
    Private Sub PictureBox1_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        ' Both clocks pause while the confirmation dialog is open. The sound_stop object for
        ' stellar_0.wav is played before the question is asked.
        Display_Timer.Enabled = False
        LevelTimer.Enabled = False
        Dim rsp As MsgBoxResult


        Dim stop_sound As New sound_stop(strAppDir & "\stellar_0.wav")
        stop_sound.Play()
        ' Yes leaves for the home form. No and Cancel both resume the two clocks and restart the
        ' music when sound is on.
        rsp = MsgBox("Do you really want to exit this level and return to the main menu?", MsgBoxStyle.YesNoCancel, "ElroVo")
        If rsp = MsgBoxResult.Yes Then
            color_Timer.Enabled = False
            crash_Timer.Enabled = False
            Display_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            enemy1_Timer.Enabled = False

            ' An existing home form is closed and replaced with a new instance, so home is shown
            ' in its starting state.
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
            'play music from here
            If CTD_Options.soundState = 1 Then
                Dim sound1 As New Sound(strAppDir & "\GZero_Clubber01_15000.wav")
                sound1.Play()
            End If
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Shows one crayon per remaining life for values 5 down to 1, and a value outside 0 to 5
    ''' leaves the crayons unchanged. At 0 it ends play: polling, the shared clock and box7's
    ''' movement stop, try_again appears, and gameover keeps WrongOrder and endLevel from restarting
    ''' anything.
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

            try_again.Visible = True

            gameover = 1
        End If
    End Sub

    ''' <summary>
    ''' Leaves the lost level for a fresh home form after stopping all game timers, in the same way
    ''' the exit button does.
    ''' </summary>
    Private Sub try_again_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles try_again.Click
        color_Timer.Enabled = False
        crash_Timer.Enabled = False
        Display_Timer.Enabled = False
        close_curtain_Timer.Enabled = False
        enemy1_Timer.Enabled = False

        If formTracker.frmhome Is Nothing Then
            formTracker.frmhome = New home
        Else
            formTracker.frmhome.Close()
            formTracker.frmhome = New home
        End If
        formTracker.frmhome.Show()
    End Sub


    '/////////////////////////////////////////////
    'Update the time on screen
    '/////////////////////////////////////////////
    Private Sub LevelTimer_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LevelTimer.Tick
        ' Uses the same tenths, seconds and minutes roll-over as Display_Timer, but on this form's
        ' own fields and second set of labels, so it measures time spent on this level alone. It
        ' stops when the curtain starts or the exit dialog opens.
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
    ''' Starts the music track again each time the button is clicked, with no check of soundState.
    ''' </summary>
    Private Sub soundOn_PictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOn_PictureBox.Click
        'play music from here
        Dim sound1 As New Sound(strAppDir & "\GZero_Clubber01_15000.wav")
        sound1.Play()
    End Sub

    ''' <summary>
    ''' Creates a sound_stop for stellar_0.wav and calls Play, the same call the exit dialog makes.
    ''' </summary>
    Private Sub soundOFFPictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOFFPictureBox.Click
        'stop the music from here
        Dim sound2 As New sound_stop(strAppDir & "\stellar_0.wav")
        sound2.Play()
    End Sub
End Class
