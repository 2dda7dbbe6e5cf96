' Runs one connect-the-dots level. The player traces a line with the mouse through seventeen boxes
' in numbered order. Each mouse move paints a colored trail straight onto the window. A polling
' timer compares the last pointer position with every box. A correct hit advances a shared capture
' count, while a skipped box, or releasing the button, calls WrongOrder, which costs at most one
' life and resets the attempt. Boxes 16 and 17 bounce around on their own timers, and an arrow is
' steered to the next target. After box 17, a curtain timer draws lines down the screen and then
' opens Form28.
Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Reflection
Public Class Form27
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts at 1, is set back to 1 whenever box 1 is captured, and is cleared after WrongOrder
    ''' takes a life. A run of wrong moves before box 1 is touched again therefore costs only one
    ''' life.
    ''' </summary>
    Private loosingLife As Integer = 1

    ''' <summary>
    ''' Per-level clock advanced by LevelTimer_Tick. Ten ticks roll milliseconds1 into one second,
    ''' and sixty seconds roll into one minute.
    ''' </summary>
    Private seconds1 As Integer = 0
    Private milliseconds1 As Integer = 0
    Private minutes1 As Integer = 0

    ''' <summary>
    ''' Becomes 1 when updateLives sees zero lives. WrongOrder then stops re-enabling the hit test
    ''' and box 16, and endLevel no longer starts the curtain.
    ''' </summary>
    Private gameover As Integer = 0

    Private pencolor1 As New System.Drawing.Pen(System.Drawing.Color.Azure)
    Private pencolor2 As New System.Drawing.Pen(System.Drawing.Color.Aquamarine)
    Private pencolor3 As New System.Drawing.Pen(System.Drawing.Color.BlueViolet)
    Private pencolor4 As New System.Drawing.Pen(System.Drawing.Color.Plum)
    Private pencolor5 As New System.Drawing.Pen(System.Drawing.Color.DarkCyan)
    Private pencolor6 As New System.Drawing.Pen(System.Drawing.Color.OrangeRed)

    ''' <summary>
    ''' thiscolor is the pen for the mouse trail and the curtain lines. thiscolor2 is the pen for
    ''' the expanding rectangles drawn by dot1fx to dot5fx. Both are rebuilt on every color_Timer
    ''' tick.
    ''' </summary>
    Private thiscolor As Pen
    Private thiscolor2 As Pen

    ''' <summary>
    ''' Random index from color_Timer_Tick that pickcolor and pickcolor2 turn into pen colors. Its
    ''' starting value 0 gives OrangeRed if pickcolor runs before the first tick.
    ''' </summary>
    Private counter As Integer = 0
    ''' <summary>
    ''' Window surfaces obtained with CreateGraphics in the Load handler. Whatever is drawn through
    ''' them goes straight to the screen and is not kept, so it is covered when OnPaint redraws the
    ''' background.
    ''' </summary>
    Private gfxobj1, gfxobj2, gfxobj3, gfxobj4, gfxobj5, gfxobj6 As Graphics
    Private bgImage As System.Drawing.Image
    ''' <summary>
    ''' Used by WrongOrder to paint the background over the trail without waiting for a paint
    ''' message.
    ''' </summary>
    Private gfxobj7 As Graphics

    ''' <summary>
    ''' One surface per expanding-rectangle effect, each drawn by the matching dotNfx method.
    ''' </summary>
    Private fireowrks_gfx1, fireowrks_gfx2, fireowrks_gfx3, fireowrks_gfx4, fireowrks_gfx5 As Graphics

    ''' <summary>
    ''' Surface for the curtain lines drawn by close_curtain_Timer_Tick.
    ''' </summary>
    Private close_gfx As Graphics

    ''' <summary>
    ''' Current width and height of each expanding rectangle. The matching fireworks timer grows
    ''' them from 5, and WrongOrder puts all of them back to 5.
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
    ''' Tick counts for the five fireworks timers. The timers compare them with 50, and WrongOrder
    ''' resets them to 0.
    ''' </summary>
    Private fwcounter As Integer = 0
    Private fwcounter2 As Integer = 0
    Private fwcounter3 As Integer = 0
    Private fwcounter4 As Integer = 0
    Private fwcounter5 As Integer = 0

    ''' <summary>
    ''' Last pointer position in client coordinates, written by MouseMove and read by
    ''' crash_Timer_Tick. Hit testing therefore uses where the pointer last moved, not where a click
    ''' happened.
    ''' </summary>
    Private xloc, yloc As Integer

    Private totaldots As Integer = 15
    ''' <summary>
    ''' Number of boxes captured in order in this attempt, from 0 to 17. Box N is accepted only
    ''' while this equals N - 1.
    ''' </summary>
    Private capturedDots As Integer = 0

    ''' <summary>
    ''' Each status becomes 1 once its box has been captured in this attempt. The hit test checks
    ''' these together with capturedDots, and WrongOrder sets all seventeen back to 0.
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
    Private dot16status As Integer = 0
    Private dot17status As Integer = 0

    Private seconds As Integer = 0
    Private milliseconds As Integer = 0

    ''' <summary>
    ''' Set to 1 by endLevel. After that, MouseUp no longer calls WrongOrder.
    ''' </summary>
    Private levelDone As Integer = 0

    ''' <summary>
    ''' Random coordinates picked by placeDots for boxes 1 to 13 before they are written to the
    ''' controls.
    ''' </summary>
    Private box1_randomX, box1_randomY, box2_randomX, box2_randomY As Integer
    Private box3_randomX, box3_randomY, box4_randomX, box4_randomY As Integer
    Private box5_randomX, box5_randomY, box6_randomX, box6_randomY As Integer
    Private box7_randomX, box7_randomY, box8_randomX, box8_randomY As Integer
    Private box9_randomX, box9_randomY, box10_randomX, box10_randomY As Integer
    Private box11_randomX, box11_randomY, box12_randomX, box12_randomY As Integer
    Private box13_randomX, box13_randomY, box14_randomX, box14_randomY As Integer
    Private box15_randomX, box15_randomY, box16_randomX, box16_randomY As Integer
    Private box17_randomX, box17_randomY As Integer

    ''' <summary>
    ''' Start point of the next curtain line. curtainY moves down one pixel per curtain tick,
    ''' starting from 0.
    ''' </summary>
    Private curtainX, curtainY As Integer
    Private curtainCounter As Integer = 0
    ''' <summary>
    ''' 0 leaves the arrow where placeArrow or the hit test put it. 1 makes enemy1_Timer keep it
    ''' beside moving box 16, and 2 makes enemy2_Timer keep it beside moving box 17.
    ''' </summary>
    Private showArrow As Integer = 0

    ''' <summary>
    ''' The trail is drawn only while this is 1. The curtain timer sets it to 0 so that mouse
    ''' movement stops painting over the curtain.
    ''' </summary>
    Private mouseon As Integer = 1

    ''' <summary>
    ''' Folder of the running program, used to find bg2.gif and the wav files.
    ''' </summary>
    Private strAppDir As String

    ''' <summary>
    ''' Loads the background image from the program folder. If bg2.gif cannot be read, the Bitmap
    ''' constructor throws and the form is not created.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' GetModules()(0) is the executing assembly's module, so FullyQualifiedName is a file
        ' path, and GetDirectoryName cuts it down to its folder.
        strAppDir = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().GetModules()(0).FullyQualifiedName)
        bgImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Stretches the whole background image over the client area on every paint. Only the image is
    ''' drawn here, so trail, fireworks and curtain pixels drawn through CreateGraphics disappear on
    ''' a repaint.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        e.Graphics.DrawImage(bgImage, Me.ClientRectangle, _
                New Rectangle(0, 0, bgImage.Width, _
                bgImage.Height), GraphicsUnit.Pixel)
    End Sub 'OnPaint

    ''' <summary>
    ''' Sets the level up in a fixed order. It shows the lives, starts the loop sound if sound is
    ''' on, hides other forms, creates every drawing surface, places the arrow, and only then
    ''' enables the timers, because the timer handlers draw through those surfaces.
    ''' </summary>
    Private Sub Form17_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Shows one crayon per remaining life. If lives is already 0, this also ends the game
        ' before any timer starts.
        updateLives() 'update lives

        ' The two sound picture boxes are made visible only when sound is on; otherwise they keep
        ' their designer visibility.
        If soundState = 1 Then
            Dim snd As New Sound(strAppDir + "\looper_tr.wav")
            snd.Play()

            Me.soundOFFPictureBox.Visible = True
            Me.soundOn_PictureBox.Visible = True

        End If

        ' Hides the other open forms before this level starts.
        home.hideOpenForms() 'hiding other open forms

        ' Each CreateGraphics call returns a separate Graphics for the same window, so the trail
        ' shapes, fireworks and curtain all land on one surface.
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

        ' Puts the arrow beside box 1 and clears showArrow before any timer can move it.
        placeArrow()

        ' Starts the color change, hit test, global clock, both moving boxes and the level clock
        ' together.
        color_Timer.Enabled = True
        crash_Timer.Enabled = True
        Display_Timer.Enabled = True
        enemy1_Timer.Enabled = True
        enemy2_Timer.Enabled = True
        LevelTimer.Enabled = True
    End Sub

    ''' <summary>
    ''' Records the pointer position and, while mouseon is 1, stamps six 3 by 3 outlines around it
    ''' with offsets between -1 and +3 pixels, giving a thick trail. Example: with the pointer at
    ''' (100, 50), the shapes start at (101, 50), (102, 52), (103, 50), (100, 51), (100, 52) and
    ''' (99, 51).
    ''' </summary>
    Private Sub Form17_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove

        xloc = e.X
        yloc = e.Y

        If mouseon = 1 Then

            ' thiscolor is Nothing until the first color_Timer tick. Calling pickcolor here with
            ' counter still 0 produces an OrangeRed pen, so the draw calls below get a pen.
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
    ''' Releasing any mouse button before the level is finished counts as breaking the line and
    ''' restarts the attempt from box 1.
    ''' </summary>
    Private Sub Form17_MouseMove2(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp

        If levelDone <> 1 Then
            WrongOrder()
        End If

    End Sub

    ''' <summary>
    ''' Resets the current attempt. It takes at most one life, moves the arrow back to box 1, stops
    ''' and rewinds the fireworks, repaints the background over the trail, clears every capture flag
    ''' and shrinks every box back to 24 by 24. It is called from MouseUp and from crash_Timer_Tick
    ''' whenever a box is reached too early.
    ''' </summary>
    Public Sub WrongOrder()

        ' loosingLife guards the deduction and is set back to 1 only when box 1 is captured.
        ' Hitting further wrong boxes on later ticks therefore does not drain more lives.
        If loosingLife = 1 Then
            lives -= 1

            ' When lives reaches 0, updateLives sets gameover here, before the timer check further
            ' down reads it.
            updateLives()

            loosingLife = 0
        End If

        ' Also sets showArrow to 0, so the moving boxes stop steering the arrow.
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

        ' Reloads the image from disk each time. It then clears the whole window and paints the
        ' image through gfxobj7, wiping the drawn trail at once.
        bgImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))
        gfxobj1.Clear(System.Drawing.Color.Transparent)
        gfxobj7.DrawImage(bgImage, Me.ClientRectangle, _
        New Rectangle(0, 0, bgImage.Width, _
        bgImage.Height), GraphicsUnit.Pixel)

        ' Restarts the sequence. Combined with the zeroed statuses, only box 1 can be accepted
        ' next.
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

        fwcounter = 0
        fwcounter2 = 0
        fwcounter3 = 0
        fwcounter4 = 0
        fwcounter5 = 0

        ' After game over, the hit test and box 16 movement stay stopped.
        If gameover = 0 Then
            crash_Timer.Enabled = True
            enemy1_Timer.Enabled = True
        End If

        ' Each capture grows a box by 1.2, and setting 24 undoes that growth. Example: 24 * 1.2 =
        ' 28.8, which is stored as 29 in Width, and this line brings it back to 24.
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

    End Sub

    Public Sub ScrollScreen()

    End Sub

    ''' <summary>
    ''' The position properties wrap each box control's Left and Top so the hit test, placement and
    ''' bounce code can work with plain coordinates. Setting one moves the control at once.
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

    ''' <summary>
    ''' Used to park the arrow its own width to the left of the next target box.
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
    ''' Rnd returns a value in [0, 1), so Int(Rnd() * 5) is 0 to 4. Both pens are rebuilt from that
    ''' one index, so the trail color and the rectangle color change together on each tick.
    ''' </summary>
    Private Sub color_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles color_Timer.Tick

        counter = Int(Rnd() * 5)

        pickcolor()
        pickcolor2()
    End Sub

    ''' <summary>
    ''' Maps counter to a new trail pen. A value not listed leaves the previous pen in place.
    ''' </summary>
    Public Sub pickcolor()
        If (counter = 0) Then
            thiscolor = New Pen(System.Drawing.Color.OrangeRed)
        End If
        If (counter = 1) Then
            thiscolor = New Pen(System.Drawing.Color.Tomato)
        End If

        If (counter = 2) Then
            thiscolor = New Pen(System.Drawing.Color.Plum)
        End If

        If (counter = 3) Then
            thiscolor = New Pen(System.Drawing.Color.LightSkyBlue)
        End If

        If (counter = 4) Then
            thiscolor = New Pen(System.Drawing.Color.Aqua)
        End If
        If (counter = 5) Then
            thiscolor = New Pen(System.Drawing.Color.Yellow)
        End If
    End Sub

    ''' <summary>
    ''' Maps the same counter to the pen used by dot1fx to dot5fx. Different indexes can give the
    ''' same color.
    ''' </summary>
    Public Sub pickcolor2()
        If (counter = 0) Then
            thiscolor2 = New Pen(System.Drawing.Color.CornflowerBlue)
        End If
        If (counter = 1) Then
            thiscolor2 = New Pen(System.Drawing.Color.SeaGreen)
        End If

        If (counter = 2) Then
            thiscolor2 = New Pen(System.Drawing.Color.AntiqueWhite)
        End If

        If (counter = 3) Then
            thiscolor2 = New Pen(System.Drawing.Color.PapayaWhip)
        End If

        If (counter = 4) Then
            thiscolor2 = New Pen(System.Drawing.Color.AntiqueWhite)
        End If
        If (counter = 5) Then
            thiscolor2 = New Pen(System.Drawing.Color.Orchid)
        End If
    End Sub

    ''' <summary>
    ''' Polls the last pointer position against every box on each tick. A hit on box N counts only
    ''' if capturedDots is N - 1 and every earlier status is 1; the box then grows, the count
    ''' advances and the arrow moves to box N + 1. A hit while the count is below N - 1 means a box
    ''' was skipped, which calls WrongOrder. A hit on a box already passed does nothing. The checks
    ''' run from box 1 to box 17 within one tick.
    ''' </summary>
    Private Sub crash_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles crash_Timer.Tick

        'checks if first box was clicked
        If (xloc > box1_Xpos And xloc < box1_Xpos + box1.Width) AndAlso (yloc < box1_Ypos + box1.Height And yloc > box1_Ypos) AndAlso capturedDots = 0 Then
            box1.Width = box1.Width * 1.2
            box1.Height = box1.Height * 1.2
            capturedDots = 1
            dot1status = 1

            ' Puts the arrow its own width to the left of box 2, level with its top.
            arrow_Xpos = box2_Xpos - arrow.Width
            arrow_Ypos = box2_Ypos

            ' Re-arms the one-life deduction for the next wrong move.
            loosingLife = 1

            continueGame()
        End If

        'checks if second box was clicked
        If (xloc > box2_Xpos And xloc < box2_Xpos + box2.Width) AndAlso (yloc < box2_Ypos + box2.Height And yloc > box2_Ypos) Then
            ' Example: entering box 2 with capturedDots = 0 calls WrongOrder. With capturedDots =
            ' 1 and dot1status = 1 it is captured. With capturedDots = 2 or more it is ignored.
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

        'checks if third box was clicked
        If (xloc > box3_Xpos And xloc < box3_Xpos + box3.Width) AndAlso (yloc < box3_Ypos + box3.Height And yloc > box3_Ypos) Then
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

        'checks if forth box was clicked
        If (xloc > box4_Xpos And xloc < box4_Xpos + box4.Width) AndAlso (yloc < box4_Ypos + box4.Height And yloc > box4_Ypos) Then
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

        'checks if fifth box was clicked
        If (xloc > box5_Xpos And xloc < box5_Xpos + box5.Width) AndAlso (yloc < box5_Ypos + box5.Height And yloc > box5_Ypos) Then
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

        'checks if sixth box was clicked
        If (xloc > box6_Xpos And xloc < box6_Xpos + box6.Width) AndAlso (yloc < box6_Ypos + box6.Height And yloc > box6_Ypos) Then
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

        'checks if seventh box was clicked
        If (xloc > box7_Xpos And xloc < box7_Xpos + box7.Width) AndAlso (yloc < box7_Ypos + box7.Height And yloc > box7_Ypos) Then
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

        'checks if eighth box was clicked
        If (xloc > box8_Xpos And xloc < box8_Xpos + box8.Width) AndAlso (yloc < box8_Ypos + box8.Height And yloc > box8_Ypos) Then
            If capturedDots = 7 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And (dot6status = 1 And dot7status = 1) Then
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

        'check if ninth box was clicked
        If (xloc > box9_Xpos And xloc < box9_Xpos + box9.Width) AndAlso (yloc < box9_Ypos + box9.Height And yloc > box9_Ypos) Then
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

        'check if tenth box was clicked
        If (xloc > box10_Xpos And xloc < box10_Xpos + box10.Width) AndAlso (yloc < box10_Ypos + box10.Height And yloc > box10_Ypos) Then
            If capturedDots = 9 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And (dot6status = 1 And dot7status = 1) And dot8status = 1 And dot9status = 1 Then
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

        'check if eleventh box was clicked
        If (xloc > box11_Xpos And xloc < box11_Xpos + box11.Width) AndAlso (yloc < box11_Ypos + box11.Height And yloc > box11_Ypos) Then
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

        'check if twelth box was clicked
        If (xloc > box12_Xpos And xloc < box12_Xpos + box12.Width) AndAlso (yloc < box12_Ypos + box12.Height And yloc > box12_Ypos) Then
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

        'check if thirteenth box was clicked
        If (xloc > box13_Xpos And xloc < box13_Xpos + box13.Width) AndAlso (yloc < box13_Ypos + box13.Height And yloc > box13_Ypos) Then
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

        'check if fourteenth box was clicked
        If (xloc > box14_Xpos And xloc < box14_Xpos + box14.Width) AndAlso (yloc < box14_Ypos + box14.Height And yloc > box14_Ypos) Then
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

        'check if fifteenth box was clicked
        If (xloc > box15_Xpos And xloc < box15_Xpos + box15.Width) AndAlso (yloc < box15_Ypos + box15.Height And yloc > box15_Ypos) Then
            If capturedDots = 14 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 Then
                box15.Width = box15.Width * 1.2
                box15.Height = box15.Height * 1.2
                capturedDots = 15
                dot15status = 1

                ' After box 15, the arrow is hidden here. showArrow = 1 lets enemy1_Timer show it
                ' again beside moving box 16 on its next tick, provided arrowState is 1.
                arrow.Visible = False

                showArrow = 1


            ElseIf capturedDots < 14 Then
                WrongOrder()
            End If

        End If


        'check if sixteenth box was clicked
        If (xloc > box16_Xpos And xloc < box16_Xpos + box16.Width) AndAlso (yloc < box16_Ypos + box16.Height And yloc > box16_Ypos) Then
            If capturedDots = 15 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 Then
                box16.Width = box16.Width * 1.2
                box16.Height = box16.Height * 1.2
                capturedDots = 16
                dot16status = 1

                ' Stopping enemy1_Timer freezes box 16 where it was captured. showArrow = 2 hands
                ' the arrow over to enemy2_Timer and box 17.
                enemy1_Timer.Enabled = False

                arrow.Visible = False

                showArrow = 2

            ElseIf capturedDots < 15 Then
                WrongOrder()
            End If

        End If

        'check if seventeenth box was clicked
        If (xloc > box17_Xpos And xloc < box17_Xpos + box17.Width) AndAlso (yloc < box17_Ypos + box17.Height And yloc > box17_Ypos) Then
            If capturedDots = 16 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 And dot16status = 1 Then
                box17.Width = box17.Width * 1.2
                box17.Height = box17.Height * 1.2
                capturedDots = 17
                dot17status = 1

                ' Freezes box 17 before the level-end sequence starts.
                enemy2_Timer.Enabled = False

                endLevel()
            ElseIf capturedDots < 16 Then
                WrongOrder()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Draws one outline in thiscolor2 anchored at box 1's top-left corner, using the current size
    ''' factors. Earlier outlines are not erased, so repeated ticks leave a fan of ever larger
    ''' rectangles. dot2fx to dot5fx do the same for boxes 2 to 5.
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
    ''' Marks the level as finished so MouseUp stops resetting it. If the game is not over, it also
    ''' stops the hit test and the global clock and starts the curtain.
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
    ''' Only re-enables the hit test timer. When that timer is already running, this changes
    ''' nothing.
    ''' </summary>
    Public Sub continueGame()
        crash_Timer.Enabled = True
    End Sub

    ''' <summary>
    ''' On ticks 1 to 49, widens and heightens the rectangle, then draws it. Tick 50 does nothing,
    ''' and tick 51 stops the timer. The other four fireworks timers follow the same schedule.
    ''' </summary>
    Private Sub fireworks_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer.Tick

        fwcounter += 1

        If (fwcounter < 50) Then
            fireworks_xfactor = fireworks_xfactor + 3
            ' The Double sum is rounded back to Integer, so 5 + 1.3 = 6.3 stores 6 and the height
            ' grows by 1 per tick. After 49 ticks the rectangle is 152 by 54.
            fireworks_yfactor = fireworks_yfactor + 1.3
            dot1fx()
        End If

        If (fwcounter > 50) Then
            fireworks_Timer.Enabled = False
        End If

    End Sub

    Private Sub fireworks_Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer2.Tick

        fwcounter2 += 1

        If (fwcounter2 < 50) Then
            fireworks_xfactor2 = fireworks_xfactor2 + 3
            fireworks_yfactor2 = fireworks_yfactor2 + 1.3
            dot2fx()
        End If

        If (fwcounter2 > 50) Then
            fireworks_Timer2.Enabled = False
        End If

    End Sub

    Private Sub fireworks_Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer3.Tick

        fwcounter3 += 1

        If (fwcounter3 < 50) Then
            fireworks_xfactor3 = fireworks_xfactor3 + 3
            fireworks_yfactor3 = fireworks_yfactor3 + 1.3
            dot3fx()
        End If

        If (fwcounter3 > 50) Then
            fireworks_Timer3.Enabled = False
        End If

    End Sub

    Private Sub fireworks_Timer4_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer4.Tick

        fwcounter4 += 1

        If (fwcounter4 < 50) Then
            fireworks_xfactor4 = fireworks_xfactor4 + 3
            fireworks_yfactor4 = fireworks_yfactor4 + 1.3
            dot4fx()
        End If

        If (fwcounter4 > 50) Then
            fireworks_Timer4.Enabled = False
        End If

    End Sub

    Private Sub fireworks_Timer5_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer5.Tick

        fwcounter5 += 1

        If (fwcounter5 < 50) Then
            fireworks_xfactor5 = fireworks_xfactor5 + 3
            fireworks_yfactor5 = fireworks_yfactor5 + 1.3
            dot5fx()
        End If

        If (fwcounter5 > 50) Then
            fireworks_Timer5.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Advances the game clock kept on Form1 rather than on this form. Ten ticks make one seconds
    ''' step, and sixty seconds make a minute. Example: at 0 minutes, 59 seconds and milliseconds 9,
    ''' one tick gives milliseconds 0 and seconds 60, then minutes 1 and seconds 0 within the same
    ''' call.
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

        ' The Integer values are converted to strings when assigned to Text.
        minutes_Label.Text = Form1.minutes
        millisec_Label.Text = Form1.milliseconds
        sec_Label.Text = Form1.seconds
    End Sub

    ''' <summary>
    ''' Returns the arrow to box 1 and clears showArrow so neither moving box steers it. When
    ''' arrowState is not 1, the arrow's visibility and position are left as they were.
    ''' </summary>
    Public Sub placeArrow()
        showArrow = 0
        If arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box1_Xpos - arrow.Width
            arrow_Ypos = box1_Ypos
        End If
    End Sub

    ''' <summary>
    ''' Puts boxes 1 to 13 at random points within small ranges, keeping their rough layout.
    ''' Random.Next excludes its upper bound, so box 1 lands at x 25 to 29 and y 15 to 19. Boxes 14
    ''' to 17 keep their current positions.
    ''' </summary>
    Public Sub placeDots()

        ' Masking Ticks with &H7FFFFFFF keeps its low 31 bits, so the seed fits a non-negative
        ' Integer.
        Dim rand As New Random(DateTime.Now.Ticks And &H7FFFFFFF)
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
    ''' Each tick hides the play controls again and stops both clocks. On counts 1 to 319, it draws
    ''' one horizontal line in thiscolor from curtainX to x 240 and moves down a pixel, filling rows
    ''' 0 to 318. At count 320 it stops the color changes and itself, then opens Form28.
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


        'turn off lives
        crayon1.Visible = False
        crayon2.Visible = False
        crayon3.Visible = False
        crayon4.Visible = False
        crayon5.Visible = False


        'hide arrow to box1 or hide arrow to "next" box
        arrow.Visible = False

        curtainCounter += 1
        ' Stops the mouse trail so it cannot paint over the curtain.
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

            close_gfx.DrawLine(thiscolor, curtainX, curtainY, 240, curtainY)
            curtainY += 1
        End If
        If curtainCounter > 270 Then

            Label1.Visible = False

        End If

        ' The timer is disabled in the same step that shows Form28, so Form28 is created once.
        If curtainCounter >= 320 Then
            color_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            frmForm28 = New Form28
            frmForm28.Show()

        End If

    End Sub

    ''' <summary>
    ''' Bounces box 16 inside a 240 by 320 area. A velocity component flips sign whenever the box
    ''' touches or passes an edge, and the box then moves by xmov and ymov. Example: with height 24
    ''' and y at 296 or more, ymov changes sign. While showArrow is 1, the arrow follows the box's
    ''' position from before this tick's move.
    ''' </summary>
    Private Sub enemy1_Timer_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy1_Timer.Tick

        If (box16_Ypos >= 320 - box16.Height) Then
            ymov = ymov * (-1)
        End If ' checks up and down boundarys
        If (box16_Ypos <= 0) Then
            ymov = ymov * (-1)
        End If ' checks up and down boundarys
        If (box16_Xpos >= 240 - box16.Width) Then
            xmov = xmov * (-1)
        End If ' checks left and right boundarys
        If (box16_Xpos <= 0) Then
            xmov = xmov * (-1)
        End If ' check left and right boundarys

        If showArrow = 1 And arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box16_Xpos - arrow.Width
            arrow_Ypos = box16_Ypos
        End If

        box16_Ypos = box16_Ypos + ymov ' resets left box y post
        box16_Xpos = box16_Xpos + xmov ' resets left box x post 
    End Sub

    ''' <summary>
    ''' Uses the same bounce test for box 17, but moves by subtracting xmov2 and ymov2, so a
    ''' positive value carries it left or up. The arrow is placed after the move, beside the box's
    ''' new position.
    ''' </summary>
    Private Sub enemy2_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy2_Timer.Tick

        If (box17_Ypos >= 320 - box17.Height) Then
            ymov2 = ymov2 * (-1)
        End If ' checks up and down boundarys
        If (box17_Ypos <= 0) Then
            ymov2 = ymov2 * (-1)
        End If ' checks up and down boundarys
        If (box17_Xpos >= 240 - box17.Width) Then
            xmov2 = xmov2 * (-1)
        End If ' checks left and right boundarys
        If (box17_Xpos <= 0) Then
            xmov2 = xmov2 * (-1)
        End If ' check left and right boundarys

        box17_Ypos = box17_Ypos - ymov2 ' resets left box y post
        box17_Xpos = box17_Xpos - xmov2 ' resets left box x post 

        If showArrow = 2 And arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box17_Xpos - arrow.Width
            arrow_Ypos = box17_Ypos
        End If

    End Sub

    ''' <summary>
    ''' Pauses both clocks while a Yes/No/Cancel box asks about leaving. Yes stops the level timers
    ''' and shows a new home form. No or Cancel restarts the clocks and, if sound is on, the loop.
    ''' </summary>
    Private Sub PictureBox1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Display_Timer.Enabled = False
        LevelTimer.Enabled = False

        Dim selection As MsgBoxResult
        ' Plays the second sound file through sound_stop before the question is shown.
        Dim snd As New sound_stop(strAppDir + "\stellar_0.wav")
        snd.Play()
        selection = MsgBox("Do you really want to exit this level and return to the main menu?", MsgBoxStyle.YesNoCancel, "ElroVo")
        If selection = MsgBoxResult.Yes Then

            color_Timer.Enabled = False
            crash_Timer.Enabled = False
            Display_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            enemy1_Timer.Enabled = False
            enemy2_Timer.Enabled = False


            ' Any existing home form is closed and replaced, so one new instance is shown.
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

                Dim wav As New Sound(strAppDir + "\looper_tr.wav")
                wav.Play()

            End If
        End If


    End Sub

    ''' <summary>
    ''' Shows one crayon per remaining life for lives 0 to 5; any other value changes nothing. At
    ''' zero it stops the hit test, the global clock and both moving boxes, shows try_again and sets
    ''' gameover.
    ''' </summary>
    Public Sub updateLives()
        If lives = 5 Then
            'turn on lives
            crayon1.Visible = True
            crayon2.Visible = True
            crayon3.Visible = True
            crayon4.Visible = True
            crayon5.Visible = True
        End If

        If lives = 4 Then
            'turn on lives
            crayon1.Visible = True
            crayon2.Visible = True
            crayon3.Visible = True
            crayon4.Visible = True
            crayon5.Visible = False
        End If

        If lives = 3 Then
            'turn on lives
            crayon1.Visible = True
            crayon2.Visible = True
            crayon3.Visible = True
            crayon4.Visible = False
            crayon5.Visible = False
        End If

        If lives = 2 Then
            'turn on lives
            crayon1.Visible = True
            crayon2.Visible = True
            crayon3.Visible = False
            crayon4.Visible = False
            crayon5.Visible = False
        End If

        If lives = 1 Then
            'turn on lives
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

            gameover = 1
        End If
    End Sub

    ''' <summary>
    ''' Stops this level's timers and returns to a new home form, closing any existing one first.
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
    ''' Level clock shown in the second set of labels, separate from Form1's clock. The curtain and
    ''' the exit dialog stop it.
    ''' </summary>
    Private Sub LevelTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LevelTimer.Tick

        milliseconds1 += 1
        If milliseconds1 = 10 Then
            seconds1 += 1
            milliseconds1 = 0
        End If
        If seconds1 = 60 Then
            minutes1 += 1
            seconds1 = 0
        End If

        minutes_Label2.Text = minutes1
        sec_Label2.Text = seconds1
        millisec_Label2.Text = milliseconds1
    End Sub

    ''' <summary>
    ''' Starts the loop sound again from the program folder.
    ''' </summary>
    Private Sub soundOn_PictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOn_PictureBox.Click
        Dim snd As New Sound(strAppDir + "\looper_tr.wav")
        snd.Play()

    End Sub

    ''' <summary>
    ''' Plays the second sound file through sound_stop.
    ''' </summary>
    Private Sub soundOFFPictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOFFPictureBox.Click
        Dim snd As New sound_stop(strAppDir + "\stellar_0.wav")
        snd.Play()
    End Sub
End Class
