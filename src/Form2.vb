' Runs one level of a connect-the-dots game: five boxes are placed at random, and the player must
' sweep the pointer over them in order from box1 to box5. MouseMove stores the pointer position
' and draws a coloured trail, and crash_Timer tests that stored position against each box, either
' advancing capturedDots and the arrow hint or calling WrongOrder. WrongOrder takes one life per
' attempt and resets the board, and releasing the mouse button before the level ends also counts
' as a mistake. Capturing box5, which enemy1_Timer keeps bouncing around, calls endLevel, whose
' curtain timer wipes the screen and opens Form3. Two clocks run alongside: a running total kept
' on Form1 and this level's own clock, while updateLives ties the lives count to the crayon icons
' and to game over.
#Region "Imports"

Imports System.Drawing.Drawing2D
Imports System.Reflection
Imports Microsoft.VisualBasic
Imports System
Imports System.IO


#End Region

Public Class Form2

#Region "Variables"

    ''' <summary>
    ''' Clock for this level alone, advanced by LevelTimer; the "milliseconds" field rolls over at
    ''' 10 rather than 1000.
    ''' </summary>
    Public seconds1 As Integer = 0
    Public milliseconds1 As Integer = 0
    Public minutes1 As Integer = 0
    ''' <summary>
    ''' 1 while a mistake may still cost a life. WrongOrder clears it after taking one life, and
    ''' capturing box1 sets it again, so repeated wrong hits during one attempt cost only one life.
    ''' </summary>
    Private loosingLife As Integer = 1
    ''' <summary>
    ''' Set to 1 by updateLives when lives reach 0; after that WrongOrder no longer re-enables hit
    ''' testing and endLevel no longer starts the curtain.
    ''' </summary>
    Private gameover As Integer = 0
    Private pencolor1 As Pen = New Pen(Color.Azure)
    Private pencolor2 As Pen = New Pen(Color.Aquamarine)
    Private pencolor3 As Pen = New Pen(Color.BlueViolet)
    Private pencolor4 As Pen = New Pen(Color.Plum)
    Private pencolor5 As Pen = New Pen(Color.DarkCyan)
    Private pencolor6 As Pen = New Pen(Color.OrangeRed)
    Private thiscolor As Pen
    Private thiscolor2 As Pen
    ''' <summary>
    ''' Colour index from 0 to 4, chosen by color_Timer and read by pickcolor and pickcolor2.
    ''' </summary>
    Private counter As Integer = 0
    ''' <summary>
    ''' Graphics objects made by CreateGraphics in Form2_Load; drawings made through them are not
    ''' redrawn by OnPaint, so a repaint of the form erases the trail and the fireworks.
    ''' </summary>
    Private gfxobj1 As Graphics
    Private gfxobj2 As Graphics
    Private gfxobj3 As Graphics
    Private gfxobj4 As Graphics
    Private gfxobj5 As Graphics
    Private gfxobj6 As Graphics
    Private backgroundImage As Image
    Private gfxobj7 As Graphics
    Private fireowrks_gfx1 As Graphics
    Private fireowrks_gfx2 As Graphics
    Private fireowrks_gfx3 As Graphics
    Private fireowrks_gfx4 As Graphics
    Private fireowrks_gfx5 As Graphics
    Private close_gfx As Graphics
    ''' <summary>
    ''' Width and height of each box's growing fireworks rectangle; every one starts at 5 and
    ''' WrongOrder puts it back to 5.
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
    Private fwcounter As Integer = 0
    Private fwcounter2 As Integer = 0
    Private fwcounter3 As Integer = 0
    Private fwcounter4 As Integer = 0
    Private fwcounter5 As Integer = 0
    ''' <summary>
    ''' Last pointer position seen by MouseMove, which crash_Timer uses for hit testing. It is
    ''' updated even while mouseon is 0.
    ''' </summary>
    Private xloc As Integer
    Private yloc As Integer
    Private totaldots As Integer = 5
    ''' <summary>
    ''' How many boxes have been captured in order (0 to 5); with the dotNstatus flags it decides
    ''' which box may be taken next.
    ''' </summary>
    Private capturedDots As Integer = 0
    Private dot1status As Integer = 0
    Private dot2status As Integer = 0
    Private dot3status As Integer = 0
    Private dot4status As Integer = 0
    Private dot5status As Integer = 0
    ''' <summary>
    ''' Set to 1 by endLevel so that a later MouseUp no longer counts as a mistake.
    ''' </summary>
    Private levelDone As Integer = 0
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
    Private curtainX As Integer
    Private curtainY As Integer
    Private curtainCounter As Integer = 0
    ''' <summary>
    ''' MouseMove draws the trail only while this is 1; the curtain timer sets it to 0.
    ''' </summary>
    Private mouseon As Integer = 1
    ''' <summary>
    ''' Set to 1 once box4 is captured, which makes enemy1_Timer keep the arrow beside the moving
    ''' box5.
    ''' </summary>
    Private showArrow As Integer = 0


    ''' <summary>
    ''' Folder that holds the first module of the executing assembly; the background image and the
    ''' sound files are loaded from it.
    ''' </summary>
    Private strAppDir As String = System.IO.Path.GetDirectoryName( _
    System.Reflection.Assembly.GetExecutingAssembly.GetModules()(0).FullyQualifiedName)

#End Region

Public Sub New()

        ' Loaded before InitializeComponent so that the image is ready when OnPaint first runs.
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))

        'This call is required by the Form Designer.
        InitializeComponent()

    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim g As Graphics = e.Graphics
        ' Stretches the whole bitmap over the client area, whatever size the form is.
        g.DrawImage(backgroundImage, Me.ClientRectangle, _
          New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), _
          GraphicsUnit.Pixel)
    End Sub

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Shows the crayon icons for the current life count before anything else is set up.
        Call updateLives()

        If soundState = 1 Then
            Dim background_sound As Sound = New Sound(strAppDir & "\looper_er_bright_delay_e_140bpm_0.wav")
            background_sound.Play()
            soundOFFPictureBox.Visible = True
            soundOn_PictureBox.Visible = True
        End If

        Call home.hideOpenForms()

        LevelTimer.Enabled = True
        ' Every Graphics object has to exist before the timers start and before the first
        ' MouseMove, since those handlers draw through them straight away.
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
        close_gfx = Me.CreateGraphics
        ' Places the boxes before the arrow, because placeArrow reads box1's position.
        Call placeDots()
        Call placeArrow()

        ' Hit testing, the bouncing box and the total clock start only after the board is laid
        ' out.
        color_Timer.Enabled = True
        crash_Timer.Enabled = True
        Display_Timer.Enabled = True
        enemy1_Timer.Enabled = True

    End Sub

    Private Sub Form2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        xloc = e.X
        yloc = e.Y
        If mouseon = 1 Then
            ' thiscolor stays Nothing until color_Timer first ticks, so the first trail colour
            ' comes from counter's starting value of 0, which gives OrangeRed.
            If thiscolor Is Nothing Then
                Call pickcolor()
            End If

            ' Six 3×3 shapes at small offsets around the pointer give a thick crayon stroke
            ' instead of a one-pixel line.
            gfxobj1.DrawRectangle(thiscolor, xloc + 1, yloc, 3, 3)
            gfxobj2.DrawEllipse(thiscolor, xloc + 2, yloc + 2, 3, 3)
            gfxobj3.DrawRectangle(thiscolor, xloc + 3, yloc, 3, 3)
            gfxobj4.DrawRectangle(thiscolor, xloc, yloc + 1, 3, 3)
            gfxobj5.DrawEllipse(thiscolor, xloc, yloc + 2, 3, 3)
            gfxobj6.DrawRectangle(thiscolor, xloc - 1, yloc + 1, 3, 3)
        End If

    End Sub

    ''' <summary>
    ''' Handles MouseUp: letting go of the button at any time before the level is finished counts as
    ''' a mistake.
    ''' </summary>
    Private Sub Form2_MouseMove2(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseUp

        If levelDone <> 1 Then
            Call WrongOrder()
        End If

    End Sub

    ''' <summary>
    ''' Resets the attempt after a mistake. It takes at most one life, stops and rewinds the
    ''' fireworks, repaints the background over the trail, clears all capture state and shrinks the
    ''' boxes back to 24×24 so the player starts again from box1.
    ''' </summary>
    Public Sub WrongOrder()

        If loosingLife = 1 Then
            lives = lives - 1
            Call updateLives()
            loosingLife = 0
        End If

        ' Puts the arrow back beside box1 and clears showArrow, so the arrow stops following box5.
        Call placeArrow()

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

        ' Clears the surface, then paints the background again through gfxobj7 so that the drawn
        ' trail disappears.
        gfxobj1.Clear(Color.Transparent)

        gfxobj7.DrawImage(backgroundImage, Me.ClientRectangle, _
                   New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), _
                    GraphicsUnit.Pixel)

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

        ' Keeps hit testing on after a mistake that leaves a life, so the player can start again at
        ' box1 at once.
        If gameover = 0 Then
            crash_Timer.Enabled = True
        End If

        ' Undoes the 1.2× growth each capture applies, so every attempt starts with 24×24 boxes.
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

    Public Sub ScrollScreen()

    End Sub

    ''' <summary>
    ''' The position properties read and write the Left and Top of the matching control directly;
    ''' placeDots, crash_Timer and enemy1_Timer move the boxes and the arrow only through these.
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

    Private Sub color_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles color_Timer.Tick
        ' Int(Rnd() * 5) yields a whole number from 0 to 4, and both pens are picked from that
        ' same index.
        counter = Int(Rnd() * 5)
        Call pickcolor()
        Call pickcolor2()
    End Sub
    ''' <summary>
    ''' Each call makes a new Pen for the trail from counter.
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
    ''' Picks the fireworks pen from the same counter value, using its own table of colours.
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
    ''' <summary>
    ''' Each tick tests the stored pointer position against all five boxes, using strict
    ''' inequalities so that border pixels do not count. A box counts only when every earlier box is
    ''' captured; touching a box while fewer earlier boxes are captured calls WrongOrder. Touching a
    ''' box that is already captured does nothing, so resting on it is harmless.
    ''' </summary>
    Private Sub crash_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles crash_Timer.Tick
        If xloc > box1_Xpos And xloc < box1_Xpos + box1.Width And yloc < box1_Ypos + box1.Height And yloc > box1_Ypos Then
            If capturedDots = 0 Then
                ' Width and Height are integers, so 24 × 1.2 = 28.8 becomes 29; the larger box
                ' shows that it was captured.
                box1.Width = box1.Width * 1.2
                box1.Height = box1.Height * 1.2
                capturedDots = 1
                dot1status = 1
                arrow_Xpos = box2_Xpos - arrow.Width
                arrow_Ypos = box2_Ypos
                ' Re-arms the one-life-per-attempt rule for this new attempt.
                loosingLife = 1
                Call continueGame()
            End If
        End If

        If xloc > box2_Xpos And xloc < box2_Xpos + box2.Width And yloc < box2_Ypos + box2.Height And yloc > box2_Ypos Then
            If capturedDots = 1 And dot1status = 1 Then
                box2.Width = box2.Width * 1.2
                box2.Height = box2.Height * 1.2
                capturedDots = 2
                dot2status = 1
                arrow_Xpos = box3_Xpos - arrow.Width
                arrow_Ypos = box3_Ypos
                Call continueGame()
            ElseIf capturedDots < 1 Then
                Call wrongorder()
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
                Call continueGame()
            ElseIf capturedDots < 2 Then
                Call wrongorder()
            End If
        End If

        If xloc > box4_Xpos And xloc < box4_Xpos + box4.Width And yloc < box4_Ypos + box4.Height And yloc > box4_Ypos Then
            If capturedDots = 3 And dot1status = 1 And dot2status = 1 And dot3status = 1 Then
                box4.Width = box4.Width * 1.2
                box4.Height = box4.Height * 1.2
                capturedDots = 4
                dot4status = 1
                ' From here on, enemy1_Timer draws the arrow beside box5 while box5 moves.
                arrow.Visible = False
                showArrow = 1
                Call continueGame()
            ElseIf capturedDots < 3 Then
                Call WrongOrder()
            End If
        End If

        If xloc > box5_Xpos And xloc < box5_Xpos + box5.Width And yloc < box5_Ypos + box5.Height And yloc > box5_Ypos Then
            If capturedDots = 4 And dot1status = 1 And dot2status = 1 And dot3status = 1 And dot4status = 1 Then
                box5.Width = box5.Width * 1.2
                box5.Height = box5.Height * 1.2
                capturedDots = 5
                dot5status = 1
                ' Stops box5 moving before the level ends.
                enemy1_Timer.Enabled = False
                Call endLevel()
            ElseIf capturedDots < 4 Then
                Call wrongorder()
            End If
        End If

    End Sub

    Public Sub dot1fx()

        ' Draws an outline anchored at the box's top-left corner, sized by the fireworks factors,
        ' so that each tick draws a larger rectangle.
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
    ''' If the game is not over, it stops the total clock and hit testing and starts the curtain,
    ''' which completes the level.
    ''' </summary>
    Public Sub endLevel()
        levelDone = 1
        If gameover = 0 Then
            Display_Timer.Enabled = False
            crash_Timer.Enabled = False
            close_curtain_Timer.Enabled = True
        End If
    End Sub


    Public Sub continueGame()

        crash_Timer.Enabled = True

    End Sub

    ''' <summary>
    ''' Each tick widens the rectangle by 3 and, because the factors are integers, 5 + 1.3 becomes
    ''' 6, so the height grows by 1. Ticks 1 to 49 draw, ending at 152 × 54; tick 50 draws nothing;
    ''' tick 51 turns the timer off.
    ''' </summary>
    Private Sub fireworks_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer.Tick
        fwcounter = fwcounter + 1
        If fwcounter < 50 Then
            fireworks_xfactor += 3
            fireworks_yfactor += 1.3
            dot1fx()
        End If
        If fwcounter > 50 Then
            fireworks_Timer.Enabled = False
        End If
    End Sub

    Private Sub fireworks_Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer2.Tick
        fwcounter2 = fwcounter2 + 1
        If fwcounter2 < 50 Then
            fireworks_xfactor2 += 3
            fireworks_yfactor2 += 1.3
            dot2fx()
        End If
        If fwcounter2 > 50 Then
            fireworks_Timer2.Enabled = False
        End If
    End Sub

    Private Sub fireworks_Timer3_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer3.Tick
        fwcounter3 = fwcounter3 + 1
        If fwcounter3 < 50 Then
            fireworks_xfactor3 += 3
            fireworks_yfactor3 += 1.3
            dot3fx()
        End If
        If fwcounter3 > 50 Then
            fireworks_Timer3.Enabled = False
        End If
    End Sub

    Private Sub fireworks_Timer4_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer4.Tick
        fwcounter4 = fwcounter4 + 1
        If fwcounter4 < 50 Then
            fireworks_xfactor4 += 3
            fireworks_yfactor4 += 1.3
            dot4fx()
        End If
        If fwcounter4 > 50 Then
            fireworks_Timer4.Enabled = False
        End If
    End Sub

    Private Sub fireworks_Timer5_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fireworks_Timer5.Tick
        fwcounter5 = fwcounter5 + 1
        If fwcounter5 < 50 Then
            fireworks_xfactor5 += 3
            fireworks_yfactor5 += 1.3
            dot5fx()
        End If
        If fwcounter5 > 50 Then
            fireworks_Timer5.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Total clock kept on Form1. Ten ticks make one second (9 then 10 wraps to 0 and adds a
    ''' second), and 60 seconds make one minute.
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
    ''' Clears showArrow and, only when arrowState is 1, shows the arrow just left of box1 with
    ''' their tops aligned.
    ''' </summary>
    Public Sub placeArrow()
        showArrow = 0
        If arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box1_Xpos - arrow.Width
            arrow_Ypos = box1_Ypos
        End If

    End Sub
    Public Sub placeDots()

        ' The mask keeps the tick count within a non-negative 31-bit range before it is used as
        ' the seed.
        Dim oSeed As Random = New Random(DateTime.Now.Ticks And &H7FFFFFFF)

        ' Next leaves out its upper bound, so box1's x is 25 to 49 and its y is 30 to 219. The
        ' ranges run from left to right, so the boxes go from box1 on the left to box4 and box5 on
        ' the right.
        box1_randomX = oSeed.Next(25, 50)
        box1_randomY = oSeed.Next(30, 220)
        box2_randomX = oSeed.Next(80, 120)
        box2_randomY = oSeed.Next(30, 220)
        box3_randomX = oSeed.Next(150, 180)
        box3_randomY = oSeed.Next(30, 75)
        box4_randomX = oSeed.Next(180, 200)
        box4_randomY = oSeed.Next(100, 120)
        box5_randomX = oSeed.Next(180, 200)
        box5_randomY = oSeed.Next(160, 220)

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

    End Sub

    ''' <summary>
    ''' Stops every game timer, then shows a fresh home form, closing any existing one first.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        color_Timer.Enabled = False
        crash_Timer.Enabled = False
        Display_Timer.Enabled = False
        close_curtain_Timer.Enabled = False
        enemy1_Timer.Enabled = False

        If frmhome Is Nothing Then
            frmhome = New home()
        Else
            frmhome.Close()
            frmhome = New home()
        End If

        frmhome.Show()
    End Sub

    ''' <summary>
    ''' Each tick hides the playing controls and, while curtainCounter is 1 to 319, draws a
    ''' horizontal line from curtainX to x = 240 and moves one pixel down, so the screen is covered
    ''' row by row. At 320 it stops both timers and opens Form3.
    ''' </summary>
    Private Sub close_curtain_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles close_curtain_Timer.Tick
        LevelTimer.Enabled = False
        Display_Timer.Enabled = False
        level_Panel.Visible = True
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
        ' Stops trail drawing while the curtain runs.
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

        If curtainCounter > 270 Then
            Label1.Visible = False
        End If

        If curtainCounter >= 320 Then
            color_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            'this is where the transition to the next form would go
            frmform3 = New Form3()
            frmform3.Show()
        End If
    End Sub

    Private Sub enemy1_Timer_Tick_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles enemy1_Timer.Tick

        ' Reverses direction at the edges of a 240×320 area, testing before the move. For example,
        ' if box5 is 24 high and its top reaches 296, ymov changes sign on that tick.
        If box5_Ypos >= 320 - box5.Height Then
            ymov = ymov * -1
        End If

        If box5_Ypos <= 0 Then
            ymov = ymov * -1
        End If

        If box5_Xpos >= 240 - box5.Width Then
            xmov = xmov * -1
        End If

        If box5_Xpos <= 0 Then
            xmov = xmov * -1
        End If

        box5_Ypos = box5_Ypos + ymov
        box5_Xpos = box5_Xpos + xmov

        ' After box4 is captured, the arrow is moved to follow box5 on every tick.
        If showArrow = 1 And arrowState = 1 Then
            arrow.Visible = True
            arrow_Xpos = box5_Xpos - arrow.Width
            arrow_Ypos = box5_Ypos
        End If
    End Sub

    ''' <summary>
    ''' Pauses both clocks while asking the question. Yes stops every timer and shows a fresh home
    ''' form; any other answer restarts both clocks and, if soundState is 1, the background loop.
    ''' </summary>
    Private Sub PictureBox1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

        Display_Timer.Enabled = False
        LevelTimer.Enabled = False

        Dim sound_0 As sound_stop = New sound_stop(strAppDir & "\stellar_0.wav")
        sound_0.Play()
        Dim result As MsgBoxResult

        result = MsgBox("Do you really want to exit this level and return to the main menu?", MsgBoxStyle.YesNoCancel, "ElroVo")


        If result = MsgBoxResult.Yes Then

            color_Timer.Enabled = False
            crash_Timer.Enabled = False
            Display_Timer.Enabled = False
            close_curtain_Timer.Enabled = False
            enemy1_Timer.Enabled = False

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
                Dim background_sound As Sound = New Sound(strAppDir & "\looper_er_bright_delay_e_140bpm_0.wav")
                background_sound.Play()
            End If
        End If


    End Sub

    ''' <summary>
    ''' Shows one crayon per remaining life. At 0 it also stops hit testing, the total clock and
    ''' box5, shows try_again and sets gameover; a value outside 0 to 5 changes nothing.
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

            try_again.Visible = True
            gameover = 1
        End If

    End Sub

    ''' <summary>
    ''' Stops every game timer and replaces any open home form with a new one.
    ''' </summary>
    Private Sub try_again_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles try_again.Click

        color_Timer.Enabled = False
        crash_Timer.Enabled = False
        Display_Timer.Enabled = False
        close_curtain_Timer.Enabled = False
        enemy1_Timer.Enabled = False

        If frmhome Is Nothing Then
            frmhome = New home()
        Else
            frmhome.Close()
            frmhome = New home()
        End If
        frmhome.Show()

    End Sub

    ''' <summary>
    ''' Same roll-over rules as Display_Timer, but for this form's own level clock.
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

        minutes_Label2.Text = minutes1
        sec_Label2.Text = seconds1
        millisec_Label2.Text = milliseconds1
    End Sub

    Private Sub soundOn_PictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOn_PictureBox.Click

        Dim background_sound As Sound = New Sound(strAppDir & "\looper_er_bright_delay_e_140bpm_0.wav")
        background_sound.Play()

    End Sub

    Private Sub soundOFFPictureBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soundOFFPictureBox.Click

        Dim sound_0 As sound_stop = New sound_stop(strAppDir & "\stellar_0.wav")
        sound_0.Play()

    End Sub
End Class
