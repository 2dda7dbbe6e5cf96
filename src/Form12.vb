Imports System.Reflection
Imports System.IO

Public Class Form12
    ''' <summary>
    ''' Gate that keeps WrongOrder from taking more than one life per mistake. WrongOrder clears it
    ''' after deducting, and only capturing box1 sets it back to 1. It starts at 1 so the first
    ''' mistake of the level costs a life.
    ''' </summary>
    Private loosingLife As Integer = 1
    ''' <summary>
    ''' Per-level clock driven by LevelTimer_Tick. milliseconds1 counts ticks from 0 to 9, and every
    ''' tenth tick adds one to seconds1.
    ''' </summary>
    Private seconds1 As Integer = 0
    Private milliseconds1 As Integer = 0
    Private minutes1 As Integer = 0
    ''' <summary>
    ''' Set to 1 by updateLives when lives reaches 0. After that, WrongOrder no longer re-enables
    ''' crash_Timer and endLevel no longer starts the curtain.
    ''' </summary>
    Private gameover As Integer = 0
    Dim pencolor1 As Pen = New Pen(Color.Azure)
    Dim pencolor2 As Pen = New Pen(Color.Aquamarine)
    Dim pencolor3 As Pen = New Pen(Color.BlueViolet)
    Dim pencolor4 As Pen = New Pen(Color.Plum)
    Dim pencolor5 As Pen = New Pen(Color.DarkCyan)
    Dim pencolor6 As Pen = New Pen(Color.OrangeRed)

    ''' <summary>
    ''' Random index from 0 to 4 set by color_Timer_Tick. It selects both thiscolor and thiscolor2.
    ''' </summary>
    Dim counter As Integer = 0

    ''' <summary>
    ''' Graphics objects for the pointer trail, created in Form12_Load with CreateGraphics. Whatever
    ''' they draw goes straight onto the form surface and is not kept, so the next repaint or
    ''' WrongOrder's background redraw covers it.
    ''' </summary>
    Dim gfxobj1 As Graphics
    Dim gfxobj2 As Graphics
    Dim gfxobj3 As Graphics
    Dim gfxobj4 As Graphics
    Dim gfxobj5 As Graphics
    Dim gfxobj6 As Graphics

    Dim backgroundImage As Image
    ''' <summary>
    ''' Used only by WrongOrder to paint the background over everything drawn so far.
    ''' </summary>
    Dim gfxobj7 As Graphics
    ''' <summary>
    ''' One surface for each of the growing outlines drawn at boxes 1 to 5 by dot1fx through dot5fx.
    ''' </summary>
    Dim fireowrks_gfx1 As Graphics
    Dim fireowrks_gfx2 As Graphics
    Dim fireowrks_gfx3 As Graphics
    Dim fireowrks_gfx4 As Graphics
    Dim fireowrks_gfx5 As Graphics
    ''' <summary>
    ''' Surface the closing curtain draws its lines on.
    ''' </summary>
    Dim close_gfx As Graphics
    ''' <summary>
    ''' thiscolor is the pen for the trail and the curtain; thiscolor2 is the pen for the fireworks
    ''' outlines. Both are replaced on every color_Timer tick.
    ''' </summary>
    Dim thiscolor As Pen
    Dim thiscolor2 As Pen

    ''' <summary>
    ''' Width and height of each fireworks outline; every fireworks tick enlarges them. They are
    ''' Integer, so adding 1.3 is rounded back on assignment and the height grows by 1 per tick (5,
    ''' 6, 7), while the width grows by 3 (5, 8, 11). WrongOrder resets all of them to 5.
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
    ''' Tick counts for the five fireworks timers, used to stop each animation after 50 ticks.
    ''' </summary>
    Dim fwcounter As Integer = 0
    Dim fwcounter2 As Integer = 0
    Dim fwcounter3 As Integer = 0
    Dim fwcounter4 As Integer = 0
    Dim fwcounter5 As Integer = 0
    Dim xloc As Integer     'current x location of the mouse
    Dim yloc As Integer     'current y location of the mouse
    Dim totaldots As Integer = 7 'the total dots in the puzzle
    Dim capturedDots As Integer = 0  'the total number of dots captured so far
    ''' <summary>
    ''' 1 once that box has been captured in sequence. The crash_Timer checks require all earlier
    ''' statuses together with the matching capturedDots value.
    ''' </summary>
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
    ''' Set to 1 by endLevel, after which releasing the mouse button no longer calls WrongOrder.
    ''' </summary>
    Dim levelDone As Integer = 0
    ''' <summary>
    ''' Positions drawn by placeDots before they are copied onto the box controls.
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

    ''' <summary>
    ''' Start point of each curtain line. Both start at 0, and curtainY moves down one pixel per
    ''' curtain tick so the lines fill the form from the top.
    ''' </summary>
    Dim curtainX As Integer
    Dim curtainY As Integer
    Dim curtainCounter As Integer = 0
    ''' <summary>
    ''' Set to 1 after box6 is captured, which makes enemy1_Timer keep the arrow beside the moving
    ''' box7. placeArrow puts it back to 0.
    ''' </summary>
    Dim showArrow As Integer = 0
    ''' <summary>
    ''' 1 while pointer movement draws the trail; the curtain sets it to 0 so nothing is drawn over
    ''' it.
    ''' </summary>
    Dim mouseon As Integer = 1

    ''' <summary>
    ''' Folder of the running assembly's first module. The background image and sound files are
    ''' loaded from it.
    ''' </summary>
    Dim strAppDir As String

    ''' <summary>
    ''' Resolves the folder and loads the background before InitializeComponent runs, so the image
    ''' already exists when OnPaint first uses it.
    ''' </summary>
    Public Sub New()
        strAppDir = Path.GetDirectoryName( _
Assembly.GetExecutingAssembly.GetModules()(0).FullyQualifiedName)

        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Stretches the whole background bitmap over the client area on each repaint. The base OnPaint
    ''' is not called, so handlers attached to the Paint event are not raised.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        e.Graphics.DrawImage( _
            backgroundImage, _
            ClientRectangle, _
            New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), _
            GraphicsUnit.Pixel)
    End Sub
    ''' <summary>
    ''' Order matters here: the Graphics objects must exist before the mouse and timer handlers draw
    ''' with them. placeDots must position the boxes before placeArrow reads box1's position. The
    ''' timers start only after all of that is ready.
    ''' </summary>
    Private Sub Form12_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        updateLives()
        If (soundState = 1) Then
            Dim playSound As Sound = New Sound(strAppDir & "\GZero_Clubber01_15000.wav")
            playSound.Play()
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
        placeDots()
        placeArrow()

        color_Timer.Enabled = True
        crash_Timer.Enabled = True
        Display_Timer.Enabled = True
        enemy1_Timer.Enabled = True
        LevelTimer.Enabled = True
    End Sub
    ''' <summary>
    ''' Stores the pointer position that crash_Timer_Tick tests against the boxes. It then draws six
    ''' small shapes offset by at most three pixels around the cursor. If color_Timer has not ticked
    ''' yet, pickcolor runs with counter still at 0, giving OrangeRed.
    ''' </summary>
    Private Sub Form12_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        xloc = e.X
        yloc = e.Y

        If (mouseon = 1) Then
            If (thiscolor Is Nothing) Then
                pickcolor()
            End If
            gfxobj1.DrawRectangle(thiscolor, xloc + 01, yloc, 3, 3)
            gfxobj2.DrawEllipse(thiscolor, xloc + 02, yloc + 02, 3, 3)
            gfxobj3.DrawRectangle(thiscolor, xloc + 03, yloc, 3, 3)
            gfxobj4.DrawRectangle(thiscolor, xloc + 00, yloc + 01, 3, 3)
            gfxobj5.DrawEllipse(thiscolor, xloc + 00, yloc + 02, 3, 3)
            gfxobj6.DrawRectangle(thiscolor, xloc - 01, yloc + 01, 3, 3)
        End If
    End Sub

    ''' <summary>
    ''' Releasing the mouse button before the level is finished counts as a mistake and resets all
    ''' progress.
    ''' </summary>
    Private Sub Form12_MouseMove2(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        If (levelDone <> 1) Then
            WrongOrder()
        End If
    End Sub

    ''' <summary>
    ''' Resets the level after a mistake. The life is deducted only while loosingLife is 1. For
    ''' example, with 5 lives, hovering over box2 before box1 calls this on every crash tick, but
    ''' lives drops only to 4 until box1 is captured again.
    ''' </summary>
    Public Sub WrongOrder()
        If (loosingLife = 1) Then
            lives = lives - 1
            updateLives()
            loosingLife = 0
        End If
        ' Returns the arrow to box1, then stops the fireworks and shrinks their outlines back to
        ' the starting size.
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

        ' Reloads the background and paints it across the whole client area with gfxobj7. This
        ' covers the trail and outlines that were drawn directly on the form.
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))
        gfxobj1.Clear(Color.Transparent)

        gfxobj7.DrawImage( _
                   backgroundImage, _
                   ClientRectangle, _
        New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), _
                    GraphicsUnit.Pixel)

        ' Progress restarts from box1. Only dot1status through dot5status are cleared here.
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
        ' updateLives may have just disabled crash_Timer; the timer is turned back on only while
        ' the game is not over.
        If (gameover = 0) Then
            crash_Timer.Enabled = True
        End If
        ' Undoes the 1.2 growth each box gets on capture, which also shrinks its hit area back to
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
    End Sub
    Public Sub ScrollScreen()
    End Sub

    ''' <summary>
    ''' These properties wrap Left and Top of the box and arrow controls. placeDots,
    ''' crash_Timer_Tick and enemy1_Timer_Tick read and move the controls through them.
    ''' </summary>
    Public Property box1_Xpos() As Integer
        Get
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
    ''' <summary>
    ''' Rnd returns a value in [0, 1), so Int(Rnd() * 5) is 0 to 4. For example, 0.83 gives 4.15,
    ''' which becomes 4 and picks Aqua and AntiqueWhite. Both pens are rebuilt from the same counter
    ''' on every tick.
    ''' </summary>
    Private Sub color_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles color_Timer.Tick
        counter = Int(Rnd() * 5)
        pickcolor()
        pickcolor2()
    End Sub

    ''' <summary>
    ''' Maps counter to a new trail and curtain pen. Any value outside the listed cases leaves
    ''' thiscolor as it was.
    ''' </summary>
    Public Sub pickcolor()
        If (counter = 0) Then
            thiscolor = New Pen(Color.OrangeRed)
        End If
        If (counter = 1) Then
            thiscolor = New Pen(Color.Tomato)
        End If

        If (counter = 2) Then
            thiscolor = New Pen(Color.Plum)
        End If

        If (counter = 3) Then
            thiscolor = New Pen(Color.LightSkyBlue)
        End If

        If (counter = 4) Then
            thiscolor = New Pen(Color.Aqua)
        End If

        If (counter = 5) Then
            thiscolor = New Pen(Color.Yellow)
        End If
    End Sub

    ''' <summary>
    ''' Maps the same counter to the fireworks pen.
    ''' </summary>
    Public Sub pickcolor2()
        If (counter = 0) Then
            thiscolor2 = New Pen(Color.CornflowerBlue)
        End If
        If (counter = 1) Then
            thiscolor2 = New Pen(Color.SeaGreen)
        End If

        If (counter = 2) Then
            thiscolor2 = New Pen(Color.AntiqueWhite)
        End If

        If (counter = 3) Then
            thiscolor2 = New Pen(Color.PapayaWhip)
        End If

        If (counter = 4) Then
            thiscolor2 = New Pen(Color.AntiqueWhite)
        End If

        If (counter = 5) Then
            thiscolor2 = New Pen(Color.Orchid)
        End If

    End Sub

    ''' <summary>
    ''' Hit test run on every tick. The pointer must be strictly inside a box, so its edge pixels do
    ''' not count. Boxes must be entered in order 1 to 7. Entering box N while fewer than N-1 are
    ''' captured calls WrongOrder. Re-entering a box already captured does nothing: with
    ''' capturedDots at 2, box2's first test needs 1 and its ElseIf needs less than 1.
    ''' </summary>
    Private Sub crash_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles crash_Timer.Tick
        If ((xloc > box1_Xpos And xloc < (box1_Xpos + box1.Width)) And _
                            (yloc < box1_Ypos + box1.Height And yloc > box1_Ypos) And capturedDots = 0) Then
            ' The Integer size is rounded after scaling: 24 * 1.2 = 28.8 becomes 29, which also
            ' enlarges the hit area.
            box1.Width = box1.Width * 1.2
            box1.Height = box1.Height * 1.2
            capturedDots = 1
            dot1status = 1
            ' Puts the arrow just left of the next box, with its right edge touching that box's
            ' left edge.
            arrow_Xpos = box2_Xpos - arrow.Width
            arrow_Ypos = box2_Ypos
            ' Capturing box1 re-arms life loss for the next mistake.
            loosingLife = 1
            continueGame()
        End If

        ' Boxes 2 to 6 repeat this pattern. Capture when exactly the earlier boxes are done; call
        ' WrongOrder when the pointer reaches the box too early; otherwise ignore it.
        If ((xloc > box2_Xpos And xloc < (box2_Xpos + box2.Width)) And _
                            (yloc < box2_Ypos + box2.Height And yloc > box2_Ypos)) Then
            If ((capturedDots = 1) And (dot1status = 1)) Then
                box2.Width = box2.Width * 1.2
                box2.Height = box2.Height * 1.2
                capturedDots = 2
                dot2status = 1
                arrow_Xpos = box3_Xpos - arrow.Width
                arrow_Ypos = box3_Ypos
                continueGame()
            ElseIf (capturedDots < 1) Then
                WrongOrder()
            End If
        End If
        If ((xloc > box3_Xpos And xloc < (box3_Xpos + box3.Width)) And _
                            (yloc < box3_Ypos + box3.Height And yloc > box3_Ypos)) Then
            If ((capturedDots = 2) And (dot1status = 1) And (dot2status = 1)) Then
                box3.Width = box3.Width * 1.2
                box3.Height = box3.Height * 1.2
                capturedDots = 3
                dot3status = 1
                arrow_Xpos = box4_Xpos - arrow.Width
                arrow_Ypos = box4_Ypos
                continueGame()
            ElseIf (capturedDots < 2) Then
                WrongOrder()
            End If
        End If

        If ((xloc > box4_Xpos And xloc < (box4_Xpos + box4.Width)) And _
                            (yloc < box4_Ypos + box4.Height And yloc > box4_Ypos)) Then
            If ((capturedDots = 3) And (dot1status = 1) And (dot2status = 1) _
                And (dot3status = 1)) Then
                box4.Width = box4.Width * 1.2
                box4.Height = box4.Height * 1.2
                capturedDots = 4
                dot4status = 1
                arrow_Xpos = box5_Xpos - arrow.Width
                arrow_Ypos = box5_Ypos
                continueGame()
            ElseIf (capturedDots < 3) Then
                WrongOrder()
            End If
        End If

        If ((xloc > box5_Xpos And xloc < (box5_Xpos + box5.Width)) And _
                            (yloc < box5_Ypos + box5.Height And yloc > box5_Ypos)) Then
            If ((capturedDots = 4) And (dot1status = 1) And (dot2status = 1) _
                And (dot3status = 1) And (dot4status = 1)) Then
                box5.Width = box5.Width * 1.2
                box5.Height = box5.Height * 1.2
                capturedDots = 5
                dot5status = 1
                arrow_Xpos = box6_Xpos - arrow.Width
                arrow_Ypos = box6_Ypos
                continueGame()
            ElseIf (capturedDots < 4) Then
                WrongOrder()
            End If
        End If

        If ((xloc > box6_Xpos And xloc < (box6_Xpos + box6.Width)) And _
                            (yloc < box6_Ypos + box6.Height And yloc > box6_Ypos)) Then
            If ((capturedDots = 5) And (dot1status = 1) And (dot2status = 1) _
                      And (dot3status = 1) And (dot4status = 1) _
                      And (dot5status = 1)) Then
                box6.Width = box6.Width * 1.2
                box6.Height = box6.Height * 1.2
                capturedDots = 6
                dot6status = 1
                ' After box6 there is no fixed target, so the arrow is hidden and handed to
                ' enemy1_Timer to follow box7.
                arrow.Visible = False
                showArrow = 1
                continueGame()
            ElseIf (capturedDots < 5) Then
                WrongOrder()
            End If
        End If
        ' Box7 is the one that moves. Capturing it stops its movement and ends the level.
        If ((xloc > box7_Xpos And xloc < (box7_Xpos + box7.Width)) And _
                                    (yloc < box7_Ypos + box7.Height And yloc > box7_Ypos)) Then
            If ((capturedDots = 6) And (dot1status = 1) And (dot2status = 1) _
                      And (dot3status = 1) And (dot4status = 1) _
                      And (dot5status = 1) And (dot6status = 1)) Then
                box7.Width = box7.Width * 1.2
                box7.Height = box7.Height * 1.2
                capturedDots = 7
                dot7status = 1
                ' Stopping enemy1_Timer freezes box7 and also stops the arrow from tracking it.
                enemy1_Timer.Enabled = False
                endLevel()
            ElseIf (capturedDots < 6) Then
                WrongOrder()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Draws an outline anchored at the box's top-left corner that grows right and down. Nothing
    ''' erases the previous outline, so each tick leaves another rectangle behind.
    ''' </summary>
    Sub dot1fx()
        fireowrks_gfx1.DrawRectangle(thiscolor2, box1_Xpos, box1_Ypos, _
                                fireworks_xfactor, fireworks_yfactor)
    End Sub

    Sub dot2fx()
        fireowrks_gfx2.DrawRectangle(thiscolor2, box2_Xpos, box2_Ypos, _
                                     fireworks_xfactor2, fireworks_yfactor2)
    End Sub

    Sub dot3fx()
        fireowrks_gfx3.DrawRectangle(thiscolor2, box3_Xpos, box3_Ypos, _
                                     fireworks_xfactor3, fireworks_yfactor3)
    End Sub

    Sub dot4fx()
        fireowrks_gfx4.DrawRectangle(thiscolor2, box4_Xpos, box4_Ypos, _
                                     fireworks_xfactor4, fireworks_yfactor4)
    End Sub

    Sub dot5fx()
        fireowrks_gfx5.DrawRectangle(thiscolor2, box5_Xpos, box5_Ypos, _
                                     fireworks_xfactor5, fireworks_yfactor5)
    End Sub

    ''' <summary>
    ''' Marks the level finished. Unless the game is over, it stops the clock and hit testing and
    ''' starts the curtain.
    ''' </summary>
    Sub endLevel()
        levelDone = 1
        If (gameover = 0) Then
            Display_Timer.Enabled = False
            crash_Timer.Enabled = False
            close_curtain_Timer.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Keeps hit testing running after a capture.
    ''' </summary>
    Sub continueGame()
        crash_Timer.Enabled = True
    End Sub
    ''' <summary>
    ''' Grows and draws the outline on ticks 1 to 49 and disables itself on tick 51; tick 50 does
    ''' neither. After 49 draws the outline is 5 + 3 * 49 = 152 wide and 5 + 49 = 54 high.
    ''' </summary>
    Private Sub fireworks_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer.Tick
        fwcounter = fwcounter + 1

        If (fwcounter < 50) Then
            fireworks_xfactor = fireworks_xfactor + 3
            fireworks_yfactor = fireworks_yfactor + 1.3
            dot1fx()
        End If

        If (fwcounter > 50) Then
            fireworks_Timer.Enabled = False
        End If
    End Sub

    Private Sub fireworks_Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer2.Tick
        fwcounter2 = fwcounter2 + 1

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
        fwcounter3 = fwcounter3 + 1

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
        fwcounter4 = fwcounter4 + 1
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
        fwcounter5 = fwcounter5 + 1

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
    ''' Accumulates the overall time in fields on Form1, so it carries on from any earlier value
    ''' there. Ten ticks make one displayed second, for example milliseconds 9 becomes 10, then
    ''' seconds goes up by one and milliseconds returns to 0.
    ''' </summary>
    Private Sub Display_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Display_Timer.Tick
        Form1.milliseconds = Form1.milliseconds + 1
        If (Form1.milliseconds = 10) Then
            Form1.seconds = Form1.seconds + 1
            Form1.milliseconds = 0
        End If
        If (Form1.seconds = 60) Then
            Form1.minutes = Form1.minutes + 1
            Form1.seconds = 0
        End If

        minutes_Label.Text = Form1.minutes
        millisec_Label.Text = Form1.milliseconds
        sec_Label.Text = Form1.seconds
    End Sub
    ''' <summary>
    ''' Stops the arrow from tracking box7 and, only when arrowState is 1, shows it left of box1.
    ''' Otherwise the arrow's visibility is left unchanged.
    ''' </summary>
    Public Sub placeArrow()
        showArrow = 0
        If (arrowState = 1) Then
            arrow.Visible = True
            arrow_Xpos = box1_Xpos - arrow.Width
            arrow_Ypos = box1_Ypos
        End If
    End Sub

    ''' <summary>
    ''' Random is seeded from the clock ticks with the sign bit cleared, so the seed fits a
    ''' non-negative Integer. Next's upper bound is exclusive, so Next(24, 29) gives 24 to 28. Each
    ''' box is placed within five pixels of a fixed spot: boxes 1 to 5 run down the left side and
    ''' boxes 6 and 7 sit on the right.
    ''' </summary>
    Public Sub placeDots()

        Dim Rnd As New Random(System.DateTime.Now.Ticks And Integer.MaxValue)

        box1_randomX = Rnd.Next(24, 29)
        box1_randomY = Rnd.Next(48, 53)

        box2_randomX = Rnd.Next(27, 32)
        box2_randomY = Rnd.Next(92, 97)

        box3_randomX = Rnd.Next(25, 30)
        box3_randomY = Rnd.Next(139, 144)

        box4_randomX = Rnd.Next(24, 29)
        box4_randomY = Rnd.Next(185, 190)

        box5_randomX = Rnd.Next(27, 32)
        box5_randomY = Rnd.Next(234, 239)

        box6_randomX = Rnd.Next(205, 210)
        box6_randomY = Rnd.Next(232, 237)

        box7_randomX = Rnd.Next(206, 211)
        box7_randomY = Rnd.Next(186, 191)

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

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        color_Timer.Enabled = False
        crash_Timer.Enabled = False

        Display_Timer.Enabled = False

        close_curtain_Timer.Enabled = False
        enemy1_Timer.Enabled = False

        If (frmHome Is Nothing) Then
            frmHome = New home
        Else
            frmHome.Close()
            frmHome = New home
        End If
        frmHome.Show()

    End Sub

    ''' <summary>
    ''' Runs once per tick after endLevel. It hides the gameplay controls, then draws a horizontal
    ''' line from curtainX to x 240 and moves down one pixel. Lines are drawn on ticks 1 to 319.
    ''' Tick 320 stops this timer and color_Timer and opens the next form.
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
        crayon1.Visible = False
        crayon2.Visible = False
        crayon3.Visible = False
        crayon4.Visible = False
        crayon5.Visible = False
        arrow.Visible = False

        curtainCounter = curtainCounter + 1
        ' Stops MouseMove from drawing the trail over the curtain.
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
            close_gfx.DrawLine(thiscolor, curtainX, curtainY, 240, curtainY)
            curtainY = curtainY + 1
        End If
        If (curtainCounter > 270) Then
            Label1.Visible = False
        End If

        If curtainCounter >= 320 Then
            color_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            frmForm13 = New Form13
            frmForm13.Show()
        End If
    End Sub

    ''' <summary>
    ''' Bounces box7 by reversing ymov or xmov at the edges of a 240 by 320 area before moving it
    ''' one step. The right and bottom margins use box5's current size. At 24 high the vertical
    ''' direction flips once Y reaches 296; after box5 grows to 29, it flips at 291.
    ''' </summary>
    Private Sub enemy1_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy1_Timer.Tick
        If (box7_Ypos >= (320 - box5.Height)) Then
            ymov = ymov * -1
        End If

        If (box7_Ypos <= 0) Then
            ymov = ymov * -1
        End If

        If (box7_Xpos >= (240 - box5.Width)) Then
            xmov = xmov * -1
        End If

        If (box7_Xpos <= 0) Then
            xmov = xmov * -1
        End If
        box7_Ypos = box7_Ypos + ymov
        box7_Xpos = box7_Xpos + xmov

        ' Keeps the arrow just left of box7 while it moves, once box6 has been captured.
        If (showArrow = 1 And arrowState = 1) Then
            arrow.Visible = True
            arrow_Xpos = box7_Xpos - arrow.Width
            arrow_Ypos = box7_Ypos
        End If
    End Sub

    ''' <summary>
    ''' Pauses both clocks and asks for confirmation before leaving. Yes stops the gameplay timers,
    ''' closes any existing home form and shows a new one. Any other answer restarts both clocks
    ''' and, when soundState is 1, the level's sound.
    ''' </summary>
    Private Sub PictureBox1_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

        Display_Timer.Enabled = False
        LevelTimer.Enabled = False

        Dim playSound As sound_stop = New sound_stop(strAppDir & "\stellar_0.wav")
        playSound.Play()

        Dim nAnswer As MsgBoxResult = MsgBox("Do you really want to exit this level and return to the main menu?", _
                                        MsgBoxStyle.YesNoCancel, "ElroVo")

        If nAnswer = MsgBoxResult.Yes Then
            color_Timer.Enabled = False
            crash_Timer.Enabled = False

            Display_Timer.Enabled = False

            close_curtain_Timer.Enabled = False
            enemy1_Timer.Enabled = False

            If (frmHome Is Nothing) Then
                frmHome = New home
            Else
                frmHome.Close()
                frmHome = New home
            End If
            frmHome.Show()
        Else
            Display_Timer.Enabled = True
            LevelTimer.Enabled = True
            If (soundState = 1) Then
                Dim playSound1 As Sound = New Sound(strAppDir & "\GZero_Clubber01_15000.wav")
                playSound1.Play()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows one crayon per remaining life, up to five. A value outside 0 to 5 changes nothing. At
    ''' 0 it stops play, shows try_again and sets gameover, which blocks WrongOrder and endLevel
    ''' from restarting timers.
    ''' </summary>
    Sub updateLives()
        If (lives = 5) Then
            crayon1.Visible = True
            crayon2.Visible = True
            crayon3.Visible = True
            crayon4.Visible = True
            crayon5.Visible = True
        End If
        If (lives = 4) Then
            crayon1.Visible = True
            crayon2.Visible = True
            crayon3.Visible = True
            crayon4.Visible = True
            crayon5.Visible = False
        End If
        If (lives = 3) Then
            crayon1.Visible = True
            crayon2.Visible = True
            crayon3.Visible = True
            crayon4.Visible = False
            crayon5.Visible = False
        End If
        If (lives = 2) Then
            crayon1.Visible = True
            crayon2.Visible = True
            crayon3.Visible = False
            crayon4.Visible = False
            crayon5.Visible = False
        End If
        If (lives = 1) Then
            crayon1.Visible = True
            crayon2.Visible = False
            crayon3.Visible = False
            crayon4.Visible = False
            crayon5.Visible = False
        End If

        If (lives = 0) Then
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
    ''' Leaves the level after game over: it stops the timers, then closes any existing home form
    ''' and shows a new one.
    ''' </summary>
    Private Sub try_again_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles try_again.Click
        color_Timer.Enabled = False
        crash_Timer.Enabled = False

        Display_Timer.Enabled = False

        close_curtain_Timer.Enabled = False
        enemy1_Timer.Enabled = False

        If (frmHome Is Nothing) Then
            frmHome = New home
        Else
            frmHome.Close()
            frmHome = New home
        End If
        frmHome.Show()

    End Sub

    ''' <summary>
    ''' Same tick arithmetic as Display_Timer_Tick, but it uses this form's own fields, so the level
    ''' time starts from zero for each new Form12.
    ''' </summary>
    Private Sub LevelTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LevelTimer.Tick
        milliseconds1 = milliseconds1 + 1
        If (milliseconds1 = 10) Then
            seconds1 = seconds1 + 1
            milliseconds1 = 0
        End If
        If (seconds1 = 60) Then
            minutes1 = minutes1 + 1
            seconds1 = 0
        End If
        minutes_Label2.Text = minutes1
        sec_Label2.Text = seconds1
        millisec_Label2.Text = milliseconds1

    End Sub

    ''' <summary>
    ''' Both sound buttons are made visible in Form12_Load only when soundState is 1. Each click
    ''' builds a new Sound from a file in strAppDir and plays it.
    ''' </summary>
    Private Sub soundOn_PictureBox_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOn_PictureBox.Click

        Dim playSound1 As Sound = New Sound(strAppDir & "\GZero_Clubber01_15000.wav")
        playSound1.Play()
    End Sub

    ''' <summary>
    ''' Builds a new sound_stop from a file in strAppDir and plays it, the same call made before the
    ''' exit dialog.
    ''' </summary>
    Private Sub soundOFFPictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOFFPictureBox.Click
        Dim playSound1 As sound_stop = New sound_stop(strAppDir & "\stellar_0.wav")
        playSound1.Play()
    End Sub
End Class
