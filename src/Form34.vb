' Runs one level of a connect-the-dots game inside the 240 by 320 area that the bounce and curtain
' code assume: the player moves the pointer across nineteen picture boxes in order, while box18
' and box19 bounce around. MouseMove records the pointer and paints a colored trail, and
' crash_Timer polls that point against every box. A correct hit advances capturedDots and the
' per-box flags; an out-of-order hit or a mouse-button release calls WrongOrder, which costs at
' most one life per attempt and resets all progress. updateLives turns the life count into visible
' crayons and stops play at zero. Capturing the last box calls endLevel, which starts
' close_curtain_Timer to sweep lines down the screen and then open Form35.
Imports System.Reflection

Public Class Form34
    ''' <summary>
    ''' Starts at 1, is set back to 1 when box1 is captured, and is cleared by the first mistake.
    ''' WrongOrder only takes a life while it is 1, so a run of mistakes before box1 is captured
    ''' again costs one life in total.
    ''' </summary>
    Dim loosingLife As Integer = 1
    ''' <summary>
    ''' Level clock driven by LevelTimer_Tick_1. milliseconds1 counts timer ticks from 0 to 9, not
    ''' real milliseconds.
    ''' </summary>
    Dim seconds1 As Integer = 0
    Dim milliseconds1 As Integer = 0
    Dim minutes1 As Integer = 0
    ''' <summary>
    ''' Becomes 1 when updateLives sees zero lives. WrongOrder and endLevel check it so they do not
    ''' restart the hit test or start the curtain after the game is lost.
    ''' </summary>
    Dim gameover As Integer = 0
    Dim pencolor1 As New Pen(Color.Azure)
    Dim pencolor2 As New Pen(Color.Aquamarine)
    Dim pencolor3 As New Pen(Color.BlueViolet)
    Dim pencolor4 As New Pen(Color.Plum)
    Dim pencolor5 As New Pen(Color.DarkCyan)
    Dim pencolor6 As New Pen(Color.OrangeRed)
    ''' <summary>
    ''' Trail and curtain pen. It is replaced on each color_Timer tick, and MouseMove sets it
    ''' through pickcolor if the pointer moves before the first tick.
    ''' </summary>
    Dim thiscolor As Pen
    ''' <summary>
    ''' Pen for the fireworks rectangles, chosen from the same counter as thiscolor.
    ''' </summary>
    Dim thiscolor2 As Pen
    ''' <summary>
    ''' Index read by both pick methods. color_Timer stores Int(Rnd() * 5) in it, so it holds 0 to 4
    ''' after the first tick and 0 before it.
    ''' </summary>
    Dim counter As Integer = 0
    ''' <summary>
    ''' Drawing surfaces obtained with CreateGraphics in Load. They draw straight onto the form, so
    ''' anything drawn with them is covered whenever OnPaint repaints the background.
    ''' </summary>
    Dim gfxobj1 As Graphics
    Dim gfxobj2 As Graphics
    Dim gfxobj3 As Graphics
    Dim gfxobj4 As Graphics
    Dim gfxobj5 As Graphics
    Dim gfxobj6 As Graphics
    ''' <summary>
    ''' Loaded in the constructor and reloaded in WrongOrder; OnPaint stretches it over the client
    ''' area.
    ''' </summary>
    Dim backgroundImage As Image
    Dim gfxobj7 As Graphics
    Dim fireowrks_gfx1 As Graphics
    Dim fireowrks_gfx2 As Graphics
    Dim fireowrks_gfx3 As Graphics
    Dim fireowrks_gfx4 As Graphics
    Dim fireowrks_gfx5 As Graphics
    Dim close_gfx As Graphics
    ''' <summary>
    ''' Current width and height of each fireworks rectangle. The fireworks timers grow them, and
    ''' WrongOrder puts them all back to 5.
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
    ''' Tick counts for the five fireworks timers; each timer disables itself once its count passes
    ''' 50.
    ''' </summary>
    Dim fwcounter As Integer = 0
    Dim fwcounter2 As Integer = 0
    Dim fwcounter3 As Integer = 0
    Dim fwcounter4 As Integer = 0
    Dim fwcounter5 As Integer = 0
    ''' <summary>
    ''' Last pointer position from MouseMove. crash_Timer tests this stored point, so hit detection
    ''' runs at the timer's rate rather than on every move.
    ''' </summary>
    Dim xloc As Integer
    Dim yloc As Integer
    Dim totaldots As Integer = 20
    ''' <summary>
    ''' Number of boxes captured in order, from 0 to 19. Box n can only be captured while this
    ''' equals n - 1, and WrongOrder sets it back to 0.
    ''' </summary>
    Dim capturedDots As Integer = 0
    ''' <summary>
    ''' Per-box capture flags, 1 once captured. Each capture also requires every earlier flag to be
    ''' 1, a second condition alongside capturedDots; WrongOrder clears them all.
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
    ''' Set by endLevel. Once it is 1, releasing a mouse button no longer counts as a mistake.
    ''' </summary>
    Dim levelDone As Integer = 0
    ''' <summary>
    ''' Positions picked by placeDots for boxes 1 to 13, before they are applied through the
    ''' position properties.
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
    ''' <summary>
    ''' Start point of each curtain line. curtainX stays at its default of 0, and curtainY moves
    ''' down one pixel per close_curtain_Timer tick, starting from 0.
    ''' </summary>
    Dim curtainX As Integer
    Dim curtainY As Integer
    ''' <summary>
    ''' Ticks of close_curtain_Timer; 320 ticks end the level and open Form35.
    ''' </summary>
    Dim curtainCounter As Integer = 0
    ''' <summary>
    ''' Which moving box the arrow follows: 0 for none, 1 for box18 in enemy1_Timer, 2 for box19 in
    ''' enemy2_Timer. placeArrow resets it to 0.
    ''' </summary>
    Dim showArrow As Integer = 0
    ''' <summary>
    ''' While this is 1, MouseMove draws the trail; the curtain sets it to 0 so the pointer stops
    ''' drawing.
    ''' </summary>
    Dim mouseon As Integer = 1
    ''' <summary>
    ''' Folder of the running program, used to find the background image and the sound files.
    ''' </summary>
    Dim strAppDir As String
    ''' <summary>
    ''' Resolves the program folder from the first module of the executing assembly and loads the
    ''' background before the designer setup runs, so OnPaint never sees backgroundImage as Nothing.
    ''' The Bitmap constructor throws if the image file is missing or unreadable.
    ''' </summary>
    Public Sub New()
        strAppDir = System.IO.Path.GetDirectoryName([Assembly].GetExecutingAssembly().GetModules()(0).FullyQualifiedName)
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' Stretches the whole background image over the client rectangle on every repaint, whatever
    ''' the image's own size. This paints over any trail or fireworks drawn through the
    ''' CreateGraphics surfaces.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        e.Graphics.DrawImage(backgroundImage, ClientRectangle, New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), GraphicsUnit.Pixel)


    End Sub


    ''' <summary>
    ''' Shows the lives, optionally starts the background loop and the sound buttons, and calls
    ''' home.hideOpenForms. It then creates the drawing surfaces before enabling the timers, because
    ''' the timer handlers and WrongOrder draw through those surfaces.
    ''' </summary>
    Private Sub Form17_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        updateLives()
        ' The sound buttons are made visible here only when soundState is 1.
        If soundState = 1 Then
            Dim s As Sound
            s = New Sound(strAppDir + "\looper_er_distorter_riff_a_140bpm.wav")
            s.Play()
            soundOFFPictureBox.Visible = True
            soundOn_PictureBox.Visible = True
        End If
        home.hideOpenForms()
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

        ' Puts the arrow next to box1 before play starts, provided arrowState is 1.
        placeArrow()

        ' The play timers start together here; the fireworks and curtain timers are left as they
        ' are.
        color_Timer.Enabled = True
        crash_Timer.Enabled = True
        Display_Timer.Enabled = True
        enemy1_Timer.Enabled = True
        enemy2_Timer.Enabled = True
        LevelTimer.Enabled = True
    End Sub


    ''' <summary>
    ''' Records the pointer for crash_Timer on every move, even after mouseon drops to 0, but draws
    ''' the trail only while mouseon is 1.
    ''' </summary>
    Private Sub Form17_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        xloc = e.X
        yloc = e.Y
        If mouseon = 1 Then
            ' thiscolor is Nothing until color_Timer first ticks. pickcolor with counter still at
            ' 0 gives an OrangeRed pen, so the first moves can already draw.
            If thiscolor Is Nothing Then
                pickcolor()
            End If


            ' Six 3 by 3 shapes, offset by up to 3 pixels from the pointer, together give a thick
            ' trail; each surface draws one of them.
            gfxobj1.DrawRectangle(thiscolor, xloc + 1, yloc, 3, 3)
            gfxobj2.DrawEllipse(thiscolor, xloc + 2, yloc + 2, 3, 3)
            gfxobj3.DrawRectangle(thiscolor, xloc + 3, yloc, 3, 3)
            gfxobj4.DrawRectangle(thiscolor, xloc, yloc + 1, 3, 3)
            gfxobj5.DrawEllipse(thiscolor, xloc, yloc + 2, 3, 3)
            gfxobj6.DrawRectangle(thiscolor, xloc - 1, yloc + 1, 3, 3)

        End If
    End Sub
    ''' <summary>
    ''' Any mouse button release counts as a mistake until the level is finished, so releasing
    ''' mid-trace restarts the attempt.
    ''' </summary>
    Private Sub Form17_MouseMove2(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        If levelDone = 1 Then

        Else
            WrongOrder()

        End If
    End Sub
    ''' <summary>
    ''' Resets the attempt. It takes a life if allowed, returns the arrow to box1, stops and resets
    ''' the fireworks, wipes the trail, clears all capture progress and shrinks every box back to 24
    ''' by 24. It can run many times in a row, because crash_Timer calls it on each tick the pointer
    ''' stays on an out-of-order box.
    ''' </summary>
    Sub WrongOrder()
        ' Example: with lives 3 and loosingLife 1, the result is lives 2 and loosingLife 0.
        ' Further calls leave lives at 2 until box1 is captured again. updateLives runs straight
        ' away, so reaching 0 stops play before the rest of the reset.
        If loosingLife = 1 Then
            lives = lives - 1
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

        ' The trail is erased by clearing the surface and then painting the reloaded background
        ' over it. Doing the two steps the other way round would clear away the background as
        ' well.
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))
        gfxobj1.Clear(Color.Transparent)
        gfxobj7.DrawImage(backgroundImage, ClientRectangle, New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), GraphicsUnit.Pixel)

        ' Progress returns to zero, so the next capture must again be box1.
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
        ' The hit test keeps running after a mistake that leaves a life so the player can start
        ' again at once.
        ' enemy1_Timer is restarted because capturing box18 stops it. Boxes 18 and 19 are not
        ' moved back and keep moving from wherever they are.
        If gameover = 0 Then
            crash_Timer.Enabled = True
            enemy1_Timer.Enabled = True
        End If

        ' Undoes the 1.2 enlargement applied on capture; a box that was never captured already has
        ' this size.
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
    ''' The position properties read and write each box's Left and Top directly, so a box and its
    ''' hit area always move together.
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
    ''' Callers set the arrow to a box's Left minus the arrow's width, so the arrow's right edge
    ''' meets that box's left edge with the tops aligned.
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
    ''' Picks one random index per tick and passes it to both pick methods, so the trail pen and the
    ''' fireworks pen change together. Int(Rnd() * 5) is 0 to 4, because Rnd returns values below 1.
    ''' </summary>
    Private Sub color_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles color_Timer.Tick
        counter = Int(Rnd() * 5)
        pickcolor()
        pickcolor2()
    End Sub
    ''' <summary>
    ''' Replaces the trail pen with a new Pen chosen by counter. A counter that matches no branch
    ''' leaves the current pen in place.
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
    ''' Same mapping for the fireworks pen; counters 2 and 4 both give AntiqueWhite.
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
    ''' Hit test run on each tick against the last pointer position, box by box in order. The point
    ''' must lie strictly inside a box: for Left 50 and Width 24, x must be 51 to 73. Because the
    ''' checks run in sequence within one tick, capturing one box can let the next be captured in
    ''' the same tick if the point is inside both.
    ''' </summary>
    Private Sub crash_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles crash_Timer.Tick
        'box1
        If xloc > box1_Xpos And xloc < (box1_Xpos + box1.Width) And yloc < (box1_Ypos + box1.Height) And yloc > box1_Ypos Then
            ' box1 is always the first target, so it has no wrong-order branch; entering it again
            ' after it is captured does nothing.
            If capturedDots = 0 Then
                ' Width is an Integer, so 24 * 1.2 = 28.8 is stored as 29. The enlarged box also
                ' has a wider hit area for later ticks.
                box1.Width = box1.Width * 1.2
                box1.Height = box1.Height * 1.2
                capturedDots = 1
                dot1status = 1
                arrow_Xpos = box2_Xpos - arrow.Width
                arrow_Ypos = box2_Ypos
                ' Capturing box1 starts a fresh attempt, so the next mistake may cost a life
                ' again.
                loosingLife = 1
                continueGame()
            End If
        End If
        'box2
        If xloc > box2_Xpos And xloc < (box2_Xpos + box2.Width) And yloc < (box2_Ypos + box2.Height) And yloc > box2_Ypos Then
            ' There are three outcomes. The expected box is captured; a box further ahead
            ' (capturedDots below index - 1) is a mistake; an already captured box is ignored. For
            ' box2, capturedDots 0 means box1 was skipped.
            If capturedDots = 1 And dot1status = 1 Then
                box2.Width = box2.Width * 1.2
                box2.Height = box2.Height * 1.2
                capturedDots = 2
                dot2status = 1
                ' Moves the arrow to the next box, with its right edge at that box's left edge.
                arrow_Xpos = box3_Xpos - arrow.Width
                arrow_Ypos = box3_Ypos
                continueGame()
            ElseIf capturedDots < 1 Then
                WrongOrder()
            End If
        End If
        'box3
        If xloc > box3_Xpos And xloc < (box3_Xpos + box3.Width) And yloc < (box3_Ypos + box3.Height) And yloc > box3_Ypos Then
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
        'box4
        If xloc > box4_Xpos And xloc < (box4_Xpos + box4.Width) And yloc < (box4_Ypos + box4.Height) And yloc > box4_Ypos Then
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
        'box5
        If xloc > box5_Xpos And xloc < (box5_Xpos + box5.Width) And yloc < (box5_Ypos + box5.Height) And yloc > box5_Ypos Then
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
        'box6
        If xloc > box6_Xpos And xloc < (box6_Xpos + box6.Width) And yloc < (box6_Ypos + box6.Height) And yloc > box6_Ypos Then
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
        'box7
        If xloc > box7_Xpos And xloc < (box7_Xpos + box7.Width) And yloc < (box7_Ypos + box7.Height) And yloc > box7_Ypos Then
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
        'box8
        If xloc > box8_Xpos And xloc < (box8_Xpos + box8.Width) And yloc < (box8_Ypos + box8.Height) And yloc > box8_Ypos Then
            ' Example for a middle box: with capturedDots 5, entering box8 (which needs 7) calls
            ' WrongOrder, while entering box3 (which needs 2) matches neither branch and is
            ' ignored.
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
        'box9
        If xloc > box9_Xpos And xloc < (box9_Xpos + box9.Width) And yloc < (box9_Ypos + box9.Height) And yloc > box9_Ypos Then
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
        'box10
        If xloc > box10_Xpos And xloc < (box10_Xpos + box10.Width) And yloc < (box10_Ypos + box10.Height) And yloc > box10_Ypos Then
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
        'box11
        If xloc > box11_Xpos And xloc < (box11_Xpos + box11.Width) And yloc < (box11_Ypos + box11.Height) And yloc > box11_Ypos Then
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
        'box12
        If xloc > box12_Xpos And xloc < (box12_Xpos + box12.Width) And yloc < (box12_Ypos + box12.Height) And yloc > box12_Ypos Then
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
        'box13
        If xloc > box13_Xpos And xloc < (box13_Xpos + box13.Width) And yloc < (box13_Ypos + box13.Height) And yloc > box13_Ypos Then
            If capturedDots = 12 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 Then
                box13.Width = box13.Width * 1.2
                box13.Height = box13.Height * 1.2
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
        If xloc > box14_Xpos And xloc < (box14_Xpos + box14.Width) And yloc < (box14_Ypos + box14.Height) And yloc > box14_Ypos Then
            If capturedDots = 13 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 Then
                box14.Width = box14.Width * 1.2
                box14.Height = box14.Height * 1.2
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
        If xloc > box15_Xpos And xloc < (box15_Xpos + box15.Width) And yloc < (box15_Ypos + box15.Height) And yloc > box15_Ypos Then
            If capturedDots = 14 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 Then
                box15.Width = box15.Width * 1.2
                box15.Height = box15.Height * 1.2
                capturedDots = 15
                dot15status = 1
                arrow_Xpos = box16_Xpos - arrow.Width
                arrow_Ypos = box16_Ypos
            ElseIf capturedDots < 14 Then
                WrongOrder()
            End If
        End If
        'box16
        If xloc > box16_Xpos And xloc < (box16_Xpos + box16.Width) And yloc < (box16_Ypos + box16.Height) And yloc > box16_Ypos Then
            If capturedDots = 15 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 Then
                box16.Width = box16.Width * 1.2
                box16.Height = box16.Height * 1.2
                capturedDots = 16
                dot16status = 1
                arrow_Xpos = box17_Xpos - arrow.Width
                arrow_Ypos = box17_Ypos
            ElseIf capturedDots < 15 Then
                WrongOrder()
            End If
        End If
        'box17
        If xloc > box17_Xpos And xloc < (box17_Xpos + box17.Width) And yloc < (box17_Ypos + box17.Height) And yloc > box17_Ypos Then
            If capturedDots = 16 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 And dot16status = 1 Then
                box17.Width = box17.Width * 1.2
                box17.Height = box17.Height * 1.2
                capturedDots = 17
                ' box18 moves, so instead of pointing at a fixed spot the arrow is hidden here.
                ' showArrow 1 lets enemy1_Timer reposition it next to box18 on each tick when
                ' arrowState is 1.
                dot17status = 1
                arrow.Visible = False
                showArrow = 1
            ElseIf capturedDots < 16 Then
                WrongOrder()
            End If
        End If
        'box18
        If xloc > box18_Xpos And xloc < (box18_Xpos + box18.Width) And yloc < (box18_Ypos + box18.Height) And yloc > box18_Ypos Then
            If capturedDots = 17 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 And dot16status = 1 And dot17status = 1 Then
                box18.Width = box18.Width * 1.2
                box18.Height = box18.Height * 1.2
                capturedDots = 18
                dot18status = 1
                ' Stopping enemy1_Timer freezes box18 where it was captured; showArrow 2 makes
                ' enemy2_Timer track box19 instead.
                enemy1_Timer.Enabled = False
                arrow.Visible = False
                showArrow = 2
            ElseIf capturedDots < 17 Then
                WrongOrder()
            End If
        End If
        'box19
        If xloc > box19_Xpos And xloc < (box19_Xpos + box19.Width) And yloc < (box19_Ypos + box19.Height) And yloc > box19_Ypos Then
            If capturedDots = 18 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 And dot16status = 1 And dot17status = 1 And dot18status = 1 Then
                box19.Width = box19.Width * 1.2
                box19.Height = box19.Height * 1.2
                capturedDots = 19
                dot19status = 1
                ' Final box: box19 stops moving and endLevel closes the level.
                enemy2_Timer.Enabled = False
                endLevel()
            ElseIf capturedDots < 18 Then
                WrongOrder()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Draws one outline rectangle anchored at the box's top-left corner and sized by the current
    ''' fireworks factors. Each fireworks tick calls it once, so successive rectangles grow outward
    ''' from the same corner.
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
    ''' Marks the level finished and, unless the game is already lost, stops the run clock and the
    ''' hit test and starts the curtain. LevelTimer keeps running until the curtain's first tick
    ''' stops it.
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
    ''' Sets crash_Timer.Enabled to True; the capture branches call it after updating progress.
    ''' </summary>
    Sub continueGame()
        crash_Timer.Enabled = True
    End Sub

    ''' <summary>
    ''' Grows and draws one rectangle on each of ticks 1 to 49, does nothing on tick 50, and
    ''' disables itself on tick 51. yfactor is an Integer, so adding 1.3 rounds back down: 5 becomes
    ''' 6.3, stored as 6, so it grows by 1 per tick. After 49 ticks the rectangle is 152 by 54.
    ''' </summary>
    Private Sub fireworks_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer.Tick
        fwcounter = fwcounter + 1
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
    ''' Same growth schedule as fireworks_Timer_Tick, applied to box2 with its own counter and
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
    ''' Same schedule for box3, using fwcounter3 and the third pair of factors.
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
    ''' Same schedule for box4, using fwcounter4 and the fourth pair of factors.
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
    ''' Same schedule for box5, using fwcounter5 and the fifth pair of factors.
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
    ''' Run clock kept in Form1's fields rather than this form's, so counting continues from
    ''' whatever Form1 already holds. Ten ticks make a second and sixty seconds a minute: 9 tenths
    ''' plus one tick becomes 0 tenths and one more second.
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
        ' The labels show the raw counts, so 5 seconds appears as 5, not 05.
        minutes_Label.Text() = Form1.minutes
        millisec_Label.Text() = Form1.milliseconds
        sec_Label.Text() = Form1.seconds
    End Sub
    ''' <summary>
    ''' Setting showArrow to 0 stops both moving-box timers from moving the arrow. When arrowState
    ''' is not 1, the arrow's visibility and position are left unchanged.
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
    ''' Seeds a Random from the clock; And Integer.MaxValue keeps the low 31 bits of Ticks, so the
    ''' seed is a non-negative Integer. Next(min, max) excludes max, so box1's X is 25 to 29. Only
    ''' boxes 1 to 13 get new positions; boxes 14 to 19 keep their current ones.
    ''' </summary>
    Sub placeDots()
        Dim rndNumber As Random = New Random(DateTime.Now.Ticks And Integer.MaxValue)
        box1_randomX = rndNumber.Next(25, 30)
        box1_randomY = rndNumber.Next(15, 20)
        box2_randomX = rndNumber.Next(54, 60)
        box2_randomY = rndNumber.Next(52, 60)
        box3_randomX = rndNumber.Next(85, 90)
        box3_randomY = rndNumber.Next(82, 87)
        box4_randomX = rndNumber.Next(122, 130)
        box4_randomY = rndNumber.Next(110, 115)
        box5_randomX = rndNumber.Next(152, 155)
        box5_randomY = rndNumber.Next(140, 145)
        box6_randomX = rndNumber.Next(122, 130)
        box6_randomY = rndNumber.Next(167, 170)
        box7_randomX = rndNumber.Next(85, 90)
        box7_randomY = rndNumber.Next(190, 195)
        box8_randomX = rndNumber.Next(130, 135)
        box8_randomY = rndNumber.Next(234, 239)
        box9_randomX = rndNumber.Next(202, 210)
        box9_randomY = rndNumber.Next(234, 239)
        box10_randomX = rndNumber.Next(25, 30)
        box10_randomY = rndNumber.Next(234, 239)
        box11_randomX = rndNumber.Next(75, 80)
        box11_randomY = rndNumber.Next(234, 239)
        box12_randomX = rndNumber.Next(150, 180)
        box12_randomY = rndNumber.Next(25, 50)
        box13_randomX = rndNumber.Next(140, 170)
        box13_randomY = rndNumber.Next(60, 80)
        ' Positions are applied through the properties, which write each box's Left and Top.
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
    ''' Runs once per tick after endLevel. It hides the play controls and lives, stops the pointer
    ''' from drawing, then draws one horizontal line across the 240-pixel width and moves down a
    ''' row. Ticks 1 to 319 draw rows 0 to 318, and tick 320 stops the color and curtain timers and
    ''' opens Form35.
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
            ' Drawn with the trail pen, whose color keeps changing because color_Timer is still
            ' running during the sweep.
            close_gfx.DrawLine(thiscolor, curtainX, curtainY, 240, curtainY)
            curtainY = curtainY + 1
        End If
        If curtainCounter > 270 Then
            Label1.Visible = False
        End If
        If curtainCounter >= 320 Then
            color_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            ' A new Form35 is stored in frmForm35 and shown; this form is not closed here.
            frmForm35 = New Form35()
            frmForm35.Show()
        End If

    End Sub

    
    ''' <summary>
    ''' Bounces box18 within 240 by 320. Each axis reverses direction when the box touches or passes
    ''' an edge, and then the box moves by xmov and ymov. Example: Top 300 with Height 24 satisfies
    ''' 300 &gt;= 296, so ymov changes sign before the move.
    ''' </summary>
    Private Sub enemy1_Timer_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy1_Timer.Tick
        If box18_Ypos >= 320 - box18.Height Then
            ymov = ymov * -1
        End If
        If box18_Ypos <= 0 Then
            ymov = ymov * -1
        End If
        If box18_Xpos >= 240 - box18.Width Then
            xmov = xmov * -1
        End If
        If box18_Xpos <= 0 Then
            xmov = xmov * -1
        End If
        ' While showArrow is 1 the arrow follows box18. It is placed before this tick's move, so
        ' it trails the box by one step.
        If showArrow = 1 And arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box18_Xpos - arrow.Width
            arrow_Ypos = box18_Ypos
        End If
        box18_Ypos = box18_Ypos + ymov
        box18_Xpos = box18_Xpos + xmov
    End Sub

    ''' <summary>
    ''' Same bounce for box19, but the box moves by subtracting xmov2 and ymov2, so a positive value
    ''' moves it left or up. The arrow is placed after the move, so it stays level with box19.
    ''' </summary>
    Private Sub enemy2_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy2_Timer.Tick
        If box19_Ypos >= 320 - box19.Height Then
            ymov2 = ymov2 * -1
        End If
        If box19_Ypos <= 0 Then
            ymov2 = ymov2 * -1
        End If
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
    ''' Pauses both clocks, plays a sound and asks whether to leave. Only Yes leaves: it stops the
    ''' play timers and shows a new home form. No and Cancel resume the clocks and restart the loop
    ''' when soundState is 1.
    ''' </summary>
    Private Sub PictureBox1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Display_Timer.Enabled = False
        LevelTimer.Enabled = False
        Dim answer As MsgBoxResult
        Dim s As sound_stop
        s = New sound_stop(strAppDir + "\stellar_0.wav")
        s.Play()
        answer = MsgBox("Do you really want to exit this level and return to the main menu?", MsgBoxStyle.YesNoCancel, "ElroVo")

        If answer = MsgBoxResult.Yes Then

            color_Timer.Enabled = False
            crash_Timer.Enabled = False
            Display_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            enemy1_Timer.Enabled = False
            enemy2_Timer.Enabled = False

            ' An existing home form is closed before a new one is created, so only the new one is
            ' shown.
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
                Dim s1 As Sound
                s1 = New Sound(strAppDir + "\looper_er_distorter_riff_a_140bpm.wav")
                s1.Play()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Shows one crayon per remaining life for lives 0 to 5; any other value leaves the crayons as
    ''' they are. At zero it also stops the hit test, run clock and moving boxes, shows try_again
    ''' and sets gameover.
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
            try_again.Visible = True
            ' gameover keeps WrongOrder from re-enabling the hit test and endLevel from starting
            ' the curtain.
            gameover = 1
        End If
    End Sub
    ''' <summary>
    ''' Stops this level's timers and shows a new home form, closing any earlier one first; this
    ''' form itself is not closed here.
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
    ''' Level clock kept in this form's own fields, so unlike the run clock it starts from zero for
    ''' this level. It uses the same rule of ten ticks per second and sixty seconds per minute.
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
        minutes_Label2.Text() = minutes1
        sec_Label2.Text() = seconds1
        millisec_Label2.Text() = milliseconds1
    End Sub

    ''' <summary>
    ''' Builds and plays the background loop again on every click.
    ''' </summary>
    Private Sub soundOn_PictureBox_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOn_PictureBox.Click
        Dim s1 As Sound
        s1 = New Sound(strAppDir + "\looper_er_distorter_riff_a_140bpm.wav")
        s1.Play()
    End Sub

    ''' <summary>
    ''' Builds a sound_stop from a separate wav file and plays it on every click.
    ''' </summary>
    Private Sub soundOFFPictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOFFPictureBox.Click
        Dim s As sound_stop
        s = New sound_stop(strAppDir + "\stellar_0.wav")
        s.Play()
    End Sub


End Class
