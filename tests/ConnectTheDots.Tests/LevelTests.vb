''' <summary>
''' Plays every hand-written level box by box and checks that each one opens the screen after it. It
''' also checks what a box touched out of order costs in lives.
''' </summary>
Public Class LevelTests

    ''' <summary>The levels that were written for the game, each with the screen its curtain opens.</summary>
    <Fact>
    Public Sub Each_written_level_is_taken_box_by_box_and_its_curtain_opens_the_next()
        UI.Run(Sub()
                   ' Only these level numbers are played here. Each must have a "Level n" label
                   ' and a curtain that leads on.
                   Dim levels As New List(Of Integer)({1, 5, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 35, 40, 45, 46, 47, 48, 49, 50})
                   For Each n As Integer In levels
                       ' Lives are reset to 5 before each level, so mistakes in one level cannot
                       ' end the run of levels that follow.
                       CTD_Options.lives = 5
                       Dim level As Form = UI.Level(n)
                       Assert.Equal("Level " & n, level.Controls("Label1").Text)
                       PlayThrough(level)
                       ' Level 50 leads to congrats and every other level leads to Form n+1, each
                       ' looked up by its tracker name.
                       Dim nextScreen As Form = If(n = 50, Tracked("frmcongrats"), Tracked("frmForm" & (n + 1)))
                       Assert.True(nextScreen IsNot Nothing AndAlso nextScreen.Visible, "Level " & n & " did not open the next screen")
                       Assert.Equal(If(n = 50, "congrats", "Form" & (n + 1)), nextScreen.GetType().Name)
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub A_box_taken_out_of_order_costs_one_life_until_box1_is_taken_again()
        UI.Run(Sub()
                   Dim level As Form1 = CType(Open(New Form1()), Form1)
                   ' Touching box3 first costs one life (5 to 4) and hides crayon5, so the crayons
                   ' show the lives left. Touching box2 before box1 costs nothing. After box1,
                   ' skipping to box3 costs a second life (4 to 3).
                   Touch(level, "box3")
                   Assert.Equal(4, CTD_Options.lives)
                   Assert.False(level.crayon5.Visible)
                   Assert.True(level.crayon4.Visible)
                   Touch(level, "box2")
                   Assert.Equal(4, CTD_Options.lives)
                   Touch(level, "box1")
                   Touch(level, "box3")
                   Assert.Equal(3, CTD_Options.lives)

                   ' Levels 3 to 5: the moving last box touched after box 1 and box 2 alone is out of order.
                   For n As Integer = 3 To 5
                       CTD_Options.lives = 5
                       Dim early As Form = UI.Level(n)
                       Touch(early, "box1")
                       Touch(early, "box2")
                       Touch(early, "box5")
                       Assert.True(4 = CTD_Options.lives, "Level " & n & ": box 5 taken too early cost no life")
                   Next
                   ' Levels with several moving boxes: a wrong move after all but the last box sets every
                   ' box that had stopped moving again.
                   For n As Integer = 16 To 50
                       CTD_Options.lives = 5
                       Dim other As Form = UI.Level(n)
                       Dim movers As List(Of String) = Running(other)
                       Dim k As Integer = 1
                       ' This touches box1 up to the last box but one, stopping when box k+1 does
                       ' not exist. Lift then has to leave running the same boxes that were
                       ' running before any touch.
                       While other.Controls.ContainsKey("box" & (k + 1))
                           Touch(other, "box" & k)
                           k += 1
                       End While
                       Lift(other)
                       Assert.Equal(movers, Running(other))
                   Next
               End Sub)
    End Sub

End Class
