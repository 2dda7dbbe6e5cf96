' Runs the connect-the-dots level: five dots are placed at random in bands that run left to right,
' and the player must pass the mouse over them in order 1 to 5 while the fifth dot bounces around
' the play area. MouseMove stores the cursor position and paints a colored trail, and crash_Timer
' checks that stored position against each dot's bounds. A dot touched in order raises
' capturedDots; a dot reached too early calls WrongOrder, which costs at most one life per attempt
' and resets all capture state. Capturing the fifth dot runs endLevel, whose curtain timer draws
' lines down the screen and then opens Form4. Display_Timer advances the time counters held on
' Form1, and LevelTimer advances this form's own counters.
Imports System.IO
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Reflection
'This class controls level 3. Here the child has to connect the dots
' in the right order.

Public Class Form3
    ''' <summary>
    ''' Allows one life to be taken per failed attempt. WrongOrder clears it after taking a life,
    ''' and only capturing box1 sets it back to 1.
    ''' </summary>
    Private loosingLife As Integer = 1
    ''' <summary>
    ''' The counters for this level's own clock, advanced by LevelTimer_Tick. Ten ticks make one
    ''' second.
    ''' </summary>
    Public seconds1 As Integer = 0
    Public milliseconds1 As Integer = 0
    Public minutes1 As Integer = 0
    ''' <summary>
    ''' Set to 1 by updateLives when lives reach 0. After that, WrongOrder no longer re-enables
    ''' crash_Timer and endLevel no longer starts the curtain.
    ''' </summary>
    Private gameover As Integer = 0
    Private pencolor1 As New Pen(Color.Azure)
    Private pencolor2 As New Pen(Color.Aquamarine)
    Private pencolor3 As New Pen(Color.BlueViolet)
    Private pencolor4 As New Pen(Color.Plum)
    Private pencolor5 As New Pen(Color.DarkCyan)
    Private pencolor6 As New Pen(Color.OrangeRed)
    ''' <summary>
    ''' The pen for the mouse trail and the curtain lines. pickcolor replaces it on every
    ''' color_Timer tick.
    ''' </summary>
    Private thiscolor As Pen
    ''' <summary>
    ''' The pen for the fireworks rectangles, replaced by pickcolor2 on the same tick as thiscolor.
    ''' </summary>
    Private thiscolor2 As Pen
    ''' <summary>
    ''' A random index from 0 to 4 that both pickcolor and pickcolor2 read to choose their colors.
    ''' </summary>
    Private counter As Integer = 0
    ''' <summary>
    ''' Each of these is a separate surface from CreateGraphics on the form. Anything drawn on them
    ''' is lost when the form repaints through OnPaint.
    ''' </summary>
    Private gfxobj1, gfxobj2, gfxobj3, gfxobj4, gfxobj5, gfxobj6 As Graphics
    Private backgroundImage As Image
    Private gfxobj7 As Graphics
    ''' <summary>
    ''' One drawing surface per dot for the growing fireworks rectangles.
    ''' </summary>
    Dim fireowrks_gfx1, fireowrks_gfx2, fireowrks_gfx3, fireowrks_gfx4, fireowrks_gfx5 As Graphics
    ''' <summary>
    ''' The width and height of each dot's fireworks rectangle. They start at 5, grow on each
    ''' fireworks tick and are set back to 5 by WrongOrder.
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
    ''' Tick counts for each fireworks timer, used to stop the animation after about 50 ticks.
    ''' </summary>
    Private fwcounter As Integer = 0
    Private fwcounter2 As Integer = 0
    Private fwcounter3 As Integer = 0
    Private fwcounter4 As Integer = 0
    Private fwcounter5 As Integer = 0
    ''' <summary>
    ''' The drawing surface for the closing curtain.
    ''' </summary>
    Private close_gfx As Graphics
    ''' <summary>
    ''' The last cursor position seen by MouseMove. crash_Timer reads only these values, so a dot
    ''' can be captured only after the mouse has moved over it.
    ''' </summary>
    Private xloc, yloc As Integer
    Private totaldots As Integer = 5
    ''' <summary>
    ''' How many dots have been captured in order, from 0 to 5. It is the main state that
    ''' crash_Timer checks before accepting a dot.
    ''' </summary>
    Private capturedDots As Integer = 0
    ''' <summary>
    ''' Each flag becomes 1 when its dot is captured. A dot is accepted only when every earlier flag
    ''' is set.
    ''' </summary>
    Private dot1status, dot2status, dot3status, dot4status, dot5status As Integer
    ''' <summary>
    ''' Set to 1 once the fifth dot is captured. After that, releasing the mouse no longer counts as
    ''' a wrong move.
    ''' </summary>
    Private levelDone As Integer = 0
    ''' <summary>
    ''' The random positions chosen by placeDots before they are copied onto the dot controls.
    ''' </summary>
    Private box1_randomX, box1_randomY, box2_randomX, box2_randomY, box3_randomX, box3_randomY, box4_randomX, box4_randomY, box5_randomX, box5_randomY As Integer
    ''' <summary>
    ''' These are never assigned, so they stay 0. The curtain therefore starts at the top-left
    ''' corner.
    ''' </summary>
    Private curtainX As Integer
    Private curtainY As Integer
    ''' <summary>
    ''' Counts curtain ticks. Lines are drawn for ticks 1 to 319, and tick 320 opens Form4.
    ''' </summary>
    Private curtainCounter As Integer = 0
    ''' <summary>
    ''' While 1, MouseMove paints the trail. The curtain sets it to 0.
    ''' </summary>
    Private mouseon As Integer = 1
    ''' <summary>
    ''' When 1, enemy1_Timer keeps the arrow beside the moving box5.
    ''' </summary>
    Dim showArrow As Integer = 0
    ''' <summary>
    ''' The folder of the running module. The background image and the sound files are loaded from
    ''' it.
    ''' </summary>
    Dim strAppDir As String = System.IO.Path.GetDirectoryName(Assembly.GetExecutingAssembly.GetModules()(0).FullyQualifiedName)
    ''' <summary>
    ''' Stretches the whole background image over the client area on every repaint. This also wipes
    ''' anything drawn earlier through CreateGraphics.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        e.Graphics.DrawImage(Me.backgroundImage, Me.ClientRectangle, New Rectangle(0, 0, Me.backgroundImage.Width, Me.backgroundImage.Height), GraphicsUnit.Pixel)
    End Sub
    ''' <summary>
    ''' The background is loaded before InitializeComponent, so it already exists the first time
    ''' OnPaint runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif")) 'Background image

        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Sets up the level. placeDots must run before placeArrow, because the arrow is positioned
    ''' from box1's coordinates. The timers are enabled last, after the dots and graphics surfaces
    ''' exist.
    ''' </summary>
    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        updateLives()
        ' The music and the sound buttons appear only when sound is turned on in CTD_Options.
        If CTD_Options.soundState = 1 Then
            Dim mysound = New Sound(strAppDir + "\GZero_Clubber01_15000.wav")
            mysound.Play()
            soundOFFPictureBox.Visible = True
            soundOn_PictureBox.Visible = True
        End If
        home.hideOpenForms()
        ' All of these surfaces draw onto the same form. They differ only in which routine uses
        ' them.
        gfxobj1 = Me.CreateGraphics() 'Create a Graphic Object to be used as the pen of the game 
        gfxobj2 = Me.CreateGraphics() 'Create a Graphic Object to be used as the pen of the game 
        gfxobj3 = Me.CreateGraphics() 'Create a Graphic Object to be used as the pen of the game 
        gfxobj4 = Me.CreateGraphics() 'Create a Graphic Object to be used as the pen of the game 
        gfxobj5 = Me.CreateGraphics() 'Create a Graphic Object to be used as the pen of the game 
        gfxobj6 = Me.CreateGraphics() 'Create a Graphic Object to be used as the pen of the game 
        gfxobj7 = Me.CreateGraphics() 'Create a Graphic Object to be used as the background

        'Create Graphics to Fireworks Effects
        fireowrks_gfx1 = Me.CreateGraphics()
        fireowrks_gfx2 = Me.CreateGraphics()
        fireowrks_gfx3 = Me.CreateGraphics()
        fireowrks_gfx4 = Me.CreateGraphics()
        fireowrks_gfx5 = Me.CreateGraphics()


        ' The curtain surface is created here, together with the others.
        close_gfx = Me.CreateGraphics()
        placeDots()
        ' Points the arrow at the first dot when arrows are turned on.
        placeArrow() 'place arrow on box_1

        'Enable the timers
        color_Timer.Enabled = True
        crash_Timer.Enabled = True
        Display_Timer.Enabled = True
        enemy1_Timer.Enabled = True
        LevelTimer.Enabled = True

    End Sub

    ''' <summary>
    ''' Saves the cursor position for crash_Timer and, while mouseon is 1, draws six small
    ''' rectangles and ellipses at offsets of a few pixels around the cursor to make a thick trail.
    ''' </summary>
    Private Sub Form2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        xloc = e.X
        yloc = e.Y
        If mouseon = 1 Then
            ' color_Timer may not have ticked yet. pickcolor then uses counter's starting value 0,
            ' which gives OrangeRed.
            If thiscolor Is Nothing Then
                pickcolor()
            End If

            gfxobj1.DrawRectangle(thiscolor, e.X + 1, e.Y + 0, 3, 3)
            gfxobj2.DrawEllipse(thiscolor, e.X + 2, e.Y + 2, 3, 3)
            gfxobj3.DrawRectangle(thiscolor, e.X + 3, e.Y + 0, 3, 3)
            gfxobj4.DrawRectangle(thiscolor, e.X + 0, e.Y + 1, 3, 3)
            gfxobj5.DrawEllipse(thiscolor, e.X + 0, e.Y + 2, 3, 3)
            gfxobj6.DrawRectangle(thiscolor, e.X - 1, e.Y + 1, 3, 3)
        End If
    End Sub

    ''' <summary>
    ''' Releasing a mouse button at any time before the level is done is treated like touching a dot
    ''' out of order.
    ''' </summary>
    Private Sub Form2_MouseMove2(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        If levelDone <> 1 Then
            WrongOrder()
        End If
    End Sub
    ''' <summary>
    ''' Resets the attempt after a mistake. It takes a life only if loosingLife allows it, stops and
    ''' rewinds all fireworks, reloads and redraws the background to erase the trail, clears the
    ''' captured count and flags, and shrinks the dots back to 24 by 24.
    ''' </summary>
    Sub WrongOrder()
        ' Repeated mistakes before box1 is captured again cost no more lives. For example,
        ' hovering over box2 for several ticks at the start takes one life, not one per tick.
        If loosingLife = 1 Then
            CTD_Options.lives = CTD_Options.lives - 1 'Deduct child second life
            updateLives()
            loosingLife = 0
        End If
        ' Moves the arrow back to box1 and clears showArrow, so the arrow stops following box5.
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

        ' The background is reloaded from disk and drawn straight onto the form's surface, which
        ' covers the trail and the fireworks.
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))
        gfxobj1.Clear(Color.Transparent)
        gfxobj7.DrawImage(Me.backgroundImage, Me.ClientRectangle, New Rectangle(0, 0, Me.backgroundImage.Width, Me.backgroundImage.Height), GraphicsUnit.Pixel)

        ' With every count and flag back at 0, crash_Timer accepts only box1 next.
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

        ' crash_Timer is switched back on so dots can be captured again after a reset, unless the
        ' last life is gone.
        If gameover = 0 Then
            crash_Timer.Enabled = True
        End If

        ' Captured dots were enlarged by 1.2 each, so their size is restored here.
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
    End Sub

    Public Sub ScrollScreen()

    End Sub
#Region "Enemy Dots Movement and Detection"
    ''' <summary>
    ''' These properties map each dot's and the arrow's position onto the control's Left and Top.
    ''' The crash, enemy and arrow code all read and move the controls through them.
    ''' </summary>
    Public Property box1_Xpos() As Integer
        Get
            Return box1.Left
        End Get
        Set(ByVal Val As Integer)
            box1.Left = Val
        End Set
    End Property
    Public Property box1_Ypos() As Integer
        Get
            Return box1.Top
        End Get
        Set(ByVal Val As Integer)
            box1.Top = Val
        End Set
    End Property
    Public Property box2_Xpos() As Integer
        Get
            Return box2.Left
        End Get
        Set(ByVal Val As Integer)
            box2.Left = Val
        End Set
    End Property
    Public Property box2_Ypos() As Integer
        Get
            Return box2.Top
        End Get
        Set(ByVal Val As Integer)
            box2.Top = Val
        End Set
    End Property
    Public Property box3_Xpos() As Integer
        Get
            Return box3.Left
        End Get
        Set(ByVal Val As Integer)
            box3.Left = Val
        End Set
    End Property
    Public Property box3_Ypos() As Integer
        Get
            Return box3.Top
        End Get
        Set(ByVal Val As Integer)
            box3.Top = Val
        End Set
    End Property
    Public Property box4_Xpos() As Integer
        Get
            Return box4.Left
        End Get
        Set(ByVal Val As Integer)
            box4.Left = Val
        End Set
    End Property
    Public Property box4_Ypos() As Integer
        Get
            Return box4.Top
        End Get
        Set(ByVal Val As Integer)
            box4.Top = Val
        End Set
    End Property
    Public Property box5_Xpos() As Integer
        Get
            Return box5.Left
        End Get
        Set(ByVal Val As Integer)
            box5.Left = Val
        End Set
    End Property
    Public Property box5_Ypos() As Integer
        Get
            Return box5.Top
        End Get
        Set(ByVal Val As Integer)
            box5.Top = Val
        End Set
    End Property
    Public Property arrow_Xpos() As Integer
        Get
            Return arrow.Left
        End Get
        Set(ByVal Val As Integer)
            arrow.Left = Val
        End Set
    End Property
    Public Property arrow_Ypos() As Integer
        Get
            Return arrow.Top
        End Get
        Set(ByVal Val As Integer)
            arrow.Top = Val
        End Set
    End Property
#End Region
    ''' <summary>
    ''' Picks a new random index from 0 to 4 and updates both pens from it, so the trail color and
    ''' the fireworks color change together.
    ''' </summary>
    Private Sub color_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles color_Timer.Tick
        ' Rnd() is below 1, so Rnd() * 5 is below 5 and Int truncates it to a whole number from 0
        ' to 4.
        counter = CInt(Int(Rnd() * 5))
        pickcolor()
        pickcolor2()
    End Sub
    ''' <summary>
    ''' Maps counter to the trail pen. A new Pen is created on each call.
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
    ''' Maps the same counter to the fireworks pen.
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
    ''' Runs every tick and checks the saved cursor against each dot in turn. A dot is captured only
    ''' when the count equals its number minus one and all earlier flags are set. A dot reached with
    ''' too few captures calls WrongOrder. A dot already passed is ignored.
    ''' </summary>
    Private Sub crash_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles crash_Timer.Tick
        ' The checks use strict inequalities, so an edge pixel does not count. For example, with
        ' Left 30 and Width 24, x from 31 to 53 is inside.
        If xloc > box1_Xpos And xloc < box1_Xpos + box1.Width And yloc < box1_Ypos + box1.Height And yloc > box1_Ypos Then
            ' Hovering over box1 again after capturing it does nothing.
            If capturedDots = 0 Then
                ' Each captured dot grows by 1.2. The result is rounded back to an Integer, so 24
                ' becomes 28.8, which is stored as 29.
                box1.Width = box1.Width * 1.2 'increase the size of the point
                box1.Height = box1.Height * 1.2 'increase the size of the point
                capturedDots = 1
                dot1status = 1
                ' Places the arrow just to the left of box2, with its right edge touching box2's
                ' left edge.
                arrow_Xpos = box2_Xpos - arrow.Width
                arrow_Ypos = box2_Ypos
                ' A new attempt has begun, so a later mistake may cost a life again.
                loosingLife = 1
                ' Only makes sure crash_Timer stays enabled.
                continueGame()
            End If
        End If
        If xloc > box2_Xpos And xloc < box2_Xpos + box2.Width And yloc < box2_Ypos + box2.Height And yloc > box2_Ypos Then
            ' Cursor over box2 when capturedDots is already 2 or more matches neither branch, so
            ' nothing happens.
            If capturedDots = 1 And dot1status = 1 Then
                box2.Width = box2.Width * 1.2 'increase the size of the point
                box2.Height = box2.Height * 1.2 'increase the size of the point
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
                box3.Width = box3.Width * 1.2 'increase the size of the point
                box3.Height = box3.Height * 1.2 'increase the size of the point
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
            ' The same pattern applies to box4: it needs exactly three captures and the first
            ' three flags set.
            If capturedDots = 3 And dot1status = 1 And dot2status = 1 And dot3status = 1 Then
                box4.Width = box4.Width * 1.2 'increase the size of the point
                box4.Height = box4.Height * 1.2 'increase the size of the point
                capturedDots = 4
                dot4status = 1
                ' The arrow is hidden here. Setting showArrow lets enemy1_Timer show it again
                ' beside the moving box5 on its next tick.
                arrow.Visible = False
                showArrow = 1
                continueGame()
            ElseIf capturedDots < 3 Then
                WrongOrder()
            End If
        End If

        ' The last dot is the moving box5. Capturing it finishes the level.
        If xloc > box5_Xpos And xloc < box5_Xpos + box5.Width And yloc < box5_Ypos + box5.Height And yloc > box5_Ypos Then
            If capturedDots = 4 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 Then
                box5.Width = box5.Width * 1.2 'increase the size of the point
                box5.Height = box5.Height * 1.2 'increase the size of the point
                capturedDots = 5
                dot5status = 1
                'Scroll Curtain and end the level
                enemy1_Timer.Enabled = False
                endLevel()
            ElseIf capturedDots < 4 Then
                WrongOrder()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each of these draws one dot's fireworks rectangle from that dot's top-left corner, sized by
    ''' its current factors and drawn with thiscolor2.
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
    ''' Marks the level finished. It starts the curtain only if the player still has lives, and it
    ''' stops the clock display and the capture checks.
    ''' </summary>
    Sub endLevel()
        'Scroll Curtain and end the level
        levelDone = 1
        ' When gameover is 1, levelDone is still set but no curtain is started.
        If gameover = 0 Then 'Make sure that player still has lives
            Display_Timer.Enabled = False
            crash_Timer.Enabled = False
            close_curtain_Timer.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Only makes sure crash_Timer stays enabled.
    ''' </summary>
    Sub continueGame()
        crash_Timer.Enabled = True
    End Sub

    ''' <summary>
    ''' Grows box1's fireworks rectangle on each tick. It draws on ticks 1 to 49 and turns itself
    ''' off once the counter passes 50. By the last drawing the width has reached 5 + 49 × 3 = 152.
    ''' </summary>
    Private Sub fireworks_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer.Tick
        fwcounter = fwcounter + 1
        If fwcounter < 50 Then
            fireworks_xfactor = fireworks_xfactor + 3
            ' Adding 1.3 to an Integer is rounded when stored, so 5 + 1.3 = 6.3 is stored as 6. In
            ' effect the height grows by 1 per tick, to 54.
            fireworks_yfactor = fireworks_yfactor + 1.3
            dot1fx()
        End If
        ' On tick 50 neither branch runs. The timer stops on tick 51.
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
    ''' Advances the counters kept on Form1 rather than on this form, so code that reads Form1's
    ''' counters sees the same running time. Ten ticks make one second, and sixty seconds make one
    ''' minute.
    ''' </summary>
    Private Sub Display_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Display_Timer.Tick
        Form1.milliseconds = Form1.milliseconds + 1
        ' For example, at 0 minutes 59 seconds with the tick count at 9, the next tick sets
        ' seconds to 60. The check below then turns that into 1 minute 0 seconds in the same tick.
        If Form1.milliseconds = 10 Then
            Form1.seconds = Form1.seconds + 1
            Form1.milliseconds = 0
        End If
        ' Seconds reach 60 only through the step above, so the carry into minutes happens in the
        ' same tick.
        If Form1.seconds = 60 Then
            Form1.minutes = Form1.minutes + 1
            Form1.seconds = 0
        End If
        minutes_Label.Text = CStr(Form1.minutes)
        millisec_Label.Text = CStr(Form1.milliseconds)
        sec_Label.Text = CStr(Form1.seconds)
    End Sub

    ''' <summary>
    ''' Clears showArrow, then puts the arrow just left of box1 if arrows are turned on. When arrows
    ''' are off, the arrow's visibility and position stay as they were.
    ''' </summary>
    Sub placeArrow()

        showArrow = 0 'Show Arrow disabled
        ' arrowState is read from CTD_Options on every call, so a change in the options takes
        ' effect at the next reset.
        If CTD_Options.arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box1_Xpos - arrow.Width
            arrow_Ypos = box1_Ypos
        End If
    End Sub
    ''' <summary>
    ''' Places the five dots at random inside fixed bands. Random.Next excludes its upper bound, so
    ''' box1's x is 25 to 49, box2's is 80 to 119, box3's is 150 to 179, and box4's and box5's are
    ''' 180 to 199.
    ''' </summary>
    Sub placeDots()
        ' The seed is the current tick count masked with Int32.MaxValue. This keeps it
        ' non-negative and within Integer range, so CInt cannot overflow.
        Dim rand As New Random(CInt(DateTime.Now.Ticks And Int32.MaxValue))
        ' The y bands put box3 at 30 to 74, box4 at 100 to 119 and box5 at 160 to 219. box1 and
        ' box2 can fall anywhere from 30 to 219.
        box1_randomX = rand.Next(25, 50)
        box1_randomY = rand.Next(30, 220)
        box2_randomX = rand.Next(80, 120)
        box2_randomY = rand.Next(30, 220)
        box3_randomX = rand.Next(150, 180)
        box3_randomY = rand.Next(30, 75)
        box4_randomX = rand.Next(180, 200)
        box4_randomY = rand.Next(100, 120)
        box5_randomX = rand.Next(180, 200)
        box5_randomY = rand.Next(160, 220)

        'Assign random locations to the boxes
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

    End Sub

    ''' <summary>
    ''' Stops the level's timers and replaces any tracked home form with a new one before showing
    ''' it. The old home form is closed first.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        color_Timer.Enabled = False
        crash_Timer.Enabled = False
        Display_Timer.Enabled = False
        close_curtain_Timer.Enabled = False
        enemy1_Timer.Enabled = False
        ' formTracker holds at most one home form. A fresh instance is always created and shown.
        If formTracker.frmhome Is Nothing Then
            formTracker.frmhome = New home
        Else
            formTracker.frmhome.Close()
            formTracker.frmhome = New home
        End If
        formTracker.frmhome.Show()
    End Sub

    ''' <summary>
    ''' Each tick hides the level controls, turns the trail off, and draws one horizontal curtain
    ''' line from the left to x = 240, one pixel lower than the last. After 320 ticks the timer
    ''' stops itself and opens Form4.
    ''' </summary>
    Private Sub close_curtain_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles close_curtain_Timer.Tick
        LevelTimer.Enabled = False
        Display_Timer.Enabled = False
        level_Panel.Visible = True
        box1.Visible = False
        box2.Visible = False
        box3.Visible = False
        box4.Visible = False
        box5.Visible = False
        crayon1.Visible = False
        crayon2.Visible = False
        crayon3.Visible = False
        crayon4.Visible = False
        crayon5.Visible = False
        soundOFFPictureBox.Visible = False
        soundOn_PictureBox.Visible = False

        arrow.Visible = False
        ' The counter starts at 0, so the first tick draws at y = 0 and tick 319 draws at y = 318.
        curtainCounter = curtainCounter + 1
        mouseon = 0
        ' The labels and panels are hidden again on every drawing tick while the curtain closes.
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
            ' The line uses the trail pen, so its color changes as long as color_Timer keeps
            ' running.
            close_gfx.DrawLine(thiscolor, curtainX, curtainY, 240, curtainY)
            curtainY = curtainY + 1
        End If
        ' Label1 is also hidden in the block above, so this extra check for ticks past 270 changes
        ' nothing visible.
        If curtainCounter > 270 Then
            Label1.Visible = False
        End If
        ' color_Timer and this timer are stopped here, before Form4 is created and shown.
        If curtainCounter >= 320 Then
            color_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            formTracker.frmForm4 = New Form4
            formTracker.frmForm4.Show()
        End If
    End Sub

    ''' <summary>
    ''' Moves box5 by the speeds stored in CTD_Options and bounces it off the edges of a 240 by 320
    ''' area. A speed's sign is reversed when the box reaches an edge.
    ''' </summary>
    Private Sub enemy1_Timer_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy1_Timer.Tick
        ' The bottom limit subtracts the box's height so it bounces before leaving the area.
        ' Enlarging box5 moves this limit up.
        If box5_Ypos >= 320 - box5.Height Then
            CTD_Options.ymov = CTD_Options.ymov * -1
        End If
        If box5_Ypos <= 0 Then
            CTD_Options.ymov = CTD_Options.ymov * -1
        End If
        If box5_Xpos >= 240 - box5.Width Then
            CTD_Options.xmov = CTD_Options.xmov * -1
        End If
        If box5_Xpos <= 0 Then
            CTD_Options.xmov = CTD_Options.xmov * -1
        End If
        ' The move happens after the edge checks. With a speed of 3 and a top of 1, the box can
        ' step to −2 before the next tick reverses it.
        box5_Ypos = box5_Ypos + CTD_Options.ymov
        box5_Xpos = box5_Xpos + CTD_Options.xmov
        ' After box4 is captured, the arrow is placed just to the left of box5 on every tick so it
        ' follows the moving dot.
        If showArrow = 1 And CTD_Options.arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box5_Xpos - arrow.Width
            arrow_Ypos = box5_Ypos
        End If
    End Sub

    ''' <summary>
    ''' Pauses both clocks while the exit prompt is open. Yes stops the level's timers and opens a
    ''' fresh home form. No or Cancel restarts both clocks and, if sound is on, restarts the music.
    ''' </summary>
    Private Sub PictureBox1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Display_Timer.Enabled = False
        LevelTimer.Enabled = False
        ' Any answer other than Yes, including closing the box, continues the level.
        Dim result As MsgBoxResult
        Dim mysound = New sound_stop(strAppDir + "\stellar_0.wav")
        mysound.Play()
        result = MsgBox("Do you really want to exit this level and return to the main menu?", MsgBoxStyle.YesNoCancel, "ElroVo")
        ' color_Timer and enemy1_Timer stay running while the prompt is open.
        If (result = MsgBoxResult.Yes) Then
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
        Else
            ' The clocks resume from where they stopped, because their counters were not reset.
            Display_Timer.Enabled = True
            LevelTimer.Enabled = True
            If CTD_Options.soundState = 1 Then
                Dim mysound2 = New Sound(strAppDir + "\GZero_Clubber01_15000.wav")
                mysound2.Play()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows one crayon per remaining life, for 0 to 5 lives. A count outside that range matches no
    ''' branch and leaves the crayons as they are.
    ''' </summary>
    Public Sub updateLives()
        ' Each branch sets all five crayons, so the result does not depend on what was shown
        ' before.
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
        ' With no lives left, this stops capture checks, the shared clock and the moving dot, then
        ' shows the try-again button and sets gameover. LevelTimer and color_Timer keep running.
        If CTD_Options.lives = 0 Then
            crayon1.Visible = False
            crayon2.Visible = False
            crayon3.Visible = False
            crayon4.Visible = False
            crayon5.Visible = False
            crash_Timer.Enabled = False
            Display_Timer.Enabled = False
            enemy1_Timer.Enabled = False 'Disable the enemies
            try_again.Visible = True
            gameover = 1
        End If
    End Sub

    ''' <summary>
    ''' Leaves the level after a game over by stopping its timers and showing a fresh home form.
    ''' </summary>
    Private Sub try_again_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles try_again.Click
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

    ''' <summary>
    ''' This is the level's own clock. It counts like Display_Timer but keeps its values in this
    ''' form's public fields and labels, so it restarts with each new Form3.
    ''' </summary>
    Private Sub LevelTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LevelTimer.Tick
        milliseconds1 = milliseconds1 + 1 'Increment milliseconds1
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
    ''' Plays the stellar_0 sound through sound_stop.
    ''' </summary>
    Private Sub soundOFFPictureBox_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOFFPictureBox.Click
        Dim mysound2 = New sound_stop(strAppDir + "\stellar_0.wav")
        mysound2.Play()
    End Sub

    ''' <summary>
    ''' Plays the level music through Sound again.
    ''' </summary>
    Private Sub soundOn_PictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOn_PictureBox.Click
        Dim mysound2 = New Sound(strAppDir + "\GZero_Clubber01_15000.wav")
        mysound2.Play()
    End Sub

End Class
