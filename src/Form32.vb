''' <summary>
''' Runs one level of an in-order box game. MouseMove stores the pointer position in xloc and yloc
''' and draws a coloured trail; crash_Timer tests that stored position against box1 to box17, and a
''' box counts only when capturedDots equals its number minus one. Each capture enlarges the box and
''' moves the arrow to the next box. Boxes 16 and 17 are moved by enemy1_Timer and enemy2_Timer, and
''' showArrow hands the arrow to whichever of them is next. A hit out of order, or a MouseUp before
''' the end, calls WrongOrder, which takes at most one life through updateLives and clears all
''' capture state. Capturing box17 calls endLevel, and close_curtain_Timer then draws the curtain
''' and opens Form33.
''' </summary>
Public Class Form32


    ''' <summary>
    ''' When this is 1, the next WrongOrder may take a life; WrongOrder sets it to 0 and capturing
    ''' box1 sets it back to 1, so a life is lost at most once between two box1 captures.
    ''' </summary>
    Dim loosingLife As Integer = 1
    ''' <summary>
    ''' seconds1, milliseconds1 and minutes1 form this form's own clock, which only LevelTimer
    ''' advances; milliseconds1 holds tick counts 0 to 9 and seconds1 holds 0 to 59. They start at 0
    ''' with the form.
    ''' </summary>
    Dim seconds1 As Integer = 0
    Dim milliseconds1 As Integer = 0
    Dim minutes1 As Integer = 0
    ''' <summary>
    ''' updateLives sets this to 1 when lives reaches 0. WrongOrder and endLevel check it so that no
    ''' play timer restarts and no curtain opens after the game is lost. Nothing in this class sets
    ''' it back to 0.
    ''' </summary>
    Dim gameover As Integer = 0


    Private pencolor1 As New Pen(Color.Azure)
    Private pencolor2 As New Pen(Color.Aquamarine)
    Private pencolor3 As New Pen(Color.BlueViolet)
    Private pencolor4 As New Pen(Color.Plum)
    Private pencolor5 As New Pen(Color.DarkCyan)
    Private pencolor6 As New Pen(Color.OrangeRed)

    ''' <summary>
    ''' Pen for the pointer trail and for the curtain lines. pickcolor replaces it from counter, and
    ''' it stays Nothing until color_Timer or MouseMove first calls pickcolor.
    ''' </summary>
    Private thiscolor As Pen


    ''' <summary>
    ''' Pen for the firework rectangles drawn by dot1fx to dot5fx. pickcolor2 chooses it from the
    ''' same counter that picks thiscolor.
    ''' </summary>
    Private thiscolor2 As Pen

    ''' <summary>
    ''' Random index written by color_Timer and read by both pickcolor Subs. It starts at 0, so a
    ''' pickcolor call before the first tick yields OrangeRed.
    ''' </summary>
    Dim counter As Integer = 0

#Region " Public Variables "


#Region " Graphics Objects "

    ''' <summary>
    ''' gfxobj1 to gfxobj6 each draw one of the six trail shapes in MouseMove, gfxobj1 is also
    ''' cleared by WrongOrder, and gfxobj7 redraws the background there. All of them stay Nothing
    ''' until the Load handler assigns them.
    ''' </summary>
    Private gfxobj1 As Graphics
    Private gfxobj2 As Graphics
    Private gfxobj3 As Graphics
    Private gfxobj4 As Graphics
    Private gfxobj5 As Graphics
    Private gfxobj6 As Graphics
    ''' <summary>
    ''' Loaded in New and loaded again by WrongOrder. OnPaint and WrongOrder both stretch it over
    ''' the whole client area.
    ''' </summary>
    Private backgroundImage As Image
    Private gfxobj7 As Graphics

    ''' <summary>
    ''' One Graphics per firework Sub: fireowrks_gfx1 is used only by dot1fx, fireowrks_gfx2 only by
    ''' dot2fx, and so on up to fireowrks_gfx5.
    ''' </summary>
    Private fireowrks_gfx1 As Graphics
    Private fireowrks_gfx2 As Graphics
    Private fireowrks_gfx3 As Graphics
    Private fireowrks_gfx4 As Graphics
    Private fireowrks_gfx5 As Graphics

    ''' <summary>
    ''' Used only by close_curtain_Timer to draw the curtain lines.
    ''' </summary>
    Private close_gfx As Graphics

    ''' <summary>
    ''' Width and height of the firework rectangle drawn at box1. fireworks_Timer grows them each
    ''' tick, and WrongOrder puts both back to 5. The pairs with suffixes 2 to 5 do the same for
    ''' boxes 2 to 5 and their timers.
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
    ''' Tick counts for the five fireworks timers. A timer stops once its count passes 50.
    ''' WrongOrder sets all five counts back to 0, so a restarted effect runs its full length.
    ''' </summary>
    Dim fwcounter As Integer = 0
    Dim fwcounter2 As Integer = 0
    Dim fwcounter3 As Integer = 0
    Dim fwcounter4 As Integer = 0
    Dim fwcounter5 As Integer = 0


#End Region
    ''' <summary>
    ''' Last pointer position in client pixels. crash_Timer tests boxes against these values and not
    ''' against live mouse events, so the pointer counts as resting on a box until the next
    ''' MouseMove changes them.
    ''' </summary>
    Private xloc As Integer
    Private yloc As Integer

    Private totaldots As Integer = 15

    ''' <summary>
    ''' Number of boxes taken in order, from 0 to 17. Box n is accepted only when this equals n - 1,
    ''' and every capture sets it to n.
    ''' </summary>
    Private capturedDots As Integer = 0

    ''' <summary>
    ''' dotNstatus is 1 once box N has been captured and 0 otherwise. Each capture check needs all
    ''' lower flags to be 1, and WrongOrder clears all of them.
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

    Private levelDone As Integer = 0

    'This section Places the dots in random locations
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

#End Region


    ''' <summary>
    ''' curtainX stays 0, so every curtain line starts at the left edge. curtainY moves down one
    ''' pixel per curtain tick, and curtainCounter counts curtain ticks starting from 1.
    ''' </summary>
    Private curtainX As Integer
    Private curtainY As Integer
    Private curtainCounter As Integer = 0
    ''' <summary>
    ''' Tells the arrow which moving box to follow. At 0 it sits where placeArrow or a capture put
    ''' it, at 1 enemy1_Timer keeps it on box16, and at 2 enemy2_Timer keeps it on box17.
    ''' </summary>
    Private showArrow As Integer = 0

    ''' <summary>
    ''' Trail drawing is on while this is 1. close_curtain_Timer sets it to 0, and nothing in this
    ''' class sets it back to 1.
    ''' </summary>
    Private mouseon As Integer = 1


    ''' <summary>
    ''' The folder of the running assembly. The background and sound files are loaded from it.
    ''' </summary>
    Dim strAppDir As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.GetModules()(0).FullyQualifiedName)
    ''' <summary>
    ''' Because MyBase.OnPaint is not called, the form's Paint event is not raised. Each repaint
    ''' shows only the stretched background.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        With e.Graphics
            ' The background is stretched to the client area whatever the bitmap's own size.
            .DrawImage(backgroundImage, Me.ClientRectangle, _
            New Rectangle(0, 0, backgroundImage.Width, _
                            backgroundImage.Height), GraphicsUnit.Pixel)
        End With

    End Sub
    Public Sub New()
        ' backgroundImage must be loaded before the form can paint, since OnPaint draws it without
        ' checking for Nothing. If bg2.gif is missing from strAppDir, the form cannot be created.
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))
        InitializeComponent()

    End Sub


    ''' <summary>
    ''' Runs when the form loads. It must finish before play can work, because the trail, the
    ''' fireworks and the curtain all draw through the Graphics objects it creates.
    ''' </summary>
    Private Sub Form17_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The crayons are shown from the shared lives count before any play starts.
        updateLives()

        ' soundState is declared outside this class. Only when it is 1 does the music start and
        ' both sound picture boxes appear; otherwise they keep their designer visibility.
        If (soundState = 1) Then
            Dim snd1 As New Sound(strAppDir & "\GZero_Clubber01_15000.wav")
            snd1.Play()

            Me.soundOFFPictureBox.Visible = True
            Me.soundOn_PictureBox.Visible = True

        End If

        ' The Graphics objects come from the form itself, so all of them draw onto the same
        ' surface.
        Call home.hideOpenForms()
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

        ' The arrow is set on box1 before the timers start, so the first target shows right away.
        Call placeArrow()
        ' close_curtain_Timer is left off here; only endLevel turns it on.
        Me.color_Timer.Enabled = True
        Me.crash_Timer.Enabled = True
        Me.Display_Timer.Enabled = True
        Me.enemy1_Timer.Enabled = True
        Me.enemy2_Timer.Enabled = True
        Me.LevelTimer.Enabled = True

    End Sub
    ''' <summary>
    ''' xloc and yloc are updated on every move, even while mouseon is 0, so crash_Timer always sees
    ''' the latest position.
    ''' </summary>
    Private Sub Form17_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove

        xloc = e.X
        yloc = e.Y

        If (mouseon = 1) Then

            ' The first MouseMove can arrive before color_Timer's first tick, when thiscolor is
            ' still Nothing. pickcolor then fills it from counter, which starts at 0.
            If (thiscolor Is Nothing) Then

                Call pickcolor()

            End If


            ' Six 3-pixel shapes within a few pixels of the touch point make a thicker trail than
            ' one shape would. They are drawn on the form surface and are lost on the next
            ' repaint.
            Me.gfxobj1.DrawRectangle(thiscolor, xloc + 1, yloc, 3, 3)
            Me.gfxobj2.DrawEllipse(thiscolor, xloc + 2, yloc + 2, 3, 3)

            Me.gfxobj3.DrawRectangle(thiscolor, xloc + 3, yloc, 3, 3)

            Me.gfxobj4.DrawRectangle(thiscolor, xloc, yloc + 1, 3, 3)

            Me.gfxobj5.DrawEllipse(thiscolor, xloc, yloc + 2, 3, 3)

            Me.gfxobj6.DrawRectangle(thiscolor, xloc - 1, yloc + 1, 3, 3)

        End If

    End Sub
    ''' <summary>
    ''' This handles MouseUp. Since loosingLife starts at 1, lifting the pointer before any box is
    ''' taken still costs a life.
    ''' </summary>
    Private Sub Form17_MouseMove2(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp
        ' Lifting the stylus before the last box counts as a wrong move. levelDone is set by
        ' endLevel, so lifting after the finish costs nothing.
        If (levelDone <> 1) Then
            Call WrongOrder()
        End If


    End Sub

    ''' <summary>
    ''' Puts the level back to its start without rebuilding the form. In order, it takes the life,
    ''' returns the arrow to box1, stops and resets the fireworks, repaints the background, clears
    ''' capture state, restarts play timers and shrinks the boxes. Box positions are not changed, so
    ''' boxes 16 and 17 carry on from wherever they are.
    ''' </summary>
    Public Sub WrongOrder()

        ' The flag lets only one life go per mistake. Both MouseUp and every crash_Timer tick with
        ' the pointer over an out-of-order box call this Sub. Without the flag, one slip would
        ' drain several lives. Capturing box1 sets it back to 1, so the next mistake costs a life
        ' again.
        If (loosingLife = 1) Then
            ' lives is declared outside this class. updateLives runs right after, so the crayons
            ' and the zero-lives stop follow the new value at once.
            lives = lives - 1
            Call updateLives()
            loosingLife = 0
        End If

        ' placeArrow also sets showArrow to 0, so the arrow stops following box16 or box17 and
        ' goes back to box1 when arrowState is 1.
        Call placeArrow()

        ' All five fireworks timers stop here, and their rectangles start again from 5 by 5 the
        ' next time they run.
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


        ' The background is drawn again over the whole form to wipe out the trail and firework
        ' rectangles. They were painted straight on the form through CreateGraphics and are not
        ' part of any control.
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))
        ' gfxobj1 and gfxobj7 draw on the same form surface, so the background drawn next through
        ' gfxobj7 covers this clear.
        Me.gfxobj1.Clear(Color.Transparent)

        With gfxobj7
            .DrawImage(backgroundImage, Me.ClientRectangle, _
            New Rectangle(0, 0, backgroundImage.Width, _
                            backgroundImage.Height), GraphicsUnit.Pixel)
        End With

        ' capturedDots and all dotNstatus flags go back to 0 together. The capture checks need
        ' both to agree before the next box counts.
        Me.capturedDots = 0

        Me.dot1status = 0
        Me.dot2status = 0
        Me.dot3status = 0
        Me.dot4status = 0
        Me.dot5status = 0
        Me.dot6status = 0
        Me.dot7status = 0
        Me.dot8status = 0
        Me.dot9status = 0
        Me.dot10status = 0
        Me.dot11status = 0
        Me.dot12status = 0
        Me.dot13status = 0
        Me.dot14status = 0
        Me.dot15status = 0
        Me.dot16status = 0
        Me.dot17status = 0


        ' Putting the counters back to 0 along with the factors lets a restarted fireworks timer
        ' draw its full 49 growing rectangles instead of stopping at once.
        Me.fwcounter = 0
        Me.fwcounter2 = 0
        Me.fwcounter3 = 0
        Me.fwcounter4 = 0
        Me.fwcounter5 = 0

        ' enemy1_Timer is turned back on because capturing box16 stopped it. box16 must move again
        ' after a reset.
        If (Me.gameover = 0) Then
            Me.crash_Timer.Enabled = True
            Me.enemy1_Timer.Enabled = True
        End If

        ' The size is set directly rather than divided back by 1.2. A box grown once ends at the
        ' same 24 by 24 as one never grown, and the hit areas match the start of the level.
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

        Me.box16.Width = 24
        Me.box16.Height = 24
        Me.box17.Width = 24
        Me.box17.Height = 24

    End Sub
    Public Sub ScrollScreen()
    End Sub


    ''' <summary>
    ''' Each boxN_Xpos and boxN_Ypos pair reads and writes the Left and Top of control boxN in
    ''' client pixels. The hit tests, the arrow placement and the enemy movement all go through
    ''' these properties.
    ''' </summary>
    Public Property box1_Xpos() As Integer
        Get
            Return Me.box1.Left

        End Get
        Set(ByVal value As Integer)
            Me.box1.Left = value

        End Set
    End Property
    Public Property box1_Ypos() As Integer
        Get
            Return Me.box1.Top

        End Get
        Set(ByVal value As Integer)
            Me.box1.Top = value

        End Set
    End Property

    Public Property box2_Xpos() As Integer
        Get
            Return Me.box2.Left

        End Get
        Set(ByVal value As Integer)
            Me.box2.Left = value

        End Set
    End Property
    Public Property box2_Ypos() As Integer
        Get
            Return Me.box2.Top

        End Get
        Set(ByVal value As Integer)
            Me.box2.Top = value

        End Set
    End Property

    Public Property box3_Xpos() As Integer
        Get
            Return Me.box3.Left

        End Get
        Set(ByVal value As Integer)
            Me.box3.Left = value

        End Set
    End Property
    Public Property box3_Ypos() As Integer
        Get
            Return Me.box3.Top

        End Get
        Set(ByVal value As Integer)
            Me.box3.Top = value

        End Set
    End Property

    Public Property box4_Xpos() As Integer
        Get
            Return Me.box4.Left

        End Get
        Set(ByVal value As Integer)
            Me.box4.Left = value

        End Set
    End Property
    Public Property box4_Ypos() As Integer
        Get
            Return Me.box4.Top

        End Get
        Set(ByVal value As Integer)
            Me.box4.Top = value

        End Set
    End Property

    Public Property box5_Xpos() As Integer
        Get
            Return Me.box5.Left

        End Get
        Set(ByVal value As Integer)
            Me.box5.Left = value

        End Set
    End Property
    Public Property box5_Ypos() As Integer
        Get
            Return Me.box5.Top

        End Get
        Set(ByVal value As Integer)
            Me.box5.Top = value

        End Set
    End Property

    Public Property box6_Xpos() As Integer
        Get
            Return Me.box6.Left

        End Get
        Set(ByVal value As Integer)
            Me.box6.Left = value

        End Set
    End Property
    Public Property box6_Ypos() As Integer
        Get
            Return Me.box6.Top

        End Get
        Set(ByVal value As Integer)
            Me.box6.Top = value

        End Set
    End Property

    Public Property box7_Xpos() As Integer
        Get
            Return Me.box7.Left

        End Get
        Set(ByVal value As Integer)
            Me.box7.Left = value

        End Set
    End Property
    Public Property box7_Ypos() As Integer
        Get
            Return Me.box7.Top

        End Get
        Set(ByVal value As Integer)
            Me.box7.Top = value

        End Set
    End Property


    Public Property box8_Xpos() As Integer
        Get
            Return Me.box8.Left

        End Get
        Set(ByVal value As Integer)
            Me.box8.Left = value

        End Set
    End Property
    Public Property box8_Ypos() As Integer
        Get
            Return Me.box8.Top

        End Get
        Set(ByVal value As Integer)
            Me.box8.Top = value

        End Set
    End Property

    Public Property box9_Xpos() As Integer
        Get
            Return Me.box9.Left

        End Get
        Set(ByVal value As Integer)
            Me.box9.Left = value

        End Set
    End Property
    Public Property box9_Ypos() As Integer
        Get
            Return Me.box9.Top

        End Get
        Set(ByVal value As Integer)
            Me.box9.Top = value

        End Set
    End Property
    Public Property box10_Xpos() As Integer
        Get
            Return Me.box10.Left

        End Get
        Set(ByVal value As Integer)
            Me.box10.Left = value

        End Set
    End Property
    Public Property box10_Ypos() As Integer
        Get
            Return Me.box10.Top

        End Get
        Set(ByVal value As Integer)
            Me.box10.Top = value

        End Set
    End Property
    Public Property box11_Xpos() As Integer
        Get
            Return Me.box11.Left

        End Get
        Set(ByVal value As Integer)
            Me.box11.Left = value

        End Set
    End Property
    Public Property box11_Ypos() As Integer
        Get
            Return Me.box11.Top

        End Get
        Set(ByVal value As Integer)
            Me.box11.Top = value

        End Set
    End Property

    Public Property box12_Xpos() As Integer
        Get
            Return Me.box12.Left

        End Get
        Set(ByVal value As Integer)
            Me.box12.Left = value

        End Set
    End Property
    Public Property box12_Ypos() As Integer
        Get
            Return Me.box12.Top

        End Get
        Set(ByVal value As Integer)
            Me.box12.Top = value

        End Set
    End Property
    Public Property box13_Xpos() As Integer
        Get
            Return Me.box13.Left

        End Get
        Set(ByVal value As Integer)
            Me.box13.Left = value

        End Set
    End Property
    Public Property box13_Ypos() As Integer
        Get
            Return Me.box13.Top

        End Get
        Set(ByVal value As Integer)
            Me.box13.Top = value

        End Set
    End Property
    Public Property box14_Xpos() As Integer
        Get
            Return Me.box14.Left

        End Get
        Set(ByVal value As Integer)
            Me.box14.Left = value

        End Set
    End Property
    Public Property box14_Ypos() As Integer
        Get
            Return Me.box14.Top

        End Get
        Set(ByVal value As Integer)
            Me.box14.Top = value

        End Set
    End Property
    Public Property box15_Xpos() As Integer
        Get
            Return Me.box15.Left

        End Get
        Set(ByVal value As Integer)
            Me.box15.Left = value

        End Set
    End Property
    Public Property box15_Ypos() As Integer
        Get
            Return Me.box15.Top

        End Get
        Set(ByVal value As Integer)
            Me.box15.Top = value

        End Set
    End Property
    Public Property box16_Xpos() As Integer
        Get
            Return Me.box16.Left

        End Get
        Set(ByVal value As Integer)
            Me.box16.Left = value

        End Set
    End Property
    Public Property box16_Ypos() As Integer
        Get
            Return Me.box16.Top

        End Get
        Set(ByVal value As Integer)
            Me.box16.Top = value

        End Set
    End Property
    Public Property box17_Xpos() As Integer
        Get
            Return Me.box17.Left

        End Get
        Set(ByVal value As Integer)
            Me.box17.Left = value

        End Set
    End Property
    Public Property box17_Ypos() As Integer
        Get
            Return Me.box17.Top

        End Get
        Set(ByVal value As Integer)
            Me.box17.Top = value

        End Set
    End Property

    ''' <summary>
    ''' Reads and writes the arrow control's Left and Top. Captures, placeArrow and both enemy
    ''' timers place the arrow through this pair.
    ''' </summary>
    Public Property arrow_Xpos() As Integer
        Get
            Return Me.arrow.Left

        End Get
        Set(ByVal value As Integer)
            Me.arrow.Left = value

        End Set
    End Property
    Public Property arrow_Ypos() As Integer
        Get
            Return Me.arrow.Top

        End Get
        Set(ByVal value As Integer)
            Me.arrow.Top = value

        End Set
    End Property

#Region "Color Sub"
    ''' <summary>
    ''' Int drops the fraction before CInt runs, so CInt's rounding never applies. A draw of 0.99
    ''' gives 4.95, and Int makes it 4; without Int, CInt would round 4.95 up to 5.
    ''' </summary>
    Private Sub color_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles color_Timer.Tick
        ' Rnd() is below 1, so counter is always 0 to 4. Both pens are picked from the same
        ' counter, so trail and firework colours change together every 200 ms.
        counter = CInt(Int(Rnd() * 5))
        Call pickcolor()
        Call pickcolor2()


        'allows the color of the circle line to change randomly
    End Sub

    ''' <summary>
    ''' The Ifs are checked one by one and at most one matches, so thiscolor gets a new Pen only for
    ''' counter 0 to 5. Any other value keeps the previous pen.
    ''' </summary>
    Public Sub pickcolor()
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
    ''' Counters 2 and 4 both give AntiqueWhite, so with counter spread over 0 to 4 that colour is
    ''' picked about 2 times in 5 and each other colour about 1 time in 5.
    ''' </summary>
    Public Sub pickcolor2()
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
#End Region

#Region " Collision Sub "
    ''' <summary>
    ''' All seventeen tests run in box order on every tick against the same stored position. A box
    ''' that was already taken never matches either branch again, because capturedDots is then no
    ''' longer below its number minus one. Example: with capturedDots at 5, resting on box3 does
    ''' nothing, while resting on box8 gives 5 &lt; 7 and calls WrongOrder.
    ''' </summary>
    Private Sub crash_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles crash_Timer.Tick


        ' The hit test uses strict comparisons, so the box edges do not count. For box1 at Left
        ' 112, Width 24, only x from 113 to 135 hits. The test runs on the timer against the last
        ' pointer position stored by MouseMove, not on each move event.
        If ((xloc > box1_Xpos And xloc < box1_Xpos + box1.Width) And (yloc < box1_Ypos + box1.Height And yloc > box1_Ypos)) Then
            ' box1 has no out-of-order branch, so touching it never costs a life. Touching it
            ' again after capture does nothing, because capturedDots is no longer 0.
            If (Me.capturedDots = 0) Then

                ' The captured box grows by a factor of 1.2 and the result is rounded to a whole
                ' pixel. Example: 24 * 1.2 = 28.8 gives a width of 29. WrongOrder sets every box
                ' back to 24 by 24, which also shrinks the hit area again.
                Me.box1.Width = Me.box1.Width * 1.2
                Me.box1.Height = Me.box1.Height * 1.2
                Me.capturedDots = 1
                Me.dot1status = 1
                ' The arrow is placed just left of the next box so its right edge meets the box.
                ' Example: box2 at Left 192 with the 22-pixel arrow puts the arrow at 170.
                Me.arrow_Xpos = box2_Xpos - Me.arrow.Width
                Me.arrow_Ypos = box2_Ypos
                loosingLife = 1
                Call continueGame()

            End If

        End If


        If ((xloc > box2_Xpos And xloc < box2_Xpos + box2.Width) And (yloc < box2_Ypos + box2.Height And yloc > box2_Ypos)) Then
            If (Me.capturedDots = 1 And Me.dot1status = 1) Then
                Me.box2.Width = Me.box2.Width * 1.2
                Me.box2.Height = Me.box2.Height * 1.2
                Me.capturedDots = 2
                Me.dot2status = 1
                Me.arrow_Xpos = box3_Xpos - Me.arrow.Width
                Me.arrow_Ypos = box3_Ypos
                Call continueGame()

            ElseIf (Me.capturedDots < 1) Then


                ' capturedDots below 1 means box1 is not yet taken, so reaching box2 first is a
                ' mistake. With box2 already taken, staying on it matches neither branch.
                Call WrongOrder()

            End If

        End If

        If ((xloc > box3_Xpos And xloc < box3_Xpos + box3.Width) And (yloc < box3_Ypos + box3.Height And yloc > box3_Ypos)) Then
            If (Me.capturedDots = 2 And Me.dot1status = 1 And Me.dot2status = 1) Then

                Me.box3.Width = Me.box3.Width * 1.2
                Me.box3.Height = Me.box3.Height * 1.2
                Me.capturedDots = 3
                Me.dot3status = 1
                Me.arrow_Xpos = box4_Xpos - Me.arrow.Width
                Me.arrow_Ypos = box4_Ypos
                Call continueGame()

            ElseIf (Me.capturedDots < 2) Then


                Call WrongOrder()

            End If

        End If

        If ((xloc > box4_Xpos And xloc < box4_Xpos + box4.Width) And (yloc < box4_Ypos + box4.Height And yloc > box4_Ypos)) Then
            If (Me.capturedDots = 3 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1) Then

                Me.box4.Width = Me.box4.Width * 1.2
                Me.box4.Height = Me.box4.Height * 1.2
                Me.capturedDots = 4
                Me.dot4status = 1
                Me.arrow_Xpos = box5_Xpos - Me.arrow.Width
                Me.arrow_Ypos = box5_Ypos
                Call continueGame()
            ElseIf (Me.capturedDots < 3) Then


                Call WrongOrder()

            End If

        End If

        If ((xloc > box5_Xpos And xloc < box5_Xpos + box5.Width) And (yloc < box5_Ypos + box5.Height And yloc > box5_Ypos)) Then
            If (Me.capturedDots = 4 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1) Then

                Me.box5.Width = Me.box5.Width * 1.2
                Me.box5.Height = Me.box5.Height * 1.2
                Me.capturedDots = 5
                Me.dot5status = 1
                Me.arrow_Xpos = box6_Xpos - Me.arrow.Width
                Me.arrow_Ypos = box6_Ypos
                Call continueGame()
            ElseIf (Me.capturedDots < 4) Then


                Call WrongOrder()

            End If

        End If

        If ((xloc > box6_Xpos And xloc < box6_Xpos + box6.Width) And (yloc < box6_Ypos + box6.Height And yloc > box6_Ypos)) Then
            If (Me.capturedDots = 5 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1) Then

                Me.box6.Width = Me.box6.Width * 1.2
                Me.box6.Height = Me.box6.Height * 1.2
                Me.capturedDots = 6
                Me.dot6status = 1
                Me.arrow_Xpos = box7_Xpos - Me.arrow.Width
                Me.arrow_Ypos = box7_Ypos
                Call continueGame()
            ElseIf (Me.capturedDots < 5) Then


                Call WrongOrder()

            End If

        End If
        If ((xloc > box7_Xpos And xloc < box7_Xpos + box7.Width) And (yloc < box7_Ypos + box7.Height And yloc > box7_Ypos)) Then
            If (Me.capturedDots = 6 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1) Then

                Me.box7.Width = Me.box7.Width * 1.2
                Me.box7.Height = Me.box7.Height * 1.2
                Me.capturedDots = 7
                Me.dot7status = 1
                Me.arrow_Xpos = box8_Xpos - Me.arrow.Width
                Me.arrow_Ypos = box8_Ypos
                Call continueGame()
            ElseIf (Me.capturedDots < 6) Then


                Call WrongOrder()

            End If

        End If

        If ((xloc > box8_Xpos And xloc < box8_Xpos + box8.Width) And (yloc < box8_Ypos + box8.Height And yloc > box8_Ypos)) Then
            If (Me.capturedDots = 7 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And dot7status = 1) Then

                Me.box8.Width = Me.box8.Width * 1.2
                Me.box8.Height = Me.box8.Height * 1.2
                Me.capturedDots = 8
                Me.dot8status = 1
                Me.arrow_Xpos = box9_Xpos - Me.arrow.Width
                Me.arrow_Ypos = box9_Ypos
                Call continueGame()
            ElseIf (Me.capturedDots < 7) Then


                Call WrongOrder()

            End If

        End If
        If ((xloc > box9_Xpos And xloc < box9_Xpos + box9.Width) And (yloc < box9_Ypos + box9.Height And yloc > box9_Ypos)) Then
            If (Me.capturedDots = 8 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1) Then

                Me.box9.Width = Me.box9.Width * 1.2
                Me.box9.Height = Me.box9.Height * 1.2
                Me.capturedDots = 9
                Me.dot9status = 1
                Me.arrow_Xpos = box10_Xpos - Me.arrow.Width
                Me.arrow_Ypos = box10_Ypos
            ElseIf (Me.capturedDots < 8) Then


                Call WrongOrder()

            End If

        End If
        If ((xloc > box10_Xpos And xloc < box10_Xpos + box10.Width) And (yloc < box10_Ypos + box10.Height And yloc > box10_Ypos)) Then
            If (Me.capturedDots = 9 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1) Then

                Me.box10.Width = Me.box10.Width * 1.2
                Me.box10.Height = Me.box10.Height * 1.2
                Me.capturedDots = 10
                Me.dot10status = 1
                Me.arrow_Xpos = box11_Xpos - Me.arrow.Width
                Me.arrow_Ypos = box11_Ypos
            ElseIf (Me.capturedDots < 9) Then


                Call WrongOrder()

            End If

        End If

        If ((xloc > box11_Xpos And xloc < box11_Xpos + box11.Width) And (yloc < box11_Ypos + box11.Height And yloc > box11_Ypos)) Then
            If (Me.capturedDots = 10 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 And Me.dot10status = 1) Then

                Me.box11.Width = Me.box11.Width * 1.2
                Me.box11.Height = Me.box11.Height * 1.2
                Me.capturedDots = 11
                Me.dot11status = 1
                Me.arrow_Xpos = box12_Xpos - Me.arrow.Width
                Me.arrow_Ypos = box12_Ypos
                Call continueGame()
            ElseIf (Me.capturedDots < 10) Then


                Call WrongOrder()

            End If

        End If
        If ((xloc > box12_Xpos And xloc < box12_Xpos + box12.Width) And (yloc < box12_Ypos + box12.Height And yloc > box12_Ypos)) Then
            If (Me.capturedDots = 11 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 And Me.dot10status = 1 And Me.dot11status = 1) Then


                Me.box12.Width = Me.box12.Width * 1.2
                Me.box12.Height = Me.box12.Height * 1.2
                Me.capturedDots = 12
                Me.dot12status = 1
                Me.arrow_Xpos = box13_Xpos - Me.arrow.Width
                Me.arrow_Ypos = box13_Ypos
                Call continueGame()
            ElseIf (Me.capturedDots < 11) Then


                Call WrongOrder()

            End If

        End If
        If ((xloc > box13_Xpos And xloc < box13_Xpos + box13.Width) And (yloc < box13_Ypos + box13.Height And yloc > box13_Ypos)) Then
            If (Me.capturedDots = 12 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 And Me.dot10status = 1 And Me.dot11status = 1 And Me.dot12status = 1) Then


                Me.box13.Width = Me.box13.Width * 1.2
                Me.box13.Height = Me.box13.Height * 1.2
                Me.capturedDots = 13
                Me.dot13status = 1
                Me.arrow_Xpos = box14_Xpos - Me.arrow.Width
                Me.arrow_Ypos = box14_Ypos
                Call continueGame()
            ElseIf (Me.capturedDots < 12) Then


                Call WrongOrder()

            End If

        End If
        If ((xloc > box14_Xpos And xloc < box14_Xpos + box14.Width) And (yloc < box14_Ypos + box14.Height And yloc > box14_Ypos)) Then
            If (Me.capturedDots = 13 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 And Me.dot10status = 1 And Me.dot11status = 1 And Me.dot12status = 1 And Me.dot13status = 1) Then


                Me.box14.Width = Me.box14.Width * 1.2
                Me.box14.Height = Me.box14.Height * 1.2
                Me.capturedDots = 14
                Me.dot14status = 1
                Me.arrow_Xpos = box15_Xpos - Me.arrow.Width
                Me.arrow_Ypos = box15_Ypos
                Call continueGame()
            ElseIf (Me.capturedDots < 13) Then


                Call WrongOrder()

            End If

        End If
        If ((xloc > box15_Xpos And xloc < box15_Xpos + box15.Width) And (yloc < box15_Ypos + box15.Height And yloc > box15_Ypos)) Then
            If (Me.capturedDots = 14 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 And Me.dot10status = 1 And Me.dot11status = 1 And Me.dot12status = 1 And Me.dot13status = 1 And Me.dot14status = 1) Then


                Me.box15.Width = Me.box15.Width * 1.2
                Me.box15.Height = Me.box15.Height * 1.2
                Me.capturedDots = 15
                Me.dot15status = 1
                Me.arrow.Visible = False
                ' Box16 keeps moving, so the arrow cannot be placed once here. showArrow = 1 makes
                ' enemy1_Timer move the arrow onto box16 on every tick.
                Me.showArrow = 1

            ElseIf (Me.capturedDots < 14) Then


                Call WrongOrder()

            End If

        End If

        ' box16 moves, so this test uses the Left and Top left by the last enemy1_Timer tick, not
        ' the place where it started.
        If ((xloc > box16_Xpos And xloc < box16_Xpos + box16.Width) And (yloc < box16_Ypos + box16.Height And yloc > box16_Ypos)) Then
            If (Me.capturedDots = 15 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 And Me.dot10status = 1 And Me.dot11status = 1 And Me.dot12status = 1 And Me.dot13status = 1 And Me.dot14status = 1 And Me.dot15status = 1) Then


                Me.box16.Width = Me.box16.Width * 1.2
                Me.box16.Height = Me.box16.Height * 1.2
                Me.capturedDots = 16
                Me.dot16status = 1
                ' Stopping enemy1_Timer freezes box16 where it was caught. It also stops the arrow
                ' following box16. showArrow = 2 hands the arrow over to enemy2_Timer and box17.
                Me.enemy1_Timer.Enabled = False
                Me.arrow.Visible = False
                Me.showArrow = 2

            ElseIf (Me.capturedDots < 15) Then


                Call WrongOrder()

            End If

        End If

        ' box17 is also moving, so the test uses its Left and Top after the last enemy2_Timer
        ' tick. It is the only capture that leads to endLevel.
        If ((xloc > box17_Xpos And xloc < box17_Xpos + box17.Width) And (yloc < box17_Ypos + box17.Height And yloc > box17_Ypos)) Then
            If (Me.capturedDots = 16 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 And Me.dot10status = 1 And Me.dot11status = 1 And Me.dot12status = 1 And Me.dot13status = 1 And Me.dot14status = 1 And Me.dot15status = 1 And Me.dot16status = 1) Then


                Me.box17.Width = Me.box17.Width * 1.2
                Me.box17.Height = Me.box17.Height * 1.2
                Me.capturedDots = 17
                Me.dot17status = 1
                Me.enemy2_Timer.Enabled = False
                ' Capturing box17 finishes the level. Stopping enemy2_Timer first keeps the last
                ' box still while the curtain closes.
                Call endLevel()
            ElseIf (Me.capturedDots < 16) Then

                Call WrongOrder()

            End If

        End If

    End Sub
#End Region

#Region " Draw fireworks Subs "
    ''' <summary>
    ''' Draws one outline rectangle whose top-left corner is the box's top-left corner, sized by the
    ''' current factors. Earlier, smaller outlines stay on the form surface, so the effect builds up
    ''' as a growing stack of rectangles until the background is redrawn.
    ''' </summary>
    Public Sub dot1fx()
        Me.fireowrks_gfx1.DrawRectangle(thiscolor2, box1_Xpos, box1_Ypos, Me.fireworks_xfactor, Me.fireworks_yfactor)
    End Sub
    ''' <summary>
    ''' dot2fx to dot5fx repeat dot1fx for boxes 2 to 5, each with its own Graphics object and its
    ''' own factor pair.
    ''' </summary>
    Public Sub dot2fx()
        Me.fireowrks_gfx2.DrawRectangle(thiscolor2, box2_Xpos, box2_Ypos, Me.fireworks_xfactor2, Me.fireworks_yfactor2)
    End Sub
    Public Sub dot3fx()
        Me.fireowrks_gfx3.DrawRectangle(thiscolor2, box3_Xpos, box3_Ypos, Me.fireworks_xfactor3, Me.fireworks_yfactor3)

    End Sub
    Public Sub dot4fx()
        Me.fireowrks_gfx4.DrawRectangle(thiscolor2, box4_Xpos, box4_Ypos, Me.fireworks_xfactor4, Me.fireworks_yfactor4)
    End Sub
    Public Sub dot5fx()
        Me.fireowrks_gfx5.DrawRectangle(thiscolor2, box5_Xpos, box5_Ypos, Me.fireworks_xfactor5, Me.fireworks_yfactor5)
    End Sub
#End Region


    Public Sub endLevel()

        ' levelDone is set before the gameover check. This way MouseUp stops calling WrongOrder
        ' even when no curtain follows. With no lives left (gameover = 1) the curtain and next
        ' level are not started.
        levelDone = 1
        If (Me.gameover = 0) Then
            Me.Display_Timer.Enabled = False
            Me.crash_Timer.Enabled = False
            ' By this point enemy1_Timer and enemy2_Timer are already off, stopped by the box16
            ' and box17 captures. color_Timer stays on because the curtain still draws with
            ' thiscolor.
            Me.close_curtain_Timer.Enabled = True

        End If

    End Sub

    ''' <summary>
    ''' Called after most captures; its only effect is to turn crash_Timer on.
    ''' </summary>
    Public Sub continueGame()

        Me.crash_Timer.Enabled = True


    End Sub
    Private Sub fireworks_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer.Tick


        ' The effect grows for 49 ticks. At exactly 50 nothing is drawn, and the timer stops on
        ' the 51st tick. Because the factors are Integer, adding 1.3 rounds each time: 5 + 1.3 =
        ' 6.3 is stored as 6. So height grows by 1 and width by 3 per tick, ending at 54 and 152.
        Me.fwcounter = Me.fwcounter + 1

        If (Me.fwcounter < 50) Then

            Me.fireworks_xfactor = Me.fireworks_xfactor + 3
            Me.fireworks_yfactor = Me.fireworks_yfactor + 1.3
            Call dot1fx()
        End If


        If (Me.fwcounter > 50) Then
            Me.fireworks_Timer.Enabled = False
        End If



    End Sub

    ''' <summary>
    ''' Uses the same schedule as fireworks_Timer, but with the fields suffixed 2 and with dot2fx.
    ''' It grows for 49 ticks and stops once fwcounter2 passes 50.
    ''' </summary>
    Private Sub fireworks_Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer2.Tick


        Me.fwcounter2 = Me.fwcounter2 + 1

        If (Me.fwcounter2 < 50) Then

            Me.fireworks_xfactor2 = Me.fireworks_xfactor2 + 3
            Me.fireworks_yfactor2 = Me.fireworks_yfactor2 + 1.3

            Call dot2fx()
        End If


        If (Me.fwcounter2 > 50) Then

            Me.fireworks_Timer2.Enabled = False
        End If



    End Sub

    Private Sub fireworks_Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer3.Tick


        Me.fwcounter3 = Me.fwcounter3 + 1

        If (Me.fwcounter3 < 50) Then

            Me.fireworks_xfactor3 = Me.fireworks_xfactor3 + 3
            Me.fireworks_yfactor3 = Me.fireworks_yfactor3 + 1.3

            Call dot3fx()
        End If


        If (Me.fwcounter3 > 50) Then
            Me.fireworks_Timer3.Enabled = False
        End If



    End Sub

    Private Sub fireworks_Timer4_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer4.Tick


        Me.fwcounter4 = Me.fwcounter4 + 1

        If (Me.fwcounter4 < 50) Then

            Me.fireworks_xfactor4 = Me.fireworks_xfactor4 + 3
            Me.fireworks_yfactor4 = Me.fireworks_yfactor4 + 1.3

            Call dot4fx()
        End If


        If (Me.fwcounter4 > 50) Then
            Me.fireworks_Timer4.Enabled = False
        End If

    End Sub

    Private Sub fireworks_Timer5_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer5.Tick


        Me.fwcounter5 = Me.fwcounter5 + 1

        If (Me.fwcounter5 < 50) Then

            Me.fireworks_xfactor5 = Me.fireworks_xfactor5 + 3
            Me.fireworks_yfactor5 = Me.fireworks_yfactor5 + 1.3

            Call dot5fx()
        End If


        If (Me.fwcounter5 > 50) Then
            Me.fireworks_Timer5.Enabled = False
        End If


    End Sub
    ''' <summary>
    ''' The clock fields belong to Form1, so this timer carries on from whatever values they hold.
    ''' Nothing in this form sets them back to zero.
    ''' </summary>
    Private Sub Display_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Display_Timer.Tick
        '####################################################
        '# This time routine is determining the minutes,### '
        '#seconds and milliseconds #######'' #############   '
        'this routine is dimensioned to display the time  #########'
        'under control ##################' ################'#########
        Form1.milliseconds = Form1.milliseconds + 1
        If Form1.milliseconds = 10 Then
            Form1.seconds = Form1.seconds + 1
            Form1.milliseconds = 0
        End If

        ' Both checks run in the same tick, so the carry passes through. From minutes 0, seconds
        ' 59, milliseconds 9, one tick gives milliseconds 10, then seconds 60 with milliseconds 0,
        ' then minutes 1 with seconds 0.
        If Form1.seconds = 60 Then
            Form1.minutes = Form1.minutes + 1
            Form1.seconds = 0
        End If
        ' The Integers are converted to text with no padding, so five seconds shows as 5, not 05.
        minutes_Label.Text = Form1.minutes
        millisec_Label.Text = Form1.milliseconds
        sec_Label.Text = Form1.seconds

    End Sub
    ''' <summary>
    ''' Puts the arrow back at box1 and stops it following either moving box. Load calls it before
    ''' play starts, and WrongOrder calls it after every mistake.
    ''' </summary>
    Public Sub placeArrow()
        Me.showArrow = 0
        ' arrowState is shared; when it is not 1 the arrow stays hidden, and the enemy timers
        ' check it as well.
        If (arrowState = 1) Then
            Me.arrow.Visible = True
            Me.arrow_Xpos = box1_Xpos - Me.arrow.Width
            Me.arrow_Ypos = box1_Ypos
        End If
    End Sub
    Public Sub placeDots()

        ' Masking with Integer.MaxValue keeps the tick count a non-negative Integer seed. Next's
        ' upper bound is exclusive: Next(25, 30) gives 25 to 29. Only boxes 1 to 13 are placed
        ' here.
        Dim rnd As New Random(CInt(DateTime.Now.Ticks And Integer.MaxValue))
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


        ' The positions are drawn first and only then copied into the controls through the Xpos
        ' and Ypos properties. Each box's range is fixed in the code, so the layout changes only
        ' by a few pixels between calls.
        Me.box1_Xpos = box1_randomX
        Me.box1_Ypos = box1_randomY

        Me.box2_Xpos = box2_randomX
        Me.box2_Ypos = box2_randomY

        Me.box3_Xpos = box3_randomX
        Me.box3_Ypos = box3_randomY

        Me.box4_Xpos = box4_randomX
        Me.box4_Ypos = box4_randomY

        Me.box5_Xpos = box5_randomX
        Me.box5_Ypos = box5_randomY

        Me.box6_Xpos = box6_randomX
        Me.box6_Ypos = box6_randomY

        Me.box7_Xpos = box7_randomX
        Me.box7_Ypos = box7_randomY

        Me.box8_Xpos = box8_randomX
        Me.box8_Ypos = box8_randomY

        Me.box9_Xpos = box9_randomX
        Me.box9_Ypos = box9_randomY

        Me.box10_Xpos = box10_randomX
        Me.box10_Ypos = box10_randomY

        Me.box11_Xpos = box11_randomX
        Me.box11_Ypos = box11_randomY

        Me.box12_Xpos = box12_randomX
        Me.box12_Ypos = box12_randomY

        Me.box13_Xpos = box13_randomX
        Me.box13_Ypos = box13_randomY

    End Sub


    Private Sub close_curtain_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles close_curtain_Timer.Tick

        ' Both clocks stop before level_Panel is shown, so the time on the panel stays fixed while
        ' the curtain closes.
        Me.LevelTimer.Enabled = False


        Me.Display_Timer.Enabled = False

        Me.level_Panel.Visible = True


        Me.soundOFFPictureBox.Visible = False
        Me.soundOn_PictureBox.Visible = False

        ' Later ticks set these controls hidden again, which leaves them as they are, so these
        ' lines take effect on the first curtain tick.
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
        Me.box16.Visible = False
        Me.box17.Visible = False
        Me.crayon1.Visible = False
        Me.crayon2.Visible = False
        Me.crayon3.Visible = False
        Me.crayon4.Visible = False
        Me.crayon5.Visible = False
        Me.arrow.Visible = False

        Me.curtainCounter = Me.curtainCounter + 1
        ' With mouseon at 0, MouseMove no longer draws the trail over the curtain.
        Me.mouseon = 0
        ' Each tick draws one horizontal line from curtainX to x = 240 and moves down one pixel.
        ' Over 319 ticks this covers the 240 by 320 client area from the top. curtainX and
        ' curtainY start at 0.
        If (Me.curtainCounter > 0 And Me.curtainCounter < 320) Then

            Me.sec_Label.Visible = False
            Me.timeLabel.Visible = False
            Me.millisec_Label.Visible = False
            Me.minutes_Label.Visible = False
            Me.Label2.Visible = False
            Me.Label1.Visible = False

            Me.PictureBox1.Visible = False
            Me.Panel1.Visible = False

            ' Tick k draws at y = k - 1, because curtainY starts at 0 and grows after each draw.
            ' Tick 1 draws at y 0 and tick 319 at y 318.
            Me.close_gfx.DrawLine(thiscolor, curtainX, curtainY, 240, curtainY)


            Me.curtainY = Me.curtainY + 1
        End If
        If (Me.curtainCounter > 270) Then
            Me.Label1.Visible = False

        End If

        ' The timer is stopped in the same tick that shows Form33, so only one Form33 is created.
        ' color_Timer is stopped too, because thiscolor is still used for the curtain lines until
        ' then.
        If (Me.curtainCounter >= 320) Then

            Me.color_Timer.Enabled = False

            Me.close_curtain_Timer.Enabled = False

            ' frmForm33 is declared outside this class. This form is neither closed nor hidden
            ' here.
            frmForm33 = New Form33()
            frmForm33.Show()
        End If

    End Sub

    ''' <summary>
    ''' If xmov were 6 and box16 had Left 210 and Width 24, the test 210 &gt;= 216 fails and the box
    ''' moves to 216; on the next tick 216 &gt;= 216 holds and xmov becomes -6. The box can
    ''' therefore reach the edge exactly but never passes it by a full step.
    ''' </summary>
    Private Sub enemy1_Timer_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy1_Timer.Tick

        ' Bounce off the 240 by 320 client area. The direction flips when the box's far edge
        ' reaches the border. xmov and ymov are shared with code outside this form.
        If (Me.box16_Ypos >= 320 - Me.box16.Height) Then
            ymov = ymov * -1
        End If

        If (Me.box16_Ypos <= 0) Then
            ymov = ymov * -1
        End If

        If (Me.box16_Xpos >= 240 - Me.box16.Width) Then
            xmov = xmov * -1
        End If

        If (Me.box16_Xpos <= 0) Then
            xmov = xmov * -1
        End If
        ' The arrow is placed from the position before this tick's move, so it stays one step
        ' behind box16.
        If (Me.showArrow = 1 And arrowState = 1) Then
            Me.arrow.Visible = True
            Me.arrow_Xpos = box16_Xpos - Me.arrow.Width
            Me.arrow_Ypos = box16_Ypos

        End If


        Me.box16_Ypos = Me.box16_Ypos + ymov

        Me.box16_Xpos = Me.box16_Xpos + xmov



    End Sub

    Private Sub enemy2_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy2_Timer.Tick


        ' Flipping the sign gives the same bounce as box16 even though the step is subtracted. If
        ' ymov2 is -4, box17 moves down by 4; at the bottom edge it becomes 4, and subtracting
        ' then moves the box up.
        If (Me.box17_Ypos >= 320 - Me.box17.Height) Then
            ymov2 = ymov2 * -1
        End If

        If (Me.box17_Ypos <= 0) Then
            ymov2 = ymov2 * -1
        End If

        If (Me.box17_Xpos >= 240 - Me.box17.Width) Then
            xmov2 = xmov2 * -1
        End If

        If (Me.box17_Xpos <= 0) Then
            xmov2 = xmov2 * -1
        End If


        ' box17 subtracts its step where box16 adds it, so for equal step values the two boxes
        ' start off in opposite directions.
        Me.box17_Ypos = Me.box17_Ypos - ymov2

        Me.box17_Xpos = Me.box17_Xpos - xmov2

        ' Unlike box16, the arrow is placed after this tick's move, so it lines up with box17's
        ' new position.
        If (Me.showArrow = 2 And arrowState = 1) Then
            Me.arrow.Visible = True
            Me.arrow_Xpos = box17_Xpos - Me.arrow.Width
            Me.arrow_Ypos = box17_Ypos

        End If
    End Sub


    Private Sub PictureBox1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        ' Both clocks pause while the question is open. No and Cancel both resume them.
        Me.Display_Timer.Enabled = False
        Me.LevelTimer.Enabled = False
        Dim snd1 As New sound_stop(strAppDir & "\stellar_0.wav")
        snd1.Play()

        Dim answer As MsgBoxResult = MsgBox("Do you really want to exit this level and return to the main menu?", MsgBoxStyle.YesNoCancel, "ElroVo")
        ' Only Yes leaves the level. It stops the play timers and shows a fresh home form, while
        ' this form itself is left open.
        If (answer = MsgBoxResult.Yes) Then

            Me.color_Timer.Enabled = False
            Me.crash_Timer.Enabled = False
            Me.Display_Timer.Enabled = False
            Me.close_curtain_Timer.Enabled = False
            Me.enemy1_Timer.Enabled = False
            Me.enemy2_Timer.Enabled = False

            ' An existing home form is closed and replaced so only one is open after leaving the
            ' level.
            If (frmhome Is Nothing) Then
                frmhome = New home()
            Else
                frmhome.Close()
                frmhome = New home()
            End If

            frmhome.Show()

        Else
            ' No and Cancel both end up here. Resuming also replays the music file when soundState
            ' is 1.
            Me.Display_Timer.Enabled = True
            Me.LevelTimer.Enabled = True
            If (soundState = 1) Then
                Dim snd2 As New Sound(strAppDir & "\GZero_Clubber01_15000.wav")
                snd2.Play()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Only lives from 0 to 5 change the crayons. Other values leave them as they are.
    ''' </summary>
    Public Sub updateLives()

        ' Each If tests lives separately, and for 0 to 5 exactly one of them matches. Example:
        ' dropping from 3 to 2 hides crayon3 while crayon1 and crayon2 stay shown.
        If (lives = 5) Then

            Me.crayon1.Visible = True
            Me.crayon2.Visible = True
            Me.crayon3.Visible = True
            Me.crayon4.Visible = True
            Me.crayon5.Visible = True

        End If
        If (lives = 4) Then
            Me.crayon1.Visible = True
            Me.crayon2.Visible = True
            Me.crayon3.Visible = True
            Me.crayon4.Visible = True
            Me.crayon5.Visible = False

        End If
        If (lives = 3) Then
            Me.crayon1.Visible = True
            Me.crayon2.Visible = True
            Me.crayon3.Visible = True
            Me.crayon4.Visible = False
            Me.crayon5.Visible = False
        End If


        If (lives = 2) Then
            Me.crayon1.Visible = True
            Me.crayon2.Visible = True
            Me.crayon3.Visible = False
            Me.crayon4.Visible = False
            Me.crayon5.Visible = False
        End If

        If (lives = 1) Then
            Me.crayon1.Visible = True
            Me.crayon2.Visible = False
            Me.crayon3.Visible = False
            Me.crayon4.Visible = False
            Me.crayon5.Visible = False
        End If

        If (lives = 0) Then

            Me.crayon1.Visible = False
            Me.crayon2.Visible = False
            Me.crayon3.Visible = False
            Me.crayon4.Visible = False
            Me.crayon5.Visible = False

            ' At 0 lives play stops and try_again is shown. gameover = 1 also keeps endLevel from
            ' starting the curtain.
            Me.crash_Timer.Enabled = False
            Me.Display_Timer.Enabled = False
            Me.enemy1_Timer.Enabled = False
            Me.enemy2_Timer.Enabled = False
            Me.try_again.Visible = True
            gameover = 1
        End If

    End Sub

    ''' <summary>
    ''' Leaving through try_again stops this form's timers before a fresh home form is shown.
    ''' </summary>
    Private Sub try_again_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles try_again.Click

        Me.color_Timer.Enabled = False
        Me.crash_Timer.Enabled = False
        Me.Display_Timer.Enabled = False
        Me.close_curtain_Timer.Enabled = False
        Me.enemy1_Timer.Enabled = False
        Me.enemy2_Timer.Enabled = False


        ' frmhome is declared outside this class. An existing one is closed before the new one is
        ' made, so only the new home form is shown.
        If (frmhome Is Nothing) Then
            frmhome = New home()
        Else
            frmhome.Close()
            frmhome = New home()
        End If

        frmhome.Show()
    End Sub

    ''' <summary>
    ''' Counts the same way as Display_Timer, but into this form's own fields. Those start at 0 when
    ''' the form is created, so these labels measure time on this level only.
    ''' </summary>
    Private Sub LevelTimer_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LevelTimer.Tick
        '####################################################
        '# This time routine is determining the minutes,### '
        '#seconds and milliseconds #######'' #############   '
        'this routine is dimensioned to display the time  #########'
        'under control ##################' ################'#########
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
    ''' Each click plays the music file again. soundState is not changed here.
    ''' </summary>
    Private Sub soundOn_PictureBox_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOn_PictureBox.Click
        Dim snd1 As New Sound(strAppDir & "\GZero_Clubber01_15000.wav")
        snd1.Play()

    End Sub

    ''' <summary>
    ''' Plays stellar_0.wav through sound_stop. soundState is not changed here.
    ''' </summary>
    Private Sub soundOFFPictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOFFPictureBox.Click
        Dim snd1 As New sound_stop(strAppDir & "\stellar_0.wav")
        snd1.Play()

    End Sub
End Class
