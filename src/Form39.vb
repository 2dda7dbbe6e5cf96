Public Class Form39
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pen objects kept for the drawing effects.
    ''' </summary>
    ''' <remarks>These objects display the following colors Azure, Aquamarine,
    ''' Blue Violet, Plum, Dark Cyan, and Orange Red</remarks>
    Dim pencolor1 As Pen
    Dim pencolor2 As Pen
    Dim pencolor3 As Pen
    Dim pencolor4 As Pen
    Dim pencolor5 As Pen
    Dim pencolor6 As Pen

    ''' <summary>
    ''' Variables assigned to pen objects thiscolor on MouseMove event 
    ''' and thiscolor2 on TimeTick event.  The results are assigned randomly 
    ''' so the color is always changing when the mouse moves.
    ''' </summary>
    Dim thiscolor, thiscolor2 As Pen

    ''' <summary>
    ''' This holds 0 to 4 after each color_Timer tick. Both pickcolor and pickcolor2 use it to
    ''' choose their pen.
    ''' </summary>
    Dim counter As Integer

    ''' <summary>
    ''' numerous graphic objects defined in order to be able to 
    ''' draw anywhere you want when an event occurs.
    ''' </summary>
    ''' <remarks></remarks>
    Dim gfxobj1, gfxobj2, gfxobj3, gfxobj4, gfxobj5, gfxobj6, gfxobj7 As Graphics
    Dim bgImage As Image


    ''' <summary>
    ''' numerous graphic objects defined in order to be able to 
    ''' draw anywhere you want when an explosion occurs.
    ''' </summary>
    ''' <remarks></remarks>
    Dim fireowrks_gfx1, fireowrks_gfx2, fireowrks_gfx3 As Graphics
    Dim fireowrks_gfx4, fireowrks_gfx5 As Graphics

    ''' <summary>
    ''' graphic object used for displying window closing.
    ''' </summary>
    ''' <remarks></remarks>
    Dim close_gfx As Graphics

    ''' <summary>
    ''' each of these variable are x factors used to create the 
    ''' explosion effect by adding this value to their current position
    ''' everytime the timer procedure is called.
    ''' </summary>
    Dim fireworks_xfactor, fireworks_yfactor As Integer
    Dim fireworks_xfactor2, fireworks_yfactor2 As Integer
    Dim fireworks_xfactor3, fireworks_yfactor3 As Integer
    Dim fireworks_xfactor4, fireworks_yfactor4 As Integer
    Dim fireworks_xfactor5, fireworks_yfactor5 As Integer

    ''' <summary>
    ''' These variables are used to stop the time when the factor 
    ''' approaches a value of 50.
    ''' </summary>
    ''' <remarks></remarks>
    Dim fwcounter, fwcounter2, fwcounter3 As Integer
    Dim fwcounter4, fwcounter5 As Integer

    ''' <summary>
    ''' The x and y location of the mouse pointer at any given moment
    ''' </summary>
    ''' <remarks></remarks>
    Dim xloc, yloc As Integer


    ''' <summary>
    ''' These are the variable names for the capture game
    ''' </summary>
    ''' <remarks></remarks>
    Dim totaldots, capturedDots As Integer
    ''' <summary>
    ''' Each status is 0 until its box is captured in order, then 1. WrongOrder sets all of them
    ''' back to 0.
    ''' </summary>
    Dim dot1status, dot2status, dot3status, dot4status, dot5status As Integer
    Dim dot6status, dot7status, dot8status, dot9status, dot10status As Integer
    Dim dot11status, dot12status, dot13status, dot14status, dot15status As Integer
    Dim dot16status, dot17status, dot18status, dot19status, dot20status As Integer

    Dim seconds, milliseconds As Integer

    ''' <summary>
    ''' this gameover status is not the final game over, but the individual level
    ''' over since the game allows you to take certain number of wrong moves in each level
    ''' </summary>
    ''' <remarks></remarks>
    Dim gameover, levelDone, loosingLife As Integer

    ''' <summary>
    ''' These variables serve to give the random positions on the screen
    ''' for the balls.
    ''' </summary>
    ''' <remarks></remarks>
    Dim box1_randomX, box1_randomY, box2_randomX, box2_randomY As Integer
    Dim box3_randomX, box3_randomY, box4_randomX, box4_randomY As Integer
    Dim box5_randomX, box5_randomY, box6_randomX, box6_randomY As Integer
    Dim box7_randomX, box7_randomY, box8_randomX, box8_randomY As Integer
    Dim box9_randomX, box9_randomY, box10_randomX, box10_randomY As Integer
    Dim box11_randomX, box11_randomY, box12_randomX, box12_randomY As Integer
    Dim box13_randomX, box13_randomY, box14_randomX, box14_randomY As Integer
    Dim box15_randomX, box15_randomY, box16_randomX, box16_randomY As Integer
    Dim box17_randomX, box17_randomY, box18_randomX, box18_randomY As Integer
    Dim box19_randomX, box19_randomY, box20_randomX, box20_randomY As Integer


    ''' <summary>
    ''' Here we store positions used into the close curtain effect.
    ''' </summary>
    ''' <remarks></remarks>
    Dim curtainX, curtainY, curtainCounter As Integer

    ''' <summary>
    ''' This variable tells which dot the arrow follows.
    ''' Remember, the arrow is used to help you keep track of the sequence od dots you need
    ''' to follow in order to be successful in the level.
    ''' </summary>
    ''' <remarks>If this variable equals 0, the arrow follows the sequence of the
    ''' fixed boxes.  If it equals 1, 2 or 3, the arrow follows the moving
    ''' boxes 18, 19 or 20.</remarks>
    Dim showArrow As Integer


    ''' <summary>
    ''' We use the variable mouseon to decide whether or not the fingerprint
    ''' effect is drawn while moving the mouse.  When mouseon = 1,
    ''' the fingerprint effect shows when moving the mouse.  The closing
    ''' curtain sets this variable to zero.
    ''' </summary>
    ''' <remarks></remarks>
    Dim mouseon As Integer


    ''' <summary>
    ''' We use the variable strAppDir to episodically get a new path for 
    ''' accessing and playing sounds, images, or calling other forms.  Therefore,
    ''' this prevents us of hard coding the entire path for instance: C:\folder1\folder2\folder3\file.bin.
    ''' ANd allow for a transferable application regardless of where it is stored in ones hard drive.
    ''' </summary>
    ''' <remarks></remarks>
    Private strAppDir As String


    ''' <summary>
    '''  in this constructor we initialize the variables described above.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()
        ' Starting at 1 means a wrong move made before box 1 is ever touched still costs a life.
        Me.loosingLife = 1
        Me.seconds1 = 0
        Me.milliseconds1 = 0
        Me.minutes1 = 0
        Me.gameover = 0
        ' Set up the pens.
        Me.pencolor1 = New Pen(Color.Azure)
        Me.pencolor2 = New Pen(Color.Aquamarine)
        Me.pencolor3 = New Pen(Color.BlueViolet)
        Me.pencolor4 = New Pen(Color.Plum)
        Me.pencolor5 = New Pen(Color.DarkCyan)
        Me.pencolor6 = New Pen(Color.OrangeRed)

        Me.counter = 0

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
        Me.fwcounter = 0
        Me.fwcounter2 = 0
        Me.fwcounter3 = 0
        Me.fwcounter4 = 0
        Me.fwcounter5 = 0

        Me.totaldots = 15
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
        Me.dot18status = 0
        Me.dot19status = 0
        Me.dot20status = 0
        Me.seconds = 0
        Me.milliseconds = 0
        Me.levelDone = 0

        Me.curtainCounter = 0
        Me.showArrow = 0
        Me.mouseon = 1

        ' The directory of the executing module is the base for every sound and image path on this
        ' form.
        Me.strAppDir = System.IO.Path.GetDirectoryName( _
                                       System.Reflection.Assembly.GetExecutingAssembly().GetModules()(0) _
                                                        .FullyQualifiedName)

        ' If bg2.gif is missing from that directory, the Bitmap constructor throws and the form is
        ' never built. The load happens before InitializeComponent.
        bgImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))

        'required by .net compact framework windows form creator
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Paints the background image over the whole client area.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' The whole bitmap is stretched over the client area. Only the background is redrawn here.
        ' Trails, fireworks and curtain lines are drawn through CreateGraphics, so any repaint
        ' wipes them.
        With e.Graphics
            .DrawImage(bgImage, Me.ClientRectangle, _
            New Rectangle(0, 0, bgImage.Width, _
            bgImage.Height), GraphicsUnit.Pixel)
        End With
    End Sub

    ''' <summary>
    ''' Everytime this form is called out of memory, this procedure will start
    ''' working.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form17_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This runs before the timers start, so a level opened with 0 lives goes straight to
        ' try_again.
        Me.updateLives()
        If CTD_Options.soundState = 1 Then
            Dim sound1 As New Sound(strAppDir & "\island_club0.wav")
            sound1.Play()
            Me.soundOFFPictureBox.Visible = True
            Me.soundOn_PictureBox.Visible = True
        End If

        home.hideOpenForms()
        ' Each Graphics draws straight onto the form's surface and outside OnPaint, so nothing
        ' drawn through them survives a repaint. They are created in Load, after
        ' InitializeComponent has run.
        Me.gfxobj1 = Me.CreateGraphics()
        Me.gfxobj2 = Me.CreateGraphics()
        Me.gfxobj3 = Me.CreateGraphics()
        Me.gfxobj4 = Me.CreateGraphics()
        Me.gfxobj5 = Me.CreateGraphics()
        Me.gfxobj6 = Me.CreateGraphics()
        Me.gfxobj7 = Me.CreateGraphics()

        Me.fireowrks_gfx1 = Me.CreateGraphics()
        Me.fireowrks_gfx2 = Me.CreateGraphics()
        Me.fireowrks_gfx3 = Me.CreateGraphics()
        Me.fireowrks_gfx4 = Me.CreateGraphics()
        Me.fireowrks_gfx5 = Me.CreateGraphics()

        Me.close_gfx = Me.CreateGraphics()

        Me.placeArrow()

        ' None of these timers is enabled in the designer. The fireworks and curtain timers stay
        ' off until something else starts them.
        Me.color_Timer.Enabled = True
        Me.crash_Timer.Enabled = True
        Me.Display_Timer.Enabled = True
        Me.enemy1_Timer.Enabled = True
        Me.enemy2_Timer.Enabled = True
        Me.enemy3_Timer.Enabled = True
        Me.LevelTimer.Enabled = True

    End Sub

    ''' <summary>
    ''' This procedure takes care of detecting the point in which the mouse is at,
    ''' at any given time while moving the mouse.
    ''' </summary>
    ''' <param name="sender">asking for what control is taking care 
    ''' of the event.</param>
    ''' <param name="e">asking for the parameter that have been pass
    ''' to the procedure.  in this case e.X and e.Y represent the
    ''' coordinates.</param>
    ''' <remarks></remarks>
    Private Sub Form17_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

        'Respond to MouseMove event.
        ' Update xloc and yloc.
        xloc = e.X
        ' These keep the last stylus point after the stylus lifts. crash_Timer reads them, not the
        ' event, so it keeps testing that point every 24 ms until the next move.
        yloc = e.Y

        If Me.mouseon = 1 Then
            ' Before the first color_Timer tick, thiscolor is Nothing. counter is then still 0, so
            ' the first trail is OrangeRed.
            If Me.thiscolor Is Nothing Then
                Me.pickcolor()
            End If

            Me.gfxobj1.DrawRectangle(Me.thiscolor, xloc + 1, yloc, 3, 3)
            Me.gfxobj2.DrawEllipse(Me.thiscolor, xloc + 2, yloc + 2, 3, 3)
            Me.gfxobj3.DrawRectangle(Me.thiscolor, xloc + 3, yloc, 3, 3)
            Me.gfxobj4.DrawRectangle(Me.thiscolor, xloc, yloc + 1, 3, 3)
            Me.gfxobj5.DrawEllipse(Me.thiscolor, xloc, yloc + 2, 3, 3)
            Me.gfxobj6.DrawRectangle(Me.thiscolor, xloc - 1, yloc + 1, 3, 3)

        End If
       
    End Sub

    ''' <summary>
    ''' This procedure handles those instances when the user lifts the button and 
    ''' the user has not completed all of the required dots yet in order to
    ''' go the next level, therefore losing a life.
    ''' </summary>
    ''' <param name="sender">asking for what control is taking care 
    ''' of the event.</param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form17_MouseMove2(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        ' Any lift of the stylus before levelDone is 1 resets the whole sequence. The level has to
        ' be traced in one continuous stroke.
        If Me.levelDone <> 1 Then
            Me.WrongOrder()
        End If
    End Sub

    ''' <summary>
    ''' If the user does not follow the sequence order prescribed by the arrow, the
    ''' user will lose a life. We use this procedure to when a user lifts the mouse button
    ''' before touching all the dots in a specific level.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub WrongOrder()
        ' Only the first wrong move after box 1 is captured costs a life. This flag then drops to
        ' 0, and only a fresh capture of box 1 sets it back to 1. A later MouseUp or wrong touch
        ' still resets the level but does not take another crayon.
        If Me.loosingLife = 1 Then
            CTD_Options.lives = CTD_Options.lives - 1
            Me.updateLives()
            Me.loosingLife = 0
        End If
        ' placeArrow resets showArrow to 0, so the arrow returns to box 1 and the enemy timers
        ' stop steering it.
        Me.placeArrow()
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

        Me.bgImage = New System.Drawing.Bitmap(IO.Path.Combine(Me.strAppDir, "bg2.gif"))
        gfxobj1.Clear(Color.Transparent)
        ' Drawing the freshly loaded background over the full client area erases the stylus trail
        ' and any fireworks. This has to come after the Clear call, because the image covers
        ' whatever the clear leaves.
        Me.gfxobj7.DrawImage(Me.bgImage, Me.ClientRectangle, _
            New Rectangle(0, 0, bgImage.Width, bgImage.Height), GraphicsUnit.Pixel)

        ' Clearing capturedDots and every status flag together keeps the order rule intact. A
        ' capture needs capturedDots equal to one less than the box number, plus all earlier flags
        ' set to 1.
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
        Me.dot18status = 0
        Me.dot19status = 0
        Me.dot20status = 0
        Me.fwcounter = 0
        Me.fwcounter2 = 0
        Me.fwcounter3 = 0
        Me.fwcounter4 = 0
        Me.fwcounter5 = 0
        ' These timers may already be running. Setting Enabled again keeps the level going after
        ' the reset.
        If Me.gameover = 0 Then
            Me.crash_Timer.Enabled = True
            Me.enemy1_Timer.Enabled = True
            Me.enemy2_Timer.Enabled = True
        End If
        ' 24 is the designer size. This undoes the 1.2 growth of every captured box.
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
        Me.box18.Width = 24
        Me.box18.Height = 24
        Me.box19.Width = 24
        Me.box19.Height = 24
        Me.box20.Width = 24
        Me.box20.Height = 24

    End Sub

    ''' <summary>
    ''' Does nothing.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ScrollScreen()

    End Sub


    ''' <summary>
    ''' These read and write the control's Left and Top directly. The hit test and arrow placement
    ''' both go through them, so moving a box also moves its hit area.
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

    Public Property box8_Xpos() As Integer
        Get
            Return box8.Left
        End Get
        Set(ByVal value As Integer)
            box8.Left = value
        End Set
    End Property

    Public Property box8_Ypos() As Integer
        Get
            Return box8.Top
        End Get
        Set(ByVal value As Integer)
            box8.Top = value
        End Set
    End Property

    Public Property box9_Xpos() As Integer
        Get
            Return box9.Left
        End Get
        Set(ByVal value As Integer)
            box9.Left = value
        End Set
    End Property

    Public Property box9_Ypos() As Integer
        Get
            Return box9.Top
        End Get
        Set(ByVal value As Integer)
            box9.Top = value
        End Set
    End Property

    Public Property box10_Xpos() As Integer
        Get
            Return box10.Left
        End Get
        Set(ByVal value As Integer)
            box10.Left = value
        End Set
    End Property

    Public Property box10_Ypos() As Integer
        Get
            Return box10.Top
        End Get
        Set(ByVal value As Integer)
            box10.Top = value
        End Set
    End Property

    Public Property box11_Xpos() As Integer
        Get
            Return box11.Left
        End Get
        Set(ByVal value As Integer)
            box11.Left = value
        End Set
    End Property

    Public Property box11_Ypos() As Integer
        Get
            Return box11.Top
        End Get
        Set(ByVal value As Integer)
            box11.Top = value
        End Set
    End Property

    Public Property box12_Xpos() As Integer
        Get
            Return box12.Left
        End Get
        Set(ByVal value As Integer)
            box12.Left = value
        End Set
    End Property

    Public Property box12_Ypos() As Integer
        Get
            Return box12.Top
        End Get
        Set(ByVal value As Integer)
            box12.Top = value
        End Set
    End Property

    Public Property box13_Xpos() As Integer
        Get
            Return box13.Left
        End Get
        Set(ByVal value As Integer)
            box13.Left = value
        End Set
    End Property

    Public Property box13_Ypos() As Integer
        Get
            Return box13.Top
        End Get
        Set(ByVal value As Integer)
            box13.Top = value
        End Set
    End Property

    Public Property box14_Xpos() As Integer
        Get
            Return box14.Left
        End Get
        Set(ByVal value As Integer)
            box14.Left = value
        End Set
    End Property

    Public Property box14_Ypos() As Integer
        Get
            Return box14.Top
        End Get
        Set(ByVal value As Integer)
            box14.Top = value
        End Set
    End Property

    Public Property box15_Xpos() As Integer
        Get
            Return box15.Left
        End Get
        Set(ByVal value As Integer)
            box15.Left = value
        End Set
    End Property

    Public Property box15_Ypos() As Integer
        Get
            Return box15.Top
        End Get
        Set(ByVal value As Integer)
            box15.Top = value
        End Set
    End Property

    Public Property box16_Xpos() As Integer
        Get
            Return box16.Left
        End Get
        Set(ByVal value As Integer)
            box16.Left = value
        End Set
    End Property

    Public Property box16_Ypos() As Integer
        Get
            Return box16.Top
        End Get
        Set(ByVal value As Integer)
            box16.Top = value
        End Set
    End Property

    Public Property box17_Xpos() As Integer
        Get
            Return box17.Left
        End Get
        Set(ByVal value As Integer)
            box17.Left = value
        End Set
    End Property

    Public Property box17_Ypos() As Integer
        Get
            Return box17.Top
        End Get
        Set(ByVal value As Integer)
            box17.Top = value
        End Set
    End Property

    Public Property box18_Xpos() As Integer
        Get
            Return box18.Left
        End Get
        Set(ByVal value As Integer)
            box18.Left = value
        End Set
    End Property

    Public Property box18_Ypos() As Integer
        Get
            Return box18.Top
        End Get
        Set(ByVal value As Integer)
            box18.Top = value
        End Set
    End Property

    Public Property box19_Xpos() As Integer
        Get
            Return box19.Left
        End Get
        Set(ByVal value As Integer)
            box19.Left = value
        End Set
    End Property

    Public Property box19_Ypos() As Integer
        Get
            Return box19.Top
        End Get
        Set(ByVal value As Integer)
            box19.Top = value
        End Set
    End Property

    Public Property box20_Xpos() As Integer
        Get
            Return box20.Left
        End Get
        Set(ByVal value As Integer)
            box20.Left = value
        End Set
    End Property

    Public Property box20_Ypos() As Integer
        Get
            Return box20.Top
        End Get
        Set(ByVal value As Integer)
            box20.Top = value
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
    ''' This procedure is responsible for randomly picking 
    ''' different colors for the pens.
    ''' </summary>
    ''' <param name="sender">asking for what control is taking care 
    ''' of the event.</param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub color_Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles color_Timer.Tick
        ' Rnd returns a value from 0 up to but not including 1, so counter is always an integer
        ' from 0 to 4.
        Me.counter = CInt(Int(Rnd() * 5))
        Me.pickcolor()
        Me.pickcolor2()
    End Sub

    ''' <summary>
    ''' This procedure randomly generates different values for
    ''' the variable thiscolor.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub pickcolor()
        ' Each branch creates a new Pen. The value that counter holds when this runs decides which
        ' one.
        If (Me.counter = 0) Then
            Me.thiscolor = New Pen(Color.OrangeRed)
        End If
        If (Me.counter = 1) Then
            Me.thiscolor = New Pen(Color.Tomato)
        End If
        If (Me.counter = 2) Then
            Me.thiscolor = New Pen(Color.Plum)
        End If
        If (Me.counter = 3) Then
            Me.thiscolor = New Pen(Color.LightSkyBlue)
        End If
        If (Me.counter = 4) Then
            Me.thiscolor = New Pen(Color.Aqua)
        End If
        If (Me.counter = 5) Then
            Me.thiscolor = New Pen(Color.Yellow)
        End If
    End Sub

    ''' <summary>
    ''' This procedure randomly generates different values for
    ''' the variable thiscolor2.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub pickcolor2()
        If (Me.counter = 0) Then
            Me.thiscolor2 = New Pen(Color.CornflowerBlue)
        End If
        If (Me.counter = 1) Then
            Me.thiscolor2 = New Pen(Color.SeaGreen)
        End If
        If (Me.counter = 2) Then
            Me.thiscolor2 = New Pen(Color.AntiqueWhite)
        End If
        If (Me.counter = 3) Then
            Me.thiscolor2 = New Pen(Color.PapayaWhip)
        End If
        If (Me.counter = 4) Then
            Me.thiscolor2 = New Pen(Color.AntiqueWhite)
        End If
        If (Me.counter = 5) Then
            Me.thiscolor2 = New Pen(Color.Orchid)
        End If
    End Sub

    ''' <summary>
    ''' we check every 24 ms if the mouse cursor has touched 
    ''' a given dot.  This works if the mouse cursor location is 
    ''' greater than the location of the dot but also if
    ''' it is less than the location of the dot plus the width
    ''' of such dot.  We do the same for the y coordinate.
    ''' </summary>
    ''' <param name="sender">asking for what control is taking care 
    ''' of the event.</param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub crash_Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles crash_Timer.Tick
        ' The hit test uses strict comparisons, so the box's own left and top pixels do not count.
        ' For box 1 at (18,56) with size 24, hits are x 19 to 41 and y 57 to 79. Boxes are tested
        ' in order from 1 to 20 in one pass, so if the point also lies inside the next box, both
        ' can be captured in the same tick.
        If (xloc > Me.box1_Xpos And xloc < Me.box1_Xpos + Me.box1.Width) AndAlso (yloc < Me.box1_Ypos + Me.box1.Height And yloc > Me.box1_Ypos) Then
            If Me.capturedDots = 0 Then
                ' Width and Height are Integer, so the product is rounded on assignment: 24 * 1.2
                ' = 28.8 becomes 29. The bigger box also widens the area the hit test accepts.
                ' WrongOrder puts the size back to 24.
                Me.box1.Width = Me.box1.Width * 1.2
                Me.box1.Height = Me.box1.Height * 1.2
                Me.capturedDots = 1
                Me.dot1status = 1
                Me.arrow_Xpos = Me.box2_Xpos - Me.arrow.Width
                Me.arrow_Ypos = Me.box2_Ypos
                Me.loosingLife = 1
                Me.continueGame()
            End If

        End If
        'dot2
        If (xloc > Me.box2_Xpos And xloc < Me.box2_Xpos + Me.box2.Width) AndAlso (yloc < Me.box2_Ypos + Me.box2.Height And yloc > Me.box2_Ypos) Then

            ' Each box has three outcomes. If capturedDots is one below its number, the box is
            ' captured. If capturedDots is lower than that, the player skipped ahead and
            ' WrongOrder runs. Otherwise the box was already captured and nothing happens, so
            ' passing back over earlier boxes is not punished.
            If Me.capturedDots = 1 And Me.dot1status = 1 Then
                Me.box2.Width = Me.box2.Width * 1.2
                Me.box2.Height = Me.box2.Height * 1.2
                Me.capturedDots = 2
                Me.dot2status = 1
                Me.arrow_Xpos = Me.box3_Xpos - Me.arrow.Width
                Me.arrow_Ypos = Me.box3_Ypos
                Me.continueGame()
            ElseIf capturedDots < 1 Then
                Me.WrongOrder()
            End If

        End If
        'dot3
        If (xloc > Me.box3_Xpos And xloc < Me.box3_Xpos + Me.box3.Width) AndAlso (yloc < Me.box3_Ypos + Me.box3.Height And yloc > Me.box3_Ypos) Then
            If Me.capturedDots = 2 And Me.dot1status = 1 And Me.dot2status = 1 Then
                Me.box3.Width = Me.box3.Width * 1.2
                Me.box3.Height = Me.box3.Height * 1.2
                Me.capturedDots = 3
                Me.dot3status = 1
                Me.arrow_Xpos = Me.box4_Xpos - Me.arrow.Width
                Me.arrow_Ypos = Me.box4_Ypos
                Me.continueGame()
            ElseIf capturedDots < 2 Then
                Me.WrongOrder()
            End If
        End If

        'dot4
        If (xloc > Me.box4_Xpos And xloc < Me.box4_Xpos + Me.box4.Width) AndAlso (yloc < Me.box4_Ypos + Me.box4.Height And yloc > Me.box4_Ypos) Then
            If Me.capturedDots = 3 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 Then
                Me.box4.Width = Me.box4.Width * 1.2
                Me.box4.Height = Me.box4.Height * 1.2
                Me.capturedDots = 4
                Me.dot4status = 1
                Me.arrow_Xpos = Me.box5_Xpos - Me.arrow.Width
                Me.arrow_Ypos = Me.box5_Ypos
                Me.continueGame()
            ElseIf Me.capturedDots < 3 Then
                Me.WrongOrder()
            End If

        End If
        'dot5
        If (xloc > Me.box5_Xpos And xloc < Me.box5_Xpos + Me.box5.Width) AndAlso (yloc < Me.box5_Ypos + Me.box5.Height And yloc > Me.box5_Ypos) Then
            If Me.capturedDots = 4 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 Then
                Me.box5.Width = Me.box5.Width * 1.2
                Me.box5.Height = Me.box5.Height * 1.2
                Me.capturedDots = 5
                Me.dot5status = 1
                Me.arrow_Xpos = Me.box6_Xpos - Me.arrow.Width
                Me.arrow_Ypos = Me.box6_Ypos
                Me.continueGame()
            ElseIf capturedDots < 4 Then
                Me.WrongOrder()
            End If

        End If
        'dot6
        If (xloc > Me.box6_Xpos And xloc < Me.box6_Xpos + Me.box6.Width) AndAlso (yloc < Me.box6_Ypos + Me.box6.Height And yloc > Me.box6_Ypos) Then
            If Me.capturedDots = 5 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 Then
                Me.box6.Width = Me.box6.Width * 1.2
                Me.box6.Height = Me.box6.Height * 1.2
                Me.capturedDots = 6
                Me.dot6status = 1
                Me.arrow_Xpos = Me.box7_Xpos - Me.arrow.Width
                Me.arrow_Ypos = Me.box7_Ypos
                Me.continueGame()
            ElseIf capturedDots < 5 Then
                Me.WrongOrder()
            End If

        End If
        'dot7
        If (xloc > Me.box7_Xpos And xloc < Me.box7_Xpos + Me.box7.Width) AndAlso (yloc < Me.box7_Ypos + Me.box7.Height And yloc > Me.box7_Ypos) Then
            If Me.capturedDots = 6 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 Then
                Me.box7.Width = Me.box7.Width * 1.2
                Me.box7.Height = Me.box7.Height * 1.2
                Me.capturedDots = 7
                Me.dot7status = 1
                Me.arrow_Xpos = Me.box8_Xpos - Me.arrow.Width
                Me.arrow_Ypos = Me.box8_Ypos
                Me.continueGame()
            ElseIf capturedDots < 6 Then
                Me.WrongOrder()
            End If

        End If
        'dot8
        If (xloc > Me.box8_Xpos And xloc < Me.box8_Xpos + Me.box8.Width) AndAlso (yloc < Me.box8_Ypos + Me.box8.Height And yloc > Me.box8_Ypos) Then
            If Me.capturedDots = 7 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 Then
                Me.box8.Width = Me.box8.Width * 1.2
                Me.box8.Height = Me.box8.Height * 1.2
                Me.capturedDots = 8
                Me.dot8status = 1
                Me.arrow_Xpos = Me.box9_Xpos - Me.arrow.Width
                Me.arrow_Ypos = Me.box9_Ypos
                Me.continueGame()
            ElseIf capturedDots < 7 Then
                Me.WrongOrder()
            End If

        End If
        'dot9
        If (xloc > Me.box9_Xpos And xloc < Me.box9_Xpos + Me.box9.Width) AndAlso (yloc < Me.box9_Ypos + Me.box9.Height And yloc > Me.box9_Ypos) Then
            If Me.capturedDots = 8 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 Then
                Me.box9.Width = Me.box9.Width * 1.2
                Me.box9.Height = Me.box9.Height * 1.2
                Me.capturedDots = 9
                Me.dot9status = 1
                Me.arrow_Xpos = Me.box10_Xpos - Me.arrow.Width
                Me.arrow_Ypos = Me.box10_Ypos
            ElseIf capturedDots < 8 Then
                Me.WrongOrder()
            End If

        End If
        'dot10
        If (xloc > Me.box10_Xpos And xloc < Me.box10_Xpos + Me.box10.Width) AndAlso (yloc < Me.box10_Ypos + Me.box10.Height And yloc > Me.box10_Ypos) Then
            If Me.capturedDots = 9 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 Then
                Me.box10.Width = Me.box10.Width * 1.2
                Me.box10.Height = Me.box10.Height * 1.2
                Me.capturedDots = 10
                Me.dot10status = 1
                Me.arrow_Xpos = Me.box11_Xpos - Me.arrow.Width
                Me.arrow_Ypos = Me.box11_Ypos
            ElseIf capturedDots < 9 Then
                Me.WrongOrder()
            End If

        End If

        'dot11
        If (xloc > Me.box11_Xpos And xloc < Me.box11_Xpos + Me.box11.Width) AndAlso (yloc < Me.box11_Ypos + Me.box11.Height And yloc > Me.box11_Ypos) Then
            If Me.capturedDots = 10 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 And Me.dot10status = 1 Then
                Me.box11.Width = Me.box11.Width * 1.2
                Me.box11.Height = Me.box11.Height * 1.2
                Me.capturedDots = 11
                Me.dot11status = 1
                Me.arrow_Xpos = Me.box12_Xpos - Me.arrow.Width
                Me.arrow_Ypos = Me.box12_Ypos
                Me.continueGame()
            ElseIf capturedDots < 10 Then
                Me.WrongOrder()
            End If

        End If

        'dot12
        If (xloc > Me.box12_Xpos And xloc < Me.box12_Xpos + Me.box12.Width) AndAlso (yloc < Me.box12_Ypos + Me.box12.Height And yloc > Me.box12_Ypos) Then
            If Me.capturedDots = 11 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 And Me.dot10status = 1 And Me.dot11status = 1 Then
                Me.box12.Width = Me.box12.Width * 1.2
                Me.box12.Height = Me.box12.Height * 1.2
                Me.capturedDots = 12
                Me.dot12status = 1
                Me.arrow_Xpos = Me.box13_Xpos - Me.arrow.Width
                Me.arrow_Ypos = Me.box13_Ypos
                Me.continueGame()
            ElseIf capturedDots < 11 Then
                Me.WrongOrder()
            End If

        End If


        'dot13
        If (xloc > Me.box13_Xpos And xloc < Me.box13_Xpos + Me.box13.Width) AndAlso (yloc < Me.box13_Ypos + Me.box13.Height And yloc > Me.box13_Ypos) Then
            If Me.capturedDots = 12 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 And Me.dot10status = 1 And Me.dot11status = 1 And Me.dot12status = 1 Then
                Me.box13.Width = Me.box13.Width * 1.2
                Me.box13.Height = Me.box13.Height * 1.2
                Me.capturedDots = 13
                Me.dot13status = 1
                Me.arrow_Xpos = Me.box14_Xpos - Me.arrow.Width
                Me.arrow_Ypos = Me.box14_Ypos
                Me.continueGame()
            ElseIf capturedDots < 12 Then
                Me.WrongOrder()
            End If

        End If

        'dot14
        If (xloc > Me.box14_Xpos And xloc < Me.box14_Xpos + Me.box14.Width) AndAlso (yloc < Me.box14_Ypos + Me.box14.Height And yloc > Me.box14_Ypos) Then
            If Me.capturedDots = 13 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 And Me.dot10status = 1 And Me.dot11status = 1 And Me.dot12status = 1 And Me.dot13status = 1 Then
                Me.box14.Width = Me.box14.Width * 1.2
                Me.box14.Height = Me.box14.Height * 1.2
                Me.capturedDots = 14
                Me.dot14status = 1
                Me.arrow_Xpos = Me.box15_Xpos - Me.arrow.Width
                Me.arrow_Ypos = Me.box15_Ypos
                Me.continueGame()
            ElseIf capturedDots < 13 Then
                Me.WrongOrder()
            End If

        End If

        'dot15
        If (xloc > Me.box15_Xpos And xloc < Me.box15_Xpos + Me.box15.Width) AndAlso (yloc < Me.box15_Ypos + Me.box15.Height And yloc > Me.box15_Ypos) Then
            If Me.capturedDots = 14 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 And Me.dot10status = 1 And Me.dot11status = 1 And Me.dot12status = 1 And Me.dot13status = 1 And Me.dot14status = 1 Then
                Me.box15.Width = Me.box15.Width * 1.2
                Me.box15.Height = Me.box15.Height * 1.2
                Me.capturedDots = 15
                Me.dot15status = 1
                Me.arrow_Xpos = Me.box16_Xpos - Me.arrow.Width
                Me.arrow_Ypos = Me.box16_Ypos
            ElseIf capturedDots < 14 Then
                Me.WrongOrder()
            End If

        End If

        'dot16
        If (xloc > Me.box16_Xpos And xloc < Me.box16_Xpos + Me.box16.Width) AndAlso (yloc < Me.box16_Ypos + Me.box16.Height And yloc > Me.box16_Ypos) Then
            If Me.capturedDots = 15 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 And Me.dot10status = 1 And Me.dot11status = 1 And Me.dot12status = 1 And Me.dot13status = 1 And Me.dot14status = 1 And Me.dot15status = 1 Then
                Me.box16.Width = Me.box16.Width * 1.2
                Me.box16.Height = Me.box16.Height * 1.2
                Me.capturedDots = 16
                Me.dot16status = 1
                Me.arrow_Xpos = Me.box17_Xpos - Me.arrow.Width
                Me.arrow_Ypos = Me.box17_Ypos
            ElseIf capturedDots < 15 Then
                Me.WrongOrder()
            End If

        End If

        'dot17
        If (xloc > Me.box17_Xpos And xloc < Me.box17_Xpos + Me.box17.Width) AndAlso (yloc < Me.box17_Ypos + Me.box17.Height And yloc > Me.box17_Ypos) Then
            If Me.capturedDots = 16 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 And Me.dot10status = 1 And Me.dot11status = 1 And Me.dot12status = 1 And Me.dot13status = 1 And Me.dot14status = 1 And Me.dot15status = 1 And Me.dot16status = 1 Then
                Me.box17.Width = Me.box17.Width * 1.2
                Me.box17.Height = Me.box17.Height * 1.2
                Me.capturedDots = 17
                Me.dot17status = 1
                ' The arrow can no longer sit at a fixed spot for the moving boxes. The enemy
                ' timers take over by drawing it beside box 18, then 19, then 20, as showArrow
                ' goes through 1, 2 and 3.
                Me.arrow.Visible = False
                Me.showArrow = 1
            ElseIf capturedDots < 16 Then
                Me.WrongOrder()
            End If
        End If

        'dot18
        If (xloc > Me.box18_Xpos And xloc < Me.box18_Xpos + Me.box18.Width) AndAlso (yloc < Me.box18_Ypos + Me.box18.Height And yloc > Me.box18_Ypos) Then
            If Me.capturedDots = 17 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 And Me.dot10status = 1 And Me.dot11status = 1 And Me.dot12status = 1 And Me.dot13status = 1 And Me.dot14status = 1 And Me.dot15status = 1 And Me.dot16status = 1 And Me.dot17status = 1 Then
                Me.box18.Width = Me.box18.Width * 1.2
                Me.box18.Height = Me.box18.Height * 1.2
                Me.capturedDots = 18
                Me.dot18status = 1
                ' Stopping the mover leaves the captured box where it is. Its enlarged hit area
                ' stays put.
                Me.enemy1_Timer.Enabled = False
                Me.arrow.Visible = False
                Me.showArrow = 2
            ElseIf capturedDots < 17 Then
                Me.WrongOrder()
            End If
        End If

        'dot19
        If (xloc > Me.box19_Xpos And xloc < Me.box19_Xpos + Me.box19.Width) AndAlso (yloc < Me.box19_Ypos + Me.box19.Height And yloc > Me.box19_Ypos) Then
            If Me.capturedDots = 18 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 And Me.dot10status = 1 And Me.dot11status = 1 And Me.dot12status = 1 And Me.dot13status = 1 And Me.dot14status = 1 And Me.dot15status = 1 And Me.dot16status = 1 And Me.dot17status = 1 And Me.dot18status = 1 Then
                Me.box19.Width = Me.box19.Width * 1.2
                Me.box19.Height = Me.box19.Height * 1.2
                Me.capturedDots = 19
                Me.dot19status = 1
                Me.enemy2_Timer.Enabled = False
                Me.arrow.Visible = False
                showArrow = 3
            ElseIf capturedDots < 18 Then
                Me.WrongOrder()
            End If

        End If

        'dot20
        If (xloc > Me.box20_Xpos And xloc < Me.box20_Xpos + Me.box20.Width) AndAlso (yloc < Me.box20_Ypos + Me.box20.Height And yloc > Me.box20_Ypos) Then
            If Me.capturedDots = 19 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 And Me.dot10status = 1 And Me.dot11status = 1 And Me.dot12status = 1 And Me.dot13status = 1 And Me.dot14status = 1 And Me.dot15status = 1 And Me.dot16status = 1 And Me.dot17status = 1 And Me.dot18status = 1 And Me.dot19status = 1 Then
                Me.box20.Width = Me.box20.Width * 1.2
                Me.box20.Height = Me.box20.Height * 1.2
                Me.capturedDots = 20
                Me.dot20status = 1
                Me.enemy3_Timer.Enabled = False
                ' Capturing box 20 is the only path into endLevel.
                Me.endLevel()
            ElseIf capturedDots < 19 Then
                Me.WrongOrder()
            End If
        End If


    End Sub

    ''' <summary>
    ''' The x and y variables defined in this procedure treat with the way in which the starburst effect is
    ''' taking place.  Here we are producing a series of x and y factors that, as they increase, create the 
    ''' effect of an explosion.  This happens to the x and y coordinate with different factors, thus producing
    ''' countinous sequences that resemble a type of random location that creates this explosion like effect.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub dot1fx()
        ' The rectangle grows from the box's top-left corner. Each call adds one more outline,
        ' because earlier ones are never erased until the next repaint or WrongOrder.
        Me.fireowrks_gfx1.DrawRectangle(Me.thiscolor2, Me.box1_Xpos, Me.box1_Ypos, Me.fireworks_xfactor, Me.fireworks_yfactor)
    End Sub

    Public Sub dot2fx()
        Me.fireowrks_gfx2.DrawRectangle(Me.thiscolor2, Me.box2_Xpos, Me.box2_Ypos, Me.fireworks_xfactor2, Me.fireworks_yfactor2)
    End Sub

    Public Sub dot3fx()
        Me.fireowrks_gfx3.DrawRectangle(Me.thiscolor2, Me.box3_Xpos, Me.box3_Ypos, Me.fireworks_xfactor3, Me.fireworks_yfactor3)
    End Sub

    Public Sub dot4fx()
        Me.fireowrks_gfx4.DrawRectangle(Me.thiscolor2, Me.box4_Xpos, Me.box4_Ypos, Me.fireworks_xfactor4, Me.fireworks_yfactor4)
    End Sub

    Public Sub dot5fx()
        Me.fireowrks_gfx5.DrawRectangle(Me.thiscolor2, Me.box5_Xpos, Me.box5_Ypos, Me.fireworks_xfactor5, Me.fireworks_yfactor5)
    End Sub

    ''' <summary>
    ''' When the last dot of the level has been captured, this procedure
    ''' stops the level timers and starts the close curtain effect
    ''' that calls the next level form.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub endLevel()
        ' levelDone is set even when gameover is 1. That still blocks the MouseUp reset, but the
        ' curtain only starts while gameover is 0.
        Me.levelDone = 1
        If Me.gameover = 0 Then
            Me.Display_Timer.Enabled = False
            Me.crash_Timer.Enabled = False
            Me.close_curtain_Timer.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' This procedure keeps the dot detection running after a dot
    ''' has been captured.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub continueGame()
        ' This only sets crash_Timer.Enabled. It leaves the other timers and the capture state
        ' untouched.
        Me.crash_Timer.Enabled = True
    End Sub

    ''' <summary>
    ''' we need each timer procedure to take care of a specific fx.  The counter
    ''' variable fwconter is needed to keep track of the factors needed
    ''' to produce the fireworks effect, but also to disable the timer since
    ''' these factor will tend to go to infinity.  This enable time when the 
    ''' factor has reach an infinity feeling value, in this case fifty.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub fireworks_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer.Tick
        ' add to the xfactor value and the yfactor value in order
        ' to displace from a given point and creating a random pattern
        ' metioned above.
        Me.fwcounter += 1
        ' Ticks 1 to 49 draw, and tick 50 does nothing. Tick 51 disables the timer. By the last
        ' draw xfactor has reached 5 + 3 * 49 = 152 and yfactor 5 + 49 = 54.
        If Me.fwcounter < 50 Then
            Me.fireworks_xfactor += 3
            ' The Integer factor plus 1.3 is rounded back to Integer, so it actually grows by 1
            ' per tick: 5 + 1.3 = 6.3 becomes 6, then 7.3 becomes 7.
            Me.fireworks_yfactor += 1.3
            Me.dot1fx()
        End If
        ' when the counter is over 50, disable the timer
        If Me.fwcounter > 50 Then
            Me.fireworks_Timer.Enabled = False
        End If

    End Sub

    Private Sub fireworks_Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer2.Tick
        Me.fwcounter2 += 1
        If Me.fwcounter2 < 50 Then
            Me.fireworks_xfactor2 += 3
            Me.fireworks_yfactor2 += 1.3
            Me.dot2fx()
        End If
        If Me.fwcounter2 > 50 Then
            Me.fireworks_Timer2.Enabled = False
        End If
    End Sub

    Private Sub fireworks_Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer3.Tick
        Me.fwcounter3 += 1
        If Me.fwcounter3 < 50 Then
            Me.fireworks_xfactor3 += 3
            Me.fireworks_yfactor3 += 1.3
            Me.dot3fx()
        End If
        If fwcounter3 > 50 Then
            Me.fireworks_Timer3.Enabled = False
        End If
    End Sub

    Private Sub fireworks_Timer4_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer4.Tick
        Me.fwcounter4 += 1
        If Me.fwcounter4 < 50 Then
            Me.fireworks_xfactor4 += 3
            Me.fireworks_yfactor4 += 1.3
            Me.dot4fx()
        End If
        If fwcounter4 > 50 Then
            Me.fireworks_Timer4.Enabled = False
        End If
    End Sub

    Private Sub fireworks_Timer5_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer5.Tick
        Me.fwcounter5 += 1
        If Me.fwcounter5 < 50 Then
            Me.fireworks_xfactor5 += 3
            Me.fireworks_yfactor5 += 1.3
            Me.dot5fx()
        End If
        If fwcounter5 > 50 Then
            Me.fireworks_Timer5.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Here we want to add up our milliseconds and seconds and minutes 
    ''' to keep track of the amount of time it took for the user to get
    ''' to a particular level.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Display_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Display_Timer.Tick
        ' add up milliseconds ms are divided into 100.
        Form1.milliseconds += 1
        ' adding up 10 hundreds equals 1 full second
        If Form1.milliseconds = 10 Then
            ' add up one full second
            Form1.seconds += 1
            ' re-initiate milliseconds
            Form1.milliseconds = 0
        End If
        ' sixty seconds equals 1 minute
        If Form1.seconds = 60 Then
            ' add to minutes
            Form1.minutes += 1
            ' re-initiate seconds
            Form1.seconds = 0
        End If
        ' assign the values to the time labels
        Me.minutes_Label.Text = Form1.minutes
        ' The running time is kept on Form1 and never reset here, so it carries on from the value
        ' it held when this level opened. Integers are turned into Text by implicit conversion.
        ' The tenths field shows one digit from 0 to 9.
        Me.millisec_Label.Text = Form1.milliseconds
        Me.sec_Label.Text = Form1.seconds

    End Sub

    ''' <summary>
    ''' This procedure will position the arrow before the first box to be captured
    ''' whenever the level.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub placeArrow()
        ' in our solution, showArrow is used to tell the 
        ' computer whether it arrow needs to be drawn in order to
        ' help the player in order to follow the right sequence of boxes.
        Me.showArrow = 0
        ' if the arrowState option is chosen by the ctd_options module,
        ' then display the arrow and place it behind the first box.
        If CTD_Options.arrowState = 1 Then
            ' With arrowState set to anything other than 1, the arrow keeps whatever visibility it
            ' had. The designer leaves it hidden.
            Me.arrow.Visible = True
            Me.arrow_Xpos = Me.box1_Xpos - Me.arrow.Width
            Me.arrow_Ypos = Me.box1_Ypos
        End If
    End Sub

    ''' <summary>
    ''' randomly places the special images on a x y location on the screen
    ''' by using the random class.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub placeDots()
        ' And-ing the Long tick count with Integer.MaxValue keeps only the low 31 bits. The value
        ' is never negative and always fits CInt, so the conversion cannot overflow.
        Dim randomizer As New System.Random(CInt(DateTime.Now.Ticks And Integer.MaxValue))
        ' Random.Next excludes the upper bound, so box 1 lands at X 25 to 29 and Y 15 to 19. The
        ' same holds for every range below.
        Me.box1_randomX = randomizer.Next(25, 30)
        Me.box1_randomY = randomizer.Next(15, 20)
        
        Me.box2_randomX = randomizer.Next(54, 60)
        Me.box2_randomY = randomizer.Next(52, 60)

        Me.box3_randomX = randomizer.Next(85, 90)
        Me.box3_randomY = randomizer.Next(82, 87)

        Me.box4_randomX = randomizer.Next(122, 130)
        Me.box4_randomY = randomizer.Next(110, 115)

        Me.box5_randomX = randomizer.Next(152, 155)
        Me.box5_randomY = randomizer.Next(140, 145)

        Me.box6_randomX = randomizer.Next(122, 130)
        Me.box6_randomY = randomizer.Next(167, 170)
        
        Me.box7_randomX = randomizer.Next(85, 90)
        Me.box7_randomY = randomizer.Next(190, 195)
        
        Me.box8_randomX = randomizer.Next(130, 135)
        Me.box8_randomY = randomizer.Next(234, 239)

        Me.box9_randomX = randomizer.Next(202, 210)
        Me.box9_randomY = randomizer.Next(234, 239)

        Me.box10_randomX = randomizer.Next(25, 30)
        Me.box10_randomY = randomizer.Next(234, 239)

        Me.box11_randomX = randomizer.Next(75, 80)
        Me.box11_randomY = randomizer.Next(234, 239)

        Me.box12_randomX = randomizer.Next(150, 180)
        Me.box12_randomY = randomizer.Next(25, 50)
        Me.box13_randomX = randomizer.Next(140, 170)
        Me.box13_randomY = randomizer.Next(60, 80)

        Me.box1_Xpos = Me.box1_randomX
        Me.box1_Ypos = Me.box1_randomY
        Me.box2_Xpos = Me.box2_randomX
        Me.box2_Ypos = Me.box2_randomY
        Me.box3_Xpos = Me.box3_randomX
        Me.box3_Ypos = Me.box3_randomY
        Me.box4_Xpos = Me.box4_randomX
        Me.box4_Ypos = Me.box4_randomY
        Me.box5_Xpos = Me.box5_randomX
        Me.box5_Ypos = Me.box5_randomY
        Me.box6_Xpos = Me.box6_randomX
        Me.box6_Ypos = Me.box6_randomY
        Me.box7_Xpos = Me.box7_randomX
        Me.box7_Ypos = Me.box7_randomY
        Me.box8_Xpos = Me.box8_randomX
        Me.box8_Ypos = Me.box8_randomY
        Me.box9_Xpos = Me.box9_randomX
        Me.box9_Ypos = Me.box9_randomY
        Me.box10_Xpos = Me.box10_randomX
        Me.box10_Ypos = Me.box10_randomY
        Me.box11_Xpos = Me.box11_randomX
        Me.box11_Ypos = Me.box11_randomY
        Me.box12_Xpos = Me.box12_randomX
        Me.box12_Ypos = Me.box12_randomY
        Me.box13_Xpos = Me.box13_randomX
        Me.box13_Ypos = Me.box13_randomY

    End Sub

    ''' <summary>
    ''' When we finish all the levels in a major level, we close the present
    ''' form and produce a close curtain effect that eventually loads the the next level
    ''' major section form bringing the curtains form top to bottom
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub close_curtain_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles close_curtain_Timer.Tick
        ' Stopping LevelTimer on the first curtain tick freezes the level time, and that is what
        ' level_Panel shows from here on.
        Me.LevelTimer.Enabled = False
        Me.Display_Timer.Enabled = False

        Me.level_Panel.Visible = True
        Me.soundOFFPictureBox.Visible = False
        Me.soundOn_PictureBox.Visible = False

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
        Me.box18.Visible = False
        Me.box19.Visible = False
        Me.box20.Visible = False
        Me.crayon1.Visible = False
        Me.crayon2.Visible = False
        Me.crayon3.Visible = False
        Me.crayon4.Visible = False
        Me.crayon5.Visible = False
        Me.arrow.Visible = False

        Me.curtainCounter += 1
        Me.mouseon = 0
        ' Ticks 1 to 319 paint rows 0 to 318, which covers the 320-pixel client height. Every tick
        ' hides the controls again, and that repetition has no extra effect.
        If Me.curtainCounter > 0 And Me.curtainCounter < 320 Then
            Me.sec_Label.Visible = False
            Me.timeLabel.Visible = False
            Me.millisec_Label.Visible = False
            Me.minutes_Label.Visible = False
            Me.Label2.Visible = False
            Me.Label1.Visible = False
            Me.PictureBox1.Visible = False
            Me.Panel1.Visible = False
            ' Each tick paints one row across the full 240-pixel width in the current thiscolor.
            ' color_Timer keeps changing that pen, which stripes the curtain. curtainX and
            ' curtainY start at 0 and are never reset, so the curtain runs once per form instance.
            Me.close_gfx.DrawLine(Me.thiscolor, curtainX, curtainY, 240, curtainY)
            Me.curtainY += 1
        End If

        If Me.curtainCounter > 270 Then
            Me.Label1.Visible = False

        End If

        ' The tick that takes curtainCounter to 320 stops both timers and opens Form40. This form
        ' is not closed here.
        If Me.curtainCounter >= 320 Then

            Me.color_Timer.Enabled = False
            Me.close_curtain_Timer.Enabled = False
            ' The next level is created fresh each time, and formTracker keeps the reference.
            formTracker.frmForm40 = New Form40()
            formTracker.frmForm40.Show()
        End If
    End Sub

    ''' <summary>
    ''' dot 18 moves around the screen as an enemy dot.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub enemy1_Timer_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy1_Timer.Tick

        ' If ball is at the bottom boundary or  
        ' top boundary of form...
        If Me.box18_Ypos >= 320 - box18.Height Then
            ' The velocities live in CTD_Options, not on this form, and this form never resets
            ' them. Box 18 starts each level with whatever values they already hold. The bounds
            ' 240 and 320 match the ClientSize set in the designer.
            CTD_Options.ymov = CTD_Options.ymov * -1
        End If

        If Me.box18_Ypos <= 0 Then
            CTD_Options.ymov = CTD_Options.ymov * -1
        End If

        ' If ball is at the right or left boundary
        ' Of form ...
        If Me.box18_Xpos >= 240 - box18.Width Then
            CTD_Options.xmov = CTD_Options.xmov * (-1)
        End If

        If Me.box18_Xpos <= 0 Then
            CTD_Options.xmov = CTD_Options.xmov * (-1)
        End If
        ' The arrow is placed from the position before this tick's move, so it trails box 18 by
        ' one step. For boxes 19 and 20 it is placed after the move.
        If Me.showArrow = 1 And CTD_Options.arrowState = 1 Then
            Me.arrow.Visible = True
            Me.arrow_Xpos = Me.box18_Xpos - Me.arrow.Width
            Me.arrow_Ypos = Me.box18_Ypos

        End If

        Me.box18_Ypos = Me.box18_Ypos + CTD_Options.ymov
        Me.box18_Xpos = Me.box18_Xpos + CTD_Options.xmov

    End Sub

    ''' <summary>
    ''' dot 19 moves around the screen as an enemy dot.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub enemy2_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy2_Timer.Tick
        ' Boundary checking.
        If Me.box19_Ypos >= 320 - box19.Height Then
            ' Box 19's velocities are subtracted, not added as for box 18. A negative velocity
            ' therefore moves it right or down. The sign flips at each edge.
            CTD_Options.ymov2 = CTD_Options.ymov2 * (-1)
        End If

        If Me.box19_Ypos <= 0 Then
            CTD_Options.ymov2 = CTD_Options.ymov2 * (-1)
        End If

        If Me.box19_Xpos >= 240 - box19.Width Then
            CTD_Options.xmov2 = CTD_Options.xmov2 * (-1)
        End If

        If Me.box19_Xpos <= 0 Then
            CTD_Options.xmov2 = CTD_Options.xmov2 * (-1)
        End If

        'Move ball by movement variables.
        Me.box19_Ypos = Me.box19_Ypos - CTD_Options.ymov2
        Me.box19_Xpos = Me.box19_Xpos - CTD_Options.xmov2

        If Me.showArrow = 2 And CTD_Options.arrowState = 1 Then
            Me.arrow.Visible = True
            Me.arrow_Xpos = Me.box19_Xpos - Me.arrow.Width
            Me.arrow_Ypos = Me.box19_Ypos
        End If

    End Sub

    ''' <summary>
    ''' dot 20 moves around the screen as an enemy dot.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub enemy3_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy3_Timer.Tick
        ' Boundary checking.
        If Me.box20_Ypos >= 320 - box20.Height Then
            ' Box 20 uses its own pair of velocities from CTD_Options, subtracted like box 19's.
            CTD_Options.ymov3 = CTD_Options.ymov3 * (-1)
        End If

        If Me.box20_Ypos <= 0 Then
            CTD_Options.ymov3 = CTD_Options.ymov3 * (-1)
        End If

        If Me.box20_Xpos >= 240 - box20.Width Then
            CTD_Options.xmov3 = CTD_Options.xmov3 * (-1)
        End If

        If Me.box20_Xpos <= 0 Then
            CTD_Options.xmov3 = CTD_Options.xmov3 * (-1)
        End If

        'Move ball by movement variables.
        Me.box20_Ypos = Me.box20_Ypos - CTD_Options.ymov3
        Me.box20_Xpos = Me.box20_Xpos - CTD_Options.xmov3

        If Me.showArrow = 3 And CTD_Options.arrowState = 1 Then
            Me.arrow.Visible = True
            Me.arrow_Xpos = Me.box20_Xpos - Me.arrow.Width
            Me.arrow_Ypos = Me.box20_Ypos
        End If

    End Sub

    ''' <summary>
    ''' Both clocks pause while the modal dialog is open. Only Yes leaves the level.
    ''' </summary>
    Private Sub PictureBox1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Me.Display_Timer.Enabled = False
        Me.LevelTimer.Enabled = False
        Dim mydialog As MsgBoxResult
        Dim sound3 As New sound_stop(strAppDir & "\stellar_0.wav")
        sound3.Play()

        mydialog = MsgBox("Do you really want to exit this level and return to the main menu?", vbYesNoCancel, "ElroVo")

        ' Yes stops every level timer and shows a new home form. This form itself is not closed
        ' here.
        If mydialog = vbYes Then
            Me.color_Timer.Enabled = False
            Me.crash_Timer.Enabled = False
            Me.Display_Timer.Enabled = False
            Me.close_curtain_Timer.Enabled = False
            Me.enemy1_Timer.Enabled = False
            Me.enemy2_Timer.Enabled = False
            Me.enemy3_Timer.Enabled = False
            ' An existing home form is closed and replaced, so the menu always opens as a fresh
            ' instance.
            If (formTracker.frmhome Is Nothing) Then
                formTracker.frmhome = New home()
            Else
                formTracker.frmhome.Close()
                formTracker.frmhome = New home()
            End If

            formTracker.frmhome.Show()

        Else
            ' No and Cancel both resume the clocks. The music restarts only when sound is on.
            Me.Display_Timer.Enabled = True
            Me.LevelTimer.Enabled = True
            If CTD_Options.soundState = 1 Then
                Dim sound2 As New Sound(strAppDir & "\island_club0.wav")
                sound2.Play()
            End If
        End If


    End Sub

    Public Sub updateLives()

        ' Only the exact values 0 to 5 change the crayons. Any other value leaves them as they
        ' were.
        If CTD_Options.lives = 5 Then
            Me.crayon1.Visible = True
            Me.crayon2.Visible = True
            Me.crayon3.Visible = True
            Me.crayon4.Visible = True
            Me.crayon5.Visible = True

        End If

        If CTD_Options.lives = 4 Then
            Me.crayon1.Visible = True
            Me.crayon2.Visible = True
            Me.crayon3.Visible = True
            Me.crayon4.Visible = True
            Me.crayon5.Visible = False
        End If

        If CTD_Options.lives = 3 Then
            Me.crayon1.Visible = True
            Me.crayon2.Visible = True
            Me.crayon3.Visible = True
            Me.crayon4.Visible = False
            Me.crayon5.Visible = False
        End If

        If CTD_Options.lives = 2 Then
            Me.crayon1.Visible = True
            Me.crayon2.Visible = True
            Me.crayon3.Visible = False
            Me.crayon4.Visible = False
            Me.crayon5.Visible = False
        End If

        If CTD_Options.lives = 1 Then
            Me.crayon1.Visible = True
            Me.crayon2.Visible = False
            Me.crayon3.Visible = False
            Me.crayon4.Visible = False
            Me.crayon5.Visible = False

        End If

        ' At zero lives every play timer stops and try_again is shown. gameover = 1 keeps endLevel
        ' from starting the curtain.
        If CTD_Options.lives = 0 Then
            Me.crayon1.Visible = False
            Me.crayon2.Visible = False
            Me.crayon3.Visible = False
            Me.crayon4.Visible = False
            Me.crayon5.Visible = False
            Me.crash_Timer.Enabled = False
            Me.Display_Timer.Enabled = False
            Me.enemy1_Timer.Enabled = False
            Me.enemy2_Timer.Enabled = False
            Me.enemy3_Timer.Enabled = False
            Me.try_again.Visible = True
            Me.gameover = 1
        End If

    End Sub

    ''' <summary>
    ''' This takes the same exit path as Yes in the exit dialog, without asking. The form is left
    ''' open behind the new home form.
    ''' </summary>
    Private Sub try_again_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles try_again.Click
        Me.color_Timer.Enabled = False
        Me.crash_Timer.Enabled = False
        Me.Display_Timer.Enabled = False
        Me.close_curtain_Timer.Enabled = False
        Me.enemy1_Timer.Enabled = False
        Me.enemy2_Timer.Enabled = False
        Me.enemy3_Timer.Enabled = False
        If (formTracker.frmhome Is Nothing) Then
            formTracker.frmhome = New home()
        Else
            formTracker.frmhome.Close()
            formTracker.frmhome = New home()
        End If
        formTracker.frmhome.Show()

    End Sub
    '########################################################
    'Level time procedures
    '########################################################

    Dim seconds1, milliseconds1, minutes1 As Integer
    ''' <summary>
    ''' The designer sets no Interval for LevelTimer, so the library default of 100 ms applies. Ten
    ''' ticks therefore make one second. The counts are instance fields, so each new Form39 starts
    ''' this level time at zero.
    ''' </summary>
    Private Sub LevelTimer_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LevelTimer.Tick
        ' add up milliseconds ms are divided into 100.
        Me.milliseconds1 += 1
        ' adding up 10 hundreds equals 1 full second
        If Me.milliseconds1 = 10 Then
            ' add up one full second
            Me.seconds1 += 1
            ' re-initiate milliseconds
            Me.milliseconds1 = 0
        End If
        ' sixty seconds equals 1 minute
        If Me.seconds1 = 60 Then
            ' add to minutes
            Me.minutes1 += 1
            ' re-initiate seconds
            Me.seconds1 = 0
        End If
        ' assign the values to the time labels
        Me.minutes_Label2.Text = minutes1
        Me.sec_Label2.Text = seconds1
        Me.millisec_Label2.Text = milliseconds1

    End Sub


    ''' <summary>
    ''' Both sound icons are visible only when soundState is 1 at load. They are hidden again when
    ''' the curtain starts.
    ''' </summary>
    Private Sub soundOn_PictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOn_PictureBox.Click
        Dim sound2 As New Sound(strAppDir & "\island_club0.wav")
        sound2.Play()
    End Sub

    ''' <summary>
    ''' This plays the file through sound_stop rather than Sound, the same pairing the exit dialog
    ''' uses.
    ''' </summary>
    Private Sub soundOFFPictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOFFPictureBox.Click
        Dim sound3 As New sound_stop(strAppDir & "\stellar_0.wav")
        sound3.Play()
    End Sub
End Class
