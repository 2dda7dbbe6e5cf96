''' <summary>
''' The drawing screen: the level background, on which dragging the stylus draws the same coloured trail as in
''' the levels. The logo returns to home.
''' </summary>
Public Class draw1

    ''' <summary>
    ''' Loaded in the constructor from bg2.gif in the program's folder. OnPaint stretches the whole
    ''' bitmap over the client area, so the image is scaled to fit whatever size the form is.
    ''' </summary>
    Private backgroundImage As Image
    ''' <summary>
    ''' The pen for all six marks of each move. It stays Nothing until the first timer tick or the
    ''' first move, and each tick replaces it with a new pen.
    ''' </summary>
    Private thiscolor As Pen
    ''' <summary>
    ''' An index from 0 to 4 that pickcolor maps to a colour. It starts at 0, so a move before the
    ''' first tick draws in OrangeRed.
    ''' </summary>
    Private counter As Integer = 0
    ''' <summary>
    ''' All six are made once on Load and draw straight onto the form rather than in OnPaint.
    ''' OnPaint paints only the background, so any repaint covers the trail drawn so far.
    ''' </summary>
    Private gfxobj1 As Graphics
    Private gfxobj2 As Graphics
    Private gfxobj3 As Graphics
    Private gfxobj4 As Graphics
    Private gfxobj5 As Graphics
    Private gfxobj6 As Graphics
    Private xloc As Integer
    Private yloc As Integer

    Private strAppDir As String = System.IO.Path.GetDirectoryName( _
    System.Reflection.Assembly.GetExecutingAssembly.GetModules()(0).FullyQualifiedName)

    Public Sub New()
        ' The bitmap is loaded before InitializeComponent. If bg2.gif is not beside the program,
        ' the Bitmap constructor throws and the form is never built.
        backgroundImage = New Bitmap(IO.Path.Combine(strAppDir, "bg2.gif"))
        InitializeComponent()
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim g As Graphics = e.Graphics
        g.DrawImage(backgroundImage, Me.ClientRectangle, _
          New Rectangle(0, 0, backgroundImage.Width, backgroundImage.Height), _
          GraphicsUnit.Pixel)
    End Sub

    Private Sub draw1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        gfxobj1 = Me.CreateGraphics()
        gfxobj2 = Me.CreateGraphics()
        gfxobj3 = Me.CreateGraphics()
        gfxobj4 = Me.CreateGraphics()
        gfxobj5 = Me.CreateGraphics()
        gfxobj6 = Me.CreateGraphics()
        color_Timer.Enabled = True
    End Sub

    Private Sub draw1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
        xloc = e.X
        yloc = e.Y
        ' This covers a move that comes before any tick. pickcolor then uses counter 0
        ' (OrangeRed), so the draw calls below never get a Nothing pen.
        If thiscolor Is Nothing Then
            Call pickcolor()
        End If

        ' Six 3×3 outlines at offsets from x−1 to x+3 and y to y+2 make one small blob per
        ' reported point. Nothing joins one point to the next, so a fast drag leaves separate
        ' blobs.
        gfxobj1.DrawRectangle(thiscolor, xloc + 1, yloc, 3, 3)
        gfxobj2.DrawEllipse(thiscolor, xloc + 2, yloc + 2, 3, 3)
        gfxobj3.DrawRectangle(thiscolor, xloc + 3, yloc, 3, 3)
        gfxobj4.DrawRectangle(thiscolor, xloc, yloc + 1, 3, 3)
        gfxobj5.DrawEllipse(thiscolor, xloc, yloc + 2, 3, 3)
        gfxobj6.DrawRectangle(thiscolor, xloc - 1, yloc + 1, 3, 3)
    End Sub

    Private Sub color_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles color_Timer.Tick
        ' Rnd() is in [0, 1), so Int(Rnd() * 5) is 0 to 4 with equal chance. For example, 0.73
        ' gives 3.65, then 3, which is LightSkyBlue.
        counter = Int(Rnd() * 5)
        Call pickcolor()
    End Sub

    ''' <summary>
    ''' Only one If matches any counter value. A value outside 0 to 4 leaves the current pen as it
    ''' is.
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
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        ' Colour changes stop before home is shown. This form itself is not closed here.
        color_Timer.Enabled = False

        ' A home that is already open is closed and replaced, so the home shown is always a new
        ' one whose Load runs again.
        If frmhome Is Nothing Then
            frmhome = New home()
        Else
            frmhome.Close()
            frmhome = New home()
        End If
        frmhome.Show()
    End Sub

End Class
