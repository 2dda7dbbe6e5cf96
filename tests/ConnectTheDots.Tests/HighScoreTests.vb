''' <summary>
''' Checks the hi_scores table end to end through the same SqlCe calls the game uses. Each test
''' deletes the database file first, so rows from earlier tests cannot shift the order. Opening home
''' comes before any row is written, because home makes the file and table. A new high_scores is
''' opened after rows change, since it reads the table only when it loads.
''' </summary>
Public Class HighScoreTests

    ''' <summary>
    ''' Writes one row straight to the table, skipping the congrats screen, with level_num fixed at
    ''' 50. It uses its own connection and closes it, so the row is in the file before any screen
    ''' opens the database.
    ''' </summary>
    Private Shared Sub AddScore(ByVal name As String, ByVal min As Integer, ByVal sec As Integer, ByVal ms As Integer)
        Dim conn As New SqlCeConnection("Data Source=\My Documents\psquares_dbase.sdf")
        conn.Open()
        ' session_id is left out of the column list, so the SqlCeCommand stub fills it from the
        ' table's IDENTITY definition.
        Dim cmd As New SqlCeCommand("INSERT INTO hi_scores (player_name, level_num, game_time_min, game_time_sec, game_time_millisec) VALUES (@n, 50, @m, @s, @ms)", conn)
        cmd.Parameters.AddWithValue("@n", name)
        cmd.Parameters.AddWithValue("@m", min)
        cmd.Parameters.AddWithValue("@s", sec)
        cmd.Parameters.AddWithValue("@ms", ms)
        cmd.ExecuteNonQuery()
        conn.Close()
    End Sub

    <Fact>
    Public Sub The_table_home_creates_is_listed_fastest_first_ten_at_most_with_empty_slots_blank()
        UI.Run(Sub()
                   If IO.File.Exists(Database) Then IO.File.Delete(Database)
                   Open(New home())
                   ' The expected order traces as follows. fast (1:05.200) and middle (1:05.350)
                   ' differ only in milliseconds, so fast comes first, and slow (2:00.000) is last
                   ' because of its larger minutes.
                   AddScore("slow", 2, 0, 0)
                   AddScore("fast", 1, 5, 200)
                   AddScore("middle", 1, 5, 350)

                   Dim scores As high_scores = CType(Open(New high_scores()), high_scores)
                   Assert.Equal({"fast", "middle", "slow"}, {scores.playerLabel1.Text, scores.playerLabel2.Text, scores.playerLabel3.Text})
                   Assert.Equal({"1", "5", "200"}, {scores.minLabel1.Text, scores.secLabel1.Text, scores.millisecLabel1.Text})
                   ' slow was saved with 0 seconds and 0 milliseconds. Its row is expected to show
                   ' those two as blank while the non-zero minutes show "2".
                   Assert.Equal({"2", "", ""}, {scores.minLabel3.Text, scores.secLabel3.Text, scores.millisecLabel3.Text})
                   ' Row 3 holds a score and row 4 does not, so the colons are shown only for
                   ' filled rows.
                   Assert.True(scores.colonLabel3.Visible)
                   Assert.False(scores.colonLabel4.Visible)
                   Assert.False(scores.colonLabel4b.Visible)

                   ' These add eight times from 0:11 to 0:18, all faster than the first three, for
                   ' eleven rows in all. With ten slots, p1 to p8 fill rows 1 to 8, fast and
                   ' middle drop to 9 and 10, and slow is not listed.
                   For i As Integer = 1 To 8
                       AddScore("p" & i, 0, 10 + i, 0)
                   Next
                   scores = CType(Open(New high_scores()), high_scores)
                   Assert.Equal("p1", scores.playerLabel1.Text)
                   Assert.Equal("fast", scores.playerLabel9.Text)
                   Assert.Equal("middle", scores.playerLabel10.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub An_existing_database_file_is_used_as_it_is()
        UI.Run(Sub()
                   If IO.File.Exists(Database) Then IO.File.Delete(Database)
                   Dim engine As New SqlCeEngine("Data Source=\My Documents\psquares_dbase.sdf")
                   engine.CreateDatabase()
                   Dim conn As New SqlCeConnection("Data Source=\My Documents\psquares_dbase.sdf")
                   conn.Open()
                   ' Builds the table by hand with IDENTITY(0,1). The later asserts show that home
                   ' keeps this table and its rows instead of replacing them.
                   Dim cmd As New SqlCeCommand("CREATE TABLE hi_scores (session_id int IDENTITY(0,1) Primary Key NOT NULL, player_name nchar(30), level_num int, game_time_min int, game_time_sec int, game_time_millisec int)", conn)
                   cmd.ExecuteNonQuery()
                   conn.Close()
                   AddScore("kept", 3, 0, 0)

                   Open(New home())
                   Dim scores As high_scores = CType(Open(New high_scores()), high_scores)
                   Assert.Equal("kept", scores.playerLabel1.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub Finishing_level_50_saves_the_name_and_time_and_shows_it_first_when_fastest()
        UI.Run(Sub()
                   If IO.File.Exists(Database) Then IO.File.Delete(Database)
                   Open(New home())
                   AddScore("earlier", 9, 0, 0)
                   CTD_Options.startingLevel = 45
                   ' The time is set on the shared Form1 fields. The assert at 349 shows they
                   ' reach congrats unchanged after the playthrough.
                   Form1.minutes = 4
                   Form1.seconds = 30
                   Form1.milliseconds = 7

                   PlayThrough(Open(New Form50()))
                   Dim done As congrats = CType(Tracked("frmcongrats"), congrats)
                   Assert.Equal({"4", "30", "7"}, {done.minutes_Label.Text, done.sec_Label.Text, done.millisec_Label.Text})
                   done.name_TextBox.Text = "Ann"
                   done.save_Button.PerformClick()

                   Dim scores As high_scores = CType(Tracked("frmhigh_scores"), high_scores)
                   Assert.True(scores.Visible)
                   Assert.Equal({"Ann", "4", "30", "7"}, {scores.playerLabel1.Text, scores.minLabel1.Text, scores.secLabel1.Text, scores.millisecLabel1.Text})
                   Assert.Equal("earlier", scores.playerLabel2.Text)
                   Dim conn As New SqlCeConnection("Data Source=\My Documents\psquares_dbase.sdf")
                   conn.Open()
                   Dim reader As SqlCeDataReader = New SqlCeCommand("SELECT session_id, level_num FROM hi_scores WHERE player_name = 'Ann'", conn).ExecuteReader()
                   Assert.True(reader.Read())
                   ' Ann is the second row after "earlier", so an id of 1 fits a seed of 0 and an
                   ' increment of 1. The Long literals match the Int64 that SQLite returns for
                   ' integers.
                   Assert.Equal(1L, reader("session_id"))
                   Assert.Equal(6L, reader("level_num"))
                   reader.Close()
                   conn.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub A_row_that_cannot_be_shown_leaves_the_database_free_for_the_next_score()
        UI.Run(Sub()
                   If IO.File.Exists(Database) Then IO.File.Delete(Database)
                   Open(New home())
                   ' A Nothing name stores NULL, which high_scores is expected to throw on. The
                   ' next AddScore must still write, so the failed load must not keep the file
                   ' tied up.
                   AddScore(Nothing, 2, 0, 0)
                   Assert.ThrowsAny(Of Exception)(Sub() Open(New high_scores()))
                   AddScore("next", 3, 0, 0)
               End Sub)
    End Sub

End Class
