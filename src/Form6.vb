Public Class Form6

    ''' <summary>
    ''' While this is 1, the next wrong move costs a life and sets it to 0. Only capturing box1 sets
    ''' it back to 1, so repeated wrong moves before box1 is taken again cost a single life.
    ''' </summary>
    Dim loosingLife As Integer = 1
    Dim seconds1 As Integer = 0 ' seconds variable for level timer
    Dim milliseconds1 As Integer = 0 ' milliseconds variable for level timer
    Dim minutes1 As Integer = 0 ' minutes variable for level timer
    Dim gameover As Integer = 0 ' gameover variable
    Dim pencolor1 As New Pen(Color.Azure) ' color 1 for level
    Dim pencolor2 As New Pen(Color.Aquamarine) ' color 2 for level
    Dim pencolor3 As New Pen(Color.BlueViolet) ' color 3 for level
    Dim pencolor4 As New Pen(Color.Plum)  ' color 4 for level
    Dim pencolor5 As New Pen(Color.DarkCyan) ' color 5 for level
    Dim pencolor6 As New Pen(Color.OrangeRed) ' color 6 for level
    Dim thiscolor As Pen ' initiate color variable for level
    Dim thiscolor2 As Pen ' initiate color variable 2 for level
    Dim counter As Integer = 0 ' initiate counter variable for level

    Dim gfxobj1 As Graphics ' initiate graphics object 1 for level
    Dim gfxobj2 As Graphics ' initiate graphics object 2 for level
    Dim gfxobj3 As Graphics ' initiate graphics object 3 for level
    Dim gfxobj4 As Graphics  ' initiate graphics object 4 for level
    Dim gfxobj5 As Graphics ' initiate graphics object 5 for level
    Dim gfxobj6 As Graphics ' initiate graphics object 6 for level
    Dim gfxobj7 As Graphics ' initiate graphics object 7 for level

    Dim fireowrks_gfx1 As Graphics ' initiate graphics object fireworks_gfx1 for level
    Dim fireowrks_gfx2 As Graphics ' initiate graphics object fireworks_gfx2 for level
    Dim fireowrks_gfx3 As Graphics ' initiate graphics object fireworks_gfx3 for level
    Dim fireowrks_gfx4 As Graphics ' initiate graphics object fireworks_gfx4 for level
    Dim fireowrks_gfx5 As Graphics ' initiate graphics object fireworks_gfx5 for level

    Dim close_gfx As Graphics ' initiate graphics object close_gfx for level

    ' INTEGER VARIABLES

    Dim fireworks_xfactor As Integer = 5 ' initiate variable fireworks_xfactor_integer for level 
    Dim fireworks_yfactor As Integer = 5 ' initiate variable fireworks_yfactor_integer for level 

    Dim fireworks_xfactor2 As Integer = 5 ' initiate variable fireworks_xfactor2_integer for level 
    Dim fireworks_yfactor2 As Integer = 5 ' initiate variable fireworks_yfactor2_integer for level 

    Dim fireworks_xfactor3 As Integer = 5 ' initiate variable fireworks_xfactor3_integer for level 
    Dim fireworks_yfactor3 As Integer = 5 ' initiate variable fireworks_yfactor3_integer for level 

    Dim fireworks_xfactor4 As Integer = 5 ' initiate variable fireworks_xfactor4_integer for level 
    Dim fireworks_yfactor4 As Integer = 5 ' initiate variable fireworks_yfactor4_integer for level 

    Dim fireworks_xfactor5 As Integer = 5 ' initiate variable fireworks_xfactor5_integer for level 
    Dim fireworks_yfactor5 As Integer = 5 ' initiate variable fireworks_yfactor5_integer for level 

    Dim fwcounter As Integer = 0 ' initiate counter variable fwcounter_integer for level
    Dim fwcounter2 As Integer = 0 ' initiate counter variable fwcounter2_integer for level
    Dim fwcounter3 As Integer = 0 ' initiate counter variable fwcounter3_integer for level
    Dim fwcounter4 As Integer = 0 ' initiate counter variable fwcounter4_integer for level
    Dim fwcounter5 As Integer = 0 ' initiate counter variable fwcounter5_integer for level

    Dim xloc As Integer ' initiate variable xloc_integer for level
    Dim yloc As Integer ' initiate variable yloc_integer for level
    Dim totaldots As Integer = 7 ' initiate variable totaldots_integer for level, assigning 7
    Dim capturedDots As Integer = 0 ' initiate variable capturedDots_integer for level, assigning 0
    Dim dot1status As Integer = 0 ' initiate variable dot1status_integer for level, assigning 0
    Dim dot2status As Integer = 0 ' initiate variable dot2status_integer for level, assigning 0
    Dim dot3status As Integer = 0 ' initiate variable dot3status_integer for level, assigning 0
    Dim dot4status As Integer = 0 ' initiate variable dot4status_integer for level, assigning 0
    Dim dot5status As Integer = 0 ' initiate variable dot5status_integer for level, assigning 0
    Dim dot6status As Integer = 0 ' initiate variable dot6status_integer for level, assigning 0
    Dim dot7status As Integer = 0 ' initiate variable dot7status_integer for level, assigning 0

    Dim seconds As Integer = 0 ' initiate variable seconds_integer for level, assigning 0
    Dim milliseconds As Integer = 0 ' initiate variable milliseconds_integer for level, assigning 0
    Dim levelDone As Integer = 0 ' initiate variable levelDone_integer for level, assigning 0
    ' random placment of dots
    Dim box1_randomX As Integer  ' initiate variable box1_randomX_integer for level
    Dim box1_randomY As Integer  ' initiate variable box1_randomY_integer for level

    Dim box2_randomX As Integer  ' initiate variable box2_randomX_integer for level
    Dim box2_randomY As Integer  ' initiate variable box2_randomY_integer for level
    Dim box3_randomX As Integer  ' initiate variable box3_randomX_integer for level
    Dim box3_randomY As Integer  ' initiate variable box3_randomY_integer for level
    Dim box4_randomX As Integer  ' initiate variable box4_randomX_integer for level
    Dim box4_randomY As Integer  ' initiate variable box4_randomY_integer for level
    Dim box5_randomX As Integer  ' initiate variable box5_randomX_integer for level
    Dim box5_randomY As Integer  ' initiate variable box5_randomY_integer for level
    Dim box6_randomX As Integer  ' initiate variable box6_randomX_integer for level
    Dim box6_randomY As Integer  ' initiate variable box6_randomY_integer for level
    Dim box7_randomX As Integer  ' initiate variable box7_randomX_integer for level
    Dim box7_randomY As Integer  ' initiate variable box7_randomY_integer for level


    Dim curtainX As Integer ' initiate variable curtainX_integer for level
    Dim curtainY As Integer ' initiate variable curtainY_integer for level
    Dim curtainCounter As Integer = 0 ' initiate variable curtainCounter_integer for level
    Dim showArrow As Integer = 0 ' initiate variable showArrow_integer for level, assigning 0
    Dim mouseon As Integer = 1

    ''' <summary>
    ''' Sound and image files are looked up in the folder of the running assembly's first module.
    ''' </summary>
    Dim strAppDir As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.GetModules()(0).FullyQualifiedName) 'set save or load directory
    ''' <summary>
    ''' The image is loaded when the form is constructed, so bg2.gif must sit beside the program for
    ''' the form to open.
    ''' </summary>
    Dim backgroundImage As Image = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif")) ' initiate and assign image loader for variable containing bg image element

    ''' <summary>
    ''' Only the background is painted here, stretched over the whole client area. The stylus trail
    ''' and the curtain lines are not redrawn after a repaint.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs) ' create paint event 

        ' prepare to DrawImage()
        Dim g As Graphics = e.Graphics ' initiate graphics object g

        ' Draw the background.
        g.DrawImage(backgroundImage, Me.ClientRectangle, _
            New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), _
            GraphicsUnit.Pixel) ' draw the image described by the rectangle area

    End Sub 'OnPaint


    ''' <summary>
    ''' Order matters here. Every Graphics object is created before crash_Timer is enabled, because
    ''' a tick can call WrongOrder, which draws through gfxobj1 and gfxobj7. updateLives runs first
    ''' so the crayons match the lives already held in CTD_Options.
    ''' </summary>
    Private Sub Form5_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load ' initiate form load event for levels
        updateLives() ' call subroutine to update lives counters
        If CTD_Options.soundState = 1 Then ' if sound setting is set to 1 which is ON

            Dim test As New Sound(strAppDir + "\PW-Flute1b-Short-FadeOut-96bpm-C0.wav") ' initiate sound object test by loading sound located on PW-Flute1b-Short-FadeOut-96bpm-C0.wav file
            test.Play() ' play PW-Flute1b-Short-FadeOut-96bpm-C0.wav sound object
            ' The sound buttons appear only when sound was on at load, and the curtain hides them
            ' again.
            soundOFFPictureBox.Visible = True
            soundOn_PictureBox.Visible = True

        End If

        home.hideOpenForms() ' call subroutine to hide open forms

        ' INITIALIZE GRAPHICS OBJECTS

        gfxobj1 = Me.CreateGraphics() ' initiate create forms graphics and allow gfxobj1 to do this graphics description
        gfxobj2 = Me.CreateGraphics() ' initiate create forms graphics and allow gfxobj2 to do this graphics description
        gfxobj3 = Me.CreateGraphics() ' initiate create forms graphics and allow gfxobj3 to do this graphics description
        gfxobj4 = Me.CreateGraphics() ' initiate create forms graphics and allow gfxobj4 to do this graphics description
        gfxobj5 = Me.CreateGraphics() ' initiate create forms graphics and allow gfxobj5 to do this graphics description
        gfxobj6 = Me.CreateGraphics() ' initiate create forms graphics and allow gfxobj6 to do this graphics description
        gfxobj7 = Me.CreateGraphics() ' initiate create forms graphics and allow gfxobj7 to do this graphics description

        fireowrks_gfx1 = Me.CreateGraphics() ' initiate fireworks graphics object fireworks_gfx1
        fireowrks_gfx2 = Me.CreateGraphics() ' initiate fireworks graphics object fireworks_gfx2
        fireowrks_gfx3 = Me.CreateGraphics() ' initiate fireworks graphics object fireworks_gfx3
        fireowrks_gfx4 = Me.CreateGraphics() ' initiate fireworks graphics object fireworks_gfx4
        fireowrks_gfx5 = Me.CreateGraphics() ' initiate fireworks graphics object fireworks_gfx5

        close_gfx = Me.CreateGraphics() ' intiate graphics object close_gfx

        placeDots()
        placeArrow() ' call subroutine to place arrow

        ' INITIALIZE TIMERS
        color_Timer.Enabled = True
        ' color_Timer picks a new random color every 200 milliseconds
        crash_Timer.Enabled = True
        ' crash_Timer intiated to check for collision between the mouse and the boxes

        Display_Timer.Enabled = True
        ' This starts box7 drifting; capturing box7 stops it.
        enemy1_Timer.Enabled = True
        LevelTimer.Enabled = True
    End Sub ' end form load



    ''' <summary>
    ''' This handler only stores the stylus point and draws. The capture test runs in crash_Timer
    ''' every 24 ms using xloc and yloc, which keep their last values after the stylus lifts.
    ''' </summary>
    Private Sub Form5_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove ' intiate mouse movement event handler 

        ' X and Y coordinates

        xloc = e.X
        yloc = e.Y

        ' COORDINATES ARE ASSIGNED TO FOLLOW MOUSE MOVEMENT
        If mouseon = 1 Then
            ' thiscolor stays Nothing until color_Timer first ticks after 200 ms. counter is still
            ' 0 then, so an early stroke gets OrangeRed.
            If thiscolor Is Nothing Then

                pickcolor() ' if no color has been chosen yet, pick one by calling pickcolor subroutine

            End If
            ' The six small offset shapes together form a thick trail. They are drawn straight
            ' onto the screen rather than into the background, so OnPaint does not restore them
            ' and a repaint wipes them.
            gfxobj1.DrawRectangle(thiscolor, xloc + 1, yloc, 3, 3) ' draw square using color object the x,y values from xloc,yloc
            gfxobj2.DrawEllipse(thiscolor, xloc + 2, yloc + 2, 3, 3) ' draw circle using color object the x,y values from xloc,yloc
            gfxobj3.DrawRectangle(thiscolor, xloc + 3, yloc, 3, 3) ' draw square using color object the x,y values from xloc,yloc
            gfxobj4.DrawRectangle(thiscolor, xloc, yloc + 1, 3, 3) ' draw square using color object the x,y values from xloc,yloc
            gfxobj5.DrawEllipse(thiscolor, xloc, yloc + 2, 3, 3) ' draw circle using color object the x,y values from xloc,yloc
            gfxobj6.DrawRectangle(thiscolor, xloc - 1, yloc + 1, 3, 3) ' draw square using color object the x,y values from xloc,yloc
        End If
    End Sub ' end mouse move event handler


    Private Sub Form5_MouseMove2(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp ' intiate mouse up event handler 

        ' Lifting the stylus before the level is done counts as a broken line and resets progress.
        ' Once levelDone is 1, lifts are ignored.
        If levelDone <> 1 Then
            WrongOrder() ' call subroutine to trigger this behaviour
        End If
    End Sub ' end mouse up event handler

    ''' <summary>
    ''' This is called on a stylus lift and when a box is reached too early. It resets progress,
    ''' stops the fireworks, wipes the drawing, restores the box sizes and puts the arrow back at
    ''' box1.
    ''' </summary>
    Public Sub WrongOrder() 'subroutine to take care of the game condition that make mouse 1 ups go wrong
        If loosingLife = 1 Then
            CTD_Options.lives = CTD_Options.lives - 1

            updateLives() ' call subroutine to update lives after reduction from earlier if condition

            loosingLife = 0

        End If ' end if structure


        placeArrow() ' place arrow

        ' DISABLE ALL FIREWORKS TIMERS

        fireworks_Timer.Enabled = False ' disable fireworks timer 1
        fireworks_Timer2.Enabled = False ' disable fireworks timer 2
        fireworks_Timer3.Enabled = False ' disable fireworks timer 3
        fireworks_Timer4.Enabled = False ' disable fireworks timer 4
        fireworks_Timer5.Enabled = False ' disable fireworks timer 5


        ' RESET FIREWORKS X AND Y FACTORS

        fireworks_xfactor = 5 ' reset fireworks_xfactor_integer
        fireworks_yfactor = 5 ' reset fireworks_yfactor_integer

        fireworks_xfactor2 = 5 ' reset fireworks_xfactor2_integer
        fireworks_yfactor2 = 5 ' reset fireworks_yfactor2_integer

        fireworks_xfactor3 = 5 ' reset fireworks_xfactor3_integer
        fireworks_yfactor3 = 5 ' reset fireworks_yfactor3_integer

        fireworks_xfactor4 = 5 ' reset fireworks_xfactor4_integer
        fireworks_yfactor4 = 5 ' reset fireworks_yfactor4_integer

        fireworks_xfactor5 = 5 ' reset fireworks_xfactor5_integer
        fireworks_yfactor5 = 5 ' reset fireworks_yfactor5_integer


        ' RELOAD BACKGROUND IMAGE AND REDRAW IT OVER THE DRAWING
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif")) ' assign background image loader for background image object variable

        ' Clearing the surface and then drawing the freshly loaded background over the client area
        ' removes the trail, the same way OnPaint draws the background.
        gfxobj1.Clear(Color.Transparent) ' clear what was drawn on the form

        gfxobj7.DrawImage(backgroundImage, Me.ClientRectangle, _
New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), _
GraphicsUnit.Pixel) ' draw and load background image


        ' Progress goes back to the start, so the next valid capture is box1 again.
        capturedDots = 0 ' reset captured dots
        dot1status = 0 ' reset level status
        dot2status = 0 ' reset level status
        dot3status = 0 ' reset level status
        dot4status = 0 ' reset level status
        dot5status = 0 ' reset level status


        ' RESET FIREWORKS COUNTERS

        fwcounter = 0 ' reset fireworks counter 1
        fwcounter2 = 0 ' reset fireworks counter 2
        fwcounter3 = 0 ' reset fireworks counter 3
        fwcounter4 = 0 ' reset fireworks counter 4
        fwcounter5 = 0 ' reset fireworks counter 5


        ' ENABLE THE CRASH DETECTION TIMER

        If gameover = 0 Then
            crash_Timer.Enabled = True ' enable timer crash_timer; assigned to collision detection of the 7 dot objects
        End If
        ' This undoes the 20% growth from captures; 24 is the size set in the designer.
        box1.Width = 24 ' reset object width to default
        box1.Height = 24 ' reset object height to default
        box2.Width = 24 ' reset object width to default
        box2.Height = 24 ' reset object height to default
        box3.Width = 24 ' reset object width to default
        box3.Height = 24 ' reset object height to default
        box4.Width = 24 ' reset object width to default
        box4.Height = 24 ' reset object height to default
        box5.Width = 24 ' reset object width to default
        box5.Height = 24 ' reset object height to default
        box6.Width = 24 ' reset object width to default
        box6.Height = 24 ' reset object height to default
        box7.Width = 24 ' reset object width to default
        box7.Height = 24 ' reset object height to default

    End Sub
    Public Sub ScrollScreen()

    End Sub
    'box1 x position
    Public Property box1_Xpos() As Integer ' box x position when called
        ' x is the left side of the box
        Get
            ' Reads and writes go straight to the PictureBox, so the collision checks follow the
            ' control as it moves or grows.
            Return box1.Left() ' return the object location box1
        End Get

        Set(ByVal xpos As Integer) ' x position when object being modified
            box1.Left() = xpos ' xpos is the x position of box1 top left location to the left
        End Set

    End Property ' end box 1 x position

    'box1 y position
    Public Property box1_Ypos() As Integer
        ' y is the top coordinate of the object

        Get
            Return box1.Top()
        End Get

        Set(ByVal ypos As Integer) ' y position when object being modified
            ' ypos is the y coordinate of box 1
            box1.Top() = ypos
        End Set

    End Property ' end box 1 y position

    ' BOX2 X POSITION
    Public Property box2_Xpos() As Integer
        Get
            Return box2.Left()
        End Get
        Set(ByVal xpos As Integer)
            box2.Left() = xpos
        End Set
    End Property ' end box 2 x position

    'box2 y position
    Public Property box2_Ypos() As Integer
        Get
            Return box2.Top()
        End Get
        Set(ByVal ypos As Integer)
            box2.Top() = ypos
        End Set
    End Property ' end box2 ypos

    '_____________________________________________________________________________________
    'BOX3 X POSITION
    Public Property box3_Xpos() As Integer
        Get
            Return box3.Left()
        End Get
        Set(ByVal xpos As Integer)
            box3.Left() = xpos
        End Set
    End Property ' end box 3 x position
    'BOX 3 Y POSITION

    Public Property box3_Ypos() As Integer
        Get
            Return box3.Top()
        End Get

        Set(ByVal ypos As Integer)
            box3.Top() = ypos
        End Set
    End Property ' end box 3 y position
    '____________________________________________________________________________________________________


    '____________________________________________________________________________________________________
    ' BOX4 X POSITION
    Public Property box4_Xpos() As Integer
        Get
            Return box4.Left()
        End Get

        Set(ByVal xpos As Integer)
            box4.Left() = xpos
        End Set
    End Property ' end box 4 x position

    'BOX4 Y POSITON
    Public Property box4_Ypos() As Integer
        Get
            Return box4.Top()
        End Get

        Set(ByVal ypos As Integer)
            box4.Top() = ypos
        End Set
    End Property ' end box 4 y position
    '____________________________________________________________________________________________________

    ' BOX 5 X POSITION
    Public Property box5_Xpos() As Integer
        Get
            Return box5.Left()
        End Get

        Set(ByVal xpos As Integer)
            box5.Left() = xpos
        End Set
    End Property ' end box 5 x position
    'BOX5 Y POSITION
    Public Property box5_Ypos() As Integer
        Get
            Return box5.Top()
        End Get

        Set(ByVal ypos As Integer)
            box5.Top() = ypos
        End Set
    End Property ' end box 5 y position
    '_____________________________________________________________________________________________________
    ' BOX 6 X POSITION

    Public Property box6_Xpos() As Integer
        Get
            Return box6.Left()
        End Get

        Set(ByVal xpos As Integer)
            box6.Left() = xpos
        End Set
    End Property ' end box 6 x position

    ' box 6 y position
    Public Property box6_Ypos() As Integer
        Get
            Return box6.Top()
        End Get
        Set(ByVal ypos As Integer)
            box6.Top() = ypos
        End Set
    End Property ' end box 6 y position
    '_____________________________________________________________________________________________________


    '_____________________________________________________________________________________________________
    ' BOX 7 X POSITION
    Public Property box7_Xpos() As Integer
        Get
            Return box7.Left()
        End Get
        Set(ByVal xpos As Integer)
            box7.Left() = xpos
        End Set
    End Property ' end box 7 x position
    'box 7 y position

    Public Property box7_Ypos() As Integer
        Get
            Return box7.Top()
        End Get

        Set(ByVal ypos As Integer)
            box7.Top() = ypos
        End Set
    End Property ' end box 7 y position


    ' ARROW X POSITION
    Public Property arrow_Xpos() As Integer ' property_name() of type integer

        Get ' reading variables

            ' Like the box positions, the arrow's placement is stored only in the control.
            Return arrow.Left()
        End Get

        Set(ByVal xpos As Integer) ' setting from within other modules
            arrow.Left() = xpos
        End Set
    End Property ' end arrows position

    ' arrows y position

    Public Property arrow_Ypos() As Integer ' property_name() of type integer
        Get ' reading variables

            Return arrow.Top()

        End Get

        Set(ByVal ypos As Integer) ' setting from within other modules
            arrow.Top() = ypos
        End Set
    End Property ' end arrows y position

    ' SUBROUTINE TO CHOOSE A RANDOM COLOR

    Private Sub color_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles color_Timer.Tick
        ' Using a pseudo-random number generator to generate a random number between 0 and 1
        ' the result is returned as a single-precision floating-point value


        counter = Int(Rnd() * 5) ' truncate the result to an integer between 0 and 4 to choose a color for the variable thiscolor
        pickcolor() ' call subroutine pickcolor to assign thiscolor from the counter
        pickcolor2() ' call subroutine pickcolor2 to assign thiscolor2 from the counter
    End Sub

    ' subroutine pickcolor
    Public Sub pickcolor()
        ' the counter selects the color of the pen
        If counter = 0 Then
            thiscolor = New Pen(Color.OrangeRed) ' create new object thiscolor_pen_color
        End If
        If counter = 1 Then
            thiscolor = New Pen(Color.Tomato) ' create new object thiscolor_pen_color
        End If
        If counter = 2 Then
            thiscolor = New Pen(Color.Plum) ' defines the color of pen object to Plum
        End If
        If counter = 3 Then
            thiscolor = New Pen(Color.LightSkyBlue) ' create new object thiscolor_pen_color
        End If
        If counter = 4 Then
            thiscolor = New Pen(Color.Aqua) ' defines the color of pen object to Aqua
        End If
        If counter = 5 Then
            thiscolor = New Pen(Color.Yellow) ' create new object thiscolor_pen_color
        End If

    End Sub

    ' subroutine pickcolor2
    Public Sub pickcolor2()

        'this color two is the color used for the fireworks
        If counter = 0 Then
            thiscolor2 = New Pen(Color.CornflowerBlue) ' define color of pen object
        End If

        If counter = 1 Then
            thiscolor2 = New Pen(Color.SeaGreen) ' define colour of pen object
        End If

        If counter = 2 Then
            thiscolor2 = New Pen(Color.AntiqueWhite) ' defines the pen to be set to color antique white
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
    Private Sub crash_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles crash_Timer.Tick

        ' this is used to check for the collision between the boxes and the mouse position
        ' each box may only be captured after the boxes before it, in order

        If (xloc > box1_Xpos) And (xloc < (box1_Xpos + box1.Width)) And (yloc < (box1_Ypos + box1.Height)) And (yloc > box1_Ypos) And capturedDots = 0 Then
            ' check box1 for mouse position behaviour
            ' box1_xpos is the left of the object
            ' the right is the box1_xpos plus the width of the object


            box1.Width = box1.Width * 1.2 ' increase width 20% everytime
            box1.Height = box1.Height * 1.2  ' increase height 20% everytime
            capturedDots = 1 ' box1 is captured
            dot1status = 1 ' update the status to 1
            ' The arrow's right edge touches the next box's left edge, pointing at the box to take
            ' next.
            arrow_Xpos = box2_Xpos - arrow.Width ' put the arrow to the left of box 2
            arrow_Ypos = box2_Ypos ' put the arrow at the height of box 2
            ' This re-arms the life loss for the next wrong move.
            loosingLife = 1
            continueGame() ' call subroutine to continue the game
        End If

        ' repeat the above process for remaining dots 2 .. 7

        ' check that the mouse is in the square of box2.

        If (xloc > box2_Xpos) And (xloc < (box2_Xpos + box2.Width)) And (yloc < (box2_Ypos + box2.Height)) And (yloc > box2_Ypos) Then
            ' Moving back over a box already captured matches neither branch and is ignored.
            ' Reaching box2 before box1 is captured triggers WrongOrder. Boxes 3 to 7 follow the
            ' same pattern, each with its own threshold.
            If capturedDots = 1 And dot1status = 1 Then
                box2.Width = box2.Width * 1.2 ' increase width 20% everytime
                box2.Height = box2.Height * 1.2 ' increase the height 20% everytime
                capturedDots = 2  ' box 2 is captured, only after box1 has been captured
                dot2status = 1 ' update the status to 1
                arrow_Xpos = box3_Xpos - arrow.Width
                arrow_Ypos = box3_Ypos

                continueGame()
            ElseIf capturedDots < 1 Then

                WrongOrder() ' call subroutine to trigger this behaviour

            End If

        End If

        ' check that the mouse is in the square of box3.
        If (xloc > box3_Xpos) And (xloc < (box3_Xpos + box3.Width)) And (yloc < (box3_Ypos + box3.Height)) And (yloc > box3_Ypos) Then
            If capturedDots = 2 And dot1status = 1 And dot2status = 1 Then

                box3.Width = box3.Width * 1.2 ' increase width 20% everytime
                box3.Height = box3.Height * 1.2 ' increase height 20% everytime
                capturedDots = 3
                dot3status = 1 ' update the status to 1


                arrow_Xpos = box4_Xpos - arrow.Width
                arrow_Ypos = box4_Ypos

                continueGame()
            ElseIf capturedDots < 2 Then


                WrongOrder() ' call subroutine to trigger this behaviour

            End If
        End If

        ' check that the mouse is in the square of box4.
        If (xloc > box4_Xpos) And (xloc < (box4_Xpos + box4.Width)) And (yloc < (box4_Ypos + box4.Height)) And (yloc > box4_Ypos) Then
            If capturedDots = 3 And dot1status = 1 And dot2status = 1 And dot3status = 1 Then
                box4.Width = box4.Width * 1.2 ' increase width 20% everytime
                box4.Height = box4.Height * 1.2  ' increase height 20% everytime
                capturedDots = 4
                dot4status = 1 ' update the status to 1

                arrow_Xpos = box5_Xpos - arrow.Width
                arrow_Ypos = box5_Ypos

                continueGame()

            ElseIf capturedDots < 3 Then


                WrongOrder() ' call subroutine to trigger this behaviour


            End If
        End If

        ' check that the mouse is in the square of box5.

        If (xloc > box5_Xpos) And (xloc < (box5_Xpos + box5.Width)) And (yloc < (box5_Ypos + box5.Height)) And (yloc > box5_Ypos) Then
            If capturedDots = 4 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 Then

                box5.Width = box5.Width * 1.2 ' increase width 20% everytime
                box5.Height = box5.Height * 1.2  ' increase height 20% everytime
                capturedDots = 5 ' capture box5 
                dot5status = 1 ' update the status to 1


                arrow_Xpos = box6_Xpos - arrow.Width
                arrow_Ypos = box6_Ypos

                continueGame()
            ElseIf capturedDots < 4 Then


                WrongOrder() ' call subroutine to trigger this behaviour

            End If
        End If

        ' check that the mouse is in the square of box6.
        If (xloc > box6_Xpos) And (xloc < (box6_Xpos + box6.Width)) And (yloc < (box6_Ypos + box6.Height)) And (yloc > box6_Ypos) Then
            ' Box6 hides the arrow, and showArrow = 1 lets enemy1_Timer show it again beside the
            ' moving box7 on every tick.
            If capturedDots = 5 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 Then

                box6.Width = box6.Width * 1.2 ' increase width 20% everytime
                box6.Height = box6.Height * 1.2  ' increase height 20% everytime
                capturedDots = 6 ' capture box6
                dot6status = 1 ' update the status to 1
                arrow.Visible = False

                showArrow = 1

                continueGame() ' call continueGame
            ElseIf capturedDots < 5 Then

                WrongOrder() ' call subroutine to trigger this behaviour

            End If
        End If

        ' check that the mouse is in the square of box7.
        If (xloc > box7_Xpos) And (xloc < (box7_Xpos + box7.Width)) And (yloc < (box7_Ypos + box7.Height)) And (yloc > box7_Ypos) Then
            If capturedDots = 6 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 Then
                ' determine if box7 is captured with the given if condition statement and execute the statement within the if
                box7.Width = box7.Width * 1.2 ' increase width 20% everytime
                box7.Height = box7.Height * 1.2 ' increase height 20% everytime
                capturedDots = 7
                dot7status = 1
                ' Box7 stops moving once it is captured.
                enemy1_Timer.Enabled = False
                endLevel() ' declare level has ended
            ElseIf capturedDots < 6 Then


                WrongOrder() ' call subroutine to trigger this behaviour

            End If


        End If

    End Sub


    ' paint methods that draw the fireworks rectangle at the position of each box
    Public Sub dot1fx()


        ' The rectangle is anchored at the box's top-left corner and grows right and down as the
        ' factors increase.
        fireowrks_gfx1.DrawRectangle(thiscolor2, box1_Xpos, box1_Ypos, (fireworks_xfactor), (fireworks_yfactor))

    End Sub

    Public Sub dot2fx()


        fireowrks_gfx2.DrawRectangle(thiscolor2, box2_Xpos, box2_Ypos, (fireworks_xfactor2), (fireworks_yfactor2))

    End Sub

    Public Sub dot3fx()


        fireowrks_gfx3.DrawRectangle(thiscolor2, box3_Xpos, box3_Ypos, (fireworks_xfactor3), (fireworks_yfactor3))

    End Sub

    Public Sub dot4fx()


        fireowrks_gfx4.DrawRectangle(thiscolor2, box4_Xpos, box4_Ypos, (fireworks_xfactor4), (fireworks_yfactor4))

    End Sub


    Public Sub dot5fx()


        fireowrks_gfx5.DrawRectangle(thiscolor2, box5_Xpos, box5_Ypos, (fireworks_xfactor5), (fireworks_yfactor5))

    End Sub

    Public Sub endLevel() ' ends the level and starts the closing curtain
        ' This is set before the gameover test, so stylus lifts stop costing lives even when the
        ' curtain does not start.
        levelDone = 1

        ' if gameover is equals 0 then proceed with the instructions in the if condtional behaviour 

        If gameover = 0 Then
            Display_Timer.Enabled = False ' display timer is disabled, because the curtain is now closing
            crash_Timer.Enabled = False ' crash timer is disabled, the level is complete

            close_curtain_Timer.Enabled = True ' the timer starts the curtain
        End If

    End Sub ' end curtain scene


    Public Sub continueGame() ' continue game command set crash timer to enabled

        ' This only re-enables the collision checks; endLevel turns them off when the level is
        ' complete.
        crash_Timer.Enabled = True

    End Sub

    ' Fire works FX

    ' each fireworks timer grows the x and y factors of its firework and draws it
    ' the "fw" prefix means firework
    ' the timer counts up to 50 ticks with fwcounter, then the timer is disabled
    Private Sub fireworks_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer.Tick

        fwcounter = fwcounter + 1 ' increment fireworks counter

        ' Draws happen on ticks 1 to 49. Tick 50 matches neither test and draws nothing, and tick
        ' 51 turns the timer off.
        If (fwcounter < 50) Then
            ' the longer the time the bigger the fireworks 
            fireworks_xfactor = fireworks_xfactor + 3 ' increase x with time
            ' Adding 1.3 to an Integer rounds the result back, so the height grows by exactly 1
            ' per tick: 5 becomes 6.3 and is stored as 6. After 49 draws the width is 5 + 3 × 49 =
            ' 152 and the height is 54.
            fireworks_yfactor = fireworks_yfactor + 1.3 ' gradual y growth
            dot1fx() ' call subroutine to draw the firework


        End If

        If (fwcounter > 50) Then ' disable firework timer when fwcounter passes 50
            fireworks_Timer.Enabled = False
        End If

    End Sub

    Private Sub fireworks_Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer2.Tick

        fwcounter2 = fwcounter2 + 1

        If (fwcounter2 < 50) Then
            fireworks_xfactor2 = fireworks_xfactor2 + 3 ' increase the factor2 by 3
            fireworks_yfactor2 = fireworks_yfactor2 + 1.3
            dot2fx()
        End If

        If (fwcounter2 > 50) Then
            ' disable firework timer
            fireworks_Timer2.Enabled = False
        End If

    End Sub

    Private Sub fireworks_Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer3.Tick
        fwcounter3 = fwcounter3 + 1

        If (fwcounter3 < 50) Then
            fireworks_xfactor3 = fireworks_xfactor3 + 3 ' increase the factor3 by 3
            fireworks_yfactor3 = fireworks_yfactor3 + 1.3
            dot3fx()


        End If

        If (fwcounter3 > 50) Then
            ' disable firework timer
            fireworks_Timer3.Enabled = False
        End If

    End Sub

    Private Sub fireworks_Timer4_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer4.Tick
        fwcounter4 = fwcounter4 + 1

        If (fwcounter4 < 50) Then
            fireworks_xfactor4 = fireworks_xfactor4 + 3 ' increase the factor4 by 3
            fireworks_yfactor4 = fireworks_yfactor4 + 1.3
            dot4fx()


        End If

        If (fwcounter4 > 50) Then
            ' disable firework timer
            fireworks_Timer4.Enabled = False
        End If

    End Sub


    Private Sub fireworks_Timer5_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer5.Tick
        fwcounter5 = fwcounter5 + 1

        If (fwcounter5 < 50) Then
            fireworks_xfactor5 = fireworks_xfactor5 + 3 ' increase the factor5 by 3
            fireworks_yfactor5 = fireworks_yfactor5 + 1.3
            dot5fx()


        End If

        If (fwcounter5 > 50) Then
            ' disable firework timer
            fireworks_Timer5.Enabled = False
        End If

    End Sub

    Private Sub Display_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Display_Timer.Tick
        ' add milliseconds 
        Form1.milliseconds += 1

        ' This clock advances counters held on Form1, not this form's fields, so it carries on
        ' from whatever values Form1 already holds. LevelTimer keeps this level's own time
        ' separately.
        If Form1.milliseconds = 10 Then
            Form1.seconds += 1
            Form1.milliseconds = 0
        End If

        ' add seconds and set milliseconds to 0 when milliseconds is equals 10

        If Form1.seconds = 60 Then
            Form1.minutes += 1
            Form1.seconds = 0
        End If

        ' add minute and set seonds to 0 when seconds equals 60

        minutes_Label.Text = Form1.minutes ' set timer minutes box equals minutes variable vale
        millisec_Label.Text = Form1.milliseconds ' set timer milliseconds box equals millisecnds variable value
        sec_Label.Text = Form1.seconds ' set timer seconds box equals seconds variable value

    End Sub

    ' Sub to place the arrow to the left of the first box
    Public Sub placeArrow()
        ' Resetting showArrow stops enemy1_Timer from moving the arrow with box7 after a restart.
        ' With arrows off in the options, the arrow is left where it is.
        showArrow = 0 ' the arrow does not follow the moving box until box 6 is captured
        If CTD_Options.arrowState = 1 Then

            arrow.Visible = True
            arrow_Xpos = box1_Xpos - arrow.Width ' place the arrow on the left of box 1
            arrow_Ypos = box1_Ypos ' place the arrow object on the y axis


        End If
    End Sub

    ' subroutine to place dots

    Public Sub placeDots()
        ' The generator Random object gets its seed value from the current time
        Dim randomNum As New Random(System.DateTime.Now.Ticks() And &H7FFFFFFF)

        ' random x and y coordinates for each box within the form
        'box1 x and y coordinates
        box1_randomX = randomNum.Next(25, 50)
        ' Next excludes its upper bound, so box1 lands at x 25 to 49 and y 50 to 124, and the
        ' other boxes use their own bands the same way. The seed masks the tick count to 31 bits
        ' so it fits an Integer.
        box1_randomY = randomNum.Next(50, 125)

        ' box 2 x and y coordinates
        box2_randomX = randomNum.Next(80, 100)
        box2_randomY = randomNum.Next(50, 100)

        ' box 3 x and y coordinates

        box3_randomX = randomNum.Next(130, 140)
        box3_randomY = randomNum.Next(75, 125)

        ' box 4 x and y coordinates
        box4_randomX = randomNum.Next(205, 210)
        box4_randomY = randomNum.Next(50, 100)

        ' box 5 x and y coordinates
        box5_randomX = randomNum.Next(170, 180)
        box5_randomY = randomNum.Next(50, 150)

        'box 6 x and y coordinates
        box6_randomX = randomNum.Next(100, 180)
        box6_randomY = randomNum.Next(150, 230)

        'box 7 x and y coordinates
        box7_randomX = randomNum.Next(130, 150)
        box7_randomY = randomNum.Next(150, 230)

        ' SET POSITIONS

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

    ' sub routine for button clicks
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        color_Timer.Enabled = False ' disable the timers
        crash_Timer.Enabled = False
        Display_Timer.Enabled = False
        close_curtain_Timer.Enabled = False
        enemy1_Timer.Enabled = False


        ' Any home form already tracked is closed and replaced, so the one shown is always a new
        ' instance.
        If formTracker.frmhome Is Nothing Then
            formTracker.frmhome = New home() ' Instantiate the form on revisit
        Else
            formTracker.frmhome.Close()
            formTracker.frmhome = New home() ' Reinstantiate form object
        End If
        formTracker.frmhome.Show()
    End Sub

    Private Sub close_curtain_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles close_curtain_Timer.Tick
        ' These steps repeat on every curtain tick, and repeating them changes nothing after the
        ' first.
        LevelTimer.Enabled = False
        Display_Timer.Enabled = False
        level_Panel.Visible = True ' make the panel visible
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

        arrow.Visible = False ' remove and hide arrow from the game, on level completion

        curtainCounter = curtainCounter + 1 ' add counter if close_curtain_timer is enabled

        ' This stops the trail from being drawn over the curtain and the result panel.
        mouseon = 0

        ' Each tick draws one line across at curtainY and moves down a pixel. Ticks 1 to 319 fill
        ' rows 0 to 318, starting from curtainX, which stays 0, at 8 ms per tick.
        If curtainCounter > 0 And curtainCounter < 320 Then

            sec_Label.Visible = False ' make the timer disappear
            timeLabel.Visible = False
            millisec_Label.Visible = False
            minutes_Label.Visible = False
            Label2.Visible = False
            Label1.Visible = False ' remove label1 containing level number information
            arrow.Visible = False

            PictureBox1.Visible = False
            Panel1.Visible = False

            ' thiscolor keeps changing because color_Timer runs until the curtain ends, so the
            ' curtain comes out striped.
            close_gfx.DrawLine(thiscolor, curtainX, curtainY, 240, curtainY)
            curtainY = curtainY + 1


        End If


        'Remove the level label
        If curtainCounter > 270 Then
            Label1.Visible = False ' remove label1 containing level number information
        End If

        ' load next level
        If curtainCounter >= 320 Then


            ' At tick 320 the curtain stops and Form7 opens. Turning the curtain timer off here
            ' keeps Form7 from being created again on later ticks.
            color_Timer.Enabled = False ' disable the color timer
            close_curtain_Timer.Enabled = False ' this event will only happen once
            ' The new level form is stored in formTracker.
            formTracker.frmForm7 = New Form7()

            formTracker.frmForm7.Show()


        End If

    End Sub

    Private Sub enemy1_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy1_Timer.Tick


        ' The bounce limits are a 240 by 320 area less box5's size. The direction only flips here,
        ' and the move below applies the new sign in the same tick, so the box can pass an edge by
        ' up to one step before turning back.
        If box7_Ypos >= (320 - box5.Height) Then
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

        ' Box7 moves by xmov and ymov on every 24 ms tick. The direction is stored in CTD_Options,
        ' not on this form.
        box7_Ypos = box7_Ypos + CTD_Options.ymov
        box7_Xpos = box7_Xpos + CTD_Options.xmov
        ' The arrow follows box7 only after box6 is captured, and only when the arrow option is
        ' on.
        If showArrow = 1 And CTD_Options.arrowState = 1 Then
            arrow.Visible = True ' show arrow
            arrow_Xpos = box7_Xpos - arrow.Width
            arrow_Ypos = box7_Ypos
        End If

    End Sub

    Private Sub PictureBox1_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        ' when picturebox1 is clicked the player is asked whether to leave the level
        'stop the timer from ticking

        Display_Timer.Enabled = False

        ' Both clocks pause while the dialog is open, so the time shown excludes it. No or Cancel
        ' start them again below.
        LevelTimer.Enabled = False


        Dim victory As MsgBoxResult ' initiate msgbox result variable victory

        Dim pause As New sound_stop(strAppDir + "\stellar_0.wav") ' initiate sound object pause by loading sound located on stellar_0.wav file
        pause.Play() ' play stellar_0.wav sound object
        ' Only Yes leaves the level; No and Cancel fall through to resume.
        victory = MsgBox("Do you really want to exit this level and return to the main menu?", MsgBoxStyle.YesNoCancel, "ElroVo")

        ' prompt the user with a message box

        If victory = MsgBoxResult.Yes Then
            color_Timer.Enabled = False ' disable the timers
            crash_Timer.Enabled = False
            Display_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            enemy1_Timer.Enabled = False

            ' INSTANTIATE FORM IS NULL
            If formTracker.frmhome Is Nothing Then
                formTracker.frmhome = New home() ' Instantiate the form on revisit
            Else
                formTracker.frmhome.Close()
                formTracker.frmhome = New home() ' Reinstantiate form object
            End If
            formTracker.frmhome.Show() ' open back to the main menu
        Else
            Display_Timer.Enabled = True

            LevelTimer.Enabled = True
            If CTD_Options.soundState = 1 Then ' if sound setting is set to 1 which is ON

                Dim test2 As New Sound(strAppDir + "\PW-Flute1b-Short-FadeOut-96bpm-C0.wav") ' initiate sound object test2 by loading sound located on PW-Flute1b-Short-FadeOut-96bpm-C0.wav file
                test2.Play() ' play PW-Flute1b-Short-FadeOut-96bpm-C0.wav sound object

            End If
            ' when No or Cancel is pressed the level continues.

        End If


    End Sub

    Public Sub updateLives()
        ' The crayons show the remaining lives from 5 down to 0. Values outside 0 to 5 leave them
        ' unchanged.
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

        ' At zero lives, play stops: collision checks, the clock and the moving box are halted,
        ' and try_again is shown.
        If CTD_Options.lives = 0 Then
            Dim test3 As New Sound(strAppDir + "\chilla_cool_bass_loop_1.wav") ' initiate sound object test3 by loading sound located on chilla_cool_bass_loop_1.wav file
            test3.Play() ' play chilla_cool_bass_loop_1.wav sound object

            crayon1.Visible = False
            crayon2.Visible = False
            crayon3.Visible = False
            crayon4.Visible = False
            crayon5.Visible = False
            crash_Timer.Enabled = False
            ' disable the timers
            Display_Timer.Enabled = False
            enemy1_Timer.Enabled = False

            try_again.Visible = True
            ' endLevel reads this flag and will not start the curtain once it is 1.
            gameover = 1
        End If

    End Sub

    ''' <summary>
    ''' try_again returns to the home form with all level timers stopped.
    ''' </summary>
    Private Sub try_again_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles try_again.Click

        color_Timer.Enabled = False ' disable the timers
        crash_Timer.Enabled = False
        Display_Timer.Enabled = False
        close_curtain_Timer.Enabled = False
        enemy1_Timer.Enabled = False


        If formTracker.frmhome Is Nothing Then
            formTracker.frmhome = New home() ' Instantiate the form on revisit
        Else
            formTracker.frmhome.Close()
            formTracker.frmhome = New home() ' Reinstantiate form object
        End If
        formTracker.frmhome.Show()

    End Sub

    Private Sub LevelTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LevelTimer.Tick
        ' add milliseconds 
        milliseconds1 = milliseconds1 + 1

        ' The designer sets no Interval for LevelTimer, so the Windows Forms default of 100 ms
        ' applies and milliseconds1 counts tenths: 10 ticks make a second. For example, 125 ticks
        ' show 0 : 12 : 5.
        If milliseconds1 = 10 Then
            seconds1 = seconds1 + 1
            milliseconds1 = 0
        End If

        ' add seconds and set milliseconds to 0 when milliseconds is equals 10

        If seconds1 = 60 Then
            minutes1 = minutes1 + 1
            seconds1 = 0
        End If

        ' add minute and set seonds to 0 when seconds equals 60

        minutes_Label2.Text = minutes1 ' set timer minutes box equals minutes variable vale
        sec_Label2.Text = seconds1 ' set timer seconds box equals seconds variable value
        millisec_Label2.Text = milliseconds1 ' set timer milliseconds box equals millisecnds variable value
    End Sub

    Private Sub soundOn_PictureBox_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOn_PictureBox.Click
        Dim test4 As New Sound(strAppDir + "\PW-Flute1b-Short-FadeOut-96bpm-C0.wav") ' initiate sound object test4 by loading sound located on PW-Flute1b-Short-FadeOut-96bpm-C0.wav file
        test4.Play() ' play PW-Flute1b-Short-FadeOut-96bpm-C0.wav sound object

    End Sub

    Private Sub soundOFFPictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOFFPictureBox.Click
        Dim pause4 As New sound_stop(strAppDir + "\stellar_0.wav") ' initiate sound object pause4 by loading sound located on stellar_0.wav file
        pause4.Play() ' play stellar_0.wav sound object
    End Sub
End Class
