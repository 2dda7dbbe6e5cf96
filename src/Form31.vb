' Runs one connect-the-dots level in which the player drags the pointer across seventeen boxes in
' a fixed order, leaving a trail of small shapes drawn straight onto the form. A crash timer
' compares the last pointer position with each box's rectangle. A box counts only when every
' earlier box is already captured; reaching a later box too early, or lifting the pointer, calls
' WrongOrder, which costs one life per attempt and resets all capture state. Two timers bounce the
' last two boxes inside a 240 by 320 area, and their speeds are kept in shared CTD_Options fields.
' Capturing the seventeenth box starts a curtain wipe that ends by opening Form32, while lives,
' sound and arrow settings and the overall clock live in shared members outside this class.
#Region " Imports "
Imports Microsoft.WindowsCE.Forms
Imports System
Imports System.Drawing
Imports System.Threading
Imports System.Data.SqlServerCe
Imports System.IO
#End Region

Public Class Form31
    Inherits System.Windows.Forms.Form

#Region " Variables "
    ''' <summary>
    ''' When 1, the next WrongOrder call takes a life. WrongOrder sets it to 0 and capturing box1
    ''' sets it back to 1, so any number of mistakes before box1 is captured again costs a single
    ''' life.
    ''' </summary>
    Private loosingLife As Integer = 1
    ''' <summary>
    ''' The level's own clock, advanced by LevelTimer. The sub-second count rolls into seconds at 10
    ''' and seconds roll into minutes at 60.
    ''' </summary>
    Private seconds1 As Integer = 0
    Private milliseconds1 As Integer = 0
    Private minutes1 As Integer = 0
    ''' <summary>
    ''' Set to 1 by updateLives when lives reach 0. WrongOrder and endLevel check it so they do not
    ''' restart timers after the game has ended.
    ''' </summary>
    Private gameover As Integer = 0

    Private pencolor1 As New Pen(Color.Azure)
    Private pencolor2 As New Pen(Color.Aquamarine)
    Private pencolor3 As New Pen(Color.BlueViolet)
    Private pencolor4 As New Pen(Color.Plum)
    Private pencolor5 As New Pen(Color.DarkCyan)
    Private pencolor6 As New Pen(Color.OrangeRed)
    ''' <summary>
    ''' Pen for the pointer trail and for the curtain lines. pickcolor replaces it each time
    ''' color_Timer ticks.
    ''' </summary>
    Private thiscolor As Pen
    ''' <summary>
    ''' Pen for the growing firework rectangles, replaced by pickcolor2 on the same tick as
    ''' thiscolor.
    ''' </summary>
    Private thiscolor2 As Pen
    ''' <summary>
    ''' Random index from 0 to 4 set by color_Timer. pickcolor and pickcolor2 both read it, so the
    ''' two pens always change together.
    ''' </summary>
    Private counter As Integer = 0
    ''' <summary>
    ''' Separate Graphics objects, all created from the form in Load, that draw straight onto the
    ''' form's surface. OnPaint only draws the background, so a repaint paints over whatever these
    ''' have drawn.
    ''' </summary>
    Private gfxobj1 As Graphics
    Private gfxobj2 As Graphics
    Private gfxobj3 As Graphics
    Private gfxobj4 As Graphics
    Private gfxobj5 As Graphics
    Private gfxobj6 As Graphics
    ''' <summary>
    ''' Loaded in the constructor and loaded again in WrongOrder, where it is drawn over the whole
    ''' client area to wipe the trail.
    ''' </summary>
    Private backgroundImage As Image
    Private gfxobj7 As Graphics
    Private fireowrks_gfx1 As Graphics
    Private fireowrks_gfx2 As Graphics
    Private fireowrks_gfx3 As Graphics
    Private fireowrks_gfx4 As Graphics
    Private fireowrks_gfx5 As Graphics
    Private close_gfx As Graphics
    ''' <summary>
    ''' Width and height of each firework rectangle. They start at 5, grow on every firework tick
    ''' and go back to 5 in WrongOrder.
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
    ''' Tick counts for the five firework timers. A timer draws while its count is below 50 and
    ''' turns itself off once the count passes 50.
    ''' </summary>
    Private fwcounter As Integer = 0
    Private fwcounter2 As Integer = 0
    Private fwcounter3 As Integer = 0
    Private fwcounter4 As Integer = 0
    Private fwcounter5 As Integer = 0

    ''' <summary>
    ''' Last pointer position, written by MouseMove and read by crash_Timer. It keeps its value
    ''' after the pointer is lifted, so the hit tests keep seeing that point.
    ''' </summary>
    Private xloc As Integer
    Private yloc As Integer
    Private totaldots As Integer = 15
    ''' <summary>
    ''' Number of boxes captured in order, from 0 to 17. The box expected next is capturedDots + 1.
    ''' </summary>
    Private capturedDots As Integer = 0
    ''' <summary>
    ''' Each flag becomes 1 when its box is captured. The capture test for box n requires every
    ''' earlier flag to be 1 as well as capturedDots = n - 1.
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
    ''' Set to 1 by endLevel. After that, lifting the pointer no longer counts as a wrong order.
    ''' </summary>
    Private levelDone As Integer = 0

    ''' <summary>
    ''' Positions chosen by placeDots before they are copied onto the box controls.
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
    Private box16_randomX As Integer
    Private box16_randomY As Integer
    Private box17_randomX As Integer
    Private box17_randomY As Integer

    ''' <summary>
    ''' Start point of each curtain line. curtainY moves down one pixel per curtain tick; both start
    ''' at 0.
    ''' </summary>
    Private curtainX As Integer
    Private curtainY As Integer
    Private curtainCounter As Integer = 0
    ''' <summary>
    ''' Which target the arrow follows: 0 means the fixed positions set on capture, 1 means
    ''' enemy1_Timer tracks box16, and 2 means enemy2_Timer tracks box17.
    ''' </summary>
    Private showArrow As Integer = 0

    ''' <summary>
    ''' When 1, MouseMove draws the trail. The curtain timer sets it to 0 so nothing is drawn over
    ''' the wipe.
    ''' </summary>
    Private mouseon As Integer = 1

    ''' <summary>
    ''' Folder of the running module, used to build the paths of the background image and the sound
    ''' files.
    ''' </summary>
    Private strAppDir As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.GetModules()(0).FullyQualifiedName)


#End Region

#Region "Constructor"
    ''' <summary>
    ''' The background is loaded before InitializeComponent, so it is set before the form can paint
    ''' and before OnPaint reads it.
    ''' </summary>
    Sub New()
        MyBase.New()
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))
        InitializeComponent()
    End Sub
#End Region

#Region "OnPaint"
    ''' <summary>
    ''' Scales the whole background bitmap to fill the client rectangle, stretching it if the sizes
    ''' differ.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        e.Graphics.DrawImage(backgroundImage, Me.ClientRectangle, New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), GraphicsUnit.Pixel)
    End Sub
#End Region

#Region " Form_Load "
    ''' <summary>
    ''' The order matters here. The life icons are synced to the shared lives count first, then the
    ''' Graphics objects are created before placeArrow and before any timer starts, because the
    ''' mouse handler and the timers dereference those objects.
    ''' </summary>
    Private Sub Form17_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        updateLives()

        ' The sound on and off buttons are shown only when sound is enabled in the shared options,
        ' and the looping track starts at the same time.
        If CTD_Options.soundState = 1 Then
            Dim s As New Sound(strAppDir & "\looper_tr.wav")
            s.Play()
            soundOFFPictureBox.Visible = True
            soundOn_PictureBox.Visible = True
        End If

        home.hideOpenForms()

        ' CreateGraphics is called once per field, so each drawing routine has its own Graphics
        ' object bound to the form's surface.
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

        ' Points the arrow at box1 before the timers start, provided the arrow option is on.
        placeArrow()

        ' Starts the colour changes, the hit polling, the overall clock, both moving boxes and the
        ' level clock.
        color_Timer.Enabled = True
        crash_Timer.Enabled = True
        Display_Timer.Enabled = True
        enemy1_Timer.Enabled = True
        enemy2_Timer.Enabled = True
        LevelTimer.Enabled = True

    End Sub
#End Region

#Region " Draw Objects "
    ''' <summary>
    ''' Records the pointer position on every move, even when drawing is switched off, because
    ''' crash_Timer still reads it. Each move stamps six 3 by 3 squares and circles offset between
    ''' -1 and +3 pixels around the pointer, which makes a thick trail.
    ''' </summary>
    Private Sub Form17_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

        xloc = e.X
        yloc = e.Y

        If mouseon = 1 Then
            ' Before color_Timer first ticks, counter is still 0, so this first pick gives the
            ' OrangeRed pen.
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
    ''' Handles MouseUp. Lifting the pointer before the level is finished restarts the attempt, so
    ''' all the boxes must be collected in one continuous drag.
    ''' </summary>
    Private Sub Form17_MouseMove2(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp

        If levelDone <> 1 Then
            WrongOrder()
        End If
    End Sub
#End Region

#Region " Wrong Order "
    ''' <summary>
    ''' Restarts the current attempt. It takes at most one life, puts the arrow back on box1, stops
    ''' and resets the fireworks, erases the trail, clears every capture flag, and shrinks every box
    ''' back to its starting size.
    ''' </summary>
    Public Sub WrongOrder()
        ' For example, with 3 lives the first call leaves 2 and clears loosingLife. Later calls
        ' from crash_Timer or MouseUp take nothing more until box1 is captured again.
        If loosingLife = 1 Then
            CTD_Options.lives = CTD_Options.lives - 1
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

        ' The trail was drawn straight onto the form, so the background is redrawn over the full
        ' client area to cover it.
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))
        gfxobj1.Clear(Color.Transparent)
        gfxobj7.DrawImage(backgroundImage, Me.ClientRectangle, New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), GraphicsUnit.Pixel)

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
        ' When updateLives has ended the game, these timers stay off so play does not resume.
        If gameover = 0 Then
            crash_Timer.Enabled = True
            enemy1_Timer.Enabled = True
        End If

        ' Each capture multiplies a box's size by 1.2, so every box goes back to 24 by 24 here.
        ' For example, 24 * 1.2 = 28.8 is stored as 29 and is reset by these lines.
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
#End Region

#Region " Place Dots "
    'dots are replaced in a specific order. if the player skips a dot then 
    'the level has to restart

    Public Sub ScrollScreen()

    End Sub

    ''' <summary>
    ''' Each boxN_Xpos and boxN_Ypos property reads and writes the control's Left and Top directly,
    ''' so setting one moves the box on screen. crash_Timer's hit tests read boxes through these
    ''' properties.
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
    ''' The arrow is always placed with its right edge at the target box's left edge: its left is
    ''' set to the box's left minus the arrow's width, and its top matches the box.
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
#End Region

#Region " Change Color "
    ''' <summary>
    ''' Int(Rnd() * 5) gives an integer from 0 to 4. For example, Rnd returning 0.73 gives 3.65,
    ''' truncated to 3, which selects LightSkyBlue for the trail and PapayaWhip for the fireworks.
    ''' </summary>
    Private Sub color_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles color_Timer.Tick
        counter = Int(Rnd() * 5)
        pickcolor()
        pickcolor2()
    End Sub

    ''' <summary>
    ''' Builds a new Pen on every call. The trail and the curtain both read thiscolor, so they
    ''' always use the latest choice.
    ''' </summary>
    Public Sub pickcolor()
        If counter = 0 Then
            thiscolor = New Pen(System.Drawing.Color.OrangeRed)
        End If
        If counter = 1 Then
            thiscolor = New Pen(System.Drawing.Color.Tomato)
        End If
        If counter = 2 Then
            thiscolor = New Pen(System.Drawing.Color.Plum)
        End If
        If counter = 3 Then
            thiscolor = New Pen(System.Drawing.Color.LightSkyBlue)
        End If
        If counter = 4 Then
            thiscolor = New Pen(System.Drawing.Color.Aqua)
        End If
        If counter = 5 Then
            thiscolor = New Pen(System.Drawing.Color.Yellow)
        End If
    End Sub

    ''' <summary>
    ''' Uses the same counter as pickcolor, so each colour pair is fixed. For example, counter 1
    ''' always pairs Tomato with SeaGreen.
    ''' </summary>
    Public Sub pickcolor2()
        If counter = 0 Then
            thiscolor2 = New Pen(System.Drawing.Color.CornflowerBlue)
        End If
        If counter = 1 Then
            thiscolor2 = New Pen(System.Drawing.Color.SeaGreen)
        End If
        If counter = 2 Then
            thiscolor2 = New Pen(System.Drawing.Color.AntiqueWhite)
        End If
        If counter = 3 Then
            thiscolor2 = New Pen(System.Drawing.Color.PapayaWhip)
        End If
        If counter = 4 Then
            thiscolor2 = New Pen(System.Drawing.Color.AntiqueWhite)
        End If
        If counter = 5 Then
            thiscolor2 = New Pen(System.Drawing.Color.Orchid)
        End If
    End Sub
#End Region

#Region " Crash Timer "
    ''' <summary>
    ''' Checks all seventeen boxes in order on every tick against the last pointer position. The
    ''' tests use strict inequalities, so a point exactly on a box's edge is not inside it. A box is
    ''' captured only when it is next in sequence; reaching a box that lies further ahead calls
    ''' WrongOrder.
    ''' </summary>
    Private Sub crash_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles crash_Timer.Tick
        'button colide detect
        If xloc > box1_Xpos And xloc < box1_Xpos + box1.Width And yloc < box1_Ypos + box1.Height And yloc > box1_Ypos Then
            ' box1 can be captured only from a fresh start. Capturing it also sets loosingLife
            ' back to 1, so the next mistake costs a life again.
            If capturedDots = 0 Then
                box1.Width = box1.Width * 1.2
                box1.Height = box1.Height * 1.2
                capturedDots = 1
                dot1status = 1

                ' Moves the arrow to point at box2, the next box to capture.
                arrow_Xpos = box2_Xpos - arrow.Width
                arrow_Ypos = box2_Ypos
                loosingLife = 1
                continueGame()
            End If
        End If

        ' This block and the ones after it follow one pattern for box n: capture only when
        ' capturedDots = n - 1 and every earlier flag is set, grow the box by 20 percent, and move
        ' the arrow on to the next box.
        If xloc > box2_Xpos And xloc < box2_Xpos + box2.Width And yloc < box2_Ypos + box2.Height And yloc > box2_Ypos Then
            If capturedDots = 1 And dot1status = 1 Then
                box2.Width = box2.Width * 1.2
                box2.Height = box2.Height * 1.2
                capturedDots = 2
                dot2status = 1
                arrow_Xpos = box3_Xpos - arrow.Width
                arrow_Ypos = box3_Ypos
                continueGame()
            Else
                ' Only reaching a box too early is punished. For example, touching box2 while
                ' capturedDots is 0 calls WrongOrder, but touching it again with 3 captured does
                ' nothing, because 3 is not below 1.
                If capturedDots < 1 Then
                    WrongOrder()
                End If
            End If
        End If

        If xloc > box3_Xpos And xloc < box3_Xpos + box3.Width And yloc < box3_Ypos + box3.Height And yloc > box3_Ypos Then
            If capturedDots = 2 And dot1status = 1 And dot2status = 1 Then
                box3.Width = box3.Width * 1.2
                box3.Height = box3.Height * 1.2
                capturedDots = 3
                dot3status = 1

                arrow_Xpos = box4_Xpos - arrow.Width
                arrow_Ypos = box4_Ypos
                continueGame()
            Else
                ' For example, with one box captured, touching box3 gives 1 < 2 and restarts the
                ' attempt.
                If capturedDots < 2 Then
                    WrongOrder()
                End If
            End If
        End If

        If xloc > box4_Xpos And xloc < box4_Xpos + box4.Width And yloc < box4_Ypos + box4.Height And yloc > box4_Ypos Then
            If capturedDots = 3 And dot1status = 1 And dot2status = 1 And dot3status = 1 Then
                box4.Width = box4.Width * 1.2
                box4.Height = box4.Height * 1.2
                capturedDots = 4
                dot4status = 1

                arrow_Xpos = box5_Xpos - arrow.Width
                arrow_Ypos = box5_Ypos
                continueGame()
            Else
                If capturedDots < 3 Then
                    WrongOrder()
                End If
            End If
        End If

        If xloc > box5_Xpos And xloc < box5_Xpos + box5.Width And yloc < box5_Ypos + box5.Height And yloc > box5_Ypos Then
            If capturedDots = 4 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 Then
                box5.Width = box5.Width * 1.2
                box5.Height = box5.Height * 1.2
                capturedDots = 5
                dot5status = 1

                arrow_Xpos = box6_Xpos - arrow.Width
                arrow_Ypos = box6_Ypos
                continueGame()
            Else
                If capturedDots < 4 Then
                    WrongOrder()
                End If
            End If
        End If

        If xloc > box6_Xpos And xloc < box6_Xpos + box6.Width And yloc < box6_Ypos + box6.Height And yloc > box6_Ypos Then
            If capturedDots = 5 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 Then
                box6.Width = box6.Width * 1.2
                box6.Height = box6.Height * 1.2
                capturedDots = 6
                dot6status = 1

                arrow_Xpos = box7_Xpos - arrow.Width
                arrow_Ypos = box7_Ypos
                continueGame()
            Else
                If capturedDots < 5 Then
                    WrongOrder()
                End If
            End If
        End If

        If xloc > box7_Xpos And xloc < box7_Xpos + box7.Width And yloc < box7_Ypos + box7.Height And yloc > box7_Ypos Then
            If capturedDots = 6 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 Then
                box7.Width = box7.Width * 1.2
                box7.Height = box7.Height * 1.2
                capturedDots = 7
                dot7status = 1

                arrow_Xpos = box8_Xpos - arrow.Width
                arrow_Ypos = box8_Ypos
                continueGame()
            Else
                If capturedDots < 6 Then
                    WrongOrder()
                End If
            End If
        End If

        If xloc > box8_Xpos And xloc < box8_Xpos + box8.Width And yloc < box8_Ypos + box8.Height And yloc > box8_Ypos Then
            If capturedDots = 7 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 Then
                box8.Width = box8.Width * 1.2
                box8.Height = box8.Height * 1.2
                capturedDots = 8
                dot8status = 1

                arrow_Xpos = box9_Xpos - arrow.Width
                arrow_Ypos = box9_Ypos
                continueGame()
            Else
                If capturedDots < 7 Then
                    WrongOrder()
                End If
            End If
        End If

        If xloc > box9_Xpos And xloc < box9_Xpos + box9.Width And yloc < box9_Ypos + box9.Height And yloc > box9_Ypos Then
            If capturedDots = 8 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 Then
                box9.Width = box9.Width * 1.2
                box9.Height = box9.Height * 1.2
                ' Capturing box9 or box10 only updates the state and the arrow. The hit polling
                ' keeps running because the timer is still on.
                capturedDots = 9
                dot9status = 1
                arrow_Xpos = box10_Xpos - arrow.Width
                arrow_Ypos = box10_Ypos
            Else
                If capturedDots < 8 Then
                    WrongOrder()
                End If
            End If
        End If

        If xloc > box10_Xpos And xloc < box10_Xpos + box10.Width And yloc < box10_Ypos + box10.Height And yloc > box10_Ypos Then
            If capturedDots = 9 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 Then
                box10.Width = box10.Width * 1.2
                box10.Height = box10.Height * 1.2
                capturedDots = 10
                dot10status = 1
                arrow_Xpos = box11_Xpos - arrow.Width
                arrow_Ypos = box11_Ypos
            Else
                If capturedDots < 9 Then
                    WrongOrder()
                End If
            End If
        End If

        If xloc > box11_Xpos And xloc < box11_Xpos + box11.Width And yloc < box11_Ypos + box11.Height And yloc > box11_Ypos Then
            If capturedDots = 10 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 Then
                box11.Width = box11.Width * 1.2
                box11.Height = box11.Height * 1.2
                capturedDots = 11
                dot11status = 1

                arrow_Xpos = box12_Xpos - arrow.Width
                arrow_Ypos = box12_Ypos
                continueGame()
            Else
                If capturedDots < 10 Then
                    WrongOrder()
                End If
            End If
        End If

        If xloc > box12_Xpos And xloc < box12_Xpos + box12.Width And yloc < box12_Ypos + box12.Height And yloc > box12_Ypos Then
            If capturedDots = 11 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 Then
                box12.Width = box12.Width * 1.2
                box12.Height = box12.Height * 1.2
                capturedDots = 12
                dot12status = 1

                arrow_Xpos = box13_Xpos - arrow.Width
                arrow_Ypos = box13_Ypos
                continueGame()
            Else
                If capturedDots < 11 Then
                    WrongOrder()
                End If
            End If
        End If

        If xloc > box13_Xpos And xloc < box13_Xpos + box13.Width And yloc < box13_Ypos + box13.Height And yloc > box13_Ypos Then
            If capturedDots = 12 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 Then
                box13.Width = box13.Width * 1.2
                box13.Height = box13.Height * 1.2
                capturedDots = 13
                dot13status = 1

                arrow_Xpos = box14_Xpos - arrow.Width
                arrow_Ypos = box14_Ypos
                continueGame()
            Else
                If capturedDots < 12 Then
                    WrongOrder()
                End If
            End If
        End If

        If xloc > box14_Xpos And xloc < box14_Xpos + box14.Width And yloc < box14_Ypos + box14.Height And yloc > box14_Ypos Then
            If capturedDots = 13 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 Then
                box14.Width = box14.Width * 1.2
                box14.Height = box14.Height * 1.2
                capturedDots = 14
                dot14status = 1

                arrow_Xpos = box15_Xpos - arrow.Width
                arrow_Ypos = box15_Ypos
                continueGame()
            Else
                If capturedDots < 13 Then
                    WrongOrder()
                End If
            End If
        End If

        If xloc > box15_Xpos And xloc < box15_Xpos + box15.Width And yloc < box15_Ypos + box15.Height And yloc > box15_Ypos Then
            If capturedDots = 14 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 Then
                box15.Width = box15.Width * 1.2
                box15.Height = box15.Height * 1.2
                capturedDots = 15
                dot15status = 1
                ' box16 moves, so the arrow is hidden here. showArrow = 1 lets enemy1_Timer show
                ' it again and keep it beside box16 as it moves.
                arrow.Visible = False
                showArrow = 1
            Else
                If capturedDots < 14 Then
                    WrongOrder()
                End If
            End If
        End If

        If xloc > box16_Xpos And xloc < box16_Xpos + box16.Width And yloc < box16_Ypos + box16.Height And yloc > box16_Ypos Then
            If capturedDots = 15 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 Then
                box16.Width = box16.Width * 1.2
                box16.Height = box16.Height * 1.2
                capturedDots = 16
                dot16status = 1
                ' box16's movement stops once it is captured. The arrow's tracking then passes to
                ' box17 through showArrow = 2.
                enemy1_Timer.Enabled = False

                arrow.Visible = False
                showArrow = 2
            Else
                If capturedDots < 15 Then
                    WrongOrder()
                End If
            End If
        End If

        If xloc > box17_Xpos And xloc < box17_Xpos + box17.Width And yloc < box17_Ypos + box17.Height And yloc > box17_Ypos Then
            If capturedDots = 16 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 And dot16status = 1 Then
                box17.Width = box17.Width * 1.2
                box17.Height = box17.Height * 1.2
                capturedDots = 17
                dot17status = 1
                ' box17's movement stops, and endLevel closes out the level.
                enemy2_Timer.Enabled = False

                endLevel()
            Else
                If capturedDots < 16 Then
                    WrongOrder()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Draws one outline rectangle anchored at box1's top-left corner, sized by the current
    ''' firework factors. Repeated calls with growing factors leave nested outlines that look like
    ''' an expanding burst.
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

#End Region

#Region " End Level "
    ''' <summary>
    ''' Blocks further MouseUp penalties. If the game is not over, it also stops the overall clock
    ''' and the hit polling and starts the curtain.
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
    ''' Turns the hit polling back on after a capture. Within a tick the timer is already running,
    ''' so in that case this changes nothing.
    ''' </summary>
    Public Sub continueGame()
        crash_Timer.Enabled = True
    End Sub

    ''' <summary>
    ''' Each call grows the rectangle before drawing it. The y factor is an Integer, so 5 + 1.3 =
    ''' 6.3 is stored as 6 and each tick adds 1. After 49 draws the rectangle is 152 wide and 54
    ''' high. Tick 50 does nothing, and tick 51 turns the timer off.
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
    ''' Same growth and stop rule as the first firework timer, applied to box2 with its own counter
    ''' and factors.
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
    ''' Same growth and stop rule, applied to box3.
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
    ''' Same growth and stop rule, applied to box4.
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
    ''' Same growth and stop rule, applied to box5.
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

#End Region

#Region " Display Timer "
    ''' <summary>
    ''' The overall run clock is kept in Form1's shared fields, so time carries over between levels
    ''' instead of starting again here. For example, a sub-second count of 9 becomes 10, which adds
    ''' one second and resets the count to 0. Sixty seconds roll into one minute.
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
#End Region

#Region " Set Options "
    ''' <summary>
    ''' Clearing showArrow stops both enemy timers from moving the arrow. When the arrow option is
    ''' off, the arrow's visibility and position are left as they are.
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
    ''' Random.Next excludes its upper bound, so box1's x lands between 25 and 29. The seed masks
    ''' the clock's ticks with Integer.MaxValue so it fits the Integer constructor without going
    ''' negative. Only boxes 1 to 13 are moved; boxes 14 to 17 keep their designer positions.
    ''' </summary>
    Public Sub placeDots()
        Dim rnd As New Random(DateTime.Now.Ticks And Integer.MaxValue)

        ' Each box gets a small random window around a fixed point, so the shape of the path stays
        ' the same while its exact positions vary.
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
#End Region

#Region " Close Curtain Timer "
    ''' <summary>
    ''' Each tick hides the playing controls and draws one horizontal line across the form, moving
    ''' one pixel further down. Ticks 1 to 319 cover rows 0 to 318. On tick 320 the timer stops
    ''' itself and the colour changes, then opens the next level's form.
    ''' </summary>
    Private Sub close_curtain_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles close_curtain_Timer.Tick

        ' Both clocks are stopped on the first curtain tick, so the wipe time is not counted.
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

        crayon1.Visible = False
        crayon2.Visible = False
        crayon3.Visible = False
        crayon4.Visible = False
        crayon5.Visible = False

        arrow.Visible = False


        curtainCounter = curtainCounter + 1
        ' Stops the trail, because MouseMove checks this flag before drawing.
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

            ' Draws from curtainX to the right edge at x = 240 using the current trail pen. That
            ' pen keeps changing while color_Timer runs, so the curtain becomes a band of mixed
            ' colours.
            close_gfx.DrawLine(thiscolor, curtainX, curtainY, 240, curtainY)
            curtainY = curtainY + 1
        End If

        If curtainCounter > 270 Then
            Label1.Visible = False
        End If

        If curtainCounter >= 320 Then
            color_Timer.Enabled = False
            close_curtain_Timer.Enabled = False

            ' The new form is kept in formTracker so other code can reach it.
            formTracker.frmForm32 = New Form32
            formTracker.frmForm32.Show()
        End If
    End Sub
#End Region

#Region "Enemy 1"
    ''' <summary>
    ''' Bounces box16 inside a 240 by 320 area by flipping the sign of the shared speed at each
    ''' edge. For example, a 24-pixel box with top 300 meets 300 &gt;= 320 - 24 = 296, so the
    ''' vertical speed reverses. The arrow is placed before the move, so it trails the box by one
    ''' step.
    ''' </summary>
    Private Sub enemy1_Timer_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy1_Timer.Tick
        If box16_Ypos >= 320 - box16.Height Then
            ' The speeds live in CTD_Options rather than in this form, so a reversal persists in
            ' the shared options after this form is gone.
            CTD_Options.ymov = CTD_Options.ymov * -1
        End If
        If box16_Ypos <= 0 Then
            CTD_Options.ymov = CTD_Options.ymov * -1
        End If
        If box16_Xpos >= 240 - box16.Width Then
            CTD_Options.xmov = CTD_Options.xmov * -1
        End If
        If box16_Xpos <= 0 Then
            CTD_Options.xmov = CTD_Options.xmov * -1
        End If
        If showArrow = 1 And CTD_Options.arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box16_Xpos - arrow.Width
            arrow_Ypos = box16_Ypos
        End If
        box16_Ypos = box16_Ypos + CTD_Options.ymov
        box16_Xpos = box16_Xpos + CTD_Options.xmov
    End Sub
#End Region

#Region "Enemy 2"
    ''' <summary>
    ''' Uses the same edge tests as enemy1_Timer but subtracts its speed, so equal speed signs move
    ''' box17 the opposite way from box16. The arrow is placed after the move, so it stays level
    ''' with the box.
    ''' </summary>
    Private Sub enemy2_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy2_Timer.Tick
        If box17_Ypos >= 320 - box17.Height Then
            CTD_Options.ymov2 = CTD_Options.ymov2 * -1
        End If
        If box17_Ypos <= 0 Then
            CTD_Options.ymov2 = CTD_Options.ymov2 * -1
        End If
        If box17_Xpos >= 240 - box17.Width Then
            CTD_Options.xmov2 = CTD_Options.xmov2 * -1
        End If
        If box17_Xpos <= 0 Then
            CTD_Options.xmov2 = CTD_Options.xmov2 * -1
        End If
        box17_Ypos = box17_Ypos - CTD_Options.ymov2
        box17_Xpos = box17_Xpos - CTD_Options.xmov2

        If showArrow = 2 And CTD_Options.arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box17_Xpos - arrow.Width
            arrow_Ypos = box17_Ypos
        End If
    End Sub
#End Region

#Region " Exit Application "
    ''' <summary>
    ''' Pauses both clocks while the exit prompt is open. Yes stops every game timer and shows a
    ''' fresh main menu. No or Cancel resumes the clocks and restarts the looping track when sound
    ''' is enabled.
    ''' </summary>
    Private Sub PictureBox1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Display_Timer.Enabled = False
        LevelTimer.Enabled = False

        Dim answer As MsgBoxResult

        ' Runs sound_stop on the effect file before the prompt appears.
        Dim s As New sound_stop(strAppDir & "\stellar_0.wav")
        s.Play()

        answer = MsgBox("Do you really want to exit this level and return to the main menu?", MsgBoxStyle.YesNoCancel, "ElroVo")

        If answer = MsgBoxResult.Yes Then
            color_Timer.Enabled = False
            crash_Timer.Enabled = False
            Display_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            enemy1_Timer.Enabled = False
            enemy2_Timer.Enabled = False

            ' An existing menu instance is closed and replaced, so the menu shown is always newly
            ' built.
            If formTracker.frmhome Is Nothing Then
                formTracker.frmhome = New home
            Else
                formTracker.frmhome.Close()
                formTracker.frmhome = New home
            End If
            formTracker.frmhome.Show()
        Else
            Display_Timer.Enabled = True
            LevelTimer.Enabled = True
            If CTD_Options.soundState = 1 Then
                Dim s1 As New Sound(strAppDir & "\looper_tr.wav")
                s1.Play()
            End If
        End If
    End Sub
#End Region

#Region " Update Lives, Game Over "
    ''' <summary>
    ''' Shows one crayon icon per remaining life, for lives from 0 to 5. For example, 3 lives shows
    ''' crayons 1 to 3 and hides 4 and 5. A value outside that range leaves the icons unchanged.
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

        ' At zero lives, the hit polling, the overall clock and both moving boxes stop, and the
        ' retry button appears. gameover = 1 keeps WrongOrder and endLevel from restarting them.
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

            try_again.Visible = True
            gameover = 1
        End If
    End Sub


    ''' <summary>
    ''' Stops the game timers and returns to a newly built main menu. The shared lives count is left
    ''' unchanged here.
    ''' </summary>
    Private Sub try_again_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles try_again.Click
        color_Timer.Enabled = False
        crash_Timer.Enabled = False
        Display_Timer.Enabled = False
        close_curtain_Timer.Enabled = False
        enemy1_Timer.Enabled = False
        enemy2_Timer.Enabled = False

        If formTracker.frmhome Is Nothing Then
            formTracker.frmhome = New home
        Else
            formTracker.frmhome.Close()
            formTracker.frmhome = New home
        End If
        formTracker.frmhome.Show()
    End Sub
#End Region

#Region " Level Timer "
    ''' <summary>
    ''' Counts time for this level only. The fields start at zero with each new instance of this
    ''' form, unlike the shared clock advanced by Display_Timer.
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

        minutes_Label2.Text = CStr(minutes1)
        sec_Label2.Text = CStr(seconds1)
        millisec_Label2.Text = CStr(milliseconds1)
    End Sub
#End Region

#Region " sound on & off "

    ''' <summary>
    ''' Starts the looping track whenever the button is clicked, without checking the shared sound
    ''' setting.
    ''' </summary>
    Private Sub soundOn_PictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOn_PictureBox.Click
        Dim s1 As New Sound(strAppDir & "\looper_tr.wav")
        s1.Play()
    End Sub

    ''' <summary>
    ''' Runs sound_stop with the same effect file that the exit prompt uses.
    ''' </summary>
    Private Sub soundOFFPictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOFFPictureBox.Click
        Dim s As New sound_stop(strAppDir & "\stellar_0.wav")
        s.Play()
    End Sub

#End Region

End Class
