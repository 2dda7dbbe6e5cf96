''' <summary>
''' Drives the options screen from home. A level and arrow setting chosen there carry into the level
''' that home starts. A chosen number of lives refills when home is opened again and shows as that
''' many visible crayons.
''' </summary>
Public Class OptionsTests

    <Fact>
    Public Sub Options_chosen_on_the_screen_start_that_level_with_its_arrow_hidden()
        UI.Run(Sub()
                   Dim menu As home = CType(Open(New home()), home)
                   Click(menu.PictureBox7)
                   Dim options As CTD_Options = CType(Tracked("frmCTD_Options"), CTD_Options)
                   Assert.True(options.Visible)
                   ' Level 5 with the arrow turned off. The asserts at 485 and 488 check that the
                   ' arrow stays hidden both at the start and after box3 is touched out of order.
                   options.level_ComboBox.SelectedItem = "5"
                   options.arrow_CheckBox.Checked = False
                   Click(options.PictureBox1)

                   Click(CType(Tracked("frmhome"), home).PictureBox1)
                   Dim level As Form5 = CType(Tracked("frmForm5"), Form5)
                   Assert.True(level.Visible)
                   Assert.False(level.arrow.Visible)
                   Touch(level, "box1")
                   Touch(level, "box3")
                   Assert.False(level.arrow.Visible)
               End Sub)
    End Sub

    <Fact>
    Public Sub Starting_lives_refill_on_home_and_show_as_crayons()
        UI.Run(Sub()
                   Dim options As CTD_Options = CType(Open(New CTD_Options()), CTD_Options)
                   options.lives_ComboBox.SelectedItem = "3"
                   ' Lives are emptied on purpose, so the three crayons below can only come from
                   ' home refilling the count to the 3 chosen on options.
                   CTD_Options.lives = 0
                   Dim menu As home = CType(Open(New home()), home)
                   Click(menu.PictureBox1)
                   Dim level As Form1 = CType(Tracked("frmForm1"), Form1)
                   Assert.Equal({True, True, True, False, False}, {level.crayon1.Visible, level.crayon2.Visible, level.crayon3.Visible, level.crayon4.Visible, level.crayon5.Visible})
               End Sub)
    End Sub

End Class
