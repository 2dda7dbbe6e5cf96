''' <summary>
''' Opening home makes the database file and shows its pictures. PictureBox2 leads to instructions,
''' whose PictureBox1 shows home again. PictureBox3 closes home for good.
''' </summary>
Public Class HomeTests

    <Fact>
    Public Sub Home_opens_with_its_pictures_makes_the_database_and_leads_to_instructions_and_back()
        UI.Run(Sub()
                   If IO.File.Exists(Database) Then IO.File.Delete(Database)
                   Dim menu As home = CType(Open(New home()), home)

                   Assert.True(menu.Visible)
                   Assert.Equal(New Point(48, 124), menu.PictureBox1.Location)
                   Assert.NotNull(menu.PictureBox1.Image)
                   Assert.NotNull(menu.PictureBox3.Image)
                   Assert.True(IO.File.Exists(Database))

                   Click(menu.PictureBox2)
                   Dim help As instructions = CType(Tracked("frminstructions"), instructions)
                   Assert.True(help.Visible)
                   Click(help.PictureBox1)
                   Assert.True(Tracked("frmhome").Visible)

                   ' The home checked here is the one instructions reopened, found by its tracker
                   ' name rather than the first instance.
                   Click(Tracked("frmhome").Controls("PictureBox3"))
                   Assert.True(Tracked("frmhome").IsDisposed)
               End Sub)
    End Sub

End Class
