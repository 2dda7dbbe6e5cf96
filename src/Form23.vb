' Runs one timed level in which the player moves the mouse across the form, leaving a coloured
' trail, and must touch fifteen picture boxes in a fixed order. Timers drive the level.
' crash_Timer polls the last cursor position against each box. enemy1_Timer and enemy2_Timer
' bounce boxes 14 and 15 around a 240 by 320 area, and two clocks count elapsed time. Progress
' lives in capturedDots and the dotNstatus flags. WrongOrder wipes that progress, redraws the
' background and costs a life, while capturing box 15 calls endLevel, which starts a curtain
' animation that finally opens Form24. Lives, sound, arrow and movement settings are read from and
' written to CTD_Options.
Option Explicit On
Imports System.IO
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging


''' <summary>
''' Every drawing handler assumes Load has already filled the gfxobj, fireowrks_gfx and close_gfx
''' fields; before Load runs they are Nothing.
''' </summary>
Public Class Form23

    ''' <summary>
    ''' Arms the life penalty. WrongOrder subtracts a life only while this is 1, then clears it, and
    ''' capturing box 1 sets it back to 1. A burst of wrong moves before box 1 is touched again
    ''' therefore costs one life in total.
    ''' </summary>
    Dim loosingLife As Integer = 1
    ''' <summary>
    ''' Per-level clock counters, advanced only by LevelTimer_Tick and shown on the second set of
    ''' time labels.
    ''' </summary>
    Dim seconds1 As Integer = 0
    Dim milliseconds1 As Integer = 0
    Dim minutes1 As Integer = 0
    ''' <summary>
    ''' Set to 1 by updateLives when lives reach 0. WrongOrder and endLevel check it, so neither
    ''' re-enables hit testing nor starts the curtain after the game is over.
    ''' </summary>
    Dim gameover As Integer = 0
    Dim pencolor1 As New Pen(Color.Azure)
    Dim pencolor2 As New Pen(Color.Aquamarine)
    Dim pencolor3 As New Pen(Color.BlueViolet)
    Dim pencolor4 As New Pen(Color.Plum)
    Dim pencolor5 As New Pen(Color.DarkCyan)
    Dim pencolor6 As New Pen(Color.OrangeRed)
    ''' <summary>
    ''' Pen for the mouse trail and the curtain lines. pickcolor replaces it on each color_Timer
    ''' tick, and MouseMove creates it on demand if no tick has run yet.
    ''' </summary>
    Dim thiscolor As Pen
    ''' <summary>
    ''' Pen for the firework rectangles, chosen by pickcolor2 from the same counter value as
    ''' thiscolor.
    ''' </summary>
    Dim thiscolor2 As Pen
    ''' <summary>
    ''' Random index, produced by color_Timer_Tick, that both pickcolor methods map to a colour.
    ''' </summary>
    Dim counter As Integer = 0
    ''' <summary>
    ''' Each of these is created in Load by CreateGraphics on this form, so anything drawn through
    ''' them goes straight to the window. It is lost when the form repaints, because OnPaint
    ''' restores only the background.
    ''' </summary>
    Dim gfxobj1 As System.Drawing.Graphics
    Dim gfxobj2 As System.Drawing.Graphics
    Dim gfxobj3 As System.Drawing.Graphics
    Dim gfxobj4 As System.Drawing.Graphics
    Dim gfxobj5 As System.Drawing.Graphics
    Dim gfxobj6 As System.Drawing.Graphics
    ''' <summary>
    ''' Background bitmap that OnPaint stretches over the client area and that WrongOrder redraws to
    ''' erase the trail.
    ''' </summary>
    Dim backgroundImage As Image
    Dim gfxobj7 As System.Drawing.Graphics
    Dim fireowrks_gfx1 As System.Drawing.Graphics
    Dim fireowrks_gfx2 As System.Drawing.Graphics
    Dim fireowrks_gfx3 As System.Drawing.Graphics
    Dim fireowrks_gfx4 As System.Drawing.Graphics
    Dim fireowrks_gfx5 As System.Drawing.Graphics
    Dim close_gfx As System.Drawing.Graphics
    ''' <summary>
    ''' Width and height of each box's growing firework rectangle. The fireworks timers enlarge
    ''' them, and WrongOrder puts all ten back to 5.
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
    ''' turns itself off once the count passes 50.
    ''' </summary>
    Dim fwcounter As Integer = 0
    Dim fwcounter2 As Integer = 0
    Dim fwcounter3 As Integer = 0
    Dim fwcounter4 As Integer = 0
    Dim fwcounter5 As Integer = 0
    ''' <summary>
    ''' Last cursor position from MouseMove, in client coordinates. crash_Timer tests these stored
    ''' values instead of reading the mouse, so a capture can lag the movement by up to one tick.
    ''' </summary>
    Dim xloc As Integer
    Dim yloc As Integer
    Dim totaldots As Integer = 15
    ''' <summary>
    ''' Number of boxes captured in sequence, from 0 to 15. Box N can be captured only when this
    ''' equals N minus 1.
    ''' </summary>
    Dim capturedDots As Integer = 0
    ''' <summary>
    ''' One flag per box, set to 1 on capture and cleared by WrongOrder. crash_Timer requires every
    ''' earlier flag to be 1 as well as the count to match.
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
    ''' Set to 1 by endLevel; from then on a mouse button release no longer triggers WrongOrder.
    ''' </summary>
    Dim levelDone As Integer = 0
    ''' <summary>
    ''' Random positions chosen by placeDots for boxes 1 to 13. Boxes 14 and 15 have no entry here
    ''' because the enemy timers move them.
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
    ''' Starting point of each curtain line. Both start at 0, and only curtainY advances, by one
    ''' pixel per close_curtain_Timer tick.
    ''' </summary>
    Dim curtainX As Integer
    Dim curtainY As Integer
    ''' <summary>
    ''' Ticks of close_curtain_Timer so far. Lines are drawn on ticks 1 to 319, and tick 320 ends
    ''' the level.
    ''' </summary>
    Dim curtainCounter As Integer = 0
    ''' <summary>
    ''' Selects what the arrow points at. 0 leaves it beside box 1 as placeArrow set it, 1 makes
    ''' enemy1_Timer keep it beside box 14, and 2 makes enemy2_Timer keep it beside box 15.
    ''' </summary>
    Dim showArrow As Integer = 0
    ''' <summary>
    ''' Trail drawing switch. The curtain timer sets it to 0 so that mouse movement stops painting
    ''' over the curtain.
    ''' </summary>
    Dim mouseon As Integer = 1
    ''' <summary>
    ''' Folder of the running assembly's first module. The background image and both sound files are
    ''' loaded from here, so they must sit beside the executable.
    ''' </summary>
    Dim strAppDir As String = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.GetModules()(0).FullyQualifiedName)
    Sub New()
        ' The bitmap is loaded before InitializeComponent, so a missing bg2.gif throws from the
        ' constructor before any control exists.
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' Stretches the whole background bitmap onto the client rectangle. The trail, fireworks and
    ''' curtain are not redrawn here, so a repaint leaves only the background and the controls.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        e.Graphics.DrawImage(backgroundImage, Me.ClientRectangle, New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), GraphicsUnit.Pixel)
    End Sub
    ''' <summary>
    ''' Shows the lives and starts the music when sound is on. It then hides other open forms
    ''' through home, creates every drawing surface and places the arrow before starting six timers.
    ''' The Graphics objects must exist before the timers and mouse handlers first use them.
    ''' </summary>
    Private Sub Form17_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        updateLives()
        If CTD_Options.soundState = 1 Then
            ' The loop is started and the two sound toggle pictures are shown only when sound is
            ' enabled; otherwise both pictures keep their designer visibility.
            Dim sound As Sound = New Sound(strAppDir & "\analogue_loop_a_140bpm_0.wav")
            sound.Play()
            soundOFFPictureBox.Visible = True
            soundOn_PictureBox.Visible = True
        End If
        home.hideOpenForms()
        ' Thirteen Graphics objects are created for the same window. Each drawing routine uses its
        ' own, but they all paint one surface.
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
        ' The fireworks and curtain timers are not started here; the curtain begins only through
        ' endLevel.
        color_Timer.Enabled = True
        crash_Timer.Enabled = True
        Display_Timer.Enabled = True
        enemy1_Timer.Enabled = True
        enemy2_Timer.Enabled = True
        LevelTimer.Enabled = True


    End Sub


    ''' <summary>
    ''' Records the cursor even when drawing is off. It then paints six tiny 3 by 3 shapes offset
    ''' between -1 and +3 pixels around the cursor, which together form a small brush mark in the
    ''' current trail colour.
    ''' </summary>
    Private Sub Form17_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove

        xloc = e.X
        yloc = e.Y

        If mouseon = 1 Then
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
    ''' Handles MouseUp, not a move. Releasing a mouse button anywhere on the form before the level
    ''' is finished counts as a mistake and resets progress through WrongOrder.
    ''' </summary>
    Private Sub Form17_MouseMove2(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp

        If levelDone <> 1 Then
            WrongOrder()
        End If
    End Sub


    ''' <summary>
    ''' Resets the level after a mistake. It takes at most one life per armed penalty, returns the
    ''' arrow to box 1 and stops and rewinds all five firework animations. It then repaints the
    ''' background over the trail, clears every capture flag and shrinks every box back to 24 by 24,
    ''' the size each capture enlarges by 1.2.
    ''' </summary>
    Sub WrongOrder()
        If loosingLife = 1 Then
            CTD_Options.lives = CTD_Options.lives - 1
            updateLives()
            loosingLife = 0
        End If

        ' placeArrow also resets showArrow to 0, so the arrow stops following box 14 or 15.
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
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))
        ' The window is cleared through gfxobj1, and the freshly reloaded background is then drawn
        ' over the whole client area through gfxobj7. Together these wipe the trail and any
        ' firework rectangles.
        gfxobj1.Clear(Color.Transparent)
        gfxobj7.DrawImage(backgroundImage, Me.ClientRectangle, New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), GraphicsUnit.Pixel)


        ' Clearing the count and all fifteen flags together means the next capture must again be
        ' box 1.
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
        ' Unless the game is over, hit testing resumes, and box 14 starts drifting again if its
        ' capture had stopped it.
        If gameover = 0 Then
            crash_Timer.Enabled = True
            enemy1_Timer.Enabled = True
        End If
        ' A box captured once is 29 pixels wide after integer rounding of 24 times 1.2, so each
        ' one is set back explicitly.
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
    ''' These properties wrap the Left and Top of each box and of the arrow. The hit tests and
    ''' movement code read and write client-pixel coordinates through them, and they add no checks.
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
    ''' Rnd returns a value in [0, 1), so Int(Rnd() * 5) gives 0 to 4. For example, 0.93 becomes
    ''' 4.65 and then 4, selecting Aqua for the trail and AntiqueWhite for the fireworks. Both pens
    ''' change together on every tick.
    ''' </summary>
    Private Sub color_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles color_Timer.Tick

        counter = Int(Rnd() * 5)

        pickcolor()
        pickcolor2()
    End Sub
    ''' <summary>
    ''' Maps counter to the trail pen, creating a new Pen each time.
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
    ''' Maps the same counter to the firework pen; values 2 and 4 both give AntiqueWhite.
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
    ''' Polls the last cursor position against each box in turn. Box N is captured only when
    ''' capturedDots is N minus 1 and all earlier flags are set. A capture enlarges the box by 1.2
    ''' and moves the arrow to the next box. Touching a box two or more steps ahead calls
    ''' WrongOrder, while touching an already captured box does nothing. For example, with
    ''' capturedDots at 2, box 3 captures, box 5 resets and box 1 is ignored.
    ''' </summary>
    Private Sub crash_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles crash_Timer.Tick
        ' The comparisons are strict, so edges do not count. With box 1 at Left 25 and Width 24, a
        ' hit needs X from 26 to 48.
        If xloc > box1_Xpos And xloc < box1_Xpos + box1.Width Then
            If yloc < box1_Ypos + box1.Height And yloc > box1_Ypos Then

                ' Box 1 has no wrong-order branch, and capturing it re-arms the life penalty
                ' through loosingLife.
                If capturedDots = 0 Then
                    ' Width is an Integer, so 24 * 1.2 = 28.8 is stored as 29.
                    box1.Width = box1.Width * 1.2
                    box1.Height = box1.Height * 1.2
                    capturedDots = 1
                    dot1status = 1
                    ' The arrow's right edge is placed at the next box's left edge, level with
                    ' that box's top.
                    arrow_Xpos = box2_Xpos - arrow.Width
                    arrow_Ypos = box2_Ypos
                    loosingLife = 1
                    ' crash_Timer is already running while this tick executes, so continueGame
                    ' only enables it again.
                    continueGame()

                End If
            End If
        End If
        If xloc > box2_Xpos And xloc < box2_Xpos + box2.Width Then
            If yloc < box2_Ypos + box2.Height And yloc > box2_Ypos Then

                ' This branch pattern repeats for every later box, with the required count and the
                ' list of checked flags growing by one each time.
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
        End If
        If xloc > box3_Xpos And xloc < box3_Xpos + box3.Width Then
            If yloc < box3_Ypos + box3.Height And yloc > box3_Ypos Then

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
        End If
        If xloc > box4_Xpos And xloc < box4_Xpos + box4.Width Then
            If yloc < box4_Ypos + box4.Height And yloc > box4_Ypos Then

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
        End If

        If xloc > box5_Xpos And xloc < box5_Xpos + box5.Width Then
            If yloc < box5_Ypos + box5.Height And yloc > box5_Ypos Then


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
        End If

        If xloc > box6_Xpos And xloc < box6_Xpos + box6.Width Then
            If yloc < box6_Ypos + box6.Height And yloc > box6_Ypos Then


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
        End If

        If xloc > box7_Xpos And xloc < box7_Xpos + box7.Width Then
            If yloc < box7_Ypos + box7.Height And yloc > box7_Ypos Then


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
        End If
        If xloc > box8_Xpos And xloc < box8_Xpos + box8.Width Then
            If yloc < box8_Ypos + box8.Height And yloc > box8_Ypos Then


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
        End If
        If xloc > box9_Xpos And xloc < box9_Xpos + box9.Width Then
            If yloc < box9_Ypos + box9.Height And yloc > box9_Ypos Then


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
        End If
        If xloc > box10_Xpos And xloc < box10_Xpos + box10.Width Then
            If yloc < box10_Ypos + box10.Height And yloc > box10_Ypos Then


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
        End If

        If xloc > box11_Xpos And xloc < box11_Xpos + box11.Width Then
            If yloc < box11_Ypos + box11.Height And yloc > box11_Ypos Then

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
        End If
        If xloc > box12_Xpos And xloc < box12_Xpos + box12.Width Then
            If yloc < box12_Ypos + box12.Height And yloc > box12_Ypos Then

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
        End If
        If xloc > box13_Xpos And xloc < box13_Xpos + box13.Width Then
            If yloc < box13_Ypos + box13.Height And yloc > box13_Ypos Then

                If capturedDots = 12 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 Then
                    box13.Width = box13.Width * 1.2
                    box13.Height = box13.Height * 1.2
                    capturedDots = 13
                    dot13status = 1
                    ' Box 13 hides the arrow and hands it to enemy1_Timer through showArrow = 1.
                    ' That timer shows it again beside the moving box 14 when the arrow option is
                    ' on.
                    arrow.Visible = False
                    showArrow = 1
                ElseIf capturedDots < 12 Then
                    WrongOrder()

                End If

            End If
        End If
        If xloc > box14_Xpos And xloc < box14_Xpos + box14.Width Then
            If yloc < box14_Ypos + box14.Height And yloc > box14_Ypos Then

                If capturedDots = 13 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 Then
                    box14.Width = box14.Width * 1.2
                    box14.Height = box14.Height * 1.2
                    capturedDots = 14
                    dot14status = 1
                    ' Capturing box 14 stops its movement timer, so the box stays where it was
                    ' touched, and showArrow = 2 passes the arrow to box 15.
                    enemy1_Timer.Enabled = False
                    arrow.Visible = False
                    showArrow = 2

                ElseIf capturedDots < 13 Then
                    WrongOrder()

                End If

            End If
        End If
        If xloc > box15_Xpos And xloc < box15_Xpos + box15.Width Then
            If yloc < box15_Ypos + box15.Height And yloc > box15_Ypos Then

                If capturedDots = 14 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 Then
                    box15.Width = box15.Width * 1.2
                    box15.Height = box15.Height * 1.2
                    capturedDots = 15
                    dot15status = 1
                    ' Capturing box 15 freezes it in place, and endLevel then stops hit testing.
                    enemy2_Timer.Enabled = False
                    endLevel()
                ElseIf capturedDots < 14 Then
                    WrongOrder()

                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Each dotNfx draws one outline rectangle anchored at the top-left of its box, sized by that
    ''' box's current firework factors.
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
    ''' Marks the level finished even after game over, but starts the curtain only while lives
    ''' remain. Stopping crash_Timer here prevents any further capture or reset.
    ''' </summary>
    Sub endLevel()
        levelDone = 1
        If gameover = 0 Then
            Display_Timer.Enabled = False
            crash_Timer.Enabled = False
            close_curtain_Timer.Enabled = True
        End If

    End Sub
    Sub continueGame()
        crash_Timer.Enabled = True

    End Sub

    ''' <summary>
    ''' Each tick widens the rectangle by 3 and raises its height by 1.3. The Integer field rounds
    ''' the fraction away: 5 + 1.3 = 6.3 is stored as 6, so the height actually grows by 1 per tick.
    ''' Over ticks 1 to 49 the rectangle reaches 152 by 54. Tick 50 draws nothing, and tick 51
    ''' disables the timer.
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
    ''' Same animation for box 2, with its own counter and factors; timers 3 to 5 repeat it for
    ''' boxes 3 to 5.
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
    ''' Advances the elapsed-time counters stored on Form1, carrying 10 sub-second ticks into a
    ''' second and 60 seconds into a minute. The seconds check runs after the first carry, so 0:59
    ''' with 9 ticks becomes 1:00 with 0 ticks in a single call.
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
    ''' Sets showArrow back to 0 and, when the arrow option is on, puts the arrow to the left of box
    ''' 1. With the option off, the arrow's visibility is left as it was.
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
    ''' Draws positions for boxes 1 to 13 inside small fixed windows. Random.Next excludes its upper
    ''' bound, so box 1 lands at X 25 to 29 and Y 15 to 19. The seed keeps only the low 31 bits of
    ''' the tick count, so CInt receives a non-negative value that fits.
    ''' </summary>
    Sub placeDots()
        Dim r As New Random(CInt(System.DateTime.Now.Ticks And &H7FFFFFFFL))
        box1_randomX = r.Next(25, 30)
        box1_randomY = r.Next(15, 20)
        box2_randomX = r.Next(54, 60)
        box2_randomY = r.Next(52, 60)
        box3_randomX = r.Next(85, 90)
        box3_randomY = r.Next(82, 87)
        box4_randomX = r.Next(122, 130)
        box4_randomY = r.Next(110, 115)
        box5_randomX = r.Next(152, 155)
        box5_randomY = r.Next(140, 145)
        box6_randomX = r.Next(122, 130)
        box6_randomY = r.Next(167, 170)
        box7_randomX = r.Next(85, 90)
        box7_randomY = r.Next(190, 195)
        box8_randomX = r.Next(130, 135)
        box8_randomY = r.Next(234, 239)
        box9_randomX = r.Next(202, 210)
        box9_randomY = r.Next(234, 239)
        box10_randomX = r.Next(25, 30)
        box10_randomY = r.Next(234, 239)
        box11_randomX = r.Next(75, 80)
        box11_randomY = r.Next(234, 239)
        box12_randomX = r.Next(150, 180)
        box12_randomY = r.Next(25, 50)
        box13_randomX = r.Next(140, 170)
        box13_randomY = r.Next(60, 80)
        ' Positions are applied only after all values are drawn, through the position properties,
        ' which move the controls.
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
    ''' Stops the level's timers and replaces the home form with a fresh one, closing any existing
    ''' instance first, then shows it. The exit confirmation and try_again handlers repeat this same
    ''' sequence.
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
    ''' Each tick hides the play controls and disables the trail. On ticks 1 to 319 it draws one
    ''' horizontal line from curtainX to x 240 at curtainY and moves down a pixel, so the lines fill
    ''' rows 0 to 318 from the top. On tick 320, color_Timer and this timer stop, and Form24 is
    ''' created and shown.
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

        If curtainCounter > 0 And curtainCounter < 320 Then
            sec_Label.Visible = False
            timeLabel.Visible = False
            millisec_Label.Visible = False
            minutes_Label.Visible = False
            Label2.Visible = False
            Label1.Visible = False
            PictureBox1.Visible = False
            Panel1.Visible = False
            ' Uses the trail pen, whose colour changes with each color_Timer tick until tick 320,
            ' so the curtain is drawn in shifting colours.
            close_gfx.DrawLine(thiscolor, curtainX, curtainY, 240, curtainY)
            curtainY = curtainY + 1
        End If
        If curtainCounter > 270 Then
            Label1.Visible = False
        End If
        If curtainCounter >= 320 Then
            color_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            ' formTracker keeps the new Form24; this form is not closed here.
            formTracker.frmForm24 = New Form24()
            formTracker.frmForm24.Show()
        End If
    End Sub
    ''' <summary>
    ''' Moves box 14 by CTD_Options.xmov and ymov each tick, flipping a component's sign when the
    ''' box reaches an edge of the 240 by 320 area. For example, with Height 24, a box at Y 297
    ''' meets 297 &gt;= 296 and reverses vertically. The arrow is placed before the move, so it
    ''' trails the box by one step.
    ''' </summary>
    Private Sub enemy1_Timer_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy1_Timer.Tick

        If box14_Ypos >= 320 - box14.Height Then
            ' The flipped speed is stored in CTD_Options rather than in this form.
            CTD_Options.ymov = CTD_Options.ymov * -1

        End If

        If box14_Ypos <= 0 Then
            CTD_Options.ymov = CTD_Options.ymov * -1

        End If

        If box14_Xpos >= 240 - box14.Width Then
            CTD_Options.xmov = CTD_Options.xmov * -1

        End If

        If box14_Xpos <= 0 Then
            CTD_Options.xmov = CTD_Options.xmov * -1

        End If

        If showArrow = 1 And CTD_Options.arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box14_Xpos - arrow.Width
            arrow_Ypos = box14_Ypos
        End If


        box14_Ypos = box14_Ypos + CTD_Options.ymov

        box14_Xpos = box14_Xpos + CTD_Options.xmov
    End Sub
    ''' <summary>
    ''' Same bouncing motion for box 15, but it subtracts xmov2 and ymov2, so it travels opposite to
    ''' the sign of those values. The edge checks flip the sign either way, which still reverses the
    ''' direction. Here the arrow is placed after the move.
    ''' </summary>
    Private Sub enemy2_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy2_Timer.Tick
        If box15_Ypos >= 320 - box15.Height Then
            CTD_Options.ymov2 = CTD_Options.ymov2 * -1

        End If

        If box15_Ypos <= 0 Then
            CTD_Options.ymov2 = CTD_Options.ymov2 * -1

        End If

        If box15_Xpos >= 240 - box15.Width Then
            CTD_Options.xmov2 = CTD_Options.xmov2 * -1

        End If

        If box15_Xpos <= 0 Then
            CTD_Options.xmov2 = CTD_Options.xmov2 * -1

        End If
        box15_Ypos = box15_Ypos - CTD_Options.ymov2

        box15_Xpos = box15_Xpos - CTD_Options.xmov2
        If showArrow = 2 And CTD_Options.arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box15_Xpos - arrow.Width
            arrow_Ypos = box15_Ypos
        End If
    End Sub

    ''' <summary>
    ''' Pauses both clocks and asks for confirmation; hit testing and the moving boxes are not
    ''' disabled during the prompt. Yes stops everything and reopens home. Any other answer,
    ''' including Cancel, resumes both clocks and restarts the music when sound is on.
    ''' </summary>
    Private Sub PictureBox1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Display_Timer.Enabled = False
        LevelTimer.Enabled = False
        Dim stop_sound As sound_stop = New sound_stop(strAppDir & "\stellar_0.wav")
        stop_sound.Play()
        Dim response As MsgBoxResult = MsgBox("Do you really want to exit this level and return to the main menu?", MsgBoxStyle.YesNoCancel, "ElroVo")
        If response = MsgBoxResult.Yes Then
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

                Dim sound As New Sound(strAppDir & "\analogue_loop_a_140bpm_0.wav")
                sound.Play()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows one crayon per remaining life, from 5 down to 1. At 0 it hides them all, stops play,
    ''' shows try_again and sets gameover, so later resets do not restart the timers. Any other
    ''' value leaves the crayons as they were.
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
            ' Only the play timers stop at game over; color_Timer and LevelTimer keep running.
            crash_Timer.Enabled = False
            Display_Timer.Enabled = False
            enemy1_Timer.Enabled = False
            enemy2_Timer.Enabled = False
            try_again.Visible = True
            gameover = 1

        End If

    End Sub


    ''' <summary>
    ''' Leaves the level for a fresh home form; the level itself is not restarted here.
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
    ''' Counts this level's time with the form's own counters, using the same carry rules as
    ''' Display_Timer_Tick. It is paused during the exit prompt and stopped on the first curtain
    ''' tick.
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
        minutes_Label2.Text = minutes1
        sec_Label2.Text = seconds1
        millisec_Label2.Text = milliseconds1
    End Sub

    ''' <summary>
    ''' Starts the background loop from the sound file beside the executable; it does not check
    ''' CTD_Options.soundState.
    ''' </summary>
    Private Sub soundOn_PictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOn_PictureBox.Click
        Dim sound As Sound = New Sound(strAppDir & "\analogue_loop_a_140bpm_0.wav")
        sound.Play()
    End Sub

    ''' <summary>
    ''' Hands stellar_0.wav to sound_stop, the same call made when the exit prompt opens.
    ''' </summary>
    Private Sub soundOFFPictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOFFPictureBox.Click
        Dim stop_sound As sound_stop = New sound_stop(strAppDir & "\stellar_0.wav")
        stop_sound.Play()
    End Sub
End Class
