''' <summary>
''' A timed level in which the player drags the mouse through five boxes in order, box1 to box5,
''' while box5 bounces around a 240 by 320 area. Load places the boxes at random and starts the
''' timers. MouseMove records the cursor and paints a coloured trail, and crash_Timer polls that
''' cursor against each box to advance capturedDots, grow the captured box and move the guide arrow.
''' Entering a box too early, or releasing the mouse button, calls WrongOrder, which may cost a life
''' and resets the attempt. Capturing box5 calls endLevel, which runs a curtain animation and then
''' opens Form5. Lives, arrow and sound settings and box5's velocity live on CTD_Options, and the
''' running game clock lives on Form1.
''' </summary>
Public Class Form4
    ''' <summary>
    ''' Gates the life penalty in WrongOrder. It starts at 1 and drops to 0 after one life is taken,
    ''' and only capturing box1 sets it back to 1. Repeated wrong moves before box1 is touched again
    ''' therefore cost a single life.
    ''' </summary>
    Dim loosingLife As Integer = 1
    ''' <summary>
    ''' Per-level clock, kept apart from the Form1 clock and advanced only by LevelTimer_Tick_1.
    ''' </summary>
    Public seconds1 As Integer = 0
    Public milliseconds1 As Integer = 0
    Public minutes1 As Integer = 0
    ''' <summary>
    ''' Set to 1 by updateLives when lives reach 0. WrongOrder and endLevel check it before
    ''' re-enabling crash_Timer or starting the curtain.
    ''' </summary>
    Dim gameover As Integer = 0

    Dim pencolor1 As New Pen(Color.Azure)
    Dim pencolor2 As New Pen(Color.Aquamarine)
    Dim pencolor3 As New Pen(Color.BlueViolet)
    Dim pencolor4 As New Pen(Color.Plum)
    Dim pencolor5 As New Pen(Color.DarkCyan)
    Dim pencolor6 As New Pen(Color.OrangeRed)
    ''' <summary>
    ''' thiscolor draws the mouse trail and the curtain lines; thiscolor2 draws the fireworks
    ''' rectangles. Both are replaced on every color_Timer tick.
    ''' </summary>
    Dim thiscolor As Pen
    Dim thiscolor2 As Pen
    ''' <summary>
    ''' Random index 0 to 4 set by color_Timer. pickcolor and pickcolor2 both read it, so the two
    ''' pens change on the same tick.
    ''' </summary>
    Dim counter As Integer = 0


    ''' <summary>
    ''' Each Graphics comes from CreateGraphics in Load and draws straight onto the form surface.
    ''' Nothing drawn through them is kept, so the next repaint by OnPaint covers it with the
    ''' background.
    ''' </summary>
    Dim gfxobj1 As Graphics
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
    ''' <summary>
    ''' Width and height of each fireworks rectangle, grown by its fireworks timer and put back to 5
    ''' by WrongOrder.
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
    ''' Tick counts for the five fireworks timers; each timer stops itself once its count passes 50.
    ''' </summary>
    Dim fwcounter As Integer = 0
    Dim fwcounter2 As Integer = 0
    Dim fwcounter3 As Integer = 0
    Dim fwcounter4 As Integer = 0
    Dim fwcounter5 As Integer = 0

    ''' <summary>
    ''' Last cursor position in form coordinates, written by MouseMove and polled by crash_Timer. A
    ''' box is only entered when the mouse moves, because crash_Timer never reads the cursor itself.
    ''' </summary>
    Dim xloc As Integer
    Dim yloc As Integer
    Dim totaldots As Integer = 5
    ''' <summary>
    ''' Number of boxes captured in order, 0 to 5. The dotNstatus flags mark each box as captured
    ''' and are checked together with this count.
    ''' </summary>
    Dim capturedDots As Integer = 0
    Dim dot1status As Integer = 0
    Dim dot2status As Integer = 0
    Dim dot3status As Integer = 0
    Dim dot4status As Integer = 0
    Dim dot5status As Integer = 0
    ''' <summary>
    ''' Set to 1 when box5 is captured, so a later mouse release no longer counts as a wrong move.
    ''' </summary>
    Dim levelDone As Integer = 0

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

    ''' <summary>
    ''' Curtain start point, both 0 by default. close_curtain_Timer moves curtainY down one pixel
    ''' per tick.
    ''' </summary>
    Dim curtainX As Integer
    Dim curtainY As Integer

    Dim curtainCounter As Integer = 0
    ''' <summary>
    ''' Trail drawing is on while this is 1. The curtain sets it to 0 so the trail stops.
    ''' </summary>
    Dim mouseon As Integer = 1
    ''' <summary>
    ''' Set when box4 is captured, so enemy1_Timer keeps the arrow beside the moving box5.
    ''' </summary>
    Dim showArrow As Integer = 0
    Dim strAppDir As String


    ''' <summary>
    ''' Stretches the whole background bitmap over the client rectangle on every repaint. This is
    ''' what erases the trail and fireworks drawn through CreateGraphics.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        g.DrawImage(backgroundImage, Me.ClientRectangle, _
          New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), _
          GraphicsUnit.Pixel)
    End Sub
    Sub New()
        MyBase.New()
        ' Folder of the running assembly's first module. The background image and the sound file
        ' are both loaded from it.
        strAppDir = IO.Path.GetDirectoryName( _
              Reflection.Assembly.GetExecutingAssembly().GetModules()(0).FullyQualifiedName)
        ' Loaded before InitializeComponent so the image exists before any paint. The Bitmap
        ' constructor throws if bg2.gif cannot be opened.
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))
        InitializeComponent()
    End Sub

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Shows one crayon per remaining life before play starts.
        updateLives()

        ' The music and both sound toggle pictures appear only when sound is enabled in
        ' CTD_Options.
        If (CTD_Options.soundState = 1) Then
            Dim snd As Sound = New Sound(strAppDir & "\stellar_0.wav")
            snd.Play()
            soundOFFPictureBox.Visible = True
            soundOn_PictureBox.Visible = True
        End If

        home.hideOpenForms()


        ' One Graphics object per trail shape, one per fireworks box, and one each for the
        ' background redraw and the curtain.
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
        ' placeDots must run before placeArrow, because the arrow is positioned from box1's
        ' location.
        placeDots()
        placeArrow()
        ' Starts the game loop: pen colours, collision polling, the global and level clocks, and
        ' box5's movement.
        color_Timer.Enabled = True
        crash_Timer.Enabled = True
        Display_Timer.Enabled = True
        enemy1_Timer.Enabled = True
        LevelTimer.Enabled = True

    End Sub

    ''' <summary>
    ''' Draws six 3-pixel shapes clustered around the cursor, offset by up to 3 pixels, to thicken
    ''' the trail. If no color_Timer tick has fired yet, pickcolor runs with counter 0 and gives
    ''' OrangeRed.
    ''' </summary>
    Private Sub Form2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        xloc = e.X
        yloc = e.Y
        If (mouseon = 1) Then

            If (thiscolor Is Nothing) Then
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
    ''' Handles MouseUp. Releasing the button at any time before the level is done counts as a wrong
    ''' move.
    ''' </summary>
    Private Sub Form2_MouseMove2(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        If (levelDone <> 1) Then
            WrongOrder()
        End If
    End Sub

    ''' <summary>
    ''' Resets one attempt: the arrow, fireworks sizes and counters, captured state, box sizes, and
    ''' the trail drawn on screen. crash_Timer is re-enabled for the next attempt
    ''' unless the game is over.
    ''' </summary>
    Sub WrongOrder()
        ' For example, with 5 lives and loosingLife = 1, the first call leaves 4 lives. A second
        ' call before box1 is recaptured leaves lives at 4.
        If (loosingLife = 1) Then
            CTD_Options.lives = CTD_Options.lives - 1
            updateLives()
            loosingLife = 0
        End If

        ' Moves the arrow back to box1 and clears showArrow, so enemy1_Timer stops moving it.
        placeArrow()
        ' Stops any fireworks animation still running from the failed attempt.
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

        ' Reloads the background from disk and paints it over the whole client area, erasing the
        ' drawn trail.
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))
        gfxobj1.Clear(Color.Transparent)
        gfxobj7.DrawImage(backgroundImage, Me.ClientRectangle, New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), GraphicsUnit.Pixel)
        ' Every capture flag is cleared, so the next attempt must start again at box1.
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

        ' After game over, crash_Timer stays off so no further captures or penalties happen.
        If (gameover = 0) Then
            crash_Timer.Enabled = True
        End If
        ' Puts every box back to 24 by 24, undoing the 1.2 growth applied on capture.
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
    

    Sub ScrollScreen()

    End Sub
   
    ''' <summary>
    ''' Box and arrow positions are exposed as properties over each control's Left and Top.
    ''' crash_Timer uses these for its bounds tests, and placeDots and enemy1_Timer use them to move
    ''' the controls.
    ''' </summary>
    Property box1_Xpos() As Integer
        Get
            Return box1.Left
        End Get
        Set(ByVal Value As Integer)
            box1.Left = Value
        End Set
    End Property
    Property box1_Ypos() As Integer
        Get
            Return box1.Top
        End Get
        Set(ByVal Value As Integer)
            box1.Top = Value
        End Set
    End Property

    Property box2_Xpos() As Integer
        Get
            Return box2.Left
        End Get
        Set(ByVal Value As Integer)
            box2.Left = Value
        End Set
    End Property
    Property box2_Ypos() As Integer
        Get
            Return box2.Top
        End Get
        Set(ByVal Value As Integer)
            box2.Top = Value
        End Set
    End Property

    Property box3_Xpos() As Integer
        Get
            Return box3.Left
        End Get
        Set(ByVal Value As Integer)
            box3.Left = Value
        End Set
    End Property
    Property box3_Ypos() As Integer
        Get
            Return box3.Top
        End Get
        Set(ByVal Value As Integer)
            box3.Top = Value
        End Set
    End Property

    Property box4_Xpos() As Integer
        Get
            Return box4.Left
        End Get
        Set(ByVal Value As Integer)
            box4.Left = Value
        End Set
    End Property
    Property box4_Ypos() As Integer
        Get
            Return box4.Top
        End Get
        Set(ByVal Value As Integer)
            box4.Top = Value
        End Set
    End Property

    Property box5_Xpos() As Integer
        Get
            Return box5.Left
        End Get
        Set(ByVal Value As Integer)
            box5.Left = Value
        End Set
    End Property
    Property box5_Ypos() As Integer
        Get
            Return box5.Top
        End Get
        Set(ByVal Value As Integer)
            box5.Top = Value
        End Set
    End Property

    Property arrow_Xpos() As Integer
        Get
            Return arrow.Left
        End Get
        Set(ByVal Value As Integer)
            arrow.Left = Value
        End Set
    End Property
    Property arrow_Ypos() As Integer
        Get
            Return arrow.Top
        End Get
        Set(ByVal Value As Integer)
            arrow.Top = Value
        End Set
    End Property

    ''' <summary>
    ''' Rnd() is in [0, 1), so Int(Rnd() * 5) gives 0 to 4, and both pens are replaced with a fresh
    ''' Pen on each tick.
    ''' </summary>
    Private Sub color_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles color_Timer.Tick
        counter = CInt(Int(Rnd() * 5))
        pickcolor()
        pickcolor2()
    End Sub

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
    ''' Tests the last cursor position against every box on each tick. The inequalities are strict,
    ''' so a point on a box's edge is outside. A box is captured only when every earlier box is
    ''' already captured. Entering a later box too early calls WrongOrder. Re-entering a box that is
    ''' already captured does nothing.
    ''' </summary>
    Private Sub crash_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles crash_Timer.Tick
        ' Example: box1 at Left 30 with Width 24 accepts xloc from 31 to 53.
        If (xloc > box1_Xpos) And (xloc < box1_Xpos + box1.Width) And (yloc < box1_Ypos + box1.Height) And (yloc > box1_Ypos) Then
            If (capturedDots = 0) Then
                ' CInt rounds the scaled size, so a 24-pixel box becomes CInt(28.8) = 29.
                box1.Width = CInt(box1.Width * 1.2)
                box1.Height = CInt(box1.Height * 1.2)
                capturedDots = 1
                dot1status = 1
                ' Moves the arrow so its right edge touches box2's left edge, top-aligned with
                ' box2.
                arrow_Xpos = (box2_Xpos - arrow.Width)
                arrow_Ypos = box2_Ypos
                ' Capturing box1 makes the next wrong move cost a life again.
                loosingLife = 1
                continueGame()
            End If
        End If
        If (xloc > box2_Xpos) And (xloc < box2_Xpos + box2.Width) And (yloc < box2_Ypos + box2.Height) And (yloc > box2_Ypos) Then
            If ((capturedDots = 1) And (dot1status = 1)) Then

                box2.Width = CInt(box2.Width * 1.2)
                box2.Height = CInt(box2.Height * 1.2)
                capturedDots = 2
                dot2status = 1
                arrow_Xpos = (box3_Xpos - arrow.Width)
                arrow_Ypos = box3_Ypos
                continueGame()
            Else
                ' The penalty applies only when box1 is not yet captured. At capturedDots = 2 or
                ' more, box2 is already done and the branch is ignored.
                If (capturedDots < 1) Then
                    WrongOrder()
                End If

            End If
        End If
        If (xloc > box3_Xpos) And (xloc < box3_Xpos + box3.Width) And (yloc < box3_Ypos + box3.Height) And (yloc > box3_Ypos) Then
            If ((capturedDots = 2) And (dot1status = 1) And (dot2status = 1)) Then
                box3.Width = CInt(box3.Width * 1.2)
                box3.Height = CInt(box3.Height * 1.2)
                capturedDots = 3
                dot3status = 1
                arrow_Xpos = (box4_Xpos - arrow.Width)
                arrow_Ypos = box4_Ypos
                continueGame()
            Else
                If (capturedDots < 2) Then
                    WrongOrder()
                End If

            End If
        End If
        If (xloc > box4_Xpos) And (xloc < box4_Xpos + box4.Width) And (yloc < box4_Ypos + box4.Height) And (yloc > box4_Ypos) Then
            If ((capturedDots = 3) And (dot1status = 1) And (dot2status = 1) And (dot3status = 1)) Then
                box4.Width = CInt(box4.Width * 1.2)
                box4.Height = CInt(box4.Height * 1.2)
                capturedDots = 4
                dot4status = 1
                ' Box5 moves, so the arrow is hidden here. enemy1_Timer shows it again beside box5
                ' and keeps it there once showArrow is 1.
                arrow.Visible = False
                showArrow = 1
                continueGame()
            Else
                If (capturedDots < 3) Then
                    WrongOrder()
                End If

            End If
        End If
        If (xloc > box5_Xpos) And (xloc < box5_Xpos + box5.Width) And (yloc < box5_Ypos + box5.Height) And (yloc > box5_Ypos) Then
            ' Capturing box5 needs all four earlier flags. Stopping enemy1_Timer freezes box5
            ' before the curtain starts.
            If ((capturedDots = 4) And (dot1status = 1) And (dot2status = 1) And (dot3status = 1) And (dot4status = 1)) Then
                box5.Width = CInt(box5.Width * 1.2)
                box5.Height = CInt(box5.Height * 1.2)
                capturedDots = 5
                dot5status = 1
                enemy1_Timer.Enabled = False
                endLevel()
            Else
                If (capturedDots < 4) Then
                    WrongOrder()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each dotNfx draws one outline rectangle anchored at its box's top-left corner, sized by that
    ''' box's current fireworks factors.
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
    ''' Marks the level done and, unless the game is over, stops the clock and polling and starts
    ''' the curtain.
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
    ''' Re-enables collision polling after a capture. It has no effect if the timer is already
    ''' running.
    ''' </summary>
    Sub continueGame()
        crash_Timer.Enabled = True
    End Sub
    ''' <summary>
    ''' Each fireworks timer draws on ticks 1 to 49. Tick 50 does nothing, and tick 51 disables the
    ''' timer.
    ''' </summary>
    Private Sub fireworks_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer.Tick
        fwcounter = fwcounter + 1
        If (fwcounter < 50) Then
            fireworks_xfactor = fireworks_xfactor + 3
            ' CInt rounds each step down here, because 6.3 becomes 6, so height grows by 1 per
            ' tick while width grows by 3. After 49 draws the rectangle is 152 by 54.
            fireworks_yfactor = CInt(fireworks_yfactor + 1.3)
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
            fireworks_yfactor2 = CInt(fireworks_yfactor2 + 1.3)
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
            fireworks_yfactor3 = CInt(fireworks_yfactor3 + 1.3)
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
            fireworks_yfactor4 = CInt(fireworks_yfactor4 + 1.3)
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
            fireworks_yfactor5 = CInt(fireworks_yfactor5 + 1.3)
            dot5fx()
        End If
        If (fwcounter5 > 50) Then
            fireworks_Timer5.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Advances the game clock stored on Form1: ten ticks roll into one second and sixty seconds
    ''' into one minute. For example, after 9 ticks the label shows 9, and the 10th tick gives 1
    ''' second and 0.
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

        minutes_Label.Text = CStr(Form1.minutes)
        millisec_Label.Text = CStr(Form1.milliseconds)
        sec_Label.Text = CStr(Form1.seconds)
    End Sub

    ''' <summary>
    ''' Clears showArrow first, then positions the arrow left of box1 only if arrows are enabled.
    ''' When arrows are off, the arrow's visibility is left unchanged.
    ''' </summary>
    Sub placeArrow()
        showArrow = 0
        If (CTD_Options.arrowState = 1) Then
            arrow.Visible = True
            arrow_Xpos = (box1_Xpos - arrow.Width)
            arrow_Ypos = box1_Ypos
        End If
    End Sub
    Sub placeDots()
        ' Seeds from the clock's tick count, masked with Integer.MaxValue so the CInt conversion
        ' cannot overflow and the seed is non-negative.
        Dim seed As New Random(CInt(System.DateTime.Now.Ticks And Integer.MaxValue))

        ' Random.Next excludes the upper bound, so box1's Left falls between 25 and 49 and its Top
        ' between 30 and 219. Each box gets its own x band, ordered left to right.
        box1_randomX = seed.Next(25, 50)
        box1_randomY = seed.Next(30, 220)
        box1_Xpos = box1_randomX
        box1_Ypos = box1_randomY


        box2_randomX = seed.Next(80, 120)
        box2_randomY = seed.Next(30, 220)
        box2_Xpos = box2_randomX
        box2_Ypos = box2_randomY

        box3_randomX = seed.Next(150, 180)
        box3_randomY = seed.Next(30, 75)
        box3_Xpos = box3_randomX
        box3_Ypos = box3_randomY

        ' Box4 and box5 share the 180 to 199 x band. A 24-pixel box4 ends by y 143, above box5's
        ' lowest start of 160, so the two cannot start overlapped.
        box4_randomX = seed.Next(180, 200)
        box4_randomY = seed.Next(100, 120)
        box4_Xpos = box4_randomX
        box4_Ypos = box4_randomY

        ' Box5's position is only a starting point, because enemy1_Timer starts moving it as soon
        ' as Load finishes.
        box5_randomX = seed.Next(180, 200)
        box5_randomY = seed.Next(160, 220)
        box5_Xpos = box5_randomX
        box5_Ypos = box5_randomY
    End Sub


    ''' <summary>
    ''' Stops the game timers and replaces any tracked home form with a fresh one. Closing the old
    ''' instance first leaves only one tracked home form.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        color_Timer.Enabled = False
        crash_Timer.Enabled = False
        Display_Timer.Enabled = False
        close_curtain_Timer.Enabled = False
        enemy1_Timer.Enabled = False

        If (formTracker.frmhome Is Nothing) Then
            formTracker.frmhome = New home()
        Else
            formTracker.frmhome.Close()
            formTracker.frmhome = New home()
        End If
        formTracker.frmhome.Show()
    End Sub

    ''' <summary>
    ''' Each tick hides the play controls and draws one horizontal line from curtainX to x 240 at
    ''' curtainY, then moves down a pixel. Ticks 1 to 319 cover y 0 to 318. At tick 320 the timer
    ''' stops and Form5 is opened.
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

        crayon1.Visible = False
        crayon2.Visible = False
        crayon3.Visible = False
        crayon4.Visible = False
        crayon5.Visible = False
        soundOFFPictureBox.Visible = False
        soundOn_PictureBox.Visible = False
        arrow.Visible = False


        curtainCounter = curtainCounter + 1
        ' Stops trail drawing so mouse movement cannot paint over the curtain.
        mouseon = 0
        If (curtainCounter > 0 And curtainCounter < 320) Then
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
        ' Stops color_Timer too, so thiscolor no longer changes once the curtain is finished.
        If (curtainCounter >= 320) Then
            color_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            formTracker.frmForm5 = New Form5()
            formTracker.frmForm5.Show()
        End If
    End Sub

    ''' <summary>
    ''' Bounces box5 inside a 240 by 320 area using the shared xmov and ymov. Edges are checked
    ''' before the move, so the box can overshoot an edge by one step before it turns.
    ''' </summary>
    Private Sub enemy1_Timer_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy1_Timer.Tick
        ' For example, with Height 24, a Top of 296 or more reverses the vertical direction.
        If (box5_Ypos >= 320 - box5.Height) Then
            CTD_Options.ymov = CTD_Options.ymov * -1
        End If
        If (box5_Ypos <= 0) Then
            CTD_Options.ymov = CTD_Options.ymov * -1
        End If

        If (box5_Xpos >= 240 - box5.Width) Then
            CTD_Options.xmov = CTD_Options.xmov * -1
        End If
        If (box5_Xpos <= 0) Then
            CTD_Options.xmov = CTD_Options.xmov * -1
        End If

        box5_Ypos = box5_Ypos + CTD_Options.ymov
        box5_Xpos = box5_Xpos + CTD_Options.xmov

        ' After box4 is captured, and if arrows are enabled, the arrow follows box5 on every move.
        If ((showArrow = 1) And (CTD_Options.arrowState = 1)) Then
            arrow.Visible = True
            arrow_Xpos = (box5_Xpos - arrow.Width)
            arrow_Ypos = box5_Ypos
        End If


    End Sub

    ''' <summary>
    ''' Pauses both clocks while the exit prompt is shown. The sound_stop object is built with the
    ''' same wav path and its Play is called.
    ''' </summary>
    Private Sub PictureBox1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Display_Timer.Enabled = False
        LevelTimer.Enabled = False
        Dim lv_MBResult As MsgBoxResult

        Dim strString As String
        Dim snd As sound_stop = New sound_stop(strAppDir & "\stellar_0.wav")
        snd.Play()

        strString = "Do you really want to exit this level and return to the main menu?"
        ' Yes leaves the level. No and Cancel both take the Else path and resume play.
        lv_MBResult = MsgBox(strString, (MsgBoxStyle.YesNoCancel), "ElroVo")


        ' Stops all game timers before replacing the tracked home form, closing any existing
        ' instance first.
        If lv_MBResult = MsgBoxResult.Yes Then
            color_Timer.Enabled = False
            crash_Timer.Enabled = False
            Display_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            enemy1_Timer.Enabled = False
            If (formTracker.frmhome Is Nothing) Then
                formTracker.frmhome = New home()
            Else
                formTracker.frmhome.Close()
                formTracker.frmhome = New home()
            End If
            formTracker.frmhome.Show()
        Else
            ' Resumes the clocks and restarts the music only if sound is enabled.
            Display_Timer.Enabled = True
            LevelTimer.Enabled = True

            If (CTD_Options.soundState = 1) Then
                Dim snd2 As Sound = New Sound(strAppDir & "\stellar_0.wav")
                snd2.Play()
            End If
        End If


    End Sub
    ''' <summary>
    ''' Shows one crayon per remaining life. Values other than 0 to 5 change nothing. At 0 it stops
    ''' polling, the clock and box5, shows try_again and sets gameover.
    ''' </summary>
    Sub updateLives()

        If (CTD_Options.lives = 5) Then
            crayon1.Visible = True
            crayon2.Visible = True
            crayon3.Visible = True
            crayon4.Visible = True
            crayon5.Visible = True
        End If
        If (CTD_Options.lives = 4) Then
            crayon1.Visible = True
            crayon2.Visible = True
            crayon3.Visible = True
            crayon4.Visible = True
            crayon5.Visible = False
        End If
        If (CTD_Options.lives = 3) Then
            crayon1.Visible = True
            crayon2.Visible = True
            crayon3.Visible = True
            crayon4.Visible = False
            crayon5.Visible = False
        End If
        If (CTD_Options.lives = 2) Then
            crayon1.Visible = True
            crayon2.Visible = True
            crayon3.Visible = False
            crayon4.Visible = False
            crayon5.Visible = False
        End If
        If (CTD_Options.lives = 1) Then
            crayon1.Visible = True
            crayon2.Visible = False
            crayon3.Visible = False
            crayon4.Visible = False
            crayon5.Visible = False
        End If
        If (CTD_Options.lives = 0) Then
            crayon1.Visible = False
            crayon2.Visible = False
            crayon3.Visible = False
            crayon4.Visible = False
            crayon5.Visible = False
            ' Stopping crash_Timer here, together with gameover, keeps WrongOrder from re-enabling
            ' it.
            crash_Timer.Enabled = False
            Display_Timer.Enabled = False
            enemy1_Timer.Enabled = False
            try_again.Visible = True
            gameover = 1
        End If
    End Sub


    ''' <summary>
    ''' Stops every game timer, then opens a fresh home form, closing any tracked one first.
    ''' </summary>
    Private Sub try_again_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles try_again.Click
        color_Timer.Enabled = False
        crash_Timer.Enabled = False
        Display_Timer.Enabled = False
        close_curtain_Timer.Enabled = False
        enemy1_Timer.Enabled = False
        If (formTracker.frmhome Is Nothing) Then
            formTracker.frmhome = New home()
        Else
            formTracker.frmhome.Close()
            formTracker.frmhome = New home()
        End If
        formTracker.frmhome.Show()
    End Sub

    ''' <summary>
    ''' Same rollover as Display_Timer (10 ticks to a second, 60 seconds to a minute), but counted
    ''' in this form's public fields and shown on its own labels.
    ''' </summary>
    Private Sub LevelTimer_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LevelTimer.Tick
        milliseconds1 = milliseconds1 + 1

        If (milliseconds1 = 10) Then
            seconds1 = seconds1 + 1
            milliseconds1 = 0
        End If

        If (seconds1 = 60) Then
            minutes1 = minutes1 + 1
            seconds1 = 0
        End If

        minutes_Label2.Text = CStr(minutes1)
        sec_Label2.Text = CStr(seconds1)
        millisec_Label2.Text = CStr(milliseconds1)
    End Sub


    ''' <summary>
    ''' Builds a Sound for the level's wav file and plays it whenever the sound-on picture is
    ''' clicked.
    ''' </summary>
    Private Sub soundOn_PictureBox_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOn_PictureBox.Click
        Dim snd As Sound = New Sound(strAppDir & "\stellar_0.wav")
        snd.Play()
    End Sub

    ''' <summary>
    ''' Passes the same wav path to sound_stop and calls its Play when the sound-off picture is
    ''' clicked.
    ''' </summary>
    Private Sub soundOFFPictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOFFPictureBox.Click
        Dim stopsnd As sound_stop = New sound_stop(strAppDir & "\stellar_0.wav")
        stopsnd.Play()
    End Sub
End Class
