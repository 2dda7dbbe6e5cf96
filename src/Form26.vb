' Runs one level of a connect-the-dots game inside a 240 by 320 area, where the player moves the
' pointer over fifteen boxes in a fixed order while leaving a colored trail. MouseMove stores the
' last pointer position, and crash_Timer polls it to advance capturedDots and the dotNstatus
' flags. WrongOrder wipes that progress and may cost a life through updateLives, which ends the
' game at zero lives. Boxes 14 and 15 bounce around under enemy1_Timer and enemy2_Timer, and the
' arrow is moved next to the box to take next when CTD_Options.arrowState is 1. Capturing box 15
' calls endLevel, which starts close_curtain_Timer; after 320 curtain ticks it shows Form27.
Imports System.Reflection

Public Class Form26

    ''' <summary>
    ''' Gate for the life penalty in WrongOrder: a life is taken only while this is 1. WrongOrder
    ''' sets it to 0 and only capturing box 1 sets it back, so several wrong moves in a row cost one
    ''' life.
    ''' </summary>
    Private loosingLife As Integer = 1
    ''' <summary>
    ''' Tick-based clock for LevelTimer, local to this form and starting at zero whenever a new
    ''' instance is created.
    ''' </summary>
    Private seconds1 As Integer = 0
    Private milliseconds1 As Integer = 0
    Private minutes1 As Integer = 0
    ''' <summary>
    ''' Set to 1 by updateLives when lives reach 0; WrongOrder and endLevel then stop restarting or
    ''' ending play.
    ''' </summary>
    Private gameover As Integer = 0

    Private pencolor1 As New Pen(Color.Azure)
    Private pencolor2 As New Pen(Color.Aquamarine)
    Private pencolor3 As New Pen(Color.BlueViolet)
    Private pencolor4 As New Pen(Color.Plum)
    Private pencolor5 As New Pen(Color.DarkCyan)
    Private pencolor6 As New Pen(Color.OrangeRed)
    ''' <summary>
    ''' Pen for the pointer trail and the curtain lines, replaced on every color_Timer tick.
    ''' </summary>
    Private thiscolor As Pen
    ''' <summary>
    ''' Pen for the growing rectangles drawn by the dotNfx routines.
    ''' </summary>
    Private thiscolor2 As Pen
    ''' <summary>
    ''' Random index from 0 to 4, set by color_Timer and read by both pen pickers, so the two pens
    ''' always change together.
    ''' </summary>
    Private counter As Integer = 0
    ''' <summary>
    ''' All drawing surfaces below are created with CreateGraphics in Load and draw straight onto
    ''' the form, so a later repaint paints the background image over whatever they drew.
    ''' </summary>
    Private gfxobj1 As Graphics
    Private gfxobj2 As Graphics
    Private gfxobj3 As Graphics
    Private gfxobj4 As Graphics
    Private gfxobj5 As Graphics
    Private gfxobj6 As Graphics
    Private backgroundImage As Image
    Private gfxobj7 As Graphics

    Private fireowrks_gfx1 As Graphics
    Private fireowrks_gfx2 As Graphics
    Private fireowrks_gfx3 As Graphics
    Private fireowrks_gfx4 As Graphics
    Private fireowrks_gfx5 As Graphics
    Private close_gfx As Graphics

    ''' <summary>
    ''' Width and height of each growing rectangle; WrongOrder puts them back to 5 so the next
    ''' effect starts small again.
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
    ''' Tick counts for the five rectangle timers; each timer draws while its count is below 50 and
    ''' turns itself off once it passes 50.
    ''' </summary>
    Private fwcounter As Integer = 0
    Private fwcounter2 As Integer = 0
    Private fwcounter3 As Integer = 0
    Private fwcounter4 As Integer = 0
    Private fwcounter5 As Integer = 0

    ''' <summary>
    ''' Last pointer position in client coordinates, written by MouseMove and read by every hit test
    ''' in crash_Timer.
    ''' </summary>
    Private xloc As Integer
    Private yloc As Integer
    Private totaldots As Integer = 15
    ''' <summary>
    ''' Number of boxes taken in order, from 0 to 15; a box N can be taken only when this equals
    ''' N-1.
    ''' </summary>
    Private capturedDots As Integer = 0
    ''' <summary>
    ''' Per-box capture flags, 1 once that box is taken; they are checked together with capturedDots
    ''' and cleared by WrongOrder.
    ''' </summary>
    Private dot1status As Integer = 0
    Private dot2status As Integer = 0
    Private dot3status As Integer = 0
    Private dot4status As Integer = 0
    Private dot5status As Integer = 0
    Private dot6status As Integer = 0
    Private dot7status As Integer = 0
    Private dot8status As Integer = 0
    Private dot9status As Integer = 0
    Private dot10status As Integer = 0
    Private dot11status As Integer = 0
    Private dot12status As Integer = 0
    Private dot13status As Integer = 0
    Private dot14status As Integer = 0
    Private dot15status As Integer = 0
    Private seconds As Integer = 0
    Private milliseconds As Integer = 0
    ''' <summary>
    ''' Set to 1 by endLevel so that releasing the mouse button no longer counts as a wrong move.
    ''' </summary>
    Private levelDone As Integer = 0

    ''' <summary>
    ''' Positions rolled by placeDots before being copied onto boxes 1 to 13.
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

    ''' <summary>
    ''' Both start at 0; each curtain tick draws a line from curtainX to x 240 at curtainY and then
    ''' moves down one pixel.
    ''' </summary>
    Private curtainX As Integer
    Private curtainY As Integer
    Private curtainCounter As Integer = 0

    ''' <summary>
    ''' Chooses which moving box the arrow follows: 0 none, 1 box14 (moved by enemy1_Timer), 2 box15
    ''' (moved by enemy2_Timer).
    ''' </summary>
    Private showArrow As Integer = 0
    ''' <summary>
    ''' Trail drawing in MouseMove runs only while this is 1; the curtain sets it to 0.
    ''' </summary>
    Private mouseon As Integer = 1

    Private strAppDir As String 'used for current path

    Public Sub New()
        MyBase.New()

        ' Folder of the module that holds the running code; the background and the sound files are
        ' loaded from there.
        strAppDir = System.IO.Path.GetDirectoryName([Assembly].GetExecutingAssembly().GetModules()(0). _
                FullyQualifiedName)

        ' The background is loaded before InitializeComponent, so the image already exists when
        ' the form first paints.
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Stretches the whole bitmap over the client area; this is all OnPaint draws, so a repaint
        ' covers the trail and the rectangles drawn through CreateGraphics.
        e.Graphics.DrawImage(backgroundImage, Me.ClientRectangle, _
           New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), _
           GraphicsUnit.Pixel)
    End Sub

    Private Sub Form17_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Brings the crayon icons into line with the lives already stored in CTD_Options; for
        ' example, 3 lives shows crayon1 to crayon3.
        Call updateLives()

        ' The music and both sound picture boxes appear only when CTD_Options.soundState is 1;
        ' otherwise the picture boxes keep their designer visibility.
        If CTD_Options.soundState = 1 Then
            Dim lBGsound As Sound = New Sound(strAppDir + "\looper_er_bright_delay_e_140bpm_0.wav")
            lBGsound.Play()
            soundOFFPictureBox.Visible = True
            soundOn_PictureBox.Visible = True
        End If

        Call home.hideOpenForms()

        ' The Graphics objects are created here rather than in the constructor, after
        ' InitializeComponent has run; every later drawing routine depends on them being set.
        Me.gfxobj1 = Me.CreateGraphics
        Me.gfxobj2 = Me.CreateGraphics
        Me.gfxobj3 = Me.CreateGraphics
        Me.gfxobj4 = Me.CreateGraphics
        Me.gfxobj5 = Me.CreateGraphics
        Me.gfxobj6 = Me.CreateGraphics
        Me.gfxobj7 = Me.CreateGraphics

        Me.fireowrks_gfx1 = Me.CreateGraphics
        Me.fireowrks_gfx2 = Me.CreateGraphics
        Me.fireowrks_gfx3 = Me.CreateGraphics
        Me.fireowrks_gfx4 = Me.CreateGraphics
        Me.fireowrks_gfx5 = Me.CreateGraphics
        Me.close_gfx = Me.CreateGraphics

        ' Puts the arrow beside box1 before the timers start, so the first target is marked as
        ' soon as play begins.
        placeArrow()
        color_Timer.Enabled = True
        crash_Timer.Enabled = True
        Display_Timer.Enabled = True
        enemy1_Timer.Enabled = True
        enemy2_Timer.Enabled = True
        LevelTimer.Enabled = True

    End Sub

    Private Sub Form17_MouseMove( _
            ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

        ' The position is stored even while the trail is off, because crash_Timer tests it on its
        ' own schedule rather than on each mouse event.
        xloc = e.X
        yloc = e.Y
        If mouseon = 1 Then
            ' color_Timer may not have ticked yet on the first move, so a pen is picked right away
            ' to keep the draw calls from getting a null pen.
            If thiscolor Is Nothing Then Call pickcolor()
            ' Six 3-pixel shapes at small offsets around the pointer build a thicker trail mark
            ' than a single point would.
            gfxobj1.DrawRectangle(thiscolor, xloc + 1, yloc, 3, 3)
            gfxobj2.DrawEllipse(thiscolor, xloc + 2, yloc + 2, 3, 3)
            gfxobj3.DrawRectangle(thiscolor, xloc + 3, yloc, 3, 3)
            gfxobj4.DrawRectangle(thiscolor, xloc, yloc + 1, 3, 3)
            gfxobj5.DrawEllipse(thiscolor, xloc, yloc + 2, 3, 3)
            gfxobj6.DrawRectangle(thiscolor, xloc - 1, yloc + 1, 3, 3)
        End If
    End Sub

    Private Sub Form17_MouseMove2( _
            ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        ' Releasing the mouse button during play counts as a mistake and resets the run; once the
        ' level is done this stops.
        If levelDone <> 1 Then
            Call WrongOrder()
        End If

    End Sub

    ''' <summary>
    ''' Resets the level after a mistake: takes at most one life, removes all captures, restores box
    ''' sizes, stops the rectangle effects and redraws the background over the trail.
    ''' </summary>
    Public Sub WrongOrder()

        ' The life is deducted before the gameover check further down, so updateLives can set
        ' gameover in this same call and keep the timers from being restarted.
        If loosingLife = 1 Then
            CTD_Options.lives = CTD_Options.lives - 1
            Call updateLives()
            loosingLife = 0
        End If

        ' Also sets showArrow to 0, so neither enemy timer keeps moving the arrow after the reset.
        placeArrow()

        fireworks_Timer.Enabled = False
        fireworks_Timer2.Enabled = False
        fireworks_Timer3.Enabled = False
        fireworks_Timer4.Enabled = False
        fireworks_Timer5.Enabled = False

        ' The size factors go back to 5 so a restarted rectangle effect grows from 5 by 5 again.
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

        ' The bitmap is reloaded from disk on every reset; OnPaint uses this same field from then
        ' on.
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))
        ' gfxobj1 and gfxobj7 both draw on the form surface, so clearing one and drawing the
        ' background with the other erases the trail and the rectangles together.
        gfxobj1.Clear(Color.Transparent)
        gfxobj7.DrawImage(backgroundImage, Me.ClientRectangle, _
               New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), _
               GraphicsUnit.Pixel)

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

        ' After game over the polling and the box14 movement stay stopped; otherwise both are
        ' turned back on in case a capture path turned them off.
        If gameover = 0 Then
            crash_Timer.Enabled = True
            enemy1_Timer.Enabled = True
        End If

        ' Captured boxes have grown by 20 percent, so every box goes back to 24 by 24, and the hit
        ' tests work on those sizes again.
        Me.box1.Width = 24
        Me.box1.Height = 24
        Me.box2.Width = 24
        Me.box2.Height = 24
        Me.box3.Width = 24
        Me.box3.Height = 24
        Me.box4.Width = 24
        Me.box4.Height = 24
        Me.box5.Width = 24
        Me.box5.Height = 24
        Me.box6.Width = 24
        Me.box6.Height = 24
        Me.box7.Width = 24
        Me.box7.Height = 24
        Me.box8.Width = 24
        Me.box8.Height = 24
        Me.box9.Width = 24
        Me.box9.Height = 24
        Me.box10.Width = 24
        Me.box10.Height = 24
        Me.box11.Width = 24
        Me.box11.Height = 24
        Me.box12.Width = 24
        Me.box12.Height = 24
        Me.box13.Width = 24
        Me.box13.Height = 24
        Me.box14.Width = 24
        Me.box14.Height = 24
        Me.box15.Width = 24
        Me.box15.Height = 24

    End Sub

    Public Sub ScrollScreen()
    End Sub

    ''' <summary>
    ''' Each boxN_Xpos and boxN_Ypos pair reads and writes the Left and Top of the matching box
    ''' control, so hit tests, placeDots and the enemy timers all work in form client coordinates.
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

    ''' <summary>
    ''' Arrow position as Left and Top, set to the target box's Left minus the arrow's width so the
    ''' arrow sits right against the box's left edge.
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

    Private Sub color_Timer_Tick( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles color_Timer.Tick

        ' Rnd returns a value from 0 up to but not including 1, so Int(Rnd() * 5) gives 0 to 4;
        ' for example 0.73 * 5 = 3.65, which becomes 3 and picks LightSkyBlue and PapayaWhip.
        counter = Int(Rnd() * 5)
        Call pickcolor()
        Call pickcolor2()
    End Sub

    ''' <summary>
    ''' Chooses the trail pen from counter; a new Pen is made on every call.
    ''' </summary>
    Public Sub pickcolor()
        If counter = 0 Then thiscolor = New Pen(Color.OrangeRed)
        If counter = 1 Then thiscolor = New Pen(Color.Tomato)
        If counter = 2 Then thiscolor = New Pen(Color.Plum)
        If counter = 3 Then thiscolor = New Pen(Color.LightSkyBlue)
        If counter = 4 Then thiscolor = New Pen(Color.Aqua)
        If counter = 5 Then thiscolor = New Pen(Color.Yellow)
    End Sub

    ''' <summary>
    ''' Chooses the rectangle-effect pen from the same counter as pickcolor.
    ''' </summary>
    Public Sub pickcolor2()
        If counter = 0 Then thiscolor2 = New Pen(Color.CornflowerBlue)
        If counter = 1 Then thiscolor2 = New Pen(Color.SeaGreen)
        If counter = 2 Then thiscolor2 = New Pen(Color.AntiqueWhite)
        If counter = 3 Then thiscolor2 = New Pen(Color.PapayaWhip)
        If counter = 4 Then thiscolor2 = New Pen(Color.AntiqueWhite)
        If counter = 5 Then thiscolor2 = New Pen(Color.Orchid)
    End Sub

    ''' <summary>
    ''' Polls the stored pointer position against each box in order. The bounds are strict, so an x
    ''' exactly on a box's left or right edge does not count as a hit. The blocks run top to bottom
    ''' within one tick, so capturing box N raises capturedDots before box N+1 is tested, and a
    ''' pointer over both boxes could take both in one tick.
    ''' </summary>
    Private Sub crash_Timer_Tick( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles crash_Timer.Tick

        ' Box 1 can be taken only from a fresh start, and it re-arms the life penalty. It has no
        ' wrong-order branch, so passing over it later does nothing.
        If (xloc > box1_Xpos And xloc < box1_Xpos + box1.Width) _
        AndAlso (yloc < (box1_Ypos + box1.Height) And yloc > box1_Ypos) _
        AndAlso capturedDots = 0 Then
            ' The Integer size is multiplied as a Double and then rounded back to an Integer: 24 *
            ' 1.2 = 28.8, which becomes 29. A bigger box shows it was taken and widens its hit
            ' area.
            box1.Width *= 1.2
            box1.Height *= 1.2
            capturedDots = 1
            dot1status = 1
            arrow_Xpos = box2_Xpos - arrow.Width
            arrow_Ypos = box2_Ypos
            loosingLife = 1
            Call continueGame()
        End If

        If (xloc > box2_Xpos And xloc < box2_Xpos + box2.Width) _
        AndAlso (yloc < (box2_Ypos + box2.Height) And yloc > box2_Ypos) Then
            ' A box taken in order moves the arrow to the next box. Reaching a later box too early
            ' (capturedDots below N-1) resets everything. Passing back over a box already taken
            ' (capturedDots of N or more) matches neither case and is ignored.
            If capturedDots = 1 And dot1status = 1 Then
                box2.Width *= 1.2
                box2.Height *= 1.2
                capturedDots = 2
                dot2status = 1
                arrow_Xpos = box3_Xpos - arrow.Width
                arrow_Ypos = box3_Ypos
                Call continueGame()
            ElseIf capturedDots < 1 Then
                Call WrongOrder()
            End If
        End If

        ' Same pattern for each later box: all earlier flags and the count must agree. For
        ' example, with capturedDots = 3, pointing at box 5 gives 3 < 4 and calls WrongOrder,
        ' while pointing at box 2 does nothing.
        If (xloc > box3_Xpos And xloc < box3_Xpos + box3.Width) _
        AndAlso (yloc < (box3_Ypos + box3.Height) And yloc > box3_Ypos) Then
            If capturedDots = 2 And dot1status = 1 And dot2status = 1 Then
                box3.Width *= 1.2
                box3.Height *= 1.2
                capturedDots = 3
                dot3status = 1
                arrow_Xpos = box4_Xpos - arrow.Width
                arrow_Ypos = box4_Ypos
                Call continueGame()
            ElseIf capturedDots < 2 Then
                Call WrongOrder()
            End If
        End If

        If (xloc > box4_Xpos And xloc < box4_Xpos + box4.Width) _
        AndAlso (yloc < (box4_Ypos + box4.Height) And yloc > box4_Ypos) Then
            If capturedDots = 3 And dot1status = 1 And dot2status = 1 And dot3status = 1 Then
                box4.Width *= 1.2
                box4.Height *= 1.2
                capturedDots = 4
                dot4status = 1
                arrow_Xpos = box5_Xpos - arrow.Width
                arrow_Ypos = box5_Ypos
                Call continueGame()
            ElseIf capturedDots < 3 Then
                Call WrongOrder()
            End If
        End If

        If (xloc > box5_Xpos And xloc < box5_Xpos + box5.Width) _
        AndAlso (yloc < (box5_Ypos + box5.Height) And yloc > box5_Ypos) Then
            If capturedDots = 4 And dot1status = 1 And dot2status = 1 And dot3status = 1 _
                And dot4status = 1 Then
                box5.Width *= 1.2
                box5.Height *= 1.2
                capturedDots = 5
                dot5status = 1
                arrow_Xpos = box6_Xpos - arrow.Width
                arrow_Ypos = box6_Ypos
                Call continueGame()
            ElseIf capturedDots < 4 Then
                Call WrongOrder()
            End If
        End If

        If (xloc > box6_Xpos And xloc < box6_Xpos + box6.Width) _
        AndAlso (yloc < (box6_Ypos + box6.Height) And yloc > box6_Ypos) Then
            If capturedDots = 5 And dot1status = 1 And dot2status = 1 And dot3status = 1 _
                And dot4status = 1 And dot5status = 1 Then
                box6.Width *= 1.2
                box6.Height *= 1.2
                capturedDots = 6
                dot6status = 1
                arrow_Xpos = box7_Xpos - arrow.Width
                arrow_Ypos = box7_Ypos
                Call continueGame()
            ElseIf capturedDots < 5 Then
                Call WrongOrder()
            End If
        End If

        If (xloc > box7_Xpos And xloc < box7_Xpos + box7.Width) _
        AndAlso (yloc < (box7_Ypos + box7.Height) And yloc > box7_Ypos) Then
            If capturedDots = 6 And dot1status = 1 And dot2status = 1 And dot3status = 1 _
                And dot4status = 1 And dot5status = 1 And dot6status = 1 Then
                box7.Width *= 1.2
                box7.Height *= 1.2
                capturedDots = 7
                dot7status = 1
                arrow_Xpos = box8_Xpos - arrow.Width
                arrow_Ypos = box8_Ypos
                Call continueGame()
            ElseIf capturedDots < 6 Then
                Call WrongOrder()
            End If
        End If

        If (xloc > box8_Xpos And xloc < box8_Xpos + box8.Width) _
        AndAlso (yloc < (box8_Ypos + box8.Height) And yloc > box8_Ypos) Then
            If capturedDots = 7 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 _
                And dot5status = 1 And dot6status = 1 And dot7status = 1 Then
                box8.Width *= 1.2
                box8.Height *= 1.2
                capturedDots = 8
                dot8status = 1
                arrow_Xpos = box9_Xpos - arrow.Width
                arrow_Ypos = box9_Ypos
                Call continueGame()
            ElseIf capturedDots < 7 Then
                Call WrongOrder()
            End If

        End If

        If (xloc > box9_Xpos And xloc < box9_Xpos + box9.Width) _
        AndAlso (yloc < (box9_Ypos + box9.Height) And yloc > box9_Ypos) Then
            If capturedDots = 8 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 _
                And dot5status = 1 And dot6status = 1 And dot7status = 1 _
                And dot8status = 1 Then
                box9.Width *= 1.2
                box9.Height *= 1.2
                capturedDots = 9
                dot9status = 1
                arrow_Xpos = box10_Xpos - arrow.Width
                arrow_Ypos = box10_Ypos
            ElseIf capturedDots < 8 Then
                Call WrongOrder()
            End If
        End If

        If (xloc > box10_Xpos And xloc < box10_Xpos + box10.Width) _
        AndAlso (yloc < (box10_Ypos + box10.Height) And yloc > box10_Ypos) Then
            If capturedDots = 9 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 _
                And dot5status = 1 And dot6status = 1 And dot7status = 1 _
                And dot8status = 1 And dot9status = 1 Then
                box10.Width *= 1.2
                box10.Height *= 1.2
                capturedDots = 10
                dot10status = 1
                arrow_Xpos = box11_Xpos - arrow.Width
                arrow_Ypos = box11_Ypos
            ElseIf capturedDots < 9 Then
                Call WrongOrder()
            End If
        End If

        If (xloc > box11_Xpos And xloc < box11_Xpos + box11.Width) _
        AndAlso (yloc < (box11_Ypos + box11.Height) And yloc > box11_Ypos) Then
            If capturedDots = 10 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 _
                And dot5status = 1 And dot6status = 1 And dot7status = 1 _
                And dot8status = 1 And dot9status = 1 And dot10status = 1 Then
                box11.Width *= 1.2
                box11.Height *= 1.2
                capturedDots = 11
                dot11status = 1
                arrow_Xpos = box12_Xpos - arrow.Width
                arrow_Ypos = box12_Ypos
                Call continueGame()
            ElseIf capturedDots < 10 Then
                Call WrongOrder()
            End If
        End If

        If (xloc > box12_Xpos And xloc < box12_Xpos + box12.Width) _
        AndAlso (yloc < (box12_Ypos + box12.Height) And yloc > box12_Ypos) Then
            If capturedDots = 11 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 _
                And dot5status = 1 And dot6status = 1 And dot7status = 1 _
                And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 Then
                box12.Width *= 1.2
                box12.Height *= 1.2
                capturedDots = 12
                dot12status = 1
                arrow_Xpos = box13_Xpos - arrow.Width
                arrow_Ypos = box13_Ypos
                Call continueGame()
            ElseIf capturedDots < 11 Then
                Call WrongOrder()
            End If
        End If

        If (xloc > box13_Xpos And xloc < box13_Xpos + box13.Width) _
        AndAlso (yloc < (box13_Ypos + box13.Height) And yloc > box13_Ypos) Then
            If capturedDots = 12 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 _
                And dot5status = 1 And dot6status = 1 And dot7status = 1 _
                And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 Then
                box13.Width *= 1.2
                box13.Height *= 1.2
                capturedDots = 13
                dot13status = 1
                ' After box 13 the next target, box14, moves, so the static arrow is hidden and
                ' showArrow = 1 lets enemy1_Timer move the arrow along with box14.
                Me.arrow.Visible = False
                showArrow = 1
            ElseIf capturedDots < 12 Then
                Call WrongOrder()
            End If
        End If

        If (xloc > box14_Xpos And xloc < box14_Xpos + box14.Width) _
        AndAlso (yloc < (box14_Ypos + box14.Height) And yloc > box14_Ypos) Then
            If capturedDots = 13 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 _
                And dot5status = 1 And dot6status = 1 And dot7status = 1 _
                And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 Then
                box14.Width *= 1.2
                box14.Height *= 1.2
                capturedDots = 14
                dot14status = 1
                ' Stopping enemy1_Timer freezes box14 where it was taken. showArrow = 2 then hands
                ' the arrow to enemy2_Timer and box15.
                enemy1_Timer.Enabled = False
                Me.arrow.Visible = False
                showArrow = 2
            ElseIf capturedDots < 13 Then
                Call WrongOrder()
            End If

        End If


        If (xloc > box15_Xpos And xloc < box15_Xpos + box15.Width) _
        AndAlso (yloc < (box15_Ypos + box15.Height) And yloc > box15_Ypos) Then
            If capturedDots = 14 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 _
                And dot5status = 1 And dot6status = 1 And dot7status = 1 _
                And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 _
                And dot13status = 1 And dot14status = 1 Then
                box15.Width *= 1.2
                box15.Height *= 1.2
                capturedDots = 15
                dot15status = 1
                ' Box 15 is the last box; its movement stops and the level ends.
                enemy2_Timer.Enabled = False
                Call endLevel()
            ElseIf capturedDots < 14 Then
                Call WrongOrder()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Draws one frame of box 1's growing rectangle from the box's top-left corner with the current
    ''' size factors; the four routines after it do the same for boxes 2 to 5.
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
    ''' levelDone is set even after game over, so releasing the mouse button no longer calls
    ''' WrongOrder. The curtain starts only while the game is still live.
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
    ''' Turns crash_Timer back on after a capture.
    ''' </summary>
    Public Sub continueGame()
        crash_Timer.Enabled = True
    End Sub

    Private Sub fireworks_Timer_Tick( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles fireworks_Timer.Tick

        ' The rectangle grows and is drawn on ticks 1 to 49, nothing happens on tick 50, and the
        ' timer turns itself off on tick 51. Width grows by 3 each time. Adding 1.3 to an Integer
        ' rounds back, so 5 + 1.3 = 6.3 becomes 6, and height grows by 1. After 49 draws the size
        ' is 152 by 54.
        fwcounter = fwcounter + 1

        If fwcounter < 50 Then
            Me.fireworks_xfactor = Me.fireworks_xfactor + 3
            Me.fireworks_yfactor += 1.3
            Call dot1fx()
        End If

        If fwcounter > 50 Then
            fireworks_Timer.Enabled = False
        End If

    End Sub

    Private Sub fireworks_Timer2_Tick( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles fireworks_Timer2.Tick

        ' Same 49-draw schedule as the first effect, for box 2's rectangle.
        fwcounter2 = fwcounter2 + 1

        If fwcounter2 < 50 Then
            Me.fireworks_xfactor2 = Me.fireworks_xfactor2 + 3
            Me.fireworks_yfactor2 += 1.3
            Call dot2fx()
        End If

        If fwcounter2 > 50 Then
            fireworks_Timer2.Enabled = False
        End If

    End Sub

    Private Sub fireworks_Timer3_Tick( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles fireworks_Timer3.Tick

        ' Same 49-draw schedule, for box 3's rectangle.
        fwcounter3 = fwcounter3 + 1

        If fwcounter3 < 50 Then
            Me.fireworks_xfactor3 = Me.fireworks_xfactor3 + 3
            Me.fireworks_yfactor3 += 1.3
            Call dot3fx()
        End If

        If fwcounter3 > 50 Then
            fireworks_Timer3.Enabled = False
        End If

    End Sub

    Private Sub fireworks_Timer4_Tick( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles fireworks_Timer4.Tick

        ' Same 49-draw schedule, for box 4's rectangle.
        fwcounter4 = fwcounter4 + 1

        If fwcounter4 < 50 Then
            Me.fireworks_xfactor4 = Me.fireworks_xfactor4 + 3
            Me.fireworks_yfactor4 += 1.3
            Call dot4fx()
        End If

        If fwcounter4 > 50 Then
            fireworks_Timer4.Enabled = False
        End If

    End Sub

    Private Sub fireworks_Timer5_Tick( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles fireworks_Timer5.Tick

        ' Same 49-draw schedule, for box 5's rectangle.
        fwcounter5 = fwcounter5 + 1

        If fwcounter5 < 50 Then
            Me.fireworks_xfactor5 = Me.fireworks_xfactor5 + 3
            Me.fireworks_yfactor5 += 1.3
            Call dot5fx()
        End If

        If fwcounter5 > 50 Then
            fireworks_Timer5.Enabled = False
        End If

    End Sub

    Private Sub Display_Timer_Tick( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles Display_Timer.Tick

        ' This clock lives on Form1, so the time keeps adding up across levels instead of starting
        ' at zero here. Ten ticks make one second and sixty seconds make one minute. The two
        ' checks run in the same tick, so 59 seconds and 9 ticks roll over to the next minute,
        ' with 0 seconds and 0 ticks.
        Form1.milliseconds += 1
        If Form1.milliseconds = 10 Then
            Form1.seconds += 1
            Form1.milliseconds = 0
        End If
        If Form1.seconds = 60 Then
            Form1.minutes += 1
            Form1.seconds = 0
        End If

        'update game clock
        minutes_Label.Text = Form1.minutes
        millisec_Label.Text = Form1.milliseconds
        sec_Label.Text = Form1.seconds

    End Sub

    ''' <summary>
    ''' Used at load and after each reset; when arrowState is not 1, the arrow's visibility is left
    ''' as it is.
    ''' </summary>
    Public Sub placeArrow()
        Me.showArrow = 0
        If CTD_Options.arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box1_Xpos - arrow.Width
            arrow_Ypos = box1_Ypos
        End If
    End Sub

    ''' <summary>
    ''' Moves boxes 1 to 13 to random spots within small windows. The windows keep the same overall
    ''' route while the exact positions vary each time. Boxes 14 and 15 are left to the enemy
    ''' timers.
    ''' </summary>
    Public Sub placeDots()

        ' Masking the tick count with Integer.MaxValue keeps only its low 31 bits, so the
        ' conversion to Integer cannot overflow.
        Dim lrand As Random = New Random(CType(Date.Now.Ticks And Integer.MaxValue, Integer))

        ' Random.Next leaves out its upper bound, so box 1 gets x from 25 to 29 and y from 15 to
        ' 19.
        box1_randomX = lrand.Next(25, 30)
        box1_randomY = lrand.Next(15, 20)
        box2_randomX = lrand.Next(54, 60)
        box2_randomY = lrand.Next(52, 60)

        box3_randomX = lrand.Next(85, 90)
        box3_randomY = lrand.Next(82, 87)
        box4_randomX = lrand.Next(122, 130)
        box4_randomY = lrand.Next(110, 115)
        box5_randomX = lrand.Next(152, 155)
        box5_randomY = lrand.Next(140, 145)
        box6_randomX = lrand.Next(122, 130)
        box6_randomY = lrand.Next(167, 170)

        box7_randomX = lrand.Next(85, 90)
        box7_randomY = lrand.Next(190, 195)

        box8_randomX = lrand.Next(130, 135)
        box8_randomY = lrand.Next(234, 239)
        box9_randomX = lrand.Next(202, 210)
        box9_randomY = lrand.Next(234, 239)
        box10_randomX = lrand.Next(25, 30)
        box10_randomY = lrand.Next(234, 239)
        box11_randomX = lrand.Next(75, 80)
        box11_randomY = lrand.Next(234, 239)


        box12_randomX = lrand.Next(150, 180)
        box12_randomY = lrand.Next(25, 50)

        box13_randomX = lrand.Next(140, 170)
        box13_randomY = lrand.Next(60, 80)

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
    ''' Stops this level's timers and shows a new home form. A home form that already exists is
    ''' closed and replaced, not shown again.
    ''' </summary>
    Private Sub PictureBox1_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs)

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

    Private Sub close_curtain_Timer_Tick( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) _
        Handles close_curtain_Timer.Tick

        ' Every curtain tick hides the level's controls again and turns off the pointer trail.
        ' Only the stripe drawing and the final switch depend on curtainCounter.
        LevelTimer.Enabled = False
        Display_Timer.Enabled = False
        level_Panel.Visible = True

        soundOFFPictureBox.Visible = False
        soundOn_PictureBox.Visible = False

        Me.box1.Visible = False
        Me.box2.Visible = False
        Me.box3.Visible = False
        Me.box4.Visible = False
        Me.box5.Visible = False
        Me.box6.Visible = False
        Me.box7.Visible = False
        Me.box8.Visible = False
        Me.box9.Visible = False
        Me.box10.Visible = False
        Me.box11.Visible = False
        Me.box12.Visible = False
        Me.box13.Visible = False
        Me.box14.Visible = False
        Me.box15.Visible = False

        Me.crayon1.Visible = False
        Me.crayon2.Visible = False
        Me.crayon3.Visible = False
        Me.crayon4.Visible = False
        Me.crayon5.Visible = False
        Me.arrow.Visible = False

        curtainCounter = curtainCounter + 1
        mouseon = 0

        ' On ticks 1 to 319 one horizontal line is drawn and the curtain moves down one pixel,
        ' covering rows 0 to 318 across 240 pixels. color_Timer keeps changing thiscolor
        ' meanwhile, so the stripes change color.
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

        ' At 320 ticks the curtain stops, the pen stops changing and the next level's form is
        ' created and shown.
        If curtainCounter >= 320 Then
            color_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            formTracker.frmForm27 = New Form27()
            formTracker.frmForm27.Show()
        End If

    End Sub

    ''' <summary>
    ''' Bounces box14 inside the 240 by 320 area by flipping the sign of the shared CTD_Options.xmov
    ''' and ymov when the box touches an edge. For example, with height 24 and Ypos 296, 296 &gt;=
    ''' 320 - 24 flips ymov.
    ''' </summary>
    Private Sub enemy1_Timer_Tick_1( _
            ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles enemy1_Timer.Tick

        If box14_Ypos >= (320 - box14.Height) Then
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

        ' The arrow is placed before this tick's move, so it trails box14 by one step.
        If showArrow = 1 And CTD_Options.arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box14_Xpos - arrow.Width
            arrow_Ypos = box14_Ypos
        End If

        box14_Ypos = box14_Ypos + CTD_Options.ymov
        box14_Xpos = box14_Xpos + CTD_Options.xmov

    End Sub

    ''' <summary>
    ''' Same bounce as enemy1_Timer for box15, using xmov2 and ymov2. The step is subtracted, so a
    ''' positive value moves the box left or up.
    ''' </summary>
    Private Sub enemy2_Timer_Tick( _
            ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles enemy2_Timer.Tick

        If box15_Ypos >= (320 - box15.Height) Then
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

        ' Here the arrow is placed after the move, so it stays level with box15.
        If showArrow = 2 And CTD_Options.arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box15_Xpos - arrow.Width
            arrow_Ypos = box15_Ypos
        End If

    End Sub

    ''' <summary>
    ''' Only the two clocks are paused while the exit prompt is open. Yes stops the level's timers
    ''' and shows a new home form. No and Cancel both resume the clocks and, when sound is on,
    ''' restart the music.
    ''' </summary>
    Private Sub PictureBox1_Click_1( _
        ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles PictureBox1.Click

        Display_Timer.Enabled = False
        LevelTimer.Enabled = False

        Dim result As MsgBoxResult
        Dim lBGsound As sound_stop = New sound_stop(strAppDir + "\stellar_0.wav")

        lBGsound.Play()

        result = MsgBox _
             ("Do you really want to exit this level and return " + _
                "to the main menu?", _
             MsgBoxStyle.YesNoCancel, _
             "Pakii Squares")

        If result = MsgBoxResult.Yes Then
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
                Dim lBGsound2 As Sound = New Sound(strAppDir + "\looper_er_bright_delay_e_140bpm_0.wav")
                lBGsound2.Play()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Maps CTD_Options.lives from 0 to 5 onto the five crayon icons. A value outside that range
    ''' matches no branch and leaves the icons as they are.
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

        ' Zero lives ends play. The polling, the clock and both moving boxes stop, the try-again
        ' control appears, and gameover keeps WrongOrder and endLevel from starting them again.
        If CTD_Options.lives = 0 Then

            crayon1.Visible = False
            crayon2.Visible = False
            crayon3.Visible = False
            crayon4.Visible = False
            crayon5.Visible = False
            Me.crash_Timer.Enabled = False
            Me.Display_Timer.Enabled = False
            Me.enemy1_Timer.Enabled = False
            Me.enemy2_Timer.Enabled = False
            Me.try_again.Visible = True
            Me.gameover = 1

        End If

    End Sub


    ''' <summary>
    ''' Stops this level's timers and goes back to a new home form, in the same way as confirming
    ''' the exit prompt.
    ''' </summary>
    Private Sub try_again_Click( _
       ByVal sender As System.Object, _
       ByVal e As System.EventArgs) _
       Handles try_again.Click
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

    Private Sub LevelTimer_Tick_1( _
            ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles LevelTimer.Tick

        ' Same tick, second and minute rollover as Display_Timer, but on fields local to this form
        ' and shown on the second set of labels.
        milliseconds1 += 1
        If milliseconds1 = 10 Then
            seconds1 += 1
            milliseconds1 = 0
        End If
        If seconds1 = 60 Then
            minutes1 += 1
            seconds1 = 0
        End If

        'update game clock
        minutes_Label2.Text = minutes1
        sec_Label2.Text = seconds1
        millisec_Label2.Text = milliseconds1
    End Sub

    Private Sub soundOn_PictureBox_Click_1( _
            ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles soundOn_PictureBox.Click
        ' These two picture boxes are shown at load only when soundState is 1 and are hidden once
        ' the curtain starts.
        Dim lBGsound2 As Sound = New Sound(strAppDir + "\looper_er_bright_delay_e_140bpm_0.wav")
        lBGsound2.Play()
    End Sub

    Private Sub soundOFFPictureBox_Click( _
            ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles soundOFFPictureBox.Click
        Dim lBGsound As sound_stop = New sound_stop(strAppDir + "\stellar_0.wav")
        lBGsound.Play()
    End Sub


End Class
