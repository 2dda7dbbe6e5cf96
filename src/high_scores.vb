' Loads up to ten of the fastest score rows from a local SQL Server Compact database and shows
' them in ten rows of labels on this form. A picture-box click also opens a fresh home form.
' Loading the form calls getScores. getScores reads the query results into ten numbered sets of
' fields, using a slot counter kept on the instance, and then closes the reader and the
' connection. Only after that does it copy each set into its matching labels, so slots that no row
' filled keep their defaults and show blank labels.
Imports System.Data.SqlServerCe


Public Class high_scores

    ''' <summary>
    ''' Slot number, from 1 to 10, that the next row read by getScores is written to. It is a field
    ''' and getScores does not reset it, so its value carries over if getScores runs again on the
    ''' same form.
    ''' </summary>
    Dim loopcounter As Integer = 1
    ''' <summary>
    ''' Stays below 11 while slots remain and is set to 11 once slot 10 is filled. After that
    ''' getScores keeps reading rows but stores none of them.
    ''' </summary>
    Dim parentloopcounter As Integer = 1

    ''' <summary>
    ''' Slots are numbered by rank in the query's order: slot 1 gets the first row read and slot 10
    ''' the tenth.
    ''' </summary>
    Dim player1 As String
    Dim player2 As String
    Dim player3 As String
    Dim player4 As String
    Dim player5 As String
    Dim player6 As String
    Dim player7 As String
    Dim player8 As String
    Dim player9 As String
    Dim player10 As String

    Dim levelscompleted1 As Integer
    Dim levelscompleted2 As Integer
    Dim levelscompleted3 As Integer
    Dim levelscompleted4 As Integer
    Dim levelscompleted5 As Integer
    Dim levelscompleted6 As Integer
    Dim levelscompleted7 As Integer
    Dim levelscompleted8 As Integer
    Dim levelscompleted9 As Integer
    Dim levelscompleted10 As Integer

    ''' <summary>
    ''' Minutes, seconds and milliseconds are kept and displayed separately. A slot that no row
    ''' filled keeps 0 in each of them.
    ''' </summary>
    Dim game_time_min1 As Integer
    Dim game_time_min2 As Integer
    Dim game_time_min3 As Integer
    Dim game_time_min4 As Integer
    Dim game_time_min5 As Integer
    Dim game_time_min6 As Integer
    Dim game_time_min7 As Integer
    Dim game_time_min8 As Integer
    Dim game_time_min9 As Integer
    Dim game_time_min10 As Integer

    Dim game_time_sec1 As Integer
    Dim game_time_sec2 As Integer
    Dim game_time_sec3 As Integer
    Dim game_time_sec4 As Integer
    Dim game_time_sec5 As Integer
    Dim game_time_sec6 As Integer
    Dim game_time_sec7 As Integer
    Dim game_time_sec8 As Integer
    Dim game_time_sec9 As Integer
    Dim game_time_sec10 As Integer

    Dim game_time_millisec1 As Integer
    Dim game_time_millisec2 As Integer
    Dim game_time_millisec3 As Integer
    Dim game_time_millisec4 As Integer
    Dim game_time_millisec5 As Integer
    Dim game_time_millisec6 As Integer
    Dim game_time_millisec7 As Integer
    Dim game_time_millisec8 As Integer
    Dim game_time_millisec9 As Integer
    Dim game_time_millisec10 As Integer

    ''' <summary>
    ''' Each click opens a new home form. An existing frmhome is closed and replaced first, so the
    ''' variable only ever holds the newest instance. This high_scores form stays open.
    ''' </summary>
    Private Sub PictureBox1_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        If frmhome Is Nothing Then
            frmhome = New home()
        Else
            frmhome.Close()
            frmhome = New home()

        End If
        frmhome.Show()
    End Sub

    ''' <summary>
    ''' Scores are fetched each time the form loads. If the database call throws, the exception
    ''' leaves getScores after the Finally block has run, and no label is updated.
    ''' </summary>
    Private Sub high_scores_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        getScores()
    End Sub

    Public Sub getScores()
        Dim sqlcecon As SqlCeConnection
        ' Starts as Nothing so the Finally block can tell whether ExecuteReader ever returned a
        ' reader that needs closing.
        Dim sqlcedatareader As SqlCeDataReader = Nothing
        sqlcecon = New SqlCeConnection("Data Source=\My Documents\psquares_dbase.sdf")
        Try
            sqlcecon.Open()
            Dim sqlcecmd As SqlCeCommand
            Dim strsql As String
            ' DISTINCT applies to all five columns together, so only exact duplicate rows collapse
            ' and the same player can appear several times with different times. Rows sort by
            ' minutes, then seconds, then milliseconds, so 0 min 59 s 999 ms ranks above 1 min 5 s
            ' 300 ms. Rows equal in all three time columns have no defined order between them.
            strsql = "SELECT DISTINCT player_name,level_num,game_time_min,game_time_sec,game_time_millisec FROM hi_scores ORDER BY game_time_min ASC,game_time_sec, game_time_millisec"
            sqlcecmd = New SqlCeCommand(strsql, sqlcecon)
            sqlcedatareader = sqlcecmd.ExecuteReader
            While sqlcedatareader.Read()
                ' Once parentloopcounter reaches 11 the body is skipped. Rows after the tenth are
                ' therefore read and discarded rather than ending the loop.
                If parentloopcounter < 11 Then
                    If loopcounter = 1 Then
                        ' Reader values come back as Object and are converted implicitly to the
                        ' String or Integer field. A NULL column fails that conversion and throws
                        ' out of the loop, which still passes through Finally.
                        player1 = sqlcedatareader("player_name")
                        levelscompleted1 = sqlcedatareader("level_num")
                        game_time_min1 = sqlcedatareader("game_time_min")
                        game_time_sec1 = sqlcedatareader("game_time_sec")
                        game_time_millisec1 = sqlcedatareader("game_time_millisec")
                    ElseIf loopcounter = 2 Then
                        player2 = sqlcedatareader("player_name")
                        levelscompleted2 = sqlcedatareader("level_num")
                        game_time_min2 = sqlcedatareader("game_time_min")
                        game_time_sec2 = sqlcedatareader("game_time_sec")
                        game_time_millisec2 = sqlcedatareader("game_time_millisec")
                    ElseIf loopcounter = 3 Then
                        player3 = sqlcedatareader("player_name")
                        levelscompleted3 = sqlcedatareader("level_num")
                        game_time_min3 = sqlcedatareader("game_time_min")
                        game_time_sec3 = sqlcedatareader("game_time_sec")
                        game_time_millisec3 = sqlcedatareader("game_time_millisec")
                    ElseIf loopcounter = 4 Then
                        player4 = sqlcedatareader("player_name")
                        levelscompleted4 = sqlcedatareader("level_num")
                        game_time_min4 = sqlcedatareader("game_time_min")
                        game_time_sec4 = sqlcedatareader("game_time_sec")
                        game_time_millisec4 = sqlcedatareader("game_time_millisec")
                    ElseIf loopcounter = 5 Then
                        player5 = sqlcedatareader("player_name")
                        levelscompleted5 = sqlcedatareader("level_num")
                        game_time_min5 = sqlcedatareader("game_time_min")
                        game_time_sec5 = sqlcedatareader("game_time_sec")
                        game_time_millisec5 = sqlcedatareader("game_time_millisec")
                    ElseIf loopcounter = 6 Then
                        player6 = sqlcedatareader("player_name")
                        levelscompleted6 = sqlcedatareader("level_num")
                        game_time_min6 = sqlcedatareader("game_time_min")
                        game_time_sec6 = sqlcedatareader("game_time_sec")
                        game_time_millisec6 = sqlcedatareader("game_time_millisec")
                    ElseIf loopcounter = 7 Then
                        player7 = sqlcedatareader("player_name")
                        levelscompleted7 = sqlcedatareader("level_num")
                        game_time_min7 = sqlcedatareader("game_time_min")
                        game_time_sec7 = sqlcedatareader("game_time_sec")
                        game_time_millisec7 = sqlcedatareader("game_time_millisec")
                    ElseIf loopcounter = 8 Then
                        player8 = sqlcedatareader("player_name")
                        levelscompleted8 = sqlcedatareader("level_num")
                        game_time_min8 = sqlcedatareader("game_time_min")
                        game_time_sec8 = sqlcedatareader("game_time_sec")
                        game_time_millisec8 = sqlcedatareader("game_time_millisec")
                    ElseIf loopcounter = 9 Then
                        player9 = sqlcedatareader("player_name")
                        levelscompleted9 = sqlcedatareader("level_num")
                        game_time_min9 = sqlcedatareader("game_time_min")
                        game_time_sec9 = sqlcedatareader("game_time_sec")
                        game_time_millisec9 = sqlcedatareader("game_time_millisec")
                    ElseIf loopcounter = 10 Then
                        player10 = sqlcedatareader("player_name")
                        levelscompleted10 = sqlcedatareader("level_num")
                        game_time_min10 = sqlcedatareader("game_time_min")
                        game_time_sec10 = sqlcedatareader("game_time_sec")
                        game_time_millisec10 = sqlcedatareader("game_time_millisec")
                        ' Marks the top ten as full. loopcounter still advances to 11 below, and
                        ' 11 matches no branch.
                        parentloopcounter = 11
                    End If
                    ' Advances only while slots remain, so after ten rows it stops at 11.
                    loopcounter = loopcounter + 1
                End If
            End While
            ' On a normal run the loop never exits early, so both are closed after the whole result set
            ' has been read.
        Finally
            If sqlcedatareader IsNot Nothing Then
                sqlcedatareader.Close()
            End If
            ' Closed whether the read loop finished or threw. The label updates below run only
            ' when no exception escaped.
            sqlcecon.Close()
        End Try

        playerLabel1.Text = player1
        ' An unfilled slot leaves the player field as Nothing, which compares equal to an empty
        ' string here, so both colon labels of that row are hidden.
        If playerLabel1.Text = "" Then
            colonLabel1.Visible = False
            colonLabel1b.Visible = False
        End If
        ' The Integer becomes its decimal text, so 0 turns into "0" and is then blanked. This
        ' hides unfilled slots and also a real zero: a score of 0 min 45 s 120 ms shows an empty
        ' minutes label beside 45 and 120, with its colons still visible.
        minLabel1.Text = game_time_min1
        If minLabel1.Text = "0" Then
            minLabel1.Text = ""
        End If
        secLabel1.Text = game_time_sec1
        If secLabel1.Text = "0" Then
            secLabel1.Text = ""
        End If
        millisecLabel1.Text = game_time_millisec1
        If millisecLabel1.Text = "0" Then
            millisecLabel1.Text = ""
        End If

        ' Rows 2 to 10 repeat the same pattern, each with its own slot fields and labels.
        playerLabel2.Text = player2
        If playerLabel2.Text = "" Then
            colonLabel2.Visible = False
            colonLabel2b.Visible = False
        End If
        minLabel2.Text = game_time_min2
        If minLabel2.Text = "0" Then
            minLabel2.Text = ""
        End If
        secLabel2.Text = game_time_sec2
        If secLabel2.Text = "0" Then
            secLabel2.Text = ""
        End If
        millisecLabel2.Text = game_time_millisec2
        If millisecLabel2.Text = "0" Then
            millisecLabel2.Text = ""
        End If

        playerLabel3.Text = player3
        If playerLabel3.Text = "" Then
            colonLabel3.Visible = False
            colonLabel3b.Visible = False
        End If
        minLabel3.Text = game_time_min3
        If minLabel3.Text = "0" Then
            minLabel3.Text = ""
        End If
        secLabel3.Text = game_time_sec3
        If secLabel3.Text = "0" Then
            secLabel3.Text = ""
        End If
        millisecLabel3.Text = game_time_millisec3
        If millisecLabel3.Text = "0" Then
            millisecLabel3.Text = ""
        End If

        playerLabel4.Text = player4
        If playerLabel4.Text = "" Then
            colonLabel4.Visible = False
            colonLabel4b.Visible = False
        End If
        minLabel4.Text = game_time_min4
        If minLabel4.Text = "0" Then
            minLabel4.Text = ""
        End If
        secLabel4.Text = game_time_sec4
        If secLabel4.Text = "0" Then
            secLabel4.Text = ""
        End If
        millisecLabel4.Text = game_time_millisec4
        If millisecLabel4.Text = "0" Then
            millisecLabel4.Text = ""
        End If

        playerLabel5.Text = player5
        If playerLabel5.Text = "" Then
            colonLabel5.Visible = False
            colonLabel5b.Visible = False
        End If
        minLabel5.Text = game_time_min5
        If minLabel5.Text = "0" Then
            minLabel5.Text = ""
        End If
        secLabel5.Text = game_time_sec5
        If secLabel5.Text = "0" Then
            secLabel5.Text = ""
        End If
        millisecLabel5.Text = game_time_millisec5
        If millisecLabel5.Text = "0" Then
            millisecLabel5.Text = ""
        End If

        playerLabel6.Text = player6
        If playerLabel6.Text = "" Then
            colonLabel6.Visible = False
            colonLabel6b.Visible = False
        End If
        minLabel6.Text = game_time_min6
        If minLabel6.Text = "0" Then
            minLabel6.Text = ""
        End If
        secLabel6.Text = game_time_sec6
        If secLabel6.Text = "0" Then
            secLabel6.Text = ""
        End If
        millisecLabel6.Text = game_time_millisec6
        If millisecLabel6.Text = "0" Then
            millisecLabel6.Text = ""
        End If

        playerLabel7.Text = player7
        If playerLabel7.Text = "" Then
            colonLabel7.Visible = False
            colonLabel7b.Visible = False
        End If
        minLabel7.Text = game_time_min7
        If minLabel7.Text = "0" Then
            minLabel7.Text = ""
        End If
        secLabel7.Text = game_time_sec7
        If secLabel7.Text = "0" Then
            secLabel7.Text = ""
        End If
        millisecLabel7.Text = game_time_millisec7
        If millisecLabel7.Text = "0" Then
            millisecLabel7.Text = ""
        End If

        playerLabel8.Text = player8
        If playerLabel8.Text = "" Then
            colonLabel8.Visible = False
            colonLabel8b.Visible = False
        End If
        minLabel8.Text = game_time_min8
        If minLabel8.Text = "0" Then
            minLabel8.Text = ""
        End If
        secLabel8.Text = game_time_sec8
        If secLabel8.Text = "0" Then
            secLabel8.Text = ""
        End If
        millisecLabel8.Text = game_time_millisec8
        If millisecLabel8.Text = "0" Then
            millisecLabel8.Text = ""
        End If

        playerLabel9.Text = player9
        If playerLabel9.Text = "" Then
            colonLabel9.Visible = False
            colonLabel9b.Visible = False
        End If
        minLabel9.Text = game_time_min9
        If minLabel9.Text = "0" Then
            minLabel9.Text = ""
        End If
        secLabel9.Text = game_time_sec9
        If secLabel9.Text = "0" Then
            secLabel9.Text = ""
        End If
        millisecLabel9.Text = game_time_millisec9
        If millisecLabel9.Text = "0" Then
            millisecLabel9.Text = ""
        End If

        ' Row 10 is the last label row, so query results beyond the tenth have nowhere to appear.
        playerLabel10.Text = player10
        If playerLabel10.Text = "" Then
            colonLabel10.Visible = False
            colonLabel10b.Visible = False
        End If
        minLabel10.Text = game_time_min10
        If minLabel10.Text = "0" Then
            minLabel10.Text = ""
        End If
        secLabel10.Text = game_time_sec10
        If secLabel10.Text = "0" Then
            secLabel10.Text = ""
        End If
        ' Milliseconds are shown as the plain number with no zero padding, so 5 ms appears as 5
        ' rather than 005.
        millisecLabel10.Text = game_time_millisec10
        If millisecLabel10.Text = "0" Then
            millisecLabel10.Text = ""
        End If
    End Sub

End Class
