Imports System.Data.SqlServerCe

''' <summary>
''' The end-of-game screen. It shows the game time kept on Form1 and saves it, with the player's name, as one row
''' of hi_scores.
''' </summary>
Public Class congrats

    Private Sub congrats_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        minutes_Label.Text = Form1.minutes
        sec_Label.Text = Form1.seconds
        millisec_Label.Text = Form1.milliseconds
    End Sub

    ''' <summary>
    ''' level_num is the number of levels played this game. An empty name is saved as it is. The high-score
    ''' screen reads the database only when it loads, so a new one is made to show the row.
    ''' </summary>
    Private Sub save_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles save_Button.Click
        Dim conn As SqlCeConnection
        Dim cmd As SqlCeCommand

        conn = New SqlCeConnection("Data Source=\My Documents\psquares_dbase.sdf")
        conn.Open()

        cmd = New SqlCeCommand("INSERT INTO hi_scores (player_name, level_num, game_time_min, game_time_sec, game_time_millisec) VALUES (@player_name, @level_num, @game_time_min, @game_time_sec, @game_time_millisec)", conn)
        cmd.CommandType = System.Data.CommandType.Text
        cmd.Parameters.AddWithValue("@player_name", name_TextBox.Text)
        cmd.Parameters.AddWithValue("@level_num", 50 - CTD_Options.startingLevel + 1)
        cmd.Parameters.AddWithValue("@game_time_min", Form1.minutes)
        cmd.Parameters.AddWithValue("@game_time_sec", Form1.seconds)
        cmd.Parameters.AddWithValue("@game_time_millisec", Form1.milliseconds)
        cmd.ExecuteNonQuery()
        conn.Close()

        If formTracker.frmhigh_scores Is Nothing Then
            formTracker.frmhigh_scores = New high_scores
        Else
            formTracker.frmhigh_scores.Close()
            formTracker.frmhigh_scores = New high_scores
        End If
        formTracker.frmhigh_scores.Show()
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        If frmhome Is Nothing Then
            frmhome = New home
        Else
            frmhome.Close()
            frmhome = New home
        End If
        frmhome.Show()
    End Sub

End Class
