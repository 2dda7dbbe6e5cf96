''' <summary>
''' Each test runs on the single UI thread through UI.Run, which first restores a new player's
''' settings (five lives, sound off, clock at zero, tracker fields cleared) and afterwards stops and
''' disposes every open form. The tests show levels, drive them with Touch (a mouse move to a box's
''' centre followed by one hit-test tick) and read the results from the level's controls,
''' CTD_Options and formTracker.
''' </summary>
Public Class PlayTests

    <Fact>
    Public Sub Levels_3_and_6_place_their_boxes_and_keep_the_arrow_on_screen_beside_each_box()
        UI.Run(Sub()
                   Dim level3 As Form3 = CType(Open(New Form3()), Form3)
                   ' Box positions are checked against ranges, not exact values.
                   Assert.InRange(level3.box1.Left, 25, 49)
                   Assert.InRange(level3.box3.Left, 150, 179)
                   Assert.InRange(level3.box4.Left, 180, 199)
                   ' The arrow's right edge meets the box's left edge: with box1.Left 30 and an
                   ' arrow 20 wide, arrow.Left must be 10.
                   Assert.Equal(level3.box1.Left - level3.arrow.Width, level3.arrow.Left)
                   Touch(level3, "box1")
                   Touch(level3, "box2")
                   ' After box1 and box2 are taken, the arrow must stand beside box3.
                   Assert.Equal(level3.box3.Left - level3.arrow.Width, level3.arrow.Left)
                   Assert.True(level3.arrow.Left >= 0)

                   Dim level6 As Form6 = CType(Open(New Form6()), Form6)
                   Assert.InRange(level6.box1.Left, 25, 49)
                   Assert.InRange(level6.box1.Top, 50, 124)
                   Assert.Equal(level6.box1.Left - level6.arrow.Width, level6.arrow.Left)
                   Assert.True(level6.arrow.Left >= 0 AndAlso level6.arrow.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub Losing_the_last_life_ends_play_on_the_level_and_try_again_brings_a_new_home()
        UI.Run(Sub()
                   ' Two lives instead of the default five, so that the three touches below use
                   ' them all up.
                   CTD_Options.lives = 2
                   Dim level As Form2 = CType(Open(New Form2()), Form2)
                   Touch(level, "box2")
                   Assert.False(level.crayon2.Visible)
                   Assert.True(level.crayon1.Visible)
                   Touch(level, "box1")
                   Touch(level, "box3")
                   Assert.Equal(0, CTD_Options.lives)
                   Assert.False(level.crayon1.Visible)
                   Assert.True(level.try_again.Visible)
                   ' Each of levels 1 to 50 is created by reflection from the class name "Form" &
                   ' n.
                   For n As Integer = 1 To 50
                       ' The previous level left lives at zero, so each level starts again with
                       ' one life.
                       CTD_Options.lives = 1
                       Dim other As Form = UI.Level(n)
                       Touch(other, "box1")
                       Lift(other)
                       Assert.True(other.Controls("try_again").Visible)
                       ' No hit-test timer or "enemy" timer may still be enabled once play has
                       ' ended.
                       Assert.True(Running(other).Count = 0, "Level " & n & " plays on after the last life: " & String.Join(", ", Running(other)))
                   Next

                   PlayThrough(level)
                   ' With play over, taking every box and letting the curtain timer tick must not
                   ' open level 3.
                   Assert.Null(Tracked("frmForm3"))
                   Click(level.try_again)
                   Assert.True(Tracked("frmhome").Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub Leaving_a_level_asks_first_yes_goes_home_and_no_lets_the_clocks_run_on()
        UI.Run(Sub()
                   Dim level As Form2 = CType(Open(New Form2()), Form2)
                   ' The answer has to be armed before the click, because the message box's modal
                   ' loop blocks the click until the armed timer presses the button.
                   AnswerNextMessageBox("No")
                   Click(level.PictureBox1)
                   Assert.Null(Tracked("frmhome"))
                   ' Both clocks must still be enabled after "No".
                   Assert.True(CType(Member(level, "Display_Timer"), Timer).Enabled)
                   Assert.True(level.LevelTimer.Enabled)

                   AnswerNextMessageBox("Yes")
                   Click(level.PictureBox1)
                   Assert.True(Tracked("frmhome").Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub The_trial_ends_play_at_five_minutes_on_levels_25_and_30()
        UI.Run(Sub()
                   For Each level As Form In New Form() {New Form25(), New Form30()}
                       Open(level)
                       ' The clock stands just under five minutes, so the single Display_Timer
                       ' tick below reaches the limit.
                       Form1.minutes = 4
                       Form1.seconds = 59
                       Form1.milliseconds = 9
                       AnswerNextMessageBox("OK")
                       Tick(level, "Display_Timer")
                       Assert.False(CType(Member(level, "crash_Timer"), Timer).Enabled)
                       Assert.True(Tracked("frmhome").Visible)
                       ' Clears the tracked home screen so that the next level's check cannot pass
                       ' on this one's.
                       formTracker.frmhome = Nothing
                   Next
               End Sub)
    End Sub

End Class
