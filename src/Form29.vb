' Runs one level in which the player drags the cursor across seventeen boxes in a fixed order
' while a trail in a random colour is drawn under the cursor. crash_Timer polls the last mouse
' position against every box. It enlarges each box taken in sequence and moves a guide arrow to
' the next one. It calls WrongOrder, which can cost a life and resets progress, when a box is
' reached too early; releasing the mouse button does the same. Boxes 16 and 17 bounce inside a 240
' by 320 area on their own timers, and taking box 17 starts a line-by-line curtain that ends by
' opening Form30. Lives, soundState and the running clock on Form1 live outside this class and are
' read or changed here.
Imports System.Math
Imports System.Reflection
Imports System.IO
Public Class Form29
   Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        ' Field initializers, including strAppDir, run right after MyBase.New(), so the folder
        ' path is already set when the background bitmap is loaded here before
        ' InitializeComponent.
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Set to 1 when box 1 is captured and cleared by WrongOrder after it takes a life, so a run of
    ''' wrong moves before box 1 is taken again costs only one life.
    ''' </summary>
    Private loosingLife As Integer = 1

    ''' <summary>
    ''' Per-level clock advanced by LevelTimer_Tick: ten ticks of milliseconds1 make one of
    ''' seconds1, and sixty of seconds1 make one of minutes1.
    ''' </summary>
    Private seconds1 As Integer = 0
   Private milliseconds1 As Integer = 0
   Private minutes1 As Integer = 0
   ''' <summary>
   ''' Becomes 1 when updateLives sees zero lives; WrongOrder and endLevel then leave the play and
   ''' curtain timers alone.
   ''' </summary>
   Private gameover As Integer = 0

    Dim pencolor1 As Pen = New Pen(Color.Azure)
    Dim pencolor2 As Pen = New Pen(Color.Aquamarine)
    Dim pencolor3 As Pen = New Pen(Color.BlueViolet)
    Dim pencolor4 As Pen = New Pen(Color.Plum)
    Dim pencolor5 As Pen = New Pen(Color.DarkCyan)
    Dim pencolor6 As Pen = New Pen(Color.OrangeRed)
    ''' <summary>
    ''' Trail pen used by the mouse handler and by the curtain lines; pickcolor replaces it on every
    ''' colour tick.
    ''' </summary>
    Dim thiscolor As Pen
    ''' <summary>
    ''' Pen for the dotNfx rectangles, chosen by pickcolor2 from the same counter, so both pens
    ''' change together.
    ''' </summary>
    Dim thiscolor2 As Pen

    ''' <summary>
    ''' Colour index set by color_Timer_Tick to a value from 0 to 4 and read by both pick routines.
    ''' </summary>
    Dim counter As Integer = 0

    ''' <summary>
    ''' Each of these comes from Me.CreateGraphics and draws straight onto the form's window.
    ''' Nothing drawn through them is kept, so the next OnPaint, which only draws the background,
    ''' covers it.
    ''' </summary>
    Dim gfxobj1 As Graphics
    Dim gfxobj2 As Graphics
    Dim gfxobj3 As Graphics
    Dim gfxobj4 As Graphics
    Dim gfxobj5 As Graphics
    Dim gfxobj6 As Graphics
    ''' <summary>
    ''' Background bitmap drawn by OnPaint; WrongOrder reloads it from disk and replaces this
    ''' reference before drawing it over the trail.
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
    ''' Width and height of each firework rectangle, starting at 5; the fireworks timers grow them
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
    ''' Tick counts for the five fireworks timers; each timer draws while its count is under 50 and
    ''' turns itself off once the count passes 50.
    ''' </summary>
    Dim fwcounter As Integer = 0
    Dim fwcounter2 As Integer = 0
    Dim fwcounter3 As Integer = 0
    Dim fwcounter4 As Integer = 0
    Dim fwcounter5 As Integer = 0

    ''' <summary>
    ''' Last cursor position in client coordinates, written on every mouse move and read by
    ''' crash_Timer_Tick on its next tick.
    ''' </summary>
    Dim xloc As Integer
    Dim yloc As Integer

    Dim totaldots As Integer = 15
    ''' <summary>
    ''' Number of boxes taken in order in the current attempt, from 0 to 17; box N is accepted only
    ''' when this equals N - 1.
    ''' </summary>
    Dim capturedDots As Integer = 0

    ''' <summary>
    ''' Set to 1 once the matching box has been captured in the current attempt; crash_Timer_Tick
    ''' requires every earlier flag as well as capturedDots, and WrongOrder clears them all.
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


    Dim seconds As Integer = 0
    Dim milliseconds As Integer = 0
    ''' <summary>
    ''' Set to 1 by endLevel, so that releasing the mouse after the last box no longer counts as a
    ''' wrong move.
    ''' </summary>
    Dim levelDone As Integer = 0

    ''' <summary>
    ''' Positions picked by placeDots for boxes 1 to 13 before being copied onto the controls.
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

   ''' <summary>
   ''' Start of each curtain line: curtainX stays at its default 0, and curtainY moves down one
   ''' pixel per curtain tick.
   ''' </summary>
   Dim curtainX As Integer
   Dim curtainY As Integer
   Dim curtainCounter As Integer = 0
   ''' <summary>
   ''' Arrow mode: 0 means the arrow sits beside a fixed box, 1 makes enemy1_Timer keep it beside
   ''' box16, and 2 makes enemy2_Timer keep it beside box17.
   ''' </summary>
   Dim showArrow As Integer = 0
   ''' <summary>
   ''' 1 while the mouse trail should be drawn; the curtain timer sets it to 0.
   ''' </summary>
   Dim mouseon As Integer = 1

    ''' <summary>
    ''' Folder of the executing assembly's first module; every image and sound path in this form is
    ''' built from it.
    ''' </summary>
    Dim strAppDir As String = Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.GetModules()(0).FullyQualifiedName)

    ''' <summary>
    ''' Stretches the whole background bitmap over the client area on every repaint. MyBase.OnPaint
    ''' is not called, so Paint event handlers attached to this form are not raised.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        With e.Graphics
            .DrawImage(Me.backgroundImage, Me.ClientRectangle, New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), GraphicsUnit.Pixel)
        End With
    End Sub

    ''' <summary>
    ''' Shows the current lives, starts the music when soundState is 1, hides other open forms,
    ''' creates the drawing surfaces and then starts the play timers. The timers are enabled last,
    ''' so the Graphics objects their handlers use already exist on the first tick.
    ''' </summary>
    Private Sub Form17_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        updateLives()

    If soundState = 1 Then

      Dim mySong As Sound
      mySong = New Sound(strAppDir & "\" & "looper_er_distorter_riff_a_140bpm.wav")
      mySong.Play()

      ' Both sound buttons are made visible only when sound is on.
      soundOFFPictureBox.Visible = True
      soundOn_PictureBox.Visible = True

    End If

    home.hideOpenForms()
  
    ' Thirteen separate Graphics objects are created on the same form. They share one window
    ' surface, so clearing or drawing through any one of them changes what all of them show.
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
        ' Points the arrow at box 1 when the arrow option is on.
        placeArrow()
    color_Timer.Enabled = True

    crash_Timer.Enabled = True
 
    Display_Timer.Enabled = True

    enemy1_Timer.Enabled = True
    enemy2_Timer.Enabled = True

    LevelTimer.Enabled = True
  End Sub

    ''' <summary>
    ''' Draws a small cluster of four rectangles and two ellipses, offset a pixel or two around the
    ''' cursor, so moving the mouse leaves a thick coloured trail. The position is stored even when
    ''' drawing is off, because crash_Timer_Tick hit-tests it.
    ''' </summary>
    Private Sub Form17_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove


        xloc = e.X
       yloc = e.Y
       If mouseon = 1 Then

           ' Before the first colour tick thiscolor is still Nothing; counter is 0 then, so the
           ' trail starts in OrangeRed.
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
    ''' Releasing the mouse button anywhere on the form counts as a wrong move until the level is
    ''' done, so the boxes have to be traced in one drag.
    ''' </summary>
    Private Sub Form17_MouseMove2(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        If levelDone <> 1 Then
            WrongOrder()
        End If

    End Sub

    ''' <summary>
    ''' Resets the attempt. It takes a life if one is still due, puts the arrow back on box 1, and
    ''' stops and rewinds the fireworks. It then draws the background over the trail, clears all
    ''' capture state and shrinks every box back to 24 by 24. Box positions are not changed, so the
    ''' moving boxes 16 and 17 stay where they are.
    ''' </summary>
    Sub WrongOrder()
      ' Only the first wrong move after box 1 was taken costs a life; loosingLife stays 0 until
      ' box 1 is captured again.
      If loosingLife = 1 Then
         lives -= 1
         ' updateLives ends the game when lives reaches 0, and it sets gameover before the check
         ' further down reads it.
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

  backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))

        ' Clearing the surface and then drawing the freshly loaded background over the whole
        ' client area hides every trail line and firework drawn so far.
        gfxobj1.Clear(Color.Transparent)

        gfxobj7.DrawImage(Me.backgroundImage, Me.ClientRectangle, New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), GraphicsUnit.Pixel)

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

        ' After game over, updateLives has already stopped these timers, and this check keeps them
        ' stopped.
        If gameover = 0 Then
            crash_Timer.Enabled = True
            enemy1_Timer.Enabled = True
        End If
  
        ' Undoes the 1.2 growth applied to captured boxes, so the hit areas return to their
        ' starting size.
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

    Sub ScrollScreen()

    End Sub

''' <summary>
''' Box and arrow coordinates are read and written through these properties, which map straight onto
''' each control's Left and Top.
''' </summary>
Public Property box1_Xpos() As Integer
        Get
            Return box1.Left
        End Get
        Set(ByVal Xpos As Integer)
            box1.Left = Xpos

        End Set
    End Property
Public Property box1_Ypos() As Integer
        Get
            Return box1.Top
        End Get
        Set(ByVal Ypos As Integer)
            box1.Top = Ypos
        End Set
    End Property
Public Property box2_Xpos() As Integer
        Get
            Return box2.Left
        End Get
        Set(ByVal Xpos As Integer)
            box2.Left = Xpos
        End Set
End Property
Public Property box2_Ypos() As Integer
        Get
            Return box2.Top
        End Get
        Set(ByVal Ypos As Integer)
            box2.Top = Ypos
        End Set
End Property
Public Property box3_Xpos() As Integer
        Get
            Return box3.Left
        End Get
        Set(ByVal Xpos As Integer)
            box3.Left = Xpos
        End Set
End Property
Public Property box3_Ypos() As Integer
        Get
            Return box3.Top
        End Get
        Set(ByVal Ypos As Integer)
            box3.Top = Ypos
        End Set
End Property
Public Property box4_Xpos() As Integer
        Get
            Return box4.Left
        End Get
        Set(ByVal Xpos As Integer)
            box4.Left = Xpos
        End Set
End Property
Public Property box4_Ypos() As Integer
        Get
            Return box4.Top
        End Get
        Set(ByVal Ypos As Integer)
            box4.Top = Ypos
        End Set
End Property
Public Property box5_Xpos() As Integer
        Get
            Return box5.Left
        End Get
        Set(ByVal Xpos As Integer)
            box5.Left = Xpos
        End Set
End Property
Public Property box5_Ypos() As Integer
        Get
            Return box5.Top
        End Get
        Set(ByVal Ypos As Integer)
            box5.Top = Ypos
        End Set
End Property
Public Property box6_Xpos() As Integer
        Get
            Return box6.Left
        End Get
        Set(ByVal Xpos As Integer)
            box6.Left = Xpos
        End Set
End Property
Public Property box6_Ypos() As Integer
        Get
            Return box6.Top
        End Get
        Set(ByVal Ypos As Integer)
            box6.Top = Ypos
        End Set
End Property
Public Property box7_Xpos() As Integer
        Get
            Return box7.Left
        End Get
        Set(ByVal Xpos As Integer)
            box7.Left = Xpos
        End Set
End Property
Public Property box7_Ypos() As Integer
        Get
            Return box7.Top
        End Get
        Set(ByVal Ypos As Integer)
            box7.Top = Ypos
        End Set
End Property
Public Property box8_Xpos() As Integer
        Get
            Return box8.Left
        End Get
        Set(ByVal Xpos As Integer)
            box8.Left = Xpos
        End Set
End Property
Public Property box8_Ypos() As Integer
        Get
            Return box8.Top
        End Get
        Set(ByVal Ypos As Integer)
            box8.Top = Ypos
        End Set
End Property
Public Property box9_Xpos() As Integer
        Get
            Return box9.Left
        End Get
        Set(ByVal Xpos As Integer)
            box9.Left = Xpos
        End Set
End Property
Public Property box9_Ypos() As Integer
        Get
            Return box9.Top
        End Get
        Set(ByVal Ypos As Integer)
            box9.Top = Ypos
        End Set
End Property
Public Property box10_Xpos() As Integer
        Get
            Return box10.Left
        End Get
        Set(ByVal Xpos As Integer)
            box10.Left = Xpos
        End Set
End Property
Public Property box10_Ypos() As Integer
        Get
            Return box10.Top
        End Get
        Set(ByVal Ypos As Integer)
            box10.Top = Ypos
        End Set
End Property
Public Property box11_Xpos() As Integer
        Get
            Return box11.Left
        End Get
        Set(ByVal Xpos As Integer)
            box11.Left = Xpos
        End Set
End Property
Public Property box11_Ypos() As Integer
        Get
            Return box11.Top
        End Get
        Set(ByVal Ypos As Integer)
            box11.Top = Ypos
        End Set
End Property
Public Property box12_Xpos() As Integer
        Get
            Return box12.Left
        End Get
        Set(ByVal Xpos As Integer)
            box12.Left = Xpos
        End Set
End Property
Public Property box12_Ypos() As Integer
        Get
            Return box12.Top
        End Get
        Set(ByVal Ypos As Integer)
            box12.Top = Ypos
        End Set
End Property
Public Property box13_Xpos() As Integer
        Get
            Return box13.Left
        End Get
        Set(ByVal Xpos As Integer)
            box13.Left = Xpos
        End Set
End Property
Public Property box13_Ypos() As Integer
        Get
            Return box13.Top
        End Get
        Set(ByVal Ypos As Integer)
            box13.Top = Ypos
        End Set
End Property
Public Property box14_Xpos() As Integer
   Get
       Return box14.Left
   End Get
   Set(ByVal Xpos As Integer)
       box14.Left = Xpos
   End Set
End Property
Public Property box14_Ypos() As Integer
   Get
       Return box14.Top
   End Get
   Set(ByVal Ypos As Integer)
       box14.Top = Ypos
   End Set
End Property
Public Property box15_Xpos() As Integer
   Get
       Return box15.Left
   End Get
   Set(ByVal Xpos As Integer)
       box15.Left = Xpos
   End Set
End Property
Public Property box15_Ypos() As Integer
   Get
       Return box15.Top
   End Get
   Set(ByVal Ypos As Integer)
       box15.Top = Ypos
   End Set
End Property
Public Property box16_Xpos() As Integer
   Get
       Return box16.Left
   End Get
   Set(ByVal Xpos As Integer)
       box16.Left = Xpos
   End Set
End Property
Public Property box16_Ypos() As Integer
   Get
       Return box16.Top
   End Get
   Set(ByVal Ypos As Integer)
       box16.Top = Ypos
   End Set
End Property

Public Property box17_Xpos() As Integer
   Get
       Return box17.Left
   End Get
   Set(ByVal Xpos As Integer)
       box17.Left = Xpos
   End Set
End Property
Public Property box17_Ypos() As Integer
   Get
       Return box17.Top
   End Get
   Set(ByVal Ypos As Integer)
       box17.Top = Ypos
   End Set
End Property

Public Property arrow_Xpos() As Integer
    Get
        Return arrow.Left
    End Get
    Set(ByVal Xpos As Integer)
        arrow.Left = Xpos
    End Set
End Property

Public Property arrow_Ypos() As Integer
    Get
        Return arrow.Top
    End Get
    Set(ByVal Ypos As Integer)
        arrow.Top = Ypos
    End Set
End Property

    ''' <summary>
    ''' Rnd() is in [0, 1), so Int(Rnd() * 5) gives 0 to 4. For example 0.93 * 5 = 4.65 gives 4,
    ''' which picks Aqua for the trail and AntiqueWhite for the fireworks.
    ''' </summary>
    Private Sub color_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles color_Timer.Tick
        counter = Int(Rnd() * 5)
        pickcolor()
        pickcolor2()
        End Sub

    ''' <summary>
    ''' Replaces the trail pen with a new Pen whose colour is chosen by counter; a counter outside
    ''' the listed values leaves the old pen in place.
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
    ''' Same selection for the fireworks pen, keyed on the same counter.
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
    ''' Polls the last cursor position against every box, in order from 1 to 17. The tests use
    ''' strict inequalities, so a box's edge pixels do not count. When the cursor is in box N,
    ''' capturedDots is N - 1 and every earlier flag is set, the box grows by 1.2, the count and
    ''' flag advance and the arrow moves on. If capturedDots is below N - 1 the box was reached too
    ''' early and WrongOrder runs. If the box is already taken, nothing happens.
    ''' </summary>
    Private Sub crash_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles crash_Timer.Tick

        If xloc > box1_Xpos And xloc < (box1_Xpos + box1.Width) And yloc < (box1_Ypos + box1.Height) And yloc > box1_Ypos Then
      If capturedDots = 0 Then

                ' Width and Height are Integers, so the product is rounded back: 24 * 1.2 = 28.8
                ' becomes 29.
                box1.Width *= 1.2
                box1.Height *= 1.2

                capturedDots = 1
                dot1status = 1

                ' Placing the arrow one arrow-width left of box 2 puts its right edge against the
                ' box's left edge.
                arrow_Xpos = box2_Xpos - arrow.Width
                arrow_Ypos = box2_Ypos

               ' Re-arms the life penalty for this new attempt.
               loosingLife = 1

                ' continueGame only re-enables crash_Timer, which is already running during its
                ' own tick.
                continueGame()
            End If

        End If

        ' The checks run one after another in the same tick, so if the cursor also lies inside the
        ' next box after a capture, that box is taken in the same tick. After a WrongOrder in this
        ' tick, later checks can call WrongOrder again, but no further life is lost because
        ' loosingLife is now 0.
        If xloc > box2_Xpos And xloc < (box2_Xpos + box2.Width) And yloc < (box2_Ypos + box2.Height) And yloc > box2_Ypos Then
      If capturedDots = 1 And dot1status = 1 Then
                box2.Width *= 1.2
                box2.Height *= 1.2

                capturedDots = 2
                dot2status = 1

                arrow_Xpos = box3_Xpos - arrow.Width
                arrow_Ypos = box3_Ypos

                continueGame()
            ElseIf capturedDots < 1 Then
                WrongOrder()

            End If

        End If

        If xloc > box3_Xpos And xloc < (box3_Xpos + box3.Width) And yloc < (box3_Ypos + box3.Height) And yloc > box3_Ypos Then
      If capturedDots = 2 And dot1status = 1 And dot2status = 1 Then

                box3.Width *= 1.2
                box3.Height *= 1.2

                capturedDots = 3
                dot3status = 1

                arrow_Xpos = box4_Xpos - arrow.Width
                arrow_Ypos = box4_Ypos

                continueGame()
            ElseIf capturedDots < 2 Then
                WrongOrder()

            End If
        End If

        If xloc > box4_Xpos And xloc < (box4_Xpos + box4.Width) And yloc < (box4_Ypos + box4.Height) And yloc > box4_Ypos Then
            If capturedDots = 3 And dot1status = 1 And dot2status = 1 And dot3status = 1 Then
                box4.Width *= 1.2
                box4.Height *= 1.2

                capturedDots = 4
                dot4status = 1

                arrow_Xpos = box5_Xpos - arrow.Width
                arrow_Ypos = box5_Ypos

                continueGame()
            ElseIf capturedDots < 3 Then
                WrongOrder()

            End If
        End If

        If xloc > box5_Xpos And xloc < (box5_Xpos + box5.Width) And yloc < (box5_Ypos + box5.Height) And yloc > box5_Ypos Then
            If capturedDots = 4 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 Then

                box5.Width *= 1.2
                box5.Height *= 1.2

                capturedDots = 5
                dot5status = 1

                arrow_Xpos = box6_Xpos - arrow.Width
                arrow_Ypos = box6_Ypos

                continueGame()

            ElseIf capturedDots < 4 Then
                WrongOrder()

            End If

        End If

        If xloc > box6_Xpos And xloc < (box6_Xpos + box6.Width) And yloc < (box6_Ypos + box6.Height) And yloc > box6_Ypos Then
            If capturedDots = 5 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 Then

                box6.Width *= 1.2
                box6.Height *= 1.2

                capturedDots = 6
                dot6status = 1

                arrow_Xpos = box7_Xpos - arrow.Width
                arrow_Ypos = box7_Ypos

                continueGame()

            ElseIf capturedDots < 5 Then
                WrongOrder()

            End If

        End If

        If xloc > box7_Xpos And xloc < (box7_Xpos + box7.Width) And yloc < (box7_Ypos + box7.Height) And yloc > box7_Ypos Then
            If capturedDots = 6 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 Then

                box7.Width *= 1.2
                box7.Height *= 1.2

                capturedDots = 7
                dot7status = 1

                arrow_Xpos = box8_Xpos - arrow.Width
                arrow_Ypos = box8_Ypos

                continueGame()

            ElseIf capturedDots < 6 Then
                WrongOrder()

            End If

        End If

        If xloc > box8_Xpos And xloc < (box8_Xpos + box8.Width) And yloc < (box8_Ypos + box8.Height) And yloc > box8_Ypos Then
            If capturedDots = 7 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 Then

                box8.Width *= 1.2
                box8.Height *= 1.2

                capturedDots = 8
                dot8status = 1

                arrow_Xpos = box9_Xpos - arrow.Width
                arrow_Ypos = box9_Ypos

                continueGame()

            ElseIf capturedDots < 7 Then
                WrongOrder()

            End If

        End If

        If xloc > box9_Xpos And xloc < (box9_Xpos + box9.Width) And yloc < (box9_Ypos + box9.Height) And yloc > box9_Ypos Then
            If capturedDots = 8 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 Then

                box9.Width *= 1.2
                box9.Height *= 1.2

                capturedDots = 9
                dot9status = 1

                arrow_Xpos = box10_Xpos - arrow.Width
                arrow_Ypos = box10_Ypos

            ElseIf capturedDots < 8 Then
                WrongOrder()

            End If

        End If

        If xloc > box10_Xpos And xloc < (box10_Xpos + box10.Width) And yloc < (box10_Ypos + box10.Height) And yloc > box10_Ypos Then
            If capturedDots = 9 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 Then

                box10.Width *= 1.2
                box10.Height *= 1.2

                capturedDots = 10
                dot10status = 1

                arrow_Xpos = box11_Xpos - arrow.Width
                arrow_Ypos = box11_Ypos

            ElseIf capturedDots < 9 Then
                WrongOrder()

            End If

        End If

        If xloc > box11_Xpos And xloc < (box11_Xpos + box11.Width) And yloc < (box11_Ypos + box11.Height) And yloc > box11_Ypos Then
            If capturedDots = 10 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 Then

                box11.Width *= 1.2
                box11.Height *= 1.2

                capturedDots = 11
                dot11status = 1

                arrow_Xpos = box12_Xpos - arrow.Width
                arrow_Ypos = box12_Ypos

                continueGame()

            ElseIf capturedDots < 10 Then
                WrongOrder()

            End If

        End If

        If xloc > box12_Xpos And xloc < (box12_Xpos + box12.Width) And yloc < (box12_Ypos + box12.Height) And yloc > box12_Ypos Then
            If capturedDots = 11 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 Then

                box12.Width *= 1.2
                box12.Height *= 1.2

                capturedDots = 12
                dot12status = 1

                arrow_Xpos = box13_Xpos - arrow.Width
                arrow_Ypos = box13_Ypos

                continueGame()

            ElseIf capturedDots < 11 Then
                WrongOrder()

            End If

        End If

        If xloc > box13_Xpos And xloc < (box13_Xpos + box13.Width) And yloc < (box13_Ypos + box13.Height) And yloc > box13_Ypos Then
            If capturedDots = 12 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 Then

                box13.Width *= 1.2
                box13.Height *= 1.2

                capturedDots = 13
                dot13status = 1

                arrow_Xpos = box14_Xpos - arrow.Width
                arrow_Ypos = box14_Ypos

                continueGame()

            ElseIf capturedDots < 12 Then
                WrongOrder()

            End If

        End If

        If xloc > box14_Xpos And xloc < (box14_Xpos + box14.Width) And yloc < (box14_Ypos + box14.Height) And yloc > box14_Ypos Then
            If capturedDots = 13 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 Then

                box14.Width *= 1.2
                box14.Height *= 1.2

                capturedDots = 14
                dot14status = 1

                arrow_Xpos = box15_Xpos - arrow.Width
                arrow_Ypos = box15_Ypos

                continueGame()

            ElseIf capturedDots < 13 Then
                WrongOrder()

            End If

        End If

        If xloc > box15_Xpos And xloc < (box15_Xpos + box15.Width) And yloc < (box15_Ypos + box15.Height) And yloc > box15_Ypos Then
            If capturedDots = 14 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 Then

                box15.Width *= 1.2
                box15.Height *= 1.2

                capturedDots = 15
                dot15status = 1

                ' Box 16 moves, so the arrow is hidden here and showArrow 1 hands its placement to
                ' enemy1_Timer_Tick, which shows it again on its next tick when the arrow option
                ' is on.
                arrow.Visible = False
                showArrow = 1

            ElseIf capturedDots < 14 Then
                WrongOrder()

            End If

        End If

        ' Box 16 has been moving since load, but it is still accepted only after box 15.
        If xloc > box16_Xpos And xloc < (box16_Xpos + box16.Width) And yloc < (box16_Ypos + box16.Height) And yloc > box16_Ypos Then
            If capturedDots = 15 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 Then

                box16.Width *= 1.2
                box16.Height *= 1.2

                capturedDots = 16
                dot16status = 1
                ' Stopping enemy1_Timer freezes box 16 where it was caught.
                enemy1_Timer.Enabled = False


                arrow.Visible = False
                ' Hands the arrow over to enemy2_Timer_Tick so that it follows box 17.
                showArrow = 2

            ElseIf capturedDots < 15 Then
                WrongOrder()

      End If
        End If

        If xloc > box17_Xpos And xloc < (box17_Xpos + box17.Width) And yloc < (box17_Ypos + box17.Height) And yloc > box17_Ypos Then
      If capturedDots = 16 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 And dot5status = 1 And dot6status = 1 And dot7status = 1 And dot8status = 1 And dot9status = 1 And dot10status = 1 And dot11status = 1 And dot12status = 1 And dot13status = 1 And dot14status = 1 And dot15status = 1 And dot16status = 1 Then

                box17.Width *= 1.2
                box17.Height *= 1.2

                capturedDots = 17
                dot17status = 1
                enemy2_Timer.Enabled = False

                ' Last box taken: endLevel stops the clock and the polling and starts the curtain.
                endLevel()

            ElseIf capturedDots < 16 Then
                WrongOrder()

            End If
        End If

    End Sub

    ''' <summary>
    ''' Draws one outline rectangle anchored at box 1's top-left corner with the current firework
    ''' size; called repeatedly by its timer, so the outlines spread right and down.
    ''' </summary>
    Sub dot1fx()

        fireowrks_gfx1.DrawRectangle(thiscolor2, box1_Xpos, box1_Ypos, fireworks_xfactor, fireworks_yfactor)

    End Sub

    ''' <summary>
    ''' Same as dot1fx, for box 2 with the second set of sizes.
    ''' </summary>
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
    ''' Marks the level finished and, unless the game is already over, stops the level clock and the
    ''' polling timer and starts the curtain animation.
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
    ''' Grows firework 1 by 3 pixels in width and 1.3 in height per tick for ticks 1 to 49, draws
    ''' nothing on tick 50 and disables itself on tick 51.
    ''' </summary>
    Private Sub fireworks_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer.Tick

        fwcounter = fwcounter + 1

        If fwcounter < 50 Then
            fireworks_xfactor = fireworks_xfactor + 3
            ' fireworks_yfactor is an Integer, so 5 + 1.3 = 6.3 rounds to 6. Each tick therefore
            ' adds 1, reaching 54 after 49 ticks, while the width reaches 5 + 49 * 3 = 152.
            fireworks_yfactor = fireworks_yfactor + 1.3
            dot1fx()

        End If

        If fwcounter > 50 Then
            fireworks_Timer.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Same growth and stop rule as fireworks_Timer_Tick, for firework 2.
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
    ''' Same growth and stop rule, for firework 3.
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
    ''' Same growth and stop rule, for firework 4.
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
    ''' Same growth and stop rule, for firework 5.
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
    ''' Advances the clock held on Form1 rather than fields of this form, so the labels show that
    ''' shared count. Ten ticks make a second and sixty seconds make a minute: with milliseconds at
    ''' 9 and seconds at 59, one tick gives 0, 0 and minutes + 1.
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
    ''' Resets showArrow to 0 so neither enemy timer keeps moving the arrow. Then, only when
    ''' CTD_Options.arrowState is 1, it shows the arrow against box 1's left edge.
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
    ''' Picks random positions for boxes 1 to 13 inside fixed bands and moves the boxes there.
    ''' Random.Next(min, max) excludes max, so Next(25, 30) gives 25 to 29.
    ''' </summary>
    Sub placeDots()
        ' Ticks is a Long; masking it with &H7FFFFFFF keeps it non-negative and within Integer
        ' range for the Random seed.
        Dim ranGen As New System.Random(System.DateTime.Now.Ticks And &H7FFFFFFFL)

        box1_randomX = ranGen.Next(25, 30)
        box1_randomY = ranGen.Next(15, 20)


        box2_randomX = ranGen.Next(54, 60)
        box2_randomY = ranGen.Next(52, 60)


        box3_randomX = ranGen.Next(85, 90)
        box3_randomY = ranGen.Next(82, 87)


        box4_randomX = ranGen.Next(122, 130)
        box4_randomY = ranGen.Next(110, 115)


        box5_randomX = ranGen.Next(152, 155)
        box5_randomY = ranGen.Next(140, 145)


        box6_randomX = ranGen.Next(122, 130)
        box6_randomY = ranGen.Next(167, 170)


        box7_randomX = ranGen.Next(85, 90)
        box7_randomY = ranGen.Next(190, 195)


        box8_randomX = ranGen.Next(130, 135)
        box8_randomY = ranGen.Next(234, 239)

        box9_randomX = ranGen.Next(202, 210)
        box9_randomY = ranGen.Next(234, 239)


        box10_randomX = ranGen.Next(25, 30)
        box10_randomY = ranGen.Next(234, 239)


        box11_randomX = ranGen.Next(75, 80)
        box11_randomY = ranGen.Next(234, 239)


        box12_randomX = ranGen.Next(150, 180)
        box12_randomY = ranGen.Next(25, 50)


        box13_randomX = ranGen.Next(140, 170)
        box13_randomY = ranGen.Next(60, 80)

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
    ''' Each tick hides the play controls and draws one horizontal line in the trail colour from
    ''' (curtainX, curtainY) to x = 240, then moves down a pixel. Ticks 1 to 319 draw rows 0 to 318,
    ''' covering a 240-wide strip; on tick 320 the colour and curtain timers stop and Form30 is
    ''' created and shown.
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
        crayon1.Visible = False
      crayon2.Visible = False
      crayon3.Visible = False
      crayon4.Visible = False
      crayon5.Visible = False
        arrow.Visible = False

        curtainCounter = curtainCounter + 1

        ' Stops the mouse trail from drawing over the curtain.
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
            curtainY = curtainY + 1

        End If

        If curtainCounter > 270 Then
            Label1.Visible = False
        End If

        If curtainCounter >= 320 Then
            color_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            formTracker.frmForm30 = New Form30
            formTracker.frmForm30.Show()

        End If

    End Sub

    ''' <summary>
    ''' Bounces box 16 inside a 240 by 320 area by flipping the sign of xmov or ymov at an edge,
    ''' then moves it by those steps. For example, with Height 24 a Top of 296 or more flips ymov.
    ''' The arrow is placed before the move, so it trails box 16 by one step.
    ''' </summary>
    Private Sub enemy1_Timer_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy1_Timer.Tick
        If box16_Ypos >= 320 - box16.Height Then
            ymov = ymov * -1
        End If

        If box16_Ypos <= 0 Then
            ymov = ymov * -1
        End If

        If box16_Xpos >= 240 - box16.Width Then
            xmov = xmov * -1
        End If

        If box16_Xpos <= 0 Then
            xmov = xmov * -1
        End If
        If showArrow = 1 And CTD_Options.arrowState = 1 Then

            arrow.Visible = True

            arrow_Xpos = box16_Xpos - arrow.Width
            arrow_Ypos = box16_Ypos
        End If
        box16_Ypos += ymov
        box16_Xpos += xmov

   End Sub

    ''' <summary>
    ''' Same bounce for box 17 with xmov2 and ymov2, but the steps are subtracted, so box 17 moves
    ''' opposite to the sign of its values. The arrow is placed after the move, so it stays level
    ''' with the box.
    ''' </summary>
    Private Sub enemy2_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy2_Timer.Tick

        If box17_Ypos >= 320 - box17.Height Then
            ymov2 = ymov2 * -1

        End If

        If box17_Ypos <= 0 Then
            ymov2 = ymov2 * -1
        End If

        If box17_Xpos >= 240 - box17.Width Then
            xmov2 = xmov2 * -1
        End If

        If box17_Xpos <= 0 Then
            xmov2 = xmov2 * -1
        End If

        box17_Ypos -= ymov2
        box17_Xpos -= xmov2

        If showArrow = 2 And CTD_Options.arrowState = 1 Then

            arrow.Visible = True

            arrow_Xpos = box17_Xpos - arrow.Width
            arrow_Ypos = box17_Ypos

        End If

    End Sub

    ''' <summary>
    ''' Pauses both clocks and asks whether to leave the level. Yes stops the form's timers and
    ''' opens a new home form, closing any existing one first. No or Cancel restarts the clocks and,
    ''' when soundState is 1, the music.
    ''' </summary>
    Private Sub PictureBox1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

        ' crash_Timer and the enemy timers are not paused here, and a modal message box still
        ' pumps messages, so they keep ticking while the question is open.
        Display_Timer.Enabled = False
        LevelTimer.Enabled = False
        Dim Response As MsgBoxResult

    Dim mySong As sound_stop
    mySong = New sound_stop(strAppDir & "\" & "stellar_0.wav")
    mySong.Play()

        Response = MsgBox("Do you really want to exit this level and return to the main menu?", MsgBoxStyle.YesNoCancel, "ElroVo")

        If Response = MsgBoxResult.Yes Then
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

        Else
            Display_Timer.Enabled = True
            LevelTimer.Enabled = True

            If soundState = 1 Then

                Dim mySong2 As Sound
                mySong2 = New Sound(strAppDir & "\" & "looper_er_distorter_riff_a_140bpm.wav")
                mySong2.Play()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Shows one crayon per remaining life for lives 0 to 5; any other value leaves the crayons as
    ''' they are. At 0 it also stops the polling, clock and enemy timers, shows the try-again button
    ''' and sets gameover, which stops WrongOrder from restarting play.
    ''' </summary>
    Public Sub updateLives()

    If lives = 5 Then
      crayon1.Visible = True
      crayon2.Visible = True
      crayon3.Visible = True
      crayon4.Visible = True
      crayon5.Visible = True
    End If
    If lives = 4 Then
      crayon1.Visible = True
      crayon2.Visible = True
      crayon3.Visible = True
      crayon4.Visible = True
      crayon5.Visible = False
    End If

    If lives = 3 Then
      crayon1.Visible = True
      crayon2.Visible = True
      crayon3.Visible = True
      crayon4.Visible = False
      crayon5.Visible = False
    End If

    If lives = 2 Then
      crayon1.Visible = True
      crayon2.Visible = True
      crayon3.Visible = False
      crayon4.Visible = False
      crayon5.Visible = False
    End If

    If lives = 1 Then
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
    ''' Stops the form's timers and opens a fresh home form, closing the one held in formTracker
    ''' first if it exists.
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

   ''' <summary>
   ''' Per-level clock with the same ten-tick second as Display_Timer_Tick, kept in this form's own
   ''' fields and shown in the *_Label2 labels.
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
   ''' Plays the level music from the same wav file used at load.
   ''' </summary>
   Private Sub soundOn_PictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOn_PictureBox.Click
      Dim mySong3 As Sound

      mySong3 = New Sound(strAppDir & "\" & "looper_er_distorter_riff_a_140bpm.wav")
      mySong3.Play()
   End Sub

   ''' <summary>
   ''' Plays stellar_0.wav through sound_stop, the same call made before the exit question.
   ''' </summary>
   Private Sub soundOFFPictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOFFPictureBox.Click
      Dim mySong4 As sound_stop

      mySong4 = New sound_stop(strAppDir & "\" & "stellar_0.wav")
      mySong4.Play()
   End Sub
End Class
