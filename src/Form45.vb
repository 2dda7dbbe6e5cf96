Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Media
Imports System.Reflection

Public Class Form45

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Arms the life penalty in WrongOrder. WrongOrder subtracts a life only while this is 1 and
    ''' then sets it to 0. Capturing box1 sets it back to 1. So repeated WrongOrder calls before
    ''' box1 is taken again cost one life in total.
    ''' </summary>
    Dim loosingLife As Integer = 1
    ''' <summary>
    ''' seconds1, milliseconds1 and minutes1 form this level's own clock, advanced by
    ''' LevelTimer_Tick. milliseconds1 counts ticks and rolls over at 10, not at 1000.
    ''' </summary>
    Dim seconds1 As Integer = 0
    Dim milliseconds1 As Integer = 0
    Dim minutes1 As Integer = 0
    ''' <summary>
    ''' Set to 1 by updateLives when lives reach 0. WrongOrder and endLevel check it so that neither
    ''' restarts play nor starts the curtain after the game is lost.
    ''' </summary>
    Dim gameover As Integer = 0
    Dim pencolor1 As New Pen(Color.Azure)
    Dim pencolor2 As New Pen(Color.Aquamarine)
    Dim pencolor3 As New Pen(Color.BlueViolet)
    Dim pencolor4 As New Pen(Color.Plum)
    Dim pencolor5 As New Pen(Color.DarkCyan)
    Dim pencolor6 As New Pen(Color.OrangeRed)
    ''' <summary>
    ''' Pen for the mouse trail and the closing curtain. color_Timer replaces it on every tick, and
    ''' it stays Nothing until the first tick unless MouseMove calls pickcolor first.
    ''' </summary>
    Dim thiscolor As Pen
    ''' <summary>
    ''' Pen used by dot1fx to dot5fx for the firework rectangles, chosen by pickcolor2 from the same
    ''' counter as thiscolor.
    ''' </summary>
    Dim thiscolor2 As Pen
    ''' <summary>
    ''' Random index from 0 to 4, set by color_Timer_Tick. pickcolor and pickcolor2 read it to
    ''' choose their pens.
    ''' </summary>
    Dim counter As Integer = 0
    ''' <summary>
    ''' Each of these is a separate Graphics from CreateGraphics in Form45_Load. What they draw goes
    ''' straight onto the window surface and is not repeated by OnPaint, so any repaint of the form
    ''' covers it with the background.
    ''' </summary>
    Dim gfxobj1 As Graphics
    Dim gfxobj2 As Graphics
    Dim gfxobj3 As Graphics
    Dim gfxobj4 As Graphics
    Dim gfxobj5 As Graphics
    Dim gfxobj6 As Graphics
    ''' <summary>
    ''' Bitmap loaded from bg2.gif in the program folder. OnPaint stretches it over the client area,
    ''' and WrongOrder reloads and redraws it to wipe the trail.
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
    ''' Width and height of each firework rectangle. They start at 5, grow on every firework tick,
    ''' and WrongOrder puts them back to 5.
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
    ''' Tick counts for the five firework timers. Each timer draws while its count is below 50 and
    ''' disables itself once the count passes 50.
    ''' </summary>
    Dim fwcounter As Integer = 0
    Dim fwcounter2 As Integer = 0
    Dim fwcounter3 As Integer = 0
    Dim fwcounter4 As Integer = 0
    Dim fwcounter5 As Integer = 0
    ''' <summary>
    ''' Last mouse position in client coordinates, written by MouseMove and read by crash_Timer_Tick
    ''' for every hit test.
    ''' </summary>
    Dim xloc, yloc As Integer
    Dim totaldots As Integer = 15
    ''' <summary>
    ''' Number of boxes taken so far, in order. Box N can be taken only when this equals N-1, and
    ''' WrongOrder resets it to 0.
    ''' </summary>
    Dim capturedDots As Integer = 0
    ''' <summary>
    ''' Each dotNstatus becomes 1 when box N is captured. The capture test for box N also requires
    ''' every earlier status to be 1, alongside the capturedDots check.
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
    Dim dot20status As Integer = 0
    Dim dot21status As Integer = 0
    Dim seconds As Integer = 0
    Dim milliseconds As Integer = 0
    ''' <summary>
    ''' Set to 1 by endLevel once box21 is taken. After that, releasing the mouse button no longer
    ''' calls WrongOrder.
    ''' </summary>
    Dim levelDone As Integer = 0
    ''' <summary>
    ''' Randomised positions filled by placeDots and copied onto the box controls in the same call.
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
    Dim box21_randomX As Integer
    Dim box21_randomY As Integer
    ''' <summary>
    ''' Start point of the curtain line. close_curtain_Timer draws from curtainX to x = 240 on row
    ''' curtainY and moves curtainY down one pixel per tick.
    ''' </summary>
    Dim curtainX As Integer
    Dim curtainY As Integer
    ''' <summary>
    ''' Counts close_curtain_Timer ticks. The curtain runs while it is from 1 to 319, and at 320 the
    ''' next form opens.
    ''' </summary>
    Dim curtainCounter As Integer = 0
    ''' <summary>
    ''' 0 means the arrow is placed by crash_Timer or placeArrow. A value from 1 to 4 tells enemy1
    ''' to enemy4 respectively to keep the arrow beside the moving box18 to box21.
    ''' </summary>
    Dim showArrow As Integer = 0
    ''' <summary>
    ''' While 1, MouseMove draws the trail. The curtain sets it to 0 so the cursor stops painting
    ''' over the closing animation.
    ''' </summary>
    Dim mouseon As Integer = 1
    ''' <summary>
    ''' Folder holding the first module of the executing assembly. Every sound and image path in
    ''' this form is built from it.
    ''' </summary>
    Dim strAppDir As String = System.IO.Path.GetDirectoryName([Assembly].GetExecutingAssembly.GetModules()(0).FullyQualifiedName)

    ''' <summary>
    ''' The background is loaded before InitializeComponent so it is already set when the form first
    ''' paints. A missing bg2.gif makes the Bitmap constructor throw, and the form is then not
    ''' created.
    ''' </summary>
    Public Sub New()
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Paints only the stretched background. The source rectangle is the whole image and the target
    ''' is the client area, so a 120x160 image on a 240x320 client is drawn at double size.
    ''' MyBase.OnPaint is not called, so Paint event handlers attached to the form are not raised.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim g As Graphics = e.Graphics
        g.DrawImage(backgroundImage, Me.ClientRectangle, New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), GraphicsUnit.Pixel)
    End Sub

    ''' <summary>
    ''' Startup order matters here. updateLives runs first so the crayons match the lives carried in
    ''' CTD_Options. The Graphics objects are then created before any timer is enabled, because
    ''' MouseMove and the timers draw through them. placeArrow puts the arrow at box1 before play
    ''' starts.
    ''' </summary>
    Private Sub Form45_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        updateLives()

        ' With sound on, this starts the music and shows both sound picture boxes so the player
        ' can use them.
        If CTD_Options.soundState = 1 Then
            Dim sounding As New Sound(strAppDir & "\GZero_Clubber01_15000.wav")
            sounding.Play()

            soundOFFPictureBox.Visible = True
            soundOn_PictureBox.Visible = True

        End If

        ' Calls home.hideOpenForms before this form starts drawing and ticking.
        home.hideOpenForms()
        gfxobj1 = Me.CreateGraphics()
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
        placeArrow()
        color_Timer.Enabled = True
        crash_Timer.Enabled = True
        Display_Timer.Enabled = True
        enemy1_Timer.Enabled = True
        enemy2_Timer.Enabled = True
        enemy3_Timer.Enabled = True
        enemy4_Timer.Enabled = True
        LevelTimer.Enabled = True
    End Sub

    ''' <summary>
    ''' Stores the cursor position for crash_Timer_Tick on every move, even when mouseon is 0.
    ''' </summary>
    Private Sub Form45_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        xloc = e.X
        yloc = e.Y

        ' Draws six 3-pixel squares and circles, each offset by at most 3 pixels from the cursor,
        ' as a brush mark in the current thiscolor.
        If mouseon = 1 Then

            ' Covers a move that arrives before color_Timer has ticked. counter is still 0 then,
            ' so the pen becomes OrangeRed.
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
    ''' Handles MouseUp even though it is named as a move handler. Releasing the button before the
    ''' level is done counts as a broken stroke. For example, releasing after three boxes sends
    ''' capturedDots from 3 back to 0 and may cost a life.
    ''' </summary>
    Private Sub Form45_MouseMove2(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        If levelDone <> 1 Then
            WrongOrder()
        End If
    End Sub

    ''' <summary>
    ''' Resets the attempt. It may take one life, puts the arrow back at box1, stops and rewinds the
    ''' fireworks, wipes the drawing, clears every capture flag, resumes the box hit tests and the
    ''' first three moving boxes unless the game is over, and shrinks boxes 1 to 20 back to 24
    ''' pixels.
    ''' </summary>
    Public Sub WrongOrder()
        ' Guards against losing several lives for one failed attempt. crash_Timer can call this on
        ' many consecutive ticks while the cursor sits in an out-of-order box, but only the first
        ' call deducts.
        If Me.loosingLife = 1 Then
            CTD_Options.lives -= 1
            ' updateLives may end the game here. When lives reach 0 it stops the timers and sets
            ' gameover before the restart check further down.
            updateLives()
            Me.loosingLife = 0
        End If

        ' Besides moving the arrow, placeArrow sets showArrow to 0, so an enemy timer that was
        ' carrying the arrow stops repositioning it.
        placeArrow()

        ' Fireworks are stopped before their sizes are reset, so no tick can draw with a
        ' half-reset size.
        Me.fireworks_Timer.Enabled = False
        Me.fireworks_Timer2.Enabled = False
        Me.fireworks_Timer3.Enabled = False
        Me.fireworks_Timer4.Enabled = False
        Me.fireworks_Timer5.Enabled = False
        Me.fireworks_xfactor = 5
        Me.fireworks_yfactor = 5
        Me.fireworks_xfactor2 = 5
        Me.fireworks_yfactor2 = 5
        Me.fireworks_xfactor3 = 5
        Me.fireworks_yfactor3 = 5
        Me.fireworks_xfactor4 = 5
        Me.fireworks_yfactor4 = 5
        Me.fireworks_xfactor5 = 5
        Me.fireworks_yfactor5 = 5
        ' Reloads bg2.gif and paints it straight over the window through gfxobj7. This covers the
        ' trail drawn through the other Graphics objects without waiting for a repaint.
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))
        gfxobj1.Clear(Color.Transparent)
        gfxobj7.DrawImage(backgroundImage, Me.ClientRectangle, New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), GraphicsUnit.Pixel)
        ' Capture state returns to zero so the next hit on box1 starts a new attempt.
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
        dot21status = 0
        fwcounter = 0
        fwcounter2 = 0
        fwcounter3 = 0
        fwcounter4 = 0
        fwcounter5 = 0
        ' When the life just lost was the last one, updateLives has already set gameover to 1. The
        ' play timers then stay off instead of being restarted here.
        If gameover = 0 Then
            crash_Timer.Enabled = True
            enemy1_Timer.Enabled = True
            enemy2_Timer.Enabled = True
            enemy3_Timer.Enabled = True
        End If
        ' Undoes the 20% growth applied on capture. A captured box is 29x29 (24 * 1.2 = 28.8,
        ' rounded when stored in the Integer Width) and returns to 24x24 here.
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

    ''' <summary>
    ''' The box and arrow position properties read and write the control's Left and Top directly.
    ''' crash_Timer_Tick compares them with xloc and yloc, and the enemy timers move the boxes by
    ''' adding to them.
    ''' </summary>
    Public Property box1_Xpos() As Integer
        Get
            Return box1.Left
        End Get
        Set(ByVal newValue As Integer)
            box1.Left = newValue
        End Set
    End Property

    Public Property box1_Ypos() As Integer
        Get
            Return box1.Top
        End Get
        Set(ByVal newValue As Integer)
            box1.Top = newValue
        End Set
    End Property

    Public Property box2_Xpos() As Integer
        Get
            Return box2.Left
        End Get
        Set(ByVal newValue As Integer)
            box2.Left = newValue
        End Set
    End Property

    Public Property box2_Ypos() As Integer
        Get
            Return box2.Top
        End Get
        Set(ByVal newValue As Integer)
            box2.Top = newValue
        End Set
    End Property

    Public Property box3_Xpos() As Integer
        Get
            Return box3.Left
        End Get
        Set(ByVal newValue As Integer)
            box3.Left = newValue
        End Set
    End Property

    Public Property box3_Ypos() As Integer
        Get
            Return box3.Top
        End Get
        Set(ByVal newValue As Integer)
            box3.Top = newValue
        End Set
    End Property
    Public Property box4_Xpos() As Integer
        Get
            Return box4.Left
        End Get
        Set(ByVal newValue As Integer)
            box4.Left = newValue
        End Set
    End Property

    Public Property box4_Ypos() As Integer
        Get
            Return box4.Top
        End Get
        Set(ByVal newValue As Integer)
            box4.Top = newValue
        End Set
    End Property
    Public Property box5_Xpos() As Integer
        Get
            Return box5.Left
        End Get
        Set(ByVal newValue As Integer)
            box5.Left = newValue
        End Set
    End Property

    Public Property box5_Ypos() As Integer
        Get
            Return box5.Top
        End Get
        Set(ByVal newValue As Integer)
            box5.Top = newValue
        End Set
    End Property
    Public Property box6_Xpos() As Integer
        Get
            Return box6.Left
        End Get
        Set(ByVal newValue As Integer)
            box6.Left = newValue
        End Set
    End Property

    Public Property box6_Ypos() As Integer
        Get
            Return box6.Top
        End Get
        Set(ByVal newValue As Integer)
            box6.Top = newValue
        End Set
    End Property

    Public Property box7_Xpos() As Integer
        Get
            Return box7.Left
        End Get
        Set(ByVal newValue As Integer)
            box7.Left = newValue
        End Set
    End Property

    Public Property box7_Ypos() As Integer
        Get
            Return box7.Top
        End Get
        Set(ByVal newValue As Integer)
            box7.Top = newValue
        End Set
    End Property

    Public Property box8_Xpos() As Integer
        Get
            Return box8.Left
        End Get
        Set(ByVal newValue As Integer)
            box8.Left = newValue
        End Set
    End Property

    Public Property box8_Ypos() As Integer
        Get
            Return box8.Top
        End Get
        Set(ByVal newValue As Integer)
            box8.Top = newValue
        End Set
    End Property

    Public Property box9_Xpos() As Integer
        Get
            Return box9.Left
        End Get
        Set(ByVal newValue As Integer)
            box9.Left = newValue
        End Set
    End Property

    Public Property box9_Ypos() As Integer
        Get
            Return box9.Top
        End Get
        Set(ByVal newValue As Integer)
            box9.Top = newValue
        End Set
    End Property
    Public Property box10_Xpos() As Integer
        Get
            Return box10.Left
        End Get
        Set(ByVal newValue As Integer)
            box10.Left = newValue
        End Set
    End Property

    Public Property box10_Ypos() As Integer
        Get
            Return box10.Top
        End Get
        Set(ByVal newValue As Integer)
            box10.Top = newValue
        End Set
    End Property

    Public Property box11_Xpos() As Integer
        Get
            Return box11.Left
        End Get
        Set(ByVal newValue As Integer)
            box11.Left = newValue
        End Set
    End Property

    Public Property box11_Ypos() As Integer
        Get
            Return box11.Top
        End Get
        Set(ByVal newValue As Integer)
            box11.Top = newValue
        End Set
    End Property

    Public Property box12_Xpos() As Integer
        Get
            Return box12.Left
        End Get
        Set(ByVal newValue As Integer)
            box12.Left = newValue
        End Set
    End Property

    Public Property box12_Ypos() As Integer
        Get
            Return box12.Top
        End Get
        Set(ByVal newValue As Integer)
            box12.Top = newValue
        End Set
    End Property

    Public Property box13_Xpos() As Integer
        Get
            Return box13.Left
        End Get
        Set(ByVal newValue As Integer)
            box13.Left = newValue
        End Set
    End Property

    Public Property box13_Ypos() As Integer
        Get
            Return box13.Top
        End Get
        Set(ByVal newValue As Integer)
            box13.Top = newValue
        End Set
    End Property

    Public Property box14_Xpos() As Integer
        Get
            Return box14.Left
        End Get
        Set(ByVal newValue As Integer)
            box14.Left = newValue
        End Set
    End Property

    Public Property box14_Ypos() As Integer
        Get
            Return box14.Top
        End Get
        Set(ByVal newValue As Integer)
            box14.Top = newValue
        End Set
    End Property

    Public Property box15_Xpos() As Integer
        Get
            Return box15.Left
        End Get
        Set(ByVal newValue As Integer)
            box15.Left = newValue
        End Set
    End Property

    Public Property box15_Ypos() As Integer
        Get
            Return box15.Top
        End Get
        Set(ByVal newValue As Integer)
            box15.Top = newValue
        End Set
    End Property

    Public Property box16_Xpos() As Integer
        Get
            Return box16.Left
        End Get
        Set(ByVal newValue As Integer)
            box16.Left = newValue
        End Set
    End Property

    Public Property box16_Ypos() As Integer
        Get
            Return box16.Top
        End Get
        Set(ByVal newValue As Integer)
            box16.Top = newValue
        End Set
    End Property

    Public Property box17_Xpos() As Integer
        Get
            Return box17.Left
        End Get
        Set(ByVal newValue As Integer)
            box17.Left = newValue
        End Set
    End Property

    Public Property box17_Ypos() As Integer
        Get
            Return box17.Top
        End Get
        Set(ByVal newValue As Integer)
            box17.Top = newValue
        End Set
    End Property

    Public Property box18_Xpos() As Integer
        Get
            Return box18.Left
        End Get
        Set(ByVal newValue As Integer)
            box18.Left = newValue
        End Set
    End Property

    Public Property box18_Ypos() As Integer
        Get
            Return box18.Top
        End Get
        Set(ByVal newValue As Integer)
            box18.Top = newValue
        End Set
    End Property

    Public Property box19_Xpos() As Integer
        Get
            Return box19.Left
        End Get
        Set(ByVal newValue As Integer)
            box19.Left = newValue
        End Set
    End Property

    Public Property box19_Ypos() As Integer
        Get
            Return box19.Top
        End Get
        Set(ByVal newValue As Integer)
            box19.Top = newValue
        End Set
    End Property

    Public Property box20_Xpos() As Integer
        Get
            Return box20.Left
        End Get
        Set(ByVal newValue As Integer)
            box20.Left = newValue
        End Set
    End Property

    Public Property box20_Ypos() As Integer
        Get
            Return box20.Top
        End Get
        Set(ByVal newValue As Integer)
            box20.Top = newValue
        End Set
    End Property

    Public Property box21_Xpos() As Integer
        Get
            Return box21.Left
        End Get
        Set(ByVal newValue As Integer)
            box21.Left = newValue
        End Set
    End Property

    Public Property box21_Ypos() As Integer
        Get
            Return box21.Top
        End Get
        Set(ByVal newValue As Integer)
            box21.Top = newValue
        End Set
    End Property

    ''' <summary>
    ''' Arrow position, set to one arrow-width left of the next target box so the arrow's right edge
    ''' touches that box.
    ''' </summary>
    Public Property arrow_Xpos() As Integer
        Get
            Return arrow.Left
        End Get
        Set(ByVal newValue As Integer)
            arrow.Left = newValue
        End Set
    End Property

    Public Property arrow_Ypos() As Integer
        Get
            Return arrow.Top
        End Get
        Set(ByVal newValue As Integer)
            arrow.Top = newValue
        End Set
    End Property

    ''' <summary>
    ''' Rnd returns a value in [0, 1), so Int(Rnd() * 5) is 0 to 4. For example, Rnd = 0.73 gives
    ''' 3.65, then 3, which selects LightSkyBlue for the trail and PapayaWhip for the fireworks.
    ''' Both pens change on every tick, which makes the trail and curtain shift colour.
    ''' </summary>
    Private Sub color_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles color_Timer.Tick
        counter = Int(Rnd() * 5)
        pickcolor()
        pickcolor2()
    End Sub

    ''' <summary>
    ''' Maps counter to the trail and curtain pen and creates a new Pen on each call. Values of
    ''' counter not listed leave thiscolor unchanged.
    ''' </summary>
    Public Sub pickcolor()

        If Me.counter = 0 Then
            thiscolor = New Pen(Color.OrangeRed)
        End If

        If Me.counter = 1 Then
            thiscolor = New Pen(Color.Tomato)
        End If

        If Me.counter = 2 Then
            thiscolor = New Pen(Color.Plum)
        End If

        If Me.counter = 3 Then
            thiscolor = New Pen(Color.LightSkyBlue)
        End If

        If Me.counter = 4 Then
            thiscolor = New Pen(Color.Aqua)
        End If

        If Me.counter = 5 Then
            thiscolor = New Pen(Color.Yellow)
        End If
    End Sub

    ''' <summary>
    ''' Same mapping as pickcolor but for the firework pen. Counter values 2 and 4 both give
    ''' AntiqueWhite.
    ''' </summary>
    Public Sub pickcolor2()

        If Me.counter = 0 Then
            thiscolor2 = New Pen(Color.CornflowerBlue)
        End If

        If Me.counter = 1 Then
            thiscolor2 = New Pen(Color.SeaGreen)
        End If

        If Me.counter = 2 Then
            thiscolor2 = New Pen(Color.AntiqueWhite)
        End If

        If Me.counter = 3 Then
            thiscolor2 = New Pen(Color.PapayaWhip)
        End If

        If Me.counter = 4 Then
            thiscolor2 = New Pen(Color.AntiqueWhite)
        End If

        If Me.counter = 5 Then
            thiscolor2 = New Pen(Color.Orchid)
        End If
    End Sub

    ''' <summary>
    ''' Hit-tests the last mouse position against all 21 boxes on every tick. The inequalities are
    ''' strict, so a cursor exactly on a box's edge pixel is not inside it. A box is captured only
    ''' in sequence. Entering a box the player has not yet reached calls WrongOrder, while
    ''' re-entering an already captured box does nothing.
    ''' </summary>
    Private Sub crash_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles crash_Timer.Tick

        ' Box1 needs only capturedDots = 0. For example, the cursor at (210, 50) over box1 at Left
        ' 206, Top 44, size 24 passes all four bounds.
        If xloc > box1_Xpos And xloc < (box1_Xpos) + (box1.Width) And yloc < (box1_Ypos + box1.Height) And yloc > box1_Ypos And Me.capturedDots = 0 Then
            ' Captured boxes grow by 20% from their top-left corner. Width 24 becomes 29, and a
            ' second growth without a reset would give 35.
            box1.Width = box1.Width * 1.2
            box1.Height = box1.Height * 1.2
            Me.capturedDots = 1
            dot1status = 1
            arrow_Xpos = box2_Xpos - arrow.Width
            arrow_Ypos = box2_Ypos
            ' Capturing box1 re-arms the life penalty, so a later mistake in this new attempt
            ' costs one life again.
            Me.loosingLife = 1
            continueGame()

        End If

        ' For box2 onward the position test and the order test are separate. Being inside the box
        ' triggers either a capture or a penalty, depending on progress.
        If xloc > box2_Xpos And xloc < (Me.box2_Xpos) + (Me.box2.Width) And yloc < (Me.box2_Ypos + Me.box2.Height) And yloc > (Me.box2_Ypos) Then
            If Me.capturedDots = 1 And Me.dot1status = 1 Then
                box2.Width = Me.box2.Width * 1.2
                box2.Height = Me.box2.Height * 1.2
                Me.capturedDots = 2
                dot2status = 1
                arrow_Xpos = box3_Xpos - arrow.Width
                arrow_Ypos = box3_Ypos
                continueGame()
            ElseIf Me.capturedDots < 1 Then
                WrongOrder()
            End If

        End If

        If xloc > box3_Xpos And xloc < (Me.box3_Xpos) + (Me.box3.Width) And yloc < (Me.box3_Ypos + Me.box3.Height) And yloc > (Me.box3_Ypos) Then
            If Me.capturedDots = 2 And Me.dot1status = 1 And Me.dot2status = 1 Then
                box3.Width = Me.box3.Width * 1.2
                box3.Height = Me.box3.Height * 1.2
                Me.capturedDots = 3
                dot3status = 1
                arrow_Xpos = box4_Xpos - arrow.Width
                arrow_Ypos = box4_Ypos
                continueGame()
            ElseIf Me.capturedDots < 2 Then
                WrongOrder()
            End If
        End If

        If xloc > box4_Xpos And xloc < (Me.box4_Xpos) + (Me.box4.Width) And yloc < (Me.box4_Ypos + Me.box4.Height) And yloc > (Me.box4_Ypos) Then
            If Me.capturedDots = 3 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 Then
                box4.Width = Me.box4.Width * 1.2
                box4.Height = Me.box4.Height * 1.2
                Me.capturedDots = 4
                dot4status = 1
                arrow_Xpos = box5_Xpos - arrow.Width
                arrow_Ypos = box5_Ypos
                continueGame()
            ElseIf Me.capturedDots < 3 Then
                WrongOrder()
            End If
        End If

        If xloc > box5_Xpos And xloc < (Me.box5_Xpos) + (Me.box5.Width) And yloc < (Me.box5_Ypos + Me.box5.Height) And yloc > (Me.box5_Ypos) Then
            If Me.capturedDots = 4 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 Then
                box5.Width = Me.box5.Width * 1.2
                box5.Height = Me.box5.Height * 1.2
                Me.capturedDots = 5
                dot5status = 1
                arrow_Xpos = box6_Xpos - arrow.Width
                arrow_Ypos = box6_Ypos
                continueGame()
            ElseIf Me.capturedDots < 4 Then
                WrongOrder()
            End If
        End If

        If xloc > box6_Xpos And xloc < (Me.box6_Xpos) + (Me.box6.Width) And yloc < (Me.box6_Ypos + Me.box6.Height) And yloc > (Me.box6_Ypos) Then
            If Me.capturedDots = 5 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 Then
                box6.Width = Me.box6.Width * 1.2
                box6.Height = Me.box6.Height * 1.2
                Me.capturedDots = 6
                dot6status = 1
                arrow_Xpos = box7_Xpos - arrow.Width
                arrow_Ypos = box7_Ypos
                continueGame()
            ElseIf Me.capturedDots < 5 Then
                WrongOrder()
            End If
        End If

        If xloc > box7_Xpos And xloc < (Me.box7_Xpos) + (Me.box7.Width) And yloc < (Me.box7_Ypos + Me.box7.Height) And yloc > (Me.box7_Ypos) Then
            If Me.capturedDots = 6 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 Then
                box7.Width = Me.box7.Width * 1.2
                box7.Height = Me.box7.Height * 1.2
                Me.capturedDots = 7
                dot7status = 1
                arrow_Xpos = box8_Xpos - arrow.Width
                arrow_Ypos = box8_Ypos
                continueGame()
            ElseIf Me.capturedDots < 6 Then
                WrongOrder()
            End If
        End If

        If xloc > box8_Xpos And xloc < (Me.box8_Xpos) + (Me.box8.Width) And yloc < (Me.box8_Ypos + Me.box8.Height) And yloc > (Me.box8_Ypos) Then
            If Me.capturedDots = 7 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 Then
                box8.Width = Me.box8.Width * 1.2
                box8.Height = Me.box8.Height * 1.2
                Me.capturedDots = 8
                dot8status = 1
                arrow_Xpos = box9_Xpos - arrow.Width
                arrow_Ypos = box9_Ypos
                continueGame()
            ElseIf Me.capturedDots < 7 Then
                WrongOrder()
            End If
        End If

        If xloc > box9_Xpos And xloc < (Me.box9_Xpos) + (Me.box9.Width) And yloc < (Me.box9_Ypos + Me.box9.Height) And yloc > (Me.box9_Ypos) Then
            If Me.capturedDots = 8 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 Then
                box9.Width = Me.box9.Width * 1.2
                box9.Height = Me.box9.Height * 1.2
                Me.capturedDots = 9
                dot9status = 1
                arrow_Xpos = box10_Xpos - arrow.Width
                ' The arrow still moves to the next box here even though continueGame is not
                ' called. crash_Timer is already running at this point, so the hit tests continue
                ' on the next tick.
                arrow_Ypos = box10_Ypos

            ElseIf Me.capturedDots < 8 Then
                WrongOrder()
            End If
        End If

        If xloc > box10_Xpos And xloc < (Me.box10_Xpos) + (Me.box10.Width) And yloc < (Me.box10_Ypos + Me.box10.Height) And yloc > (Me.box10_Ypos) Then
            If Me.capturedDots = 9 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 Then
                box10.Width = Me.box10.Width * 1.2
                box10.Height = Me.box10.Height * 1.2
                Me.capturedDots = 10
                dot10status = 1
                arrow_Xpos = box11_Xpos - arrow.Width
                arrow_Ypos = box11_Ypos

            ElseIf Me.capturedDots < 9 Then
                WrongOrder()
            End If
        End If

        If xloc > box11_Xpos And xloc < (Me.box11_Xpos) + (Me.box11.Width) And yloc < (Me.box11_Ypos + Me.box11.Height) And yloc > (Me.box11_Ypos) Then
            If Me.capturedDots = 10 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 And Me.dot10status = 1 Then
                box11.Width = Me.box11.Width * 1.2
                box11.Height = Me.box11.Height * 1.2
                Me.capturedDots = 11
                dot11status = 1
                arrow_Xpos = box12_Xpos - arrow.Width
                arrow_Ypos = box12_Ypos
                continueGame()
            ElseIf Me.capturedDots < 10 Then
                WrongOrder()
            End If
        End If

        If xloc > box12_Xpos And xloc < (Me.box12_Xpos) + (Me.box12.Width) And yloc < (Me.box12_Ypos + Me.box12.Height) And yloc > (Me.box12_Ypos) Then
            If Me.capturedDots = 11 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 And Me.dot10status = 1 And Me.dot11status = 1 Then
                box12.Width = Me.box12.Width * 1.2
                box12.Height = Me.box12.Height * 1.2
                Me.capturedDots = 12
                dot12status = 1
                arrow_Xpos = box13_Xpos - arrow.Width
                arrow_Ypos = box13_Ypos
                continueGame()
            ElseIf Me.capturedDots < 11 Then
                WrongOrder()
            End If
        End If

        If xloc > box13_Xpos And xloc < (Me.box13_Xpos) + (Me.box13.Width) And yloc < (Me.box13_Ypos + Me.box13.Height) And yloc > (Me.box13_Ypos) Then
            If Me.capturedDots = 12 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 And Me.dot10status = 1 And Me.dot11status = 1 And Me.dot12status = 1 Then
                box13.Width = Me.box13.Width * 1.2
                box13.Height = Me.box13.Height * 1.2
                Me.capturedDots = 13
                dot13status = 1
                arrow_Xpos = box14_Xpos - arrow.Width
                arrow_Ypos = box14_Ypos
                continueGame()
            ElseIf Me.capturedDots < 12 Then
                WrongOrder()
            End If
        End If

        If xloc > box14_Xpos And xloc < (Me.box14_Xpos) + (Me.box14.Width) And yloc < (Me.box14_Ypos + Me.box14.Height) And yloc > (Me.box14_Ypos) Then
            If Me.capturedDots = 13 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 And Me.dot10status = 1 And Me.dot11status = 1 And Me.dot12status = 1 And Me.dot13status = 1 Then
                box14.Width = Me.box14.Width * 1.2
                box14.Height = Me.box14.Height * 1.2
                Me.capturedDots = 14
                dot14status = 1
                arrow_Xpos = box15_Xpos - arrow.Width
                arrow_Ypos = box15_Ypos
                continueGame()
            ElseIf Me.capturedDots < 13 Then
                WrongOrder()
            End If

        End If

        If xloc > box15_Xpos And xloc < (Me.box15_Xpos) + (Me.box15.Width) And yloc < (Me.box15_Ypos + Me.box15.Height) And yloc > (Me.box15_Ypos) Then
            If Me.capturedDots = 14 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 And Me.dot10status = 1 And Me.dot11status = 1 And Me.dot12status = 1 And Me.dot13status = 1 And Me.dot14status = 1 Then
                box15.Width = Me.box15.Width * 1.2
                box15.Height = Me.box15.Height * 1.2
                Me.capturedDots = 15
                dot15status = 1
                arrow_Xpos = box16_Xpos - arrow.Width
                arrow_Ypos = box16_Ypos
            ElseIf Me.capturedDots < 14 Then
                WrongOrder()
            End If

        End If

        If xloc > box16_Xpos And xloc < (Me.box16_Xpos) + (Me.box16.Width) And yloc < (Me.box16_Ypos + Me.box16.Height) And yloc > (Me.box16_Ypos) Then
            If Me.capturedDots = 15 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 And Me.dot10status = 1 And Me.dot11status = 1 And Me.dot12status = 1 And Me.dot13status = 1 And Me.dot14status = 1 And Me.dot15status = 1 Then
                box16.Width = Me.box16.Width * 1.2
                box16.Height = Me.box16.Height * 1.2
                Me.capturedDots = 16
                dot16status = 1
                arrow_Xpos = box17_Xpos - arrow.Width
                arrow_Ypos = box17_Ypos
            ElseIf Me.capturedDots < 15 Then
                WrongOrder()
            End If

        End If

        If xloc > box17_Xpos And xloc < (Me.box17_Xpos) + (Me.box17.Width) And yloc < (Me.box17_Ypos + Me.box17.Height) And yloc > (Me.box17_Ypos) Then
            If Me.capturedDots = 16 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 And Me.dot10status = 1 And Me.dot11status = 1 And Me.dot12status = 1 And Me.dot13status = 1 And Me.dot14status = 1 And Me.dot15status = 1 And Me.dot16status = 1 Then
                box17.Width = Me.box17.Width * 1.2
                box17.Height = Me.box17.Height * 1.2
                Me.capturedDots = 17
                dot17status = 1
                ' After box17, the next target box18 is moving. The arrow is hidden here, and
                ' showArrow = 1 hands its placement to enemy1_Timer, which shows it again beside
                ' box18 if arrowState is 1.
                arrow.Visible = False
                showArrow = 1
            ElseIf Me.capturedDots < 16 Then
                WrongOrder()
            End If
        End If

        If xloc > box18_Xpos And xloc < (Me.box18_Xpos) + (Me.box18.Width) And yloc < (Me.box18_Ypos + Me.box18.Height) And yloc > (Me.box18_Ypos) Then
            If Me.capturedDots = 17 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 And Me.dot10status = 1 And Me.dot11status = 1 And Me.dot12status = 1 And Me.dot13status = 1 And Me.dot14status = 1 And Me.dot15status = 1 And Me.dot16status = 1 And Me.dot17status = 1 Then
                box18.Width = Me.box18.Width * 1.2
                box18.Height = Me.box18.Height * 1.2
                Me.capturedDots = 18
                dot18status = 1
                ' Capturing a moving box stops its timer so it stays where it was caught. The
                ' arrow is passed on to the next moving box through showArrow.
                enemy1_Timer.Enabled = False
                arrow.Visible = False
                showArrow = 2
            ElseIf Me.capturedDots < 17 Then
                WrongOrder()
            End If
        End If

        If xloc > box19_Xpos And xloc < (Me.box19_Xpos) + (Me.box19.Width) And yloc < (Me.box19_Ypos + Me.box19.Height) And yloc > (Me.box19_Ypos) Then
            If Me.capturedDots = 18 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 And Me.dot10status = 1 And Me.dot11status = 1 And Me.dot12status = 1 And Me.dot13status = 1 And Me.dot14status = 1 And Me.dot15status = 1 And Me.dot16status = 1 And Me.dot17status = 1 And Me.dot18status = 1 Then
                box19.Width = Me.box19.Width * 1.2
                box19.Height = Me.box19.Height * 1.2
                Me.capturedDots = 19
                dot19status = 1
                enemy2_Timer.Enabled = False
                arrow.Visible = False
                showArrow = 3
            ElseIf Me.capturedDots < 18 Then
                WrongOrder()
            End If
        End If

        If xloc > box20_Xpos And xloc < (Me.box20_Xpos) + (Me.box20.Width) And yloc < (Me.box20_Ypos + Me.box20.Height) And yloc > (Me.box20_Ypos) Then
            If Me.capturedDots = 19 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 And Me.dot10status = 1 And Me.dot11status = 1 And Me.dot12status = 1 And Me.dot13status = 1 And Me.dot14status = 1 And Me.dot15status = 1 And Me.dot16status = 1 And Me.dot17status = 1 And Me.dot18status = 1 And Me.dot19status = 1 Then
                box20.Width = Me.box20.Width * 1.2
                box20.Height = Me.box20.Height * 1.2
                Me.capturedDots = 20
                dot20status = 1
                enemy3_Timer.Enabled = False
                arrow.Visible = False
                showArrow = 4
            ElseIf Me.capturedDots < 19 Then
                WrongOrder()
            End If
        End If

        If xloc > box21_Xpos And xloc < (Me.box21_Xpos) + (Me.box21.Width) And yloc < (Me.box21_Ypos + Me.box21.Height) And yloc > (Me.box21_Ypos) Then
            If Me.capturedDots = 20 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 And Me.dot10status = 1 And Me.dot11status = 1 And Me.dot12status = 1 And Me.dot13status = 1 And Me.dot14status = 1 And Me.dot15status = 1 And Me.dot16status = 1 And Me.dot17status = 1 And Me.dot18status = 1 And Me.dot19status = 1 And Me.dot20status = 1 Then
                box21.Width = Me.box21.Width * 1.2
                box21.Height = Me.box21.Height * 1.2
                Me.capturedDots = 21
                dot21status = 1
                ' Box21 is the last one. Its timer stops and endLevel takes over, starting the
                ' curtain unless the game is over.
                enemy4_Timer.Enabled = False
                endLevel()
            ElseIf Me.capturedDots < 20 Then
                WrongOrder()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Each dotNfx draws one outline rectangle anchored at the top-left of its box, sized by the
    ''' current factors. Because earlier outlines are not erased, repeated ticks leave a growing
    ''' nest of rectangles.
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
    ''' Ends play. When the game is not over it stops the shared clock and the hit tests, then
    ''' starts close_curtain_Timer, which runs the closing animation and opens Form46.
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
    ''' Re-enables crash_Timer after a capture. The call has no effect when that timer is already
    ''' running.
    ''' </summary>
    Public Sub continueGame()

        crash_Timer.Enabled = True

    End Sub

    ''' <summary>
    ''' The width grows by 3 per tick. The height gets 1.3 added, but storing n + 1.3 back into an
    ''' Integer rounds it to n + 1. After tick 49 the rectangle is 5 + 3*49 = 152 wide and 5 + 49 =
    ''' 54 high. Tick 50 draws nothing, and tick 51 disables the timer.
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
    ''' Same growth and stop rule as fireworks_Timer, applied to box2 through dot2fx and its own
    ''' counter and sizes.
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
    ''' Same growth and stop rule, for box3 through dot3fx.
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
    ''' Same growth and stop rule, for box4 through dot4fx.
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
    ''' Same growth and stop rule, for box5 through dot5fx.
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
    ''' Advances a total kept in Form1's fields rather than this form's, and this form never resets
    ''' it. For example, 2:59 with the tick count at 9 becomes 10, so seconds become 60 and then
    ''' roll over to give 3:00.0.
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

        ' Labels show the raw counters, so the tick count appears as a single digit from 0 to 9.
        minutes_Label.Text = CStr(Form1.minutes)
        millisec_Label.Text = CStr(Form1.milliseconds)
        sec_Label.Text = CStr(Form1.seconds)
    End Sub

    ''' <summary>
    ''' Sets showArrow to 0 whatever the options say. The arrow is shown and moved beside box1 only
    ''' when CTD_Options.arrowState is 1; otherwise it keeps its last visibility and position.
    ''' </summary>
    Public Sub placeArrow()
        showArrow = 0
        If CTD_Options.arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box1_Xpos - arrow.Width
            arrow_Ypos = box1_Ypos
        End If
    End Sub

    ''' <summary>
    ''' Random.Next excludes its upper bound, so each coordinate takes one of 5 values. Next(206,
    ''' 211) gives 206 to 210. The positions are written to boxes 1 to 13 at the end.
    ''' </summary>
    Public Sub placeDots()

        ' Masking the Ticks value with Integer.MaxValue keeps the seed non-negative and within
        ' Integer range, so it fits the Random(Integer) constructor.
        Dim RndObj00 As New Random(System.DateTime.Now.Ticks And Integer.MaxValue)

        box1_randomX = RndObj00.Next(206, 211)
        box1_randomY = RndObj00.Next(44, 49)
        box2_randomX = RndObj00.Next(204, 209)
        box2_randomY = RndObj00.Next(93, 98)
        box3_randomX = RndObj00.Next(207, 212)
        box3_randomY = RndObj00.Next(141, 146)
        box4_randomX = RndObj00.Next(206, 211)
        box4_randomY = RndObj00.Next(186, 191)
        box5_randomX = RndObj00.Next(205, 210)
        box5_randomY = RndObj00.Next(233, 238)
        box6_randomX = RndObj00.Next(159, 164)
        box6_randomY = RndObj00.Next(230, 235)
        box7_randomX = RndObj00.Next(161, 166)
        box7_randomY = RndObj00.Next(186, 191)
        box8_randomX = RndObj00.Next(161, 166)
        box8_randomY = RndObj00.Next(141, 146)
        box9_randomX = RndObj00.Next(160, 165)
        box9_randomY = RndObj00.Next(92, 97)
        box10_randomX = RndObj00.Next(160, 165)
        box10_randomY = RndObj00.Next(44, 49)
        box11_randomX = RndObj00.Next(116, 121)
        box11_randomY = RndObj00.Next(47, 52)

        box12_randomX = RndObj00.Next(114, 119)
        box12_randomY = RndObj00.Next(90, 95)
        box13_randomX = RndObj00.Next(115, 120)
        box13_randomY = RndObj00.Next(138, 143)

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
    ''' Runs once per tick after endLevel. Every tick it stops both clocks, shows level_Panel, hides
    ''' the boxes, crayons, arrow and sound icons, turns off the mouse trail and advances the
    ''' curtain.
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
        box20.Visible = False
        box21.Visible = False
        crayon1.Visible = False
        crayon2.Visible = False
        crayon3.Visible = False
        crayon4.Visible = False
        crayon5.Visible = False
        arrow.Visible = False
        curtainCounter = curtainCounter + 1
        mouseon = 0

        ' Ticks 1 to 319 each draw one horizontal line, moving down one row at a time. Starting
        ' from row 0, the last line is on row 318, which covers the 320-high area the enemy timers
        ' bounce within.
        If Me.curtainCounter > 0 And Me.curtainCounter < 320 Then
            sec_Label.Visible = False
            timeLabel.Visible = False
            millisec_Label.Visible = False
            minutes_Label.Visible = False
            Label2.Visible = False
            Label1.Visible = False
            PictureBox1.Visible = False
            Panel1.Visible = False
            ' thiscolor keeps changing because color_Timer is still running, so the curtain is
            ' drawn in stripes of the trail colours.
            close_gfx.DrawLine(thiscolor, Me.curtainX, Me.curtainY, 240, Me.curtainY)
            Me.curtainY = Me.curtainY + 1

        End If

        If Me.curtainCounter > 270 Then
            Label1.Visible = False
        End If

        ' On tick 320 the colour changes and the curtain both stop. A new Form46 is stored in
        ' formTracker.frmForm46 and shown.
        If Me.curtainCounter >= 320 Then
            color_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            formTracker.frmForm46 = New Form46
            formTracker.frmForm46.Show()

        End If
    End Sub

    ''' <summary>
    ''' Bounces box18 inside a 240x320 area. For example, at Top 300 with height 24, 300 &gt;= 296
    ''' flips the sign of ymov, and the next step moves it back up. Velocities live on CTD_Options
    ''' rather than this form. Here they are added to the position, while the other three enemy
    ''' timers subtract theirs.
    ''' </summary>
    Private Sub enemy1_Timer_Tick_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles enemy1_Timer.Tick
        If Me.box18_Ypos >= 320 - Me.box18.Height Then
            CTD_Options.ymov *= -1
        End If
        If Me.box18_Ypos <= 0 Then
            CTD_Options.ymov *= -1
        End If
        If Me.box18_Xpos >= 240 - Me.box18.Width Then
            CTD_Options.xmov *= -1
        End If
        If Me.box18_Xpos <= 0 Then
            CTD_Options.xmov *= -1
        End If
        ' The arrow is placed before this tick's move, so beside box18 it trails the box by one
        ' step.
        If showArrow = 1 And CTD_Options.arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box18_Xpos - arrow.Width
            arrow_Ypos = box18_Ypos
        End If

        box18_Ypos = Me.box18_Ypos + CTD_Options.ymov
        box18_Xpos = Me.box18_Xpos + CTD_Options.xmov
    End Sub

    ''' <summary>
    ''' Same bounce rule for box19 using ymov2 and xmov2. The arrow is placed after the move, and
    ''' only when showArrow is 2.
    ''' </summary>
    Private Sub enemy2_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy2_Timer.Tick

        If Me.box19_Ypos >= 320 - Me.box19.Height Then
            CTD_Options.ymov2 *= -1
        End If
        If Me.box19_Ypos <= 0 Then
            CTD_Options.ymov2 *= -1
        End If

        If Me.box19_Xpos >= 240 - Me.box19.Width Then
            CTD_Options.xmov2 *= -1
        End If
        If Me.box19_Xpos <= 0 Then
            CTD_Options.xmov2 *= -1
        End If

        box19_Ypos = Me.box19_Ypos - CTD_Options.ymov2
        box19_Xpos = Me.box19_Xpos - CTD_Options.xmov2

        If showArrow = 2 And CTD_Options.arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box19_Xpos - arrow.Width
            arrow_Ypos = box19_Ypos
        End If
    End Sub

    ''' <summary>
    ''' Same bounce rule for box20 using ymov3 and xmov3. The arrow follows the box while showArrow
    ''' is 3.
    ''' </summary>
    Private Sub enemy3_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy3_Timer.Tick

        If Me.box20_Ypos >= 320 - Me.box20.Height Then
            CTD_Options.ymov3 *= -1
        End If
        If Me.box20_Ypos <= 0 Then
            CTD_Options.ymov3 *= -1
        End If

        If Me.box20_Xpos >= 240 - Me.box20.Width Then
            CTD_Options.xmov3 *= -1
        End If
        If Me.box20_Xpos <= 0 Then
            CTD_Options.xmov3 *= -1
        End If

        box20_Ypos = Me.box20_Ypos - CTD_Options.ymov3
        box20_Xpos = Me.box20_Xpos - CTD_Options.xmov3

        If showArrow = 3 And CTD_Options.arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box20_Xpos - arrow.Width
            arrow_Ypos = box20_Ypos
        End If
    End Sub

    ''' <summary>
    ''' Same bounce rule for box21 using ymov4 and xmov4. The arrow follows the box while showArrow
    ''' is 4.
    ''' </summary>
    Private Sub enemy4_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy4_Timer.Tick

        If Me.box21_Ypos >= 320 - Me.box21.Height Then
            CTD_Options.ymov4 *= -1
        End If
        If Me.box21_Ypos <= 0 Then
            CTD_Options.ymov4 *= -1
        End If

        If Me.box21_Xpos >= 240 - Me.box21.Width Then
            CTD_Options.xmov4 *= -1
        End If
        If Me.box21_Xpos <= 0 Then
            CTD_Options.xmov4 *= -1
        End If

        box21_Ypos = Me.box21_Ypos - CTD_Options.ymov4
        box21_Xpos = Me.box21_Xpos - CTD_Options.xmov4

        If showArrow = 4 And CTD_Options.arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box21_Xpos - arrow.Width
            arrow_Ypos = box21_Ypos
        End If
    End Sub

    ''' <summary>
    ''' Exit button. Both clocks pause while the confirmation box is open. Yes stops the game timers
    ''' and opens a fresh home form. No or Cancel resumes the clocks and restarts the music when
    ''' sound is on.
    ''' </summary>
    Private Sub PictureBox1_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Dim x As MsgBoxResult

        Display_Timer.Enabled = False
        LevelTimer.Enabled = False
        Dim clickSound As New sound_stop(strAppDir & "\stellar_0.wav")
        clickSound.Play()

        x = MsgBox("Do you really want to exit this level and return to the main menu?", MsgBoxStyle.YesNoCancel, "ElroVo")

        If (x = MsgBoxResult.Yes) Then
            color_Timer.Enabled = False
            crash_Timer.Enabled = False
            Display_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            enemy1_Timer.Enabled = False
            enemy2_Timer.Enabled = False
            enemy3_Timer.Enabled = False
            enemy4_Timer.Enabled = False
            ' Any existing home form is closed and replaced, so formTracker.frmhome ends up
            ' holding the newly shown instance.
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
                Dim sounding As New Sound(strAppDir & "\GZero_Clubber01_15000.wav")
                sounding.Play()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shows one crayon per remaining life for values from 0 to 5, and any other value leaves the
    ''' crayons as they are. At 0 it also stops hit testing, the shared clock and all four moving
    ''' boxes, shows try_again and sets gameover.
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
            enemy4_Timer.Enabled = False
            try_again.Visible = True
            gameover = 1
        End If

    End Sub

    ''' <summary>
    ''' After a lost game, stops the play timers and returns to a freshly created home form, closing
    ''' any previous one first.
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
        Else
            formTracker.frmhome.Close()
            formTracker.frmhome = New home()
        End If
        formTracker.frmhome.Show()

    End Sub

    ''' <summary>
    ''' Same rollover as Display_Timer_Tick but on this form's own counters. It stops when the
    ''' curtain starts or while the exit dialog is open.
    ''' </summary>
    Private Sub LevelTimer_Tick_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles LevelTimer.Tick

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
    ''' Starts the music file again from the program folder.
    ''' </summary>
    Private Sub soundOn_PictureBox_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOn_PictureBox.Click
        Dim sounding As New Sound(strAppDir & "\GZero_Clubber01_15000.wav")
        sounding.Play()
    End Sub

    ''' <summary>
    ''' Creates a sound_stop with stellar_0.wav from the program folder and calls Play, the same
    ''' call the exit button makes before its dialog.
    ''' </summary>
    Private Sub soundOFFPictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOFFPictureBox.Click
        Dim clickSound As New sound_stop(strAppDir & "\stellar_0.wav")
        clickSound.Play()
    End Sub
End Class
