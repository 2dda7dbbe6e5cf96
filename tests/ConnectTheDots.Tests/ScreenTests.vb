''' <summary>
''' These tests check that a level's sound icons respond when sound is on, and that the drawing
''' screen opens from home, draws where the mouse moves and returns home from its logo. ScreenColour
''' reads a single pixel straight from the screen, so the drawing test depends on what is actually
''' painted.
''' </summary>
Public Class ScreenTests

    <Fact>
    Public Sub With_sound_on_a_level_plays_and_its_sound_icons_work()
        UI.Run(Sub()
                   ' Overrides the default of 0 set by the new-game reset.
                   CTD_Options.soundState = 1
                   Dim level As Form2 = CType(Open(New Form2()), Form2)
                   Assert.True(level.soundOFFPictureBox.Visible)
                   ' These clicks pass as long as neither handler throws, since Run rethrows any
                   ' exception.
                   Click(level.soundOFFPictureBox)
                   Click(level.soundOn_PictureBox)
               End Sub)
    End Sub

    <Fact>
    Public Sub The_drawing_screen_opens_from_home_draws_a_trail_and_its_logo_goes_home()
        UI.Run(Sub()
                   Dim menu As home = CType(Open(New home()), home)
                   Click(menu.PictureBox8)
                   Dim drawing As draw1 = CType(Tracked("frmdraw1"), draw1)
                   Assert.True(drawing.Visible)
                   ' Lets the form paint before the baseline pixel is read.
                   Application.DoEvents()
                   Dim before As Color = ScreenColour(drawing, 120, 150)
                   MoveTo(drawing, 120, 150)
                   Assert.NotEqual(before, ScreenColour(drawing, 120, 150))

                   Click(drawing.PictureBox1)
                   Assert.True(Tracked("frmhome").Visible)
                   Assert.False(drawing.Visible)
               End Sub)
    End Sub

    ''' <summary>
    ''' Copies the one screen pixel at the form's client point (x + 2, y + 1) into a 1×1 bitmap and
    ''' returns its colour.
    ''' </summary>
    Private Shared Function ScreenColour(ByVal form As Form, ByVal x As Integer, ByVal y As Integer) As Color
        Dim shot As New Bitmap(1, 1)
        Graphics.FromImage(shot).CopyFromScreen(form.PointToScreen(New Point(x + 2, y + 1)), Point.Empty, New Size(1, 1))
        Return shot.GetPixel(0, 0)
    End Function

End Class
