Public Class LevelTests

    ''' <summary>The levels that were written for the game, each with the screen its curtain opens.</summary>
    <Fact>
    Public Sub Each_written_level_is_taken_box_by_box_and_its_curtain_opens_the_next()
        UI.Run(Sub()
                   Dim levels As New List(Of Integer)({1, 5, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 35, 40, 45, 46, 47, 48, 49, 50})
                   For Each n As Integer In levels
                       CTD_Options.lives = 5
                       Dim level As Form = Open(CType(Activator.CreateInstance(GetType(home).Assembly.GetType("ConnectTheDots.Form" & n)), Form))
                       Assert.Equal("Level " & n, level.Controls("Label1").Text)
                       PlayThrough(level)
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
                   Touch(level, "box3")
                   Assert.Equal(4, CTD_Options.lives)
                   Assert.False(level.crayon5.Visible)
                   Assert.True(level.crayon4.Visible)
                   Touch(level, "box2")
                   Assert.Equal(4, CTD_Options.lives)
                   Touch(level, "box1")
                   Touch(level, "box3")
                   Assert.Equal(3, CTD_Options.lives)
               End Sub)
    End Sub

End Class
