''' <summary>
''' A Windows Forms connect-the-dots level in which the player steers the pointer over twenty box
''' controls in a fixed order, while box18, box19 and box20 bounce around the form. MouseMove stores
''' the pointer in xloc and yloc and sprinkles colored marks there. crash_Timer regularly tests that
''' stored point against every box, moves capturedDots and the dotNstatus flags forward, and points
''' the arrow at the next box. Entering a box too early, or releasing a mouse button, goes through
''' WrongOrder, which may cost a life from CTD_Options.lives and restarts the sequence. Capturing
''' box20 calls endLevel, and the curtain timer then wipes the screen and opens Form41. The Graphics
''' objects are created in Load before any timer is enabled, and every tick handler depends on them.
''' </summary>
Public Class Form40
    Inherits System.Windows.Forms.Form

    Dim pencolor1 As Pen
    Dim pencolor2 As Pen
    Dim pencolor3 As Pen
    Dim pencolor4 As Pen
    Dim pencolor5 As Pen
    Dim pencolor6 As Pen

    ''' <summary>
    ''' thiscolor draws the pointer marks and the curtain lines, and thiscolor2 draws the fireworks
    ''' rectangles. Both are replaced on every color_Timer tick, and both read the same counter
    ''' value, so their colors change together.
    ''' </summary>
    Dim thiscolor, thiscolor2 As Pen

    ''' <summary>
    ''' Random palette index written by color_Timer. Int(Rnd() * 5) keeps it between 0 and 4.
    ''' pickcolor and pickcolor2 read it and do not change it.
    ''' </summary>
    Dim counter As Integer

    ''' <summary>
    ''' Every one of these comes from CreateGraphics in Load. gfxobj1 to gfxobj6 each draw one mark
    ''' of the pointer cluster, and gfxobj7 redraws the background in WrongOrder. Drawing done
    ''' through them is not kept by the form, so the next OnPaint covers it with the background
    ''' image.
    ''' </summary>
    Dim gfxobj1, gfxobj2, gfxobj3, gfxobj4, gfxobj5, gfxobj6, gfxobj7 As Graphics
    Dim bgImage As Image

    ''' <summary>
    ''' One Graphics per dotNfx method, each drawing the expanding rectangle for its own box.
    ''' </summary>
    Dim fireowrks_gfx1, fireowrks_gfx2, fireowrks_gfx3 As Graphics
    Dim fireowrks_gfx4, fireowrks_gfx5 As Graphics

    ''' <summary>
    ''' Draws the curtain lines in close_curtain_Timer_Tick.
    ''' </summary>
    Dim close_gfx As Graphics

    ''' <summary>
    ''' Width and height of each fireworks rectangle. They start at 5 in the constructor, grow on
    ''' every fireworks tick, and WrongOrder sets them back to 5.
    ''' </summary>
    Dim fireworks_xfactor, fireworks_yfactor As Integer
    Dim fireworks_xfactor2, fireworks_yfactor2 As Integer
    Dim fireworks_xfactor3, fireworks_yfactor3 As Integer
    Dim fireworks_xfactor4, fireworks_yfactor4 As Integer
    Dim fireworks_xfactor5, fireworks_yfactor5 As Integer

    ''' <summary>
    ''' Tick counts that limit each fireworks animation to 49 drawn frames. WrongOrder sets them
    ''' back to 0.
    ''' </summary>
    Dim fwcounter, fwcounter2, fwcounter3 As Integer
    Dim fwcounter4, fwcounter5 As Integer

    ''' <summary>
    ''' Last pointer position in client coordinates, written by MouseMove. crash_Timer tests this
    ''' stored point rather than the live cursor, so a box counts as entered only after a move event
    ''' has landed inside it.
    ''' </summary>
    Dim xloc, yloc As Integer

    ''' <summary>
    ''' capturedDots holds how many boxes were taken in order (0 to 20), so the box expected next is
    ''' capturedDots + 1. A dotNstatus value of 1 marks box N as taken, and crash_Timer requires
    ''' every earlier flag as well as the count before it accepts a box.
    ''' </summary>
    Dim totaldots, capturedDots As Integer
    Dim dot1status, dot2status, dot3status, dot4status, dot5status As Integer
    Dim dot6status, dot7status, dot8status, dot9status, dot10status As Integer
    Dim dot11status, dot12status, dot13status, dot14status, dot15status As Integer
    Dim dot16status, dot17status, dot18status, dot19status, dot20status As Integer

    Dim seconds, milliseconds As Integer

    ''' <summary>
    ''' gameover becomes 1 when updateLives sees zero lives; once set, WrongOrder does not restart
    ''' timers and endLevel does not start the curtain. levelDone becomes 1 in endLevel and stops
    ''' the MouseUp penalty. loosingLife lets a life be taken at most once between captures of box1.
    ''' </summary>
    Dim gameover, levelDone, loosingLife As Integer

    ''' <summary>
    ''' Random coordinates drawn by placeDots for boxes 1 to 13 and then copied into the matching
    ''' position properties.
    ''' </summary>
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
    ''' curtainY is the row where the next curtain line goes. It grows by one pixel per tick from
    ''' its default 0. curtainX keeps its default 0, so each line runs from the left edge to x =
    ''' 240. curtainCounter counts curtain ticks.
    ''' </summary>
    Dim curtainX, curtainY, curtainCounter As Integer

    ''' <summary>
    ''' Tells which moving box the arrow follows: 0 means the arrow is placed statically, and 1, 2
    ''' and 3 make enemy1, enemy2 and enemy3 keep it beside box18, box19 and box20.
    ''' </summary>
    Dim showArrow As Integer

    ''' <summary>
    ''' The pointer marks are drawn only while this is 1. The curtain sets it to 0 so movement
    ''' during the wipe draws nothing.
    ''' </summary>
    Dim mouseon As Integer

    ''' <summary>
    ''' Folder of the executing assembly's first module. It is used to build the paths of the
    ''' background image and the wave files.
    ''' </summary>
    Private strAppDir As String

    Public Sub New()
        MyBase.New()
        ' Starting at 1 means the first mistake costs a life even before box1 has been captured.
        Me.loosingLife = 1
        Me.seconds1 = 0
        Me.milliseconds1 = 0
        Me.minutes1 = 0
        Me.gameover = 0
        Me.pencolor1 = New Pen(Color.Azure)
        Me.pencolor2 = New Pen(Color.Aquamarine)
        Me.pencolor3 = New Pen(Color.BlueViolet)
        Me.pencolor4 = New Pen(Color.Plum)
        Me.pencolor5 = New Pen(Color.DarkCyan)
        Me.pencolor6 = New Pen(Color.OrangeRed)

        Me.counter = 0

        ' Each fireworks rectangle starts at 5 by 5 pixels, the same value WrongOrder restores.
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

        ' GetModules()(0).FullyQualifiedName is the file path of the running module, and
        ' GetDirectoryName removes the file name, leaving the folder that the data files are read
        ' from.
        Me.strAppDir = System.IO.Path.GetDirectoryName( _
                                       System.Reflection.Assembly.GetExecutingAssembly().GetModules()(0) _
                                                        .FullyQualifiedName)

        ' The bitmap is loaded before InitializeComponent, so OnPaint has an image the first time
        ' the form paints. If the file is missing, the Bitmap constructor throws and the form is
        ' not created.
        bgImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' On each paint, the whole bitmap (source rectangle 0,0 to its own width and height in pixels)
    ''' is stretched onto the client rectangle, so the background scales to the form size. This also
    ''' paints over any marks drawn earlier through CreateGraphics.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        With e.Graphics
            .DrawImage(bgImage, Me.ClientRectangle, _
            New Rectangle(0, 0, bgImage.Width, _
            bgImage.Height), GraphicsUnit.Pixel)
        End With
    End Sub

    Private Sub Form40_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs first so the crayon icons match whatever life count CTD_Options carries into this
        ' level.
        Me.updateLives()
        ' With sound on, the level music starts and both sound toggle pictures are shown. With
        ' sound off, they keep their designer visibility.
        If CTD_Options.soundState = 1 Then
            Dim sound1 As New Sound(strAppDir & "\island_club0.wav")
            sound1.Play()
            Me.soundOFFPictureBox.Visible = True
            Me.soundOn_PictureBox.Visible = True
        End If

        home.hideOpenForms()
        ' CreateGraphics needs the window handle, which exists by Load. These must be assigned
        ' before the timers below start, because MouseMove, the curtain and the fireworks draw
        ' through them without checking for Nothing.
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

        ' Places the arrow on box1 before crash_Timer and the enemy timers begin, so play starts
        ' with the arrow beside the first target.
        Me.placeArrow()

        Me.color_Timer.Enabled = True
        Me.crash_Timer.Enabled = True
        Me.Display_Timer.Enabled = True
        Me.enemy1_Timer.Enabled = True
        Me.enemy2_Timer.Enabled = True
        Me.enemy3_Timer.Enabled = True
        Me.LevelTimer.Enabled = True

    End Sub

    ''' <summary>
    ''' Stores the pointer position for crash_Timer, then, while mouseon is 1, draws a cluster of
    ''' six 3 by 3 shapes. Four are rectangles and two are ellipses, offset by -1 to +3 pixels
    ''' around the pointer. Marks are drawn whether or not a button is held.
    ''' </summary>
    Private Sub Form40_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

        xloc = e.X
        yloc = e.Y

        If Me.mouseon = 1 Then
            ' A move can come before the first color_Timer tick. pickcolor then uses counter's
            ' starting value 0, which gives an OrangeRed pen.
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
    ''' Releasing any mouse button while the level is unfinished counts as a mistake. After endLevel
    ''' sets levelDone to 1, releases are ignored.
    ''' </summary>
    Private Sub Form40_MouseMove2(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        If Me.levelDone <> 1 Then
            Me.WrongOrder()
        End If
    End Sub

    ''' <summary>
    ''' Resets the sequence after a mistake. It takes one life when armed, sends the arrow back to
    ''' box1, stops the fireworks, repaints the background, clears all capture state and shrinks the
    ''' boxes. crash_Timer can call it on every tick while the pointer rests on a box too far ahead.
    ''' Only the first call takes a life, because loosingLife stays 0 until box1 is captured again.
    ''' </summary>
    Public Sub WrongOrder()
        ' Example: with three lives and loosingLife at 1, lives becomes 2 and two crayons stay
        ' visible. Later calls before a new box1 capture leave lives at 2.
        If Me.loosingLife = 1 Then
            CTD_Options.lives = CTD_Options.lives - 1
            Me.updateLives()
            Me.loosingLife = 0
        End If
        ' placeArrow also sets showArrow back to 0, so the enemy timers stop moving the arrow.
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

        ' Reloads the background and draws it directly through gfxobj7 over the client area, which
        ' covers the pointer marks and fireworks without waiting for a repaint.
        Me.bgImage = New System.Drawing.Bitmap(IO.Path.Combine(Me.strAppDir, "bg2.gif"))
        gfxobj1.Clear(Color.Transparent)
        Me.gfxobj7.DrawImage(Me.bgImage, Me.ClientRectangle, _
            New Rectangle(0, 0, bgImage.Width, bgImage.Height), GraphicsUnit.Pixel)

        ' After this, capturedDots is 0 and every flag is clear, so only box1 can be taken next.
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
        ' Restarts hit testing and the box18 and box19 movers, which were stopped when those boxes
        ' were captured, but not after a game over has stopped play.
        If Me.gameover = 0 Then
            Me.crash_Timer.Enabled = True
            Me.enemy1_Timer.Enabled = True
            Me.enemy2_Timer.Enabled = True
        End If
        ' Undoes the capture growth. A captured box grows from 24 to 28.8, which the Integer Width
        ' rounds to 29. Setting every box back to 24 by 24 restores the original hit area.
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

    Public Sub ScrollScreen()

    End Sub

    ''' <summary>
    ''' This property and the box and arrow properties after it read and write a control's Left or
    ''' Top directly. Setting one moves the control at once, and crash_Timer, placeDots and the
    ''' enemy timers all move boxes through them.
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

    ''' <summary>
    ''' Callers set arrow_Xpos to a box's Left minus the arrow width, so the arrow's right edge
    ''' touches the target box's left edge.
    ''' </summary>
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
    ''' Rnd() returns a value in [0, 1). Times 5 and truncated by Int, it gives 0 to 4. For example,
    ''' 0.83 becomes 4.15 and then 4, which selects Aqua for thiscolor and AntiqueWhite for
    ''' thiscolor2.
    ''' </summary>
    Private Sub color_Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles color_Timer.Tick
        Me.counter = CInt(Int(Rnd() * 5))
        Me.pickcolor()
        Me.pickcolor2()
    End Sub

    ''' <summary>
    ''' Maps counter to the trail and curtain pen by building a new Pen for the selected color. A
    ''' counter value outside the tested cases keeps the previous pen.
    ''' </summary>
    Public Sub pickcolor()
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
    ''' Same index as pickcolor but a second palette, used for the fireworks rectangles. Indexes 2
    ''' and 4 both give AntiqueWhite.
    ''' </summary>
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
    ''' Each tick tests the stored pointer against every box in order, using strict inequalities, so
    ''' a point on a box's border is outside. An entered box is captured if capturedDots is exactly
    ''' its number minus one and all earlier flags are set. It is a mistake if capturedDots is
    ''' smaller than that. It is ignored if the box was already taken. Example: with capturedDots at
    ''' 3, touching box2 does nothing, touching box4 captures it, and touching box6 (3 &lt; 5) calls
    ''' WrongOrder.
    ''' </summary>
    Private Sub crash_Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles crash_Timer.Tick
        If (xloc > Me.box1_Xpos And xloc < Me.box1_Xpos + Me.box1.Width) AndAlso (yloc < Me.box1_Ypos + Me.box1.Height And yloc > Me.box1_Ypos) Then
            ' box1 has no mistake branch: it can be taken only when nothing has been captured, and
            ' re-entering it later is ignored.
            If Me.capturedDots = 0 Then
                ' Growing by 1.2 turns 24 into 29 after Integer rounding. The larger box also
                ' widens the hit area the next test uses, and WrongOrder undoes this.
                Me.box1.Width = Me.box1.Width * 1.2
                Me.box1.Height = Me.box1.Height * 1.2
                Me.capturedDots = 1
                Me.dot1status = 1
                Me.arrow_Xpos = Me.box2_Xpos - Me.arrow.Width
                Me.arrow_Ypos = Me.box2_Ypos
                ' Re-arms the life penalty, so one mistake is allowed to cost a life again after a
                ' fresh start from box1.
                Me.loosingLife = 1
                ' Sets crash_Timer.Enabled to True. It is already running here, so the polling
                ' carries on.
                Me.continueGame()
            End If

        End If
        ' Because the checks run in sequence within one tick, a capture made above can let this
        ' box be taken on the same tick if the pointer lies inside both.
        If (xloc > Me.box2_Xpos And xloc < Me.box2_Xpos + Me.box2.Width) AndAlso (yloc < Me.box2_Ypos + Me.box2.Height And yloc > Me.box2_Ypos) Then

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

        If (xloc > Me.box17_Xpos And xloc < Me.box17_Xpos + Me.box17.Width) AndAlso (yloc < Me.box17_Ypos + Me.box17.Height And yloc > Me.box17_Ypos) Then
            If Me.capturedDots = 16 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 And Me.dot10status = 1 And Me.dot11status = 1 And Me.dot12status = 1 And Me.dot13status = 1 And Me.dot14status = 1 And Me.dot15status = 1 And Me.dot16status = 1 Then
                Me.box17.Width = Me.box17.Width * 1.2
                Me.box17.Height = Me.box17.Height * 1.2
                Me.capturedDots = 17
                Me.dot17status = 1
                ' After box17, the next targets move. The arrow is hidden and showArrow is set to
                ' 1 so enemy1_Timer re-shows it beside box18 on its next tick, if arrows are
                ' enabled.
                Me.arrow.Visible = False
                Me.showArrow = 1
            ElseIf capturedDots < 16 Then
                Me.WrongOrder()
            End If
        End If

        If (xloc > Me.box18_Xpos And xloc < Me.box18_Xpos + Me.box18.Width) AndAlso (yloc < Me.box18_Ypos + Me.box18.Height And yloc > Me.box18_Ypos) Then
            If Me.capturedDots = 17 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 And Me.dot10status = 1 And Me.dot11status = 1 And Me.dot12status = 1 And Me.dot13status = 1 And Me.dot14status = 1 And Me.dot15status = 1 And Me.dot16status = 1 And Me.dot17status = 1 Then
                Me.box18.Width = Me.box18.Width * 1.2
                Me.box18.Height = Me.box18.Height * 1.2
                Me.capturedDots = 18
                Me.dot18status = 1
                ' Stopping enemy1_Timer freezes box18 where it was caught. The arrow is handed
                ' over to box19's timer.
                Me.enemy1_Timer.Enabled = False
                Me.arrow.Visible = False
                Me.showArrow = 2
            ElseIf capturedDots < 17 Then
                Me.WrongOrder()
            End If
        End If

        If (xloc > Me.box19_Xpos And xloc < Me.box19_Xpos + Me.box19.Width) AndAlso (yloc < Me.box19_Ypos + Me.box19.Height And yloc > Me.box19_Ypos) Then
            If Me.capturedDots = 18 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 And Me.dot10status = 1 And Me.dot11status = 1 And Me.dot12status = 1 And Me.dot13status = 1 And Me.dot14status = 1 And Me.dot15status = 1 And Me.dot16status = 1 And Me.dot17status = 1 And Me.dot18status = 1 Then
                Me.box19.Width = Me.box19.Width * 1.2
                Me.box19.Height = Me.box19.Height * 1.2
                Me.capturedDots = 19
                Me.dot19status = 1
                ' box19 stops moving, and enemy3_Timer now keeps the arrow beside box20.
                Me.enemy2_Timer.Enabled = False
                Me.arrow.Visible = False
                showArrow = 3
            ElseIf capturedDots < 18 Then
                Me.WrongOrder()
            End If

        End If

        ' The last box. Capturing it stops box20's movement and hands control to endLevel instead
        ' of moving the arrow.
        If (xloc > Me.box20_Xpos And xloc < Me.box20_Xpos + Me.box20.Width) AndAlso (yloc < Me.box20_Ypos + Me.box20.Height And yloc > Me.box20_Ypos) Then
            If Me.capturedDots = 19 And Me.dot1status = 1 And Me.dot2status = 1 And Me.dot3status = 1 And Me.dot4status = 1 And Me.dot5status = 1 And Me.dot6status = 1 And Me.dot7status = 1 And Me.dot8status = 1 And Me.dot9status = 1 And Me.dot10status = 1 And Me.dot11status = 1 And Me.dot12status = 1 And Me.dot13status = 1 And Me.dot14status = 1 And Me.dot15status = 1 And Me.dot16status = 1 And Me.dot17status = 1 And Me.dot18status = 1 And Me.dot19status = 1 Then
                Me.box20.Width = Me.box20.Width * 1.2
                Me.box20.Height = Me.box20.Height * 1.2
                Me.capturedDots = 20
                Me.dot20status = 1
                Me.enemy3_Timer.Enabled = False
                Me.endLevel()
            ElseIf capturedDots < 19 Then
                Me.WrongOrder()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Draws one fireworks frame: an outline in thiscolor2 whose top-left corner is box1's top-left
    ''' and whose size is the current growth factors. dot2fx to dot5fx do the same for boxes 2 to 5
    ''' with their own Graphics and factors.
    ''' </summary>
    Public Sub dot1fx()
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
    ''' Sets levelDone so later mouse releases cost nothing. Unless the game is over, it stops the
    ''' shared clock and hit testing and starts the curtain. LevelTimer keeps running until the
    ''' first curtain tick stops it.
    ''' </summary>
    Public Sub endLevel()
        Me.levelDone = 1
        If Me.gameover = 0 Then
            Me.Display_Timer.Enabled = False
            Me.crash_Timer.Enabled = False
            Me.close_curtain_Timer.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Sets crash_Timer.Enabled to True so hit testing continues after a capture.
    ''' </summary>
    Public Sub continueGame()
        Me.crash_Timer.Enabled = True
    End Sub

    ''' <summary>
    ''' Each tick grows the rectangle and draws it while fwcounter is below 50, and stops the timer
    ''' once it passes 50. yfactor is an Integer, so 5 + 1.3 = 6.3 is stored as 6, and the height
    ''' grows by 1 per tick. After 49 frames the rectangle is 5 + 3*49 = 152 wide and 54 high. The
    ''' tick where the count is exactly 50 draws nothing, and the next tick disables the timer.
    ''' </summary>
    Private Sub fireworks_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer.Tick
        Me.fwcounter += 1
        If Me.fwcounter < 50 Then
            Me.fireworks_xfactor += 3
            Me.fireworks_yfactor += 1.3
            Me.dot1fx()
        End If
        If Me.fwcounter > 50 Then
            Me.fireworks_Timer.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Same growth and 49-frame limit as the box1 animation, applied to box2 with its own counter
    ''' and factors.
    ''' </summary>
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

    ''' <summary>
    ''' Same sequence for box3.
    ''' </summary>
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

    ''' <summary>
    ''' Same sequence for box4.
    ''' </summary>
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

    ''' <summary>
    ''' Same sequence for box5.
    ''' </summary>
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
    ''' Counts ticks into Form1's minutes, seconds and sub-second counters. This form does not reset
    ''' them, so the display continues from whatever values Form1 already holds. 10 ticks make a
    ''' second and 60 seconds make a minute.
    ''' </summary>
    Private Sub Display_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Display_Timer.Tick
        Form1.milliseconds += 1
        ' Both rollovers are checked in the same tick. At 9 ticks and 59 seconds, the next tick
        ' gives 10 ticks, which becomes 60 seconds, which becomes one more minute with seconds and
        ' ticks at 0.
        If Form1.milliseconds = 10 Then
            Form1.seconds += 1
            Form1.milliseconds = 0
        End If
        If Form1.seconds = 60 Then
            Form1.minutes += 1
            Form1.seconds = 0
        End If
        Me.minutes_Label.Text = Form1.minutes
        Me.millisec_Label.Text = Form1.milliseconds
        Me.sec_Label.Text = Form1.seconds

    End Sub

    ''' <summary>
    ''' Moves the arrow to the left of box1 and sets showArrow to 0, so no enemy timer moves it.
    ''' When CTD_Options.arrowState is not 1, the arrow's visibility and position are left as they
    ''' are.
    ''' </summary>
    Public Sub placeArrow()
        Me.showArrow = 0
        If CTD_Options.arrowState = 1 Then
            Me.arrow.Visible = True
            Me.arrow_Xpos = Me.box1_Xpos - Me.arrow.Width
            Me.arrow_Ypos = Me.box1_Ypos
        End If
    End Sub

    ''' <summary>
    ''' Draws a random position for boxes 1 to 13, each within a five-pixel window, forming a snake:
    ''' boxes 1 to 5 run left to right near y = 45, boxes 6 to 10 run back right to left near y =
    ''' 110, and boxes 11 to 13 go left to right near y = 170.
    ''' </summary>
    Public Sub placeDots()
        ' Ticks And Integer.MaxValue keeps only the low 31 bits, so the seed is non-negative and
        ' CInt cannot overflow.
        Dim randomizer As New System.Random(CInt(DateTime.Now.Ticks And Integer.MaxValue))
        ' Random.Next excludes its upper bound, so Next(24, 29) gives 24 to 28, five possible
        ' values. The other ranges work the same way.
        Me.box1_randomX = randomizer.Next(24, 29)
        Me.box1_randomY = randomizer.Next(44, 49)
        
        Me.box2_randomX = randomizer.Next(72, 77)
        Me.box2_randomY = randomizer.Next(45, 50)

        Me.box3_randomX = randomizer.Next(117, 122)
        Me.box3_randomY = randomizer.Next(45, 50)

        Me.box4_randomX = randomizer.Next(161, 166)
        Me.box4_randomY = randomizer.Next(47, 52)

        Me.box5_randomX = randomizer.Next(207, 212)
        Me.box5_randomY = randomizer.Next(48, 53)

        Me.box6_randomX = randomizer.Next(207, 212)
        Me.box6_randomY = randomizer.Next(108, 113)
        
        Me.box7_randomX = randomizer.Next(160, 165)
        Me.box7_randomY = randomizer.Next(109, 114)
        
        Me.box8_randomX = randomizer.Next(117, 122)
        Me.box8_randomY = randomizer.Next(109, 114)

        Me.box9_randomX = randomizer.Next(69, 74)
        Me.box9_randomY = randomizer.Next(108, 113)

        Me.box10_randomX = randomizer.Next(25, 30)
        Me.box10_randomY = randomizer.Next(108, 113)

        Me.box11_randomX = randomizer.Next(28, 33)
        Me.box11_randomY = randomizer.Next(170, 175)

        Me.box12_randomX = randomizer.Next(69, 74)
        Me.box12_randomY = randomizer.Next(169, 174)
        Me.box13_randomX = randomizer.Next(115, 120)
        Me.box13_randomY = randomizer.Next(168, 173)

        ' The drawn values are applied only after all of them are generated, by moving each
        ' control through its position property.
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
    ''' Runs the end-of-level wipe. Every tick, it stops both clocks, shows level_Panel, and hides
    ''' the boxes, crayons, arrow and sound toggles. It then advances curtainCounter. Ticks 1 to 319
    ''' each draw one full-width line at curtainY and move down a row, covering rows 0 to 318. At
    ''' 320, color_Timer and this timer stop and Form41 is created and shown through formTracker.
    ''' The timer is stopped on that same tick, so Form41 is shown once.
    ''' </summary>
    Private Sub close_curtain_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles close_curtain_Timer.Tick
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
        ' Cleared on every tick so pointer movement adds no marks over the curtain.
        Me.mouseon = 0
        If Me.curtainCounter > 0 And Me.curtainCounter < 320 Then
            Me.sec_Label.Visible = False
            Me.timeLabel.Visible = False
            Me.millisec_Label.Visible = False
            Me.minutes_Label.Visible = False
            Me.Label2.Visible = False
            Me.Label1.Visible = False
            Me.PictureBox1.Visible = False
            Me.Panel1.Visible = False
            ' thiscolor keeps changing while color_Timer runs, so the curtain lines switch color
            ' as they are drawn.
            Me.close_gfx.DrawLine(Me.thiscolor, curtainX, curtainY, 240, curtainY)
            Me.curtainY += 1
        End If

        If Me.curtainCounter > 270 Then
            Me.Label1.Visible = False

        End If

        If Me.curtainCounter >= 320 Then

            Me.color_Timer.Enabled = False
            Me.close_curtain_Timer.Enabled = False
            formTracker.frmForm41 = New Form41()
            formTracker.frmForm41.Show()
        End If
    End Sub

    ''' <summary>
    ''' Moves box18 by the shared CTD_Options.xmov and ymov steps inside a 240 by 320 area. An
    ''' axis's step reverses when the box's top-left reaches 0 or the far edge minus the box size.
    ''' The test uses the position before the step, so a box can end up to one step beyond an edge
    ''' before it turns. Example: a 24-pixel-high box at y = 296 meets 320 - 24 and reverses. The
    ''' arrow is placed before the move, so it trails box18 by one step.
    ''' </summary>
    Private Sub enemy1_Timer_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy1_Timer.Tick

        If Me.box18_Ypos >= 320 - box18.Height Then
            CTD_Options.ymov = CTD_Options.ymov * -1
        End If

        If Me.box18_Ypos <= 0 Then
            CTD_Options.ymov = CTD_Options.ymov * -1
        End If

        If Me.box18_Xpos >= 240 - box18.Width Then
            CTD_Options.xmov = CTD_Options.xmov * (-1)
        End If

        If Me.box18_Xpos <= 0 Then
            CTD_Options.xmov = CTD_Options.xmov * (-1)
        End If
        ' Only after box17 is captured (showArrow = 1) and arrows are enabled does this tick show
        ' and place the arrow.
        If Me.showArrow = 1 And CTD_Options.arrowState = 1 Then
            Me.arrow.Visible = True
            Me.arrow_Xpos = Me.box18_Xpos - Me.arrow.Width
            Me.arrow_Ypos = Me.box18_Ypos

        End If

        Me.box18_Ypos = Me.box18_Ypos + CTD_Options.ymov
        Me.box18_Xpos = Me.box18_Xpos + CTD_Options.xmov

    End Sub

    ''' <summary>
    ''' Bounces box19 with the same edge rules as box18, but using xmov2 and ymov2 and subtracting
    ''' the step. The sign flips work the same either way. The arrow is placed after the move, so it
    ''' lines up with the box's new position.
    ''' </summary>
    Private Sub enemy2_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy2_Timer.Tick
        If Me.box19_Ypos >= 320 - box19.Height Then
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

        Me.box19_Ypos = Me.box19_Ypos - CTD_Options.ymov2
        Me.box19_Xpos = Me.box19_Xpos - CTD_Options.xmov2

        If Me.showArrow = 2 And CTD_Options.arrowState = 1 Then
            Me.arrow.Visible = True
            Me.arrow_Xpos = Me.box19_Xpos - Me.arrow.Width
            Me.arrow_Ypos = Me.box19_Ypos
        End If

    End Sub

    ''' <summary>
    ''' Same bounce for box20 with xmov3 and ymov3, followed by arrow placement when showArrow is 3.
    ''' The movement steps live in CTD_Options, so their current signs and sizes are whatever that
    ''' shared state holds when the level starts.
    ''' </summary>
    Private Sub enemy3_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy3_Timer.Tick
        If Me.box20_Ypos >= 320 - box20.Height Then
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

        Me.box20_Ypos = Me.box20_Ypos - CTD_Options.ymov3
        Me.box20_Xpos = Me.box20_Xpos - CTD_Options.xmov3

        If Me.showArrow = 3 And CTD_Options.arrowState = 1 Then
            Me.arrow.Visible = True
            Me.arrow_Xpos = Me.box20_Xpos - Me.arrow.Width
            Me.arrow_Ypos = Me.box20_Ypos
        End If

    End Sub

    ''' <summary>
    ''' Pauses both clocks, plays a sound through sound_stop, and asks whether to leave the level.
    ''' Yes stops the game timers and shows a freshly created home form, closing any earlier one
    ''' first. No or Cancel restarts both clocks and, with sound on, restarts the music.
    ''' </summary>
    Private Sub PictureBox1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Me.Display_Timer.Enabled = False
        Me.LevelTimer.Enabled = False
        Dim mydialog As MsgBoxResult
        Dim sound3 As New sound_stop(strAppDir & "\stellar_0.wav")
        sound3.Play()

        mydialog = MsgBox("Do you really want to exit this level and return to the main menu?", vbYesNoCancel, "ElroVo")

        If mydialog = vbYes Then
            Me.color_Timer.Enabled = False
            Me.crash_Timer.Enabled = False
            Me.Display_Timer.Enabled = False
            Me.close_curtain_Timer.Enabled = False
            Me.enemy1_Timer.Enabled = False
            Me.enemy2_Timer.Enabled = False
            Me.enemy3_Timer.Enabled = False
            ' formTracker.frmhome holds the home form. An existing one is closed and replaced
            ' rather than reshown, so the menu always opens as a new instance.
            If (formTracker.frmhome Is Nothing) Then
                formTracker.frmhome = New home()
            Else
                formTracker.frmhome.Close()
                formTracker.frmhome = New home()
            End If

            formTracker.frmhome.Show()

        Else
            Me.Display_Timer.Enabled = True
            Me.LevelTimer.Enabled = True
            If CTD_Options.soundState = 1 Then
                Dim sound2 As New Sound(strAppDir & "\island_club0.wav")
                sound2.Play()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shows one crayon per remaining life for counts 0 to 5. A count outside that range leaves the
    ''' crayons unchanged. At zero, it also stops hit testing, the shared clock and all three
    ''' movers, shows try_again, and sets gameover. WrongOrder then no longer restarts timers, and
    ''' endLevel no longer starts the curtain.
    ''' </summary>
    Public Sub updateLives()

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

        ' Reached from WrongOrder when a mistake takes the last life, for example going from 1 to
        ' 0.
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
    ''' Leaves the level after a game over: stops this form's game timers and shows a new home form,
    ''' replacing any existing one the same way the exit prompt does.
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

    ''' <summary>
    ''' Per-level clock, set to 0 in the constructor and advanced only by LevelTimer. Each new
    ''' Form40 therefore starts at zero, while the Form1 clock keeps counting.
    ''' </summary>
    Dim seconds1, milliseconds1, minutes1 As Integer
    ''' <summary>
    ''' Same rollover as Display_Timer (10 ticks make a second, 60 seconds make a minute), shown in
    ''' the second set of labels.
    ''' </summary>
    Private Sub LevelTimer_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LevelTimer.Tick
        Me.milliseconds1 += 1
        If Me.milliseconds1 = 10 Then
            Me.seconds1 += 1
            Me.milliseconds1 = 0
        End If
        If Me.seconds1 = 60 Then
            Me.minutes1 += 1
            Me.seconds1 = 0
        End If
        Me.minutes_Label2.Text = minutes1
        Me.sec_Label2.Text = seconds1
        Me.millisec_Label2.Text = milliseconds1

    End Sub

    ''' <summary>
    ''' Starts the level music on a click, whatever CTD_Options.soundState says.
    ''' </summary>
    Private Sub soundOn_PictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOn_PictureBox.Click
        Dim sound2 As New Sound(strAppDir & "\island_club0.wav")
        sound2.Play()
    End Sub

    ''' <summary>
    ''' Hands the second wave file to sound_stop, the same call the exit prompt makes before showing
    ''' its dialog.
    ''' </summary>
    Private Sub soundOFFPictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOFFPictureBox.Click
        Dim sound3 As New sound_stop(strAppDir & "\stellar_0.wav")
        sound3.Play()
    End Sub
End Class
