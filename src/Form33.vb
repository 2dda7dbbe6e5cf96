' Runs one connect-the-dots level as a WinForms screen: the player moves the cursor over nineteen
' boxes in order, starting at box1, while box18 and box19 bounce around the play area. The mouse
' handlers store the cursor position and draw a colored trail. crash_Timer polls that position
' against every box: an in-order hit advances capturedDots and the dotNstatus flags, and an
' out-of-order hit calls WrongOrder, which resets progress and takes a life. The arrow marks the
' next box, first placed directly and later moved by the enemy timers through showArrow. Capturing
' box19 runs endLevel, whose curtain timer wipes the screen and opens Form34, while running out of
' lives or confirming the exit dialog returns to a new home form.
Imports System
Imports System.IO
Imports System.Reflection

Public Class Form33
    ''' <summary>
    ''' Lets WrongOrder take only one life per run of mistakes. It starts at 1, WrongOrder clears it
    ''' after taking a life, and only capturing box1 sets it back to 1.
    ''' </summary>
    Dim loosingLife As Integer = 1
    ''' <summary>
    ''' Per-level clock advanced by LevelTimer_Tick_1. milliseconds1 rolls over at 10, so each unit
    ''' is one timer tick rather than a true millisecond.
    ''' </summary>
    Dim seconds1 As Integer = 0
    Dim milliseconds1 As Integer = 0
    Dim minutes1 As Integer = 0
    ''' <summary>
    ''' Set to 1 by updateLives when lives reach 0. While it is set, WrongOrder no longer restarts
    ''' crash_Timer and enemy1_Timer, and endLevel only marks the level done.
    ''' </summary>
    Dim gameover As Integer = 0
    Dim pencolor1 As New Pen(System.Drawing.Color.Azure)
    Dim pencolor2 As New Pen(System.Drawing.Color.Aquamarine)
    Dim pencolor3 As New Pen(System.Drawing.Color.BlueViolet)
    Dim pencolor4 As New Pen(System.Drawing.Color.Plum)
    Dim pencolor5 As New Pen(System.Drawing.Color.DarkCyan)
    Dim pencolor6 As New Pen(System.Drawing.Color.OrangeRed)
    ''' <summary>
    ''' Current trail pen, replaced by pickcolor on each color_Timer tick and also used to draw the
    ''' closing curtain lines.
    ''' </summary>
    Dim thiscolor As Pen
    ''' <summary>
    ''' Pen for the growing fireworks rectangles, chosen by pickcolor2 from the same counter.
    ''' </summary>
    Dim thiscolor2 As Pen
    ''' <summary>
    ''' Random index written by color_Timer_Tick and read by both pick methods. At its initial 0,
    ''' pickcolor yields OrangeRed.
    ''' </summary>
    Dim counter As Integer = 0
    ''' <summary>
    ''' Surfaces from CreateGraphics in the Load handler. They draw straight onto the window, so
    ''' nothing drawn through them is kept; it is covered whenever OnPaint repaints the background.
    ''' </summary>
    Dim gfxobj1 As Graphics
    Dim gfxobj2 As Graphics
    Dim gfxobj3 As Graphics
    Dim gfxobj4 As Graphics
    Dim gfxobj5 As Graphics
    Dim gfxobj6 As Graphics
    ''' <summary>
    ''' Background bitmap, loaded in the constructor and reloaded by WrongOrder, then stretched over
    ''' the client area when drawn.
    ''' </summary>
    Dim backgroundImage As System.Drawing.Image
    Dim gfxobj7 As Graphics
    Dim fireowrks_gfx1 As Graphics
    Dim fireowrks_gfx2 As Graphics
    Dim fireowrks_gfx3 As Graphics
    Dim fireowrks_gfx4 As Graphics
    Dim fireowrks_gfx5 As Graphics
    Dim close_gfx As Graphics
    ''' <summary>
    ''' Current width and height of each of the five fireworks rectangles, starting at 5. The
    ''' fireworks ticks grow them and WrongOrder puts them back to 5.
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
    ''' Tick counts for the five fireworks timers; WrongOrder resets them to 0.
    ''' </summary>
    Dim fwcounter As Integer = 0
    Dim fwcounter2 As Integer = 0
    Dim fwcounter3 As Integer = 0
    Dim fwcounter4 As Integer = 0
    Dim fwcounter5 As Integer = 0
    ''' <summary>
    ''' Last cursor position from MouseMove. crash_Timer_Tick hit-tests against these stored values,
    ''' not against live mouse events.
    ''' </summary>
    Dim xloc As Integer
    Dim yloc As Integer
    Dim totaldots As Integer = 15
    Dim capturedDots As Integer = 0
    ''' <summary>
    ''' One flag per box, set to 1 once that box is captured in order. Before accepting box n,
    ''' crash_Timer requires every earlier flag to be 1 and capturedDots to equal n-1.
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
    Dim seconds As Integer = 0
    Dim milliseconds As Integer = 0
    ''' <summary>
    ''' Set to 1 by endLevel; once set, releasing the mouse is no longer treated as a mistake.
    ''' </summary>
    Dim levelDone As Integer = 0
    ''' <summary>
    ''' Positions rolled by placeDots for boxes 1 to 13 before they are written to the controls.
    ''' </summary>
    Private box1_randomX As Integer
    Private box1_randomY As Integer
    Private box2_randomX As Integer
    Private box2_randomY As Integer
    Private box3_randomX As Integer
    Private box3_randomY As Integer
    Private box4_randomX As Integer
    Private box4_randomY As Integer
    Private box5_randomX As Integer
    Private box5_randomY As Integer
    Private box6_randomX As Integer
    Private box6_randomY As Integer
    Private box7_randomX As Integer
    Private box7_randomY As Integer
    Private box8_randomX As Integer
    Private box8_randomY As Integer
    Private box9_randomX As Integer
    Private box9_randomY As Integer
    Private box10_randomX As Integer
    Private box10_randomY As Integer
    Private box11_randomX As Integer
    Private box11_randomY As Integer
    Private box12_randomX As Integer
    Private box12_randomY As Integer
    Private box13_randomX As Integer
    Private box13_randomY As Integer
    Private box14_randomX As Integer
    Private box14_randomY As Integer
    Private box15_randomX As Integer
    Private box15_randomY As Integer
    Private box16_randomX As Integer
    Private box16_randomY As Integer
    Private box17_randomX As Integer
    Private box17_randomY As Integer
    Private box18_randomX As Integer
    Private box18_randomY As Integer
    Private box19_randomX As Integer
    Private box19_randomY As Integer
    ''' <summary>
    ''' Start point and progress of the closing curtain. curtainY moves down one pixel per curtain
    ''' tick, and curtainCounter counts ticks up to 320.
    ''' </summary>
    Private curtainX As Integer
    Private curtainY As Integer
    Private curtainCounter As Integer = 0
    ''' <summary>
    ''' Which moving box the arrow follows: 0 means none, 1 means box18 through enemy1_Timer, 2
    ''' means box19 through enemy2_Timer.
    ''' </summary>
    Private showArrow As Integer = 0
    ''' <summary>
    ''' Trail-drawing switch; the curtain sets it to 0 so that mouse movement stops drawing.
    ''' </summary>
    Private mouseon As Integer = 1
    ''' <summary>
    ''' Folder of the running assembly's first module, used to build the paths of the background
    ''' image and the sound files.
    ''' </summary>
    Private strAppDir As String


    ''' <summary>
    ''' Loads the background before InitializeComponent so it is ready for the first paint. If
    ''' bg2.gif cannot be read, the Bitmap constructor throws and the form is not created.
    ''' </summary>
    Public Sub New()
        strAppDir = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().GetModules()(0).FullyQualifiedName())
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' On every paint, stretches the whole background bitmap over the client area, which also
    ''' covers any trail and fireworks drawn through the CreateGraphics surfaces.
    ''' </summary>
    Protected Overloads Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim myGraphics As Graphics = e.Graphics
        myGraphics.DrawImage(backgroundImage, ClientRectangle, _
                             New Rectangle(0, 0, _
                                           backgroundImage.Width, _
                                           backgroundImage.Height), _
                             GraphicsUnit.Pixel)
    End Sub

    ''' <summary>
    ''' Sets up the level by showing the lives, hiding other forms, creating the drawing surfaces,
    ''' placing the arrow at box1 and starting the play timers. The surfaces must exist before any
    ''' timer tick or mouse event draws through them.
    ''' </summary>
    Private Sub Form17_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        updateLives()
        ' Music starts and the two sound pictures are shown only when soundState is 1; otherwise
        ' the pictures keep their designer visibility.
        If soundState = 1 Then
            Dim RL As New Sound(strAppDir + "\island_club0.wav")
            RL.Play()
            soundOFFPictureBox.Visible = True
            soundOn_PictureBox.Visible = True
        End If
        home.hideOpenForms()

        ' Each CreateGraphics call returns a separate surface, but all thirteen created here paint
        ' onto the same form window.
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
        ' The timers are enabled last, so their first ticks find the surfaces and the arrow
        ' already set up.
        placeArrow()
        color_Timer.Enabled = True
        crash_Timer.Enabled = True
        Display_Timer.Enabled = True
        enemy1_Timer.Enabled = True
        enemy2_Timer.Enabled = True
        LevelTimer.Enabled = True

    End Sub
    ''' <summary>
    ''' Records the cursor for crash_Timer and, while mouseon is 1, stamps six 3x3 rectangles and
    ''' ellipses within a few pixels of it to form the trail. The position is recorded even when
    ''' drawing is off.
    ''' </summary>
    Private Sub Form17_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        xloc = e.X
        yloc = e.Y
        If mouseon = 1 Then
            ' Before the first color_Timer tick, thiscolor is Nothing, so a pen is picked from the
            ' current counter rather than drawing with no pen.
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
    ''' Releasing a mouse button over the form itself, not over its child controls, calls WrongOrder
    ''' while levelDone is 0. This resets progress and may cost a life.
    ''' </summary>
    Private Sub Form17_MouseMove2(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        If levelDone <> 1 Then
            WrongOrder()
        End If


    End Sub
    ''' <summary>
    ''' Resets the level after a mistake. It takes at most one life, points the arrow back at box1,
    ''' stops and rewinds the fireworks, repaints the background over the trail, clears every
    ''' capture flag and returns each box to 24 by 24.
    ''' </summary>
    Sub WrongOrder()

        'decrease lives
        If loosingLife = 1 Then
            ' Example: with lives at 3, the first mistake leaves 2 and clears loosingLife. Later
            ' mistakes, including repeated crash_Timer hits while the cursor rests on a wrong box,
            ' cost nothing until box1 is captured again. updateLives then redraws the crayons and,
            ' at 0, ends the game.
            CTD_Options.lives -= 1
            updateLives()

            loosingLife = 0
        End If

        ' placeArrow also sets showArrow to 0, so the enemy timers stop moving the arrow.
        placeArrow()

        fireworks_Timer.Enabled = False
        fireworks_Timer2.Enabled = False
        fireworks_Timer3.Enabled = False
        fireworks_Timer4.Enabled = False
        fireworks_Timer5.Enabled = False

        ' Fireworks sizes go back to 5, so a later burst starts small again.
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

        ' The bitmap is read from disk again, the first surface is cleared, and the background is
        ' drawn through gfxobj7 over the whole client area, erasing the trail that exists only on
        ' screen.
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))
        gfxobj1.Clear(System.Drawing.Color.Transparent)
        gfxobj7.DrawImage(backgroundImage, ClientRectangle, _
                             New Rectangle(0, 0, _
                                           backgroundImage.Width, _
                                           backgroundImage.Height), _
                             GraphicsUnit.Pixel)
        ' All capture state returns to the start, so crash_Timer will accept only box1 next.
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
        fwcounter = 0
        fwcounter2 = 0
        fwcounter3 = 0
        fwcounter4 = 0
        fwcounter5 = 0
        ' After game over, the crash and enemy1 timers stay off, so a later MouseUp does not
        ' revive a finished board.
        If gameover = 0 Then
            crash_Timer.Enabled = True

            enemy1_Timer.Enabled = True
        End If
        ' Undoes the 1.2 growth applied on capture, which also shrinks each box's hit area back to
        ' 24 by 24.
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

    End Sub

    Sub ScrollScreen()

    End Sub

    ''' <summary>
    ''' These properties wrap each control's Left and Top. Reading gives the live location and
    ''' writing moves the control; crash_Timer and the enemy timers work through them.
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

    ''' <summary>
    ''' Same wrapper for the arrow control that marks the next box to capture.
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
    ''' Rnd()*5 truncated by Int gives an index from 0 to 4. Both pens are refreshed from that
    ''' index, so trail and fireworks colors change on every tick.
    ''' </summary>
    Private Sub color_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles color_Timer.Tick
        counter = CInt(Int(Rnd() * 5))
        pickcolor()
        pickcolor2()

    End Sub

    ''' <summary>
    ''' Maps counter to a new trail Pen. A counter value matching none of the tests leaves thiscolor
    ''' unchanged.
    ''' </summary>
    Public Sub pickcolor()

        If counter = 0 Then
            thiscolor = New Pen(System.Drawing.Color.OrangeRed)
        End If

        If counter = 1 Then
            thiscolor = New Pen(System.Drawing.Color.Tomato)
        End If

        If counter = 2 Then
            thiscolor = New Pen(System.Drawing.Color.Plum)
        End If

        If counter = 3 Then
            thiscolor = New Pen(System.Drawing.Color.LightSkyBlue)
        End If

        If counter = 4 Then
            thiscolor = New Pen(System.Drawing.Color.Aqua)
        End If

        If counter = 5 Then
            thiscolor = New Pen(System.Drawing.Color.Yellow)
        End If

    End Sub

    ''' <summary>
    ''' Same mapping for the fireworks pen with a different palette; indexes 2 and 4 both give
    ''' AntiqueWhite.
    ''' </summary>
    Public Sub pickcolor2()

        If counter = 0 Then
            thiscolor2 = New Pen(System.Drawing.Color.CornflowerBlue)
        End If

        If counter = 1 Then
            thiscolor2 = New Pen(System.Drawing.Color.SeaGreen)
        End If

        If counter = 2 Then
            thiscolor2 = New Pen(System.Drawing.Color.AntiqueWhite)
        End If

        If counter = 3 Then
            thiscolor2 = New Pen(System.Drawing.Color.PapayaWhip)
        End If

        If counter = 4 Then
            thiscolor2 = New Pen(System.Drawing.Color.AntiqueWhite)
        End If

        If counter = 5 Then
            thiscolor2 = New Pen(System.Drawing.Color.Orchid)
        End If

    End Sub

    ''' <summary>
    ''' Checks the stored cursor position against each box in turn; a hit needs the cursor strictly
    ''' inside the box, so edges do not count. Box n is captured only when capturedDots is n-1 and
    ''' all earlier flags are set; the box then grows by 1.2, the count advances and the arrow moves
    ''' on. If capturedDots is below n-1, WrongOrder runs. If it is n or more, the box was already
    ''' captured and the hit is ignored.
    ''' </summary>
    Private Sub crash_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles crash_Timer.Tick

        ' Box1 needs no earlier flags. Capturing it sets loosingLife back to 1, so the next
        ' mistake costs a life again.
        If xloc > box1_Xpos And xloc < (box1_Xpos + box1.Width) And yloc < (box1_Ypos + box1.Height) And yloc > box1_Ypos Then
            If capturedDots = 0 Then
                ' Width and Height are integers, so 24 * 1.2 = 28.8 is stored as 29. The larger
                ' box also has a larger hit area.
                box1.Width *= 1.2
                box1.Height *= 1.2

                capturedDots = 1
                dot1status = 1

                ' The arrow sits just left of the next box: its Left is the box's Left minus the
                ' arrow's width, and the tops are aligned.
                arrow_Xpos = box2_Xpos - arrow.Width
                arrow_Ypos = box2_Ypos
                loosingLife = 1
                continueGame()

            End If

        End If

        ' Example: with capturedDots at 0, touching box2 calls WrongOrder. With capturedDots at 3,
        ' touching box2 again matches neither branch and nothing happens.
        If xloc > box2_Xpos And xloc < (box2_Xpos + box2.Width) And yloc < (box2_Ypos + box2.Height) And yloc > box2_Ypos Then

            If capturedDots = 1 And dot1status = 1 Then
                box2.Width *= 1.2
                box2.Height *= 1.2

                capturedDots = 2
                dot2status = 1

                arrow_Xpos = box3_Xpos - arrow.Width
                arrow_Ypos = box3_Ypos
                continueGame()


            ElseIf capturedDots < 1 Then
                WrongOrder()


            End If
        End If
        If xloc > box3_Xpos And xloc < (box3_Xpos + box3.Width) And yloc < (box3_Ypos + box3.Height) And yloc > box3_Ypos Then

            If capturedDots = 2 And dot1status = 1 And dot2status = 1 Then
                box3.Width *= 1.2
                box3.Height *= 1.2

                capturedDots = 3
                dot3status = 1

                arrow_Xpos = box4_Xpos - arrow.Width
                arrow_Ypos = box4_Ypos
                continueGame()


            ElseIf capturedDots < 2 Then
                WrongOrder()
            End If
        End If
        If xloc > box4_Xpos And xloc < (box4_Xpos + box4.Width) And yloc < (box4_Ypos + box4.Height) And yloc > box4_Ypos Then

            If capturedDots = 3 And dot1status = 1 And dot2status = 1 And dot3status = 1 Then
                box4.Width *= 1.2
                box4.Height *= 1.2

                capturedDots = 4
                dot4status = 1

                arrow_Xpos = box5_Xpos - arrow.Width
                arrow_Ypos = box5_Ypos
                continueGame()

            ElseIf capturedDots < 3 Then
                WrongOrder()
            End If
        End If

        If xloc > box5_Xpos And xloc < (box5_Xpos + box5.Width) And yloc < (box5_Ypos + box5.Height) And yloc > box5_Ypos Then


            If capturedDots = 4 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 Then
                box5.Width *= 1.2
                box5.Height *= 1.2

                capturedDots = 5
                dot5status = 1

                arrow_Xpos = box6_Xpos - arrow.Width
                arrow_Ypos = box6_Ypos
                continueGame()

            ElseIf capturedDots < 4 Then
                WrongOrder()
            End If
        End If
        If xloc > box6_Xpos And xloc < (box6_Xpos + box6.Width) And yloc < (box6_Ypos + box6.Height) And yloc > box6_Ypos Then

            If capturedDots = 5 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 Then
                box6.Width *= 1.2
                box6.Height *= 1.2

                capturedDots = 6
                dot6status = 1

                arrow_Xpos = box7_Xpos - arrow.Width
                arrow_Ypos = box7_Ypos
                continueGame()
            ElseIf capturedDots < 5 Then
                WrongOrder()
            End If
        End If

        If xloc > box7_Xpos And xloc < (box7_Xpos + box7.Width) And yloc < (box7_Ypos + box7.Height) And yloc > box7_Ypos Then

            If capturedDots = 6 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 Then
                box7.Width *= 1.2
                box7.Height *= 1.2

                capturedDots = 7
                dot7status = 1

                arrow_Xpos = box8_Xpos - arrow.Width
                arrow_Ypos = box8_Ypos
                continueGame()
            ElseIf capturedDots < 6 Then
                WrongOrder()

            End If
        End If


        If xloc > box8_Xpos And xloc < (box8_Xpos + box8.Width) And yloc < (box8_Ypos + box8.Height) And yloc > box8_Ypos Then


            If capturedDots = 7 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 Then
                box8.Width *= 1.2
                box8.Height *= 1.2

                capturedDots = 8
                dot8status = 1

                arrow_Xpos = box9_Xpos - arrow.Width
                arrow_Ypos = box9_Ypos
                continueGame()
            ElseIf capturedDots < 7 Then
                WrongOrder()

            End If
        End If

        If xloc > box9_Xpos And xloc < (box9_Xpos + box9.Width) And yloc < (box9_Ypos + box9.Height) And yloc > box9_Ypos Then

            If capturedDots = 8 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 Then
                box9.Width *= 1.2
                box9.Height *= 1.2

                capturedDots = 9
                dot9status = 1

                arrow_Xpos = box10_Xpos - arrow.Width
                arrow_Ypos = box10_Ypos

            ElseIf capturedDots < 8 Then
                WrongOrder()

            End If
        End If


        If xloc > box10_Xpos And xloc < (box10_Xpos + box10.Width) And yloc < (box10_Ypos + box10.Height) And yloc > box10_Ypos Then

            If capturedDots = 9 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 Then
                box10.Width *= 1.2
                box10.Height *= 1.2

                capturedDots = 10
                dot10status = 1

                arrow_Xpos = box11_Xpos - arrow.Width
                arrow_Ypos = box11_Ypos

            ElseIf capturedDots < 9 Then
                WrongOrder()

            End If
        End If

        If xloc > box11_Xpos And xloc < (box11_Xpos + box11.Width) And yloc < (box11_Ypos + box11.Height) And yloc > box11_Ypos Then

            If capturedDots = 10 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 Then
                box11.Width *= 1.2
                box11.Height *= 1.2

                capturedDots = 11
                dot11status = 1

                arrow_Xpos = box12_Xpos - arrow.Width
                arrow_Ypos = box12_Ypos
                continueGame()

            ElseIf capturedDots < 10 Then
                WrongOrder()

            End If
        End If

        If xloc > box12_Xpos And xloc < (box12_Xpos + box12.Width) And yloc < (box12_Ypos + box12.Height) And yloc > box12_Ypos Then

            If capturedDots = 11 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 Then
                box12.Width *= 1.2
                box12.Height *= 1.2

                capturedDots = 12
                dot12status = 1

                arrow_Xpos = box13_Xpos - arrow.Width
                arrow_Ypos = box13_Ypos
                continueGame()

            ElseIf capturedDots < 11 Then
                WrongOrder()

            End If
        End If

        If xloc > box13_Xpos And xloc < (box13_Xpos + box13.Width) And yloc < (box13_Ypos + box13.Height) And yloc > box13_Ypos Then

            If capturedDots = 12 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 Then
                box13.Width *= 1.2
                box13.Height *= 1.2

                capturedDots = 13
                dot13status = 1

                arrow_Xpos = box14_Xpos - arrow.Width
                arrow_Ypos = box14_Ypos
                continueGame()

            ElseIf capturedDots < 12 Then
                WrongOrder()

            End If
        End If

        If xloc > box14_Xpos And xloc < (box14_Xpos + box14.Width) And yloc < (box14_Ypos + box14.Height) And yloc > box14_Ypos Then

            If capturedDots = 13 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 Then
                box14.Width *= 1.2
                box14.Height *= 1.2

                capturedDots = 14
                dot14status = 1

                arrow_Xpos = box15_Xpos - arrow.Width
                arrow_Ypos = box15_Ypos
                continueGame()

            ElseIf capturedDots < 13 Then
                WrongOrder()

            End If
        End If

        If xloc > box15_Xpos And xloc < (box15_Xpos + box15.Width) And yloc < (box15_Ypos + box15.Height) And yloc > box15_Ypos Then

            If capturedDots = 14 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 Then
                box15.Width *= 1.2
                box15.Height *= 1.2

                capturedDots = 15
                dot15status = 1

                arrow_Xpos = box16_Xpos - arrow.Width
                arrow_Ypos = box16_Ypos

            ElseIf capturedDots < 14 Then
                WrongOrder()

            End If
        End If

        If xloc > box16_Xpos And xloc < (box16_Xpos + box16.Width) And yloc < (box16_Ypos + box16.Height) And yloc > box16_Ypos Then

            If capturedDots = 15 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 Then
                box16.Width *= 1.2
                box16.Height *= 1.2

                capturedDots = 16
                dot16status = 1

                arrow_Xpos = box17_Xpos - arrow.Width
                arrow_Ypos = box17_Ypos
            ElseIf capturedDots < 15 Then
                WrongOrder()

            End If
        End If

        If xloc > box17_Xpos And xloc < (box17_Xpos + box17.Width) And yloc < (box17_Ypos + box17.Height) And yloc > box17_Ypos Then

            If capturedDots = 16 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 And dot16status = 1 Then
                box17.Width *= 1.2
                box17.Height *= 1.2

                capturedDots = 17
                dot17status = 1

                ' Box18 keeps moving, so the arrow is not placed once here. Setting showArrow to 1
                ' hands it to enemy1_Timer, which puts it beside box18 on each tick while
                ' arrowState is 1.
                arrow.Visible = False
                showArrow = 1

            ElseIf capturedDots < 16 Then
                WrongOrder()

            End If
        End If

        If xloc > box18_Xpos And xloc < (box18_Xpos + box18.Width) And yloc < (box18_Ypos + box18.Height) And yloc > box18_Ypos Then

            If capturedDots = 17 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 And dot16status = 1 And dot17status = 1 Then
                box18.Width *= 1.2
                box18.Height *= 1.2

                capturedDots = 18
                dot18status = 1

                ' Capturing box18 stops its movement, and showArrow 2 switches arrow tracking to
                ' box19.
                enemy1_Timer.Enabled = False


                arrow.Visible = False
                showArrow = 2

            ElseIf capturedDots < 17 Then
                WrongOrder()

            End If
        End If


        If xloc > box19_Xpos And xloc < (box19_Xpos + box19.Width) And yloc < (box19_Ypos + box19.Height) And yloc > box19_Ypos Then

            If capturedDots = 18 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 And dot16status = 1 And dot17status = 1 And dot18status = 1 Then
                box19.Width *= 1.2
                box19.Height *= 1.2

                capturedDots = 19
                dot19status = 1

                ' Box19 is the last box: it is stopped, and endLevel finishes the level.
                enemy2_Timer.Enabled = False

                endLevel()
            ElseIf capturedDots < 18 Then
                WrongOrder()

            End If
        End If

    End Sub


    ''' <summary>
    ''' Draws one fireworks frame: an outline rectangle anchored at box1's top-left corner and sized
    ''' by the current factors. dot2fx to dot5fx do the same for boxes 2 to 5.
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
    ''' Marks the level done so MouseUp no longer counts as a mistake. Unless the game is over, it
    ''' also stops the Form1 clock and hit testing and starts the closing curtain.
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
    ''' Turns hit testing back on; this only has an effect if something has stopped crash_Timer.
    ''' </summary>
    Sub continueGame()
        crash_Timer.Enabled = True
    End Sub

    ''' <summary>
    ''' Grows the box1 fireworks rectangle and redraws it. Ticks 1 to 49 draw, tick 50 matches
    ''' neither test, and tick 51 stops the timer. The factors are integers, so += 1.3 rounds to +1:
    ''' the height goes 6, 7, 8 while the width goes 8, 11, 14.
    ''' </summary>
    Private Sub fireworks_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer.Tick
        fwcounter += 1
        If fwcounter < 50 Then
            fireworks_xfactor += 3
            fireworks_yfactor += 1.3
            dot1fx()
        End If
        If fwcounter > 50 Then
            fireworks_Timer.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Same growth cycle for box2, drawn through dot2fx.
    ''' </summary>
    Private Sub fireworks_Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer2.Tick
        fwcounter2 += 1
        If fwcounter2 < 50 Then
            fireworks_xfactor2 += 3
            fireworks_yfactor2 += 1.3
            dot2fx()
        End If
        If fwcounter2 > 50 Then
            fireworks_Timer2.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Same growth cycle for box3, drawn through dot3fx.
    ''' </summary>
    Private Sub fireworks_Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer3.Tick
        fwcounter3 += 1
        If fwcounter3 < 50 Then
            fireworks_xfactor3 += 3
            fireworks_yfactor3 += 1.3
            dot3fx()
        End If
        If fwcounter3 > 50 Then
            fireworks_Timer3.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same growth cycle for box4, drawn through dot4fx.
    ''' </summary>
    Private Sub fireworks_Timer4_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer4.Tick
        fwcounter4 += 1
        If fwcounter4 < 50 Then
            fireworks_xfactor4 += 3
            fireworks_yfactor4 += 1.3
            dot4fx()
        End If
        If fwcounter4 > 50 Then
            fireworks_Timer4.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Same growth cycle for box5, drawn through dot5fx.
    ''' </summary>
    Private Sub fireworks_Timer5_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer5.Tick
        fwcounter5 += 1
        If fwcounter5 < 50 Then
            fireworks_xfactor5 += 3
            fireworks_yfactor5 += 1.3
            dot5fx()
        End If
        If fwcounter5 > 50 Then
            fireworks_Timer5.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Advances the clock kept on Form1 and shows it in this form's labels. The smallest unit rolls
    ''' over at 10, so it counts ticks: 10 ticks add one second, and at 60 seconds minutes go up by
    ''' one and seconds return to 0.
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

        minutes_Label.Text = CStr(Form1.minutes)
        millisec_Label.Text = CStr(Form1.milliseconds)
        sec_Label.Text = CStr(Form1.seconds)

    End Sub

    ''' <summary>
    ''' Clears arrow tracking and, only when arrowState is 1, shows the arrow just left of box1.
    ''' Otherwise the arrow's visibility stays as it was.
    ''' </summary>
    Sub placeArrow()
        showArrow = 0
        If arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box1_Xpos - arrow.Width
            arrow_Ypos = box1_Ypos
        End If
    End Sub


    ''' <summary>
    ''' Rolls new positions for boxes 1 to 13 within fixed ranges and moves the controls there;
    ''' boxes 14 to 19 keep their positions. Random.Next excludes its upper bound, so rnd.Next(25,
    ''' 30) returns 25 to 29.
    ''' </summary>
    Sub placeDots()
        ' The seed is the current tick count masked to its low 31 bits. This keeps it a
        ' non-negative value that fits in an Integer, so CInt cannot overflow.
        Dim rnd As New Random(CInt(DateTime.Now.Ticks And &H7FFFFFFF))
        box1_randomX = rnd.Next(25, 30)
        box1_randomY = rnd.Next(15, 20)

        box2_randomX = rnd.Next(54, 60)
        box2_randomY = rnd.Next(52, 60)

        box3_randomX = rnd.Next(85, 90)
        box3_randomY = rnd.Next(82, 87)

        box4_randomX = rnd.Next(122, 130)
        box4_randomY = rnd.Next(110, 115)

        box5_randomX = rnd.Next(152, 155)
        box5_randomY = rnd.Next(140, 145)

        box6_randomX = rnd.Next(122, 130)
        box6_randomY = rnd.Next(167, 170)

        box7_randomX = rnd.Next(85, 90)
        box7_randomY = rnd.Next(190, 195)

        box8_randomX = rnd.Next(130, 135)
        box8_randomY = rnd.Next(234, 239)

        box9_randomX = rnd.Next(202, 210)
        box9_randomY = rnd.Next(234, 239)

        box10_randomX = rnd.Next(25, 30)
        box10_randomY = rnd.Next(234, 239)

        box11_randomX = rnd.Next(75, 80)
        box11_randomY = rnd.Next(234, 239)

        box12_randomX = rnd.Next(150, 180)
        box12_randomY = rnd.Next(25, 50)

        box13_randomX = rnd.Next(140, 170)
        box13_randomY = rnd.Next(60, 80)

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
    ''' Runs the end-of-level curtain. Each tick hides the boxes, lives and arrow and turns off
    ''' trail drawing. For counts 1 to 319 it draws a one-pixel line from curtainX to x 240 at
    ''' curtainY and moves curtainY down by one, so from 0 the lines cover rows 0 to 318. At count
    ''' 320 it opens Form34.
    ''' </summary>
    Private Sub close_curtain_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles close_curtain_Timer.Tick
        ' Both clocks stop, so the times shown stay fixed while the curtain closes.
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
            PictureBox1.Visible = False
            Panel1.Visible = False

            ' Each curtain line is drawn in the current trail color and ends at x 240, the right
            ' edge the moving boxes bounce against.
            close_gfx.DrawLine(thiscolor, curtainX, curtainY, 240, curtainY)
            curtainY = curtainY + 1

        End If

        If curtainCounter > 270 Then
            Label1.Visible = False
        End If

        ' This timer stops before Form34 is shown, so later ticks cannot create the next form
        ' again.
        If curtainCounter >= 320 Then


            color_Timer.Enabled = False


            close_curtain_Timer.Enabled = False

            frmForm34 = New Form34()
            frmForm34.Show()

        End If
    End Sub

    ''' <summary>
    ''' Moves box18 by xmov and ymov each tick and reverses a direction when the box reaches an edge
    ''' of a 240 by 320 area. Example: with a height of 24, the vertical step flips once Ypos is 296
    ''' or more. The arrow is placed beside the position from before this tick's move.
    ''' </summary>
    Private Sub enemy1_Timer_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy1_Timer.Tick

        If box18_Ypos >= (320 - (box18.Height)) Then
            ymov = -1 * (ymov)
        End If

        If box18_Ypos <= 0 Then
            ymov = -1 * (ymov)
        End If

        If box18_Xpos >= (240 - (box18.Width)) Then
            xmov = -1 * (xmov)
        End If

        If box18_Xpos <= 0 Then
            xmov = -1 * (xmov)
        End If

        If showArrow = 1 And arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box18_Xpos - arrow.Width
            arrow_Ypos = box18_Ypos
        End If

        box18_Ypos = box18_Ypos + ymov
        box18_Xpos = box18_Xpos + xmov


    End Sub

    ''' <summary>
    ''' Bounces box19 the same way with xmov2 and ymov2, but subtracts the steps, so equal values
    ''' move it opposite to box18. Here the arrow follows the position after the move.
    ''' </summary>
    Private Sub enemy2_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy2_Timer.Tick

        If box19_Ypos >= (320 - (box19.Height)) Then
            ymov2 = -1 * (ymov2)
        End If

        If box19_Ypos <= 0 Then
            ymov2 = -1 * (ymov2)
        End If

        If box19_Xpos >= (240 - (box19.Width)) Then
            xmov2 = -1 * (xmov2)
        End If

        If box19_Xpos <= 0 Then
            xmov2 = -1 * (xmov2)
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
    ''' Pauses both clocks, plays a sound and asks whether to leave. Yes stops every play timer and
    ''' shows a new home form, closing any existing one first. Any other answer, including Cancel,
    ''' resumes the clocks and restarts the music when soundState is 1.
    ''' </summary>
    Private Sub PictureBox1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Display_Timer.Enabled = False
        LevelTimer.Enabled = False

        Dim vis As Integer


        Dim p As New sound_stop(strAppDir + "\stellar_0.wav")
        p.Play()
        ' MsgBox returns a MsgBoxResult, which is stored as its Integer value and compared with
        ' vbYes.
        vis = MsgBox("Do you really want to exit this level and return to the main menu?", MsgBoxStyle.YesNoCancel, "ElroVo")
        If vis = vbYes Then
            color_Timer.Enabled = False
            crash_Timer.Enabled = False
            Display_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            enemy1_Timer.Enabled = False
            enemy2_Timer.Enabled = False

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

            If soundState = 1 Then
                Dim NL As New Sound(strAppDir + "\hard_acid_bass_d_140bpm_0.wav")
                NL.Play()
            End If

        End If
    End Sub


    ''' <summary>
    ''' Shows one crayon per remaining life for 0 to 5 lives; any other value leaves the crayons as
    ''' they are.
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

        ' At 0 lives it also stops hit testing, the Form1 clock and both moving boxes, shows
        ' try_again and sets gameover, which keeps WrongOrder from restarting the stopped timers.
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
    ''' Leaves the level after game over: stops the play timers and shows a fresh home form, closing
    ''' any existing one first.
    ''' </summary>
    Private Sub try_again_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles try_again.Click
        color_Timer.Enabled = False
        crash_Timer.Enabled = False
        Display_Timer.Enabled = False
        close_curtain_Timer.Enabled = False
        enemy1_Timer.Enabled = False
        enemy2_Timer.Enabled = False

        If frmhome Is Nothing Then
            frmhome = New home()
        Else
            frmhome.Close()
            frmhome = New home()
        End If
        frmhome.Show()

    End Sub

    ''' <summary>
    ''' Per-level clock kept apart from the Form1 clock. It uses the same 10-tick and 60-second
    ''' rollovers and shows its values in the second set of labels.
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

        minutes_Label2.Text = CStr(minutes1)
        sec_Label2.Text = CStr(seconds1)
        millisec_Label2.Text = CStr(milliseconds1)

    End Sub


    ''' <summary>
    ''' Plays the level music again when the sound-on picture is clicked.
    ''' </summary>
    Private Sub soundOn_PictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOn_PictureBox.Click
        Dim IL As New Sound(strAppDir + "\island_club0.wav")
        IL.Play()
    End Sub

    ''' <summary>
    ''' Plays a sound through sound_stop when the sound-off picture is clicked.
    ''' </summary>
    Private Sub soundOFFPictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOFFPictureBox.Click
        Dim p As New sound_stop(strAppDir + "\stellar_0.wav")
        p.Play()
    End Sub

End Class
