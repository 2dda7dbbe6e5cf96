' Runs the main menu: on load it hides the level and utility forms held in formTracker, makes sure
' the local SQL Server Compact high-score database exists, starts the background loop and resets
' the clock fields and lives. The picture boxes act as buttons, and each one opens a form through
' a formTracker field. The start button builds a fresh level form chosen by
' CTD_Options.startingLevel. The options, drawing, high scores and instructions forms are created
' on first use and the same instance is shown on later clicks. hideOpenForms is Public Shared, so
' other code can call it without a home instance.
Imports System.Data.SqlServerCe

Partial Public Class home

    ''' <summary>
    ''' Folder of the first module of the running assembly, taken when the form instance is built
    ''' and therefore ready before menu_Load uses it to locate the music file.
    ''' </summary>
    Dim strAppDir As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.GetModules()(0).FullyQualifiedName)

    ''' <summary>
    ''' Start button: builds a new instance of the level form matching CTD_Options.startingLevel,
    ''' stores it in formTracker and shows it. Only the values 1, 5, 10 and so on up to 45 are
    ''' handled; any other value leaves the click doing nothing.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

        ' The ifs are independent, so at most one matches; for example, startingLevel = 20 skips
        ' every test except the Form20 one, which replaces formTracker.frmForm20 with a new Form20
        ' and shows it.
        If (CTD_Options.startingLevel = 1) Then
            ' A new instance is made on every click rather than reusing the tracked one, so each
            ' start begins with a freshly constructed level form.
            formTracker.frmForm1 = New Form1
            formTracker.frmForm1.Show()
        End If

        If (CTD_Options.startingLevel = 5) Then
            formTracker.frmForm5 = New Form5
            formTracker.frmForm5.Show()
        End If

        If (CTD_Options.startingLevel = 10) Then
            formTracker.frmForm10 = New Form10
            formTracker.frmForm10.Show()
        End If

        If (CTD_Options.startingLevel = 15) Then
            formTracker.frmForm15 = New Form15
            formTracker.frmForm15.Show()
        End If

        If (CTD_Options.startingLevel = 20) Then
            formTracker.frmForm20 = New Form20
            formTracker.frmForm20.Show()
        End If

        If (CTD_Options.startingLevel = 25) Then
            formTracker.frmForm25 = New Form25
            formTracker.frmForm25.Show()
        End If

        If (CTD_Options.startingLevel = 30) Then
            formTracker.frmForm30 = New Form30
            formTracker.frmForm30.Show()
        End If

        If (CTD_Options.startingLevel = 35) Then
            formTracker.frmForm35 = New Form35
            formTracker.frmForm35.Show()
        End If

        If (CTD_Options.startingLevel = 40) Then
            formTracker.frmForm40 = New Form40
            formTracker.frmForm40.Show()
        End If

        If (CTD_Options.startingLevel = 45) Then
            formTracker.frmForm45 = New Form45
            formTracker.frmForm45.Show()
        End If
    End Sub

    ''' <summary>
    ''' Order on load: hide stale forms, ensure the database file exists, start the music, then zero
    ''' the clock and refill lives so a game started from this menu begins from a clean state.
    ''' </summary>
    Private Sub menu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Runs first so any level or utility form left visible from an earlier visit is hidden
        ' before the menu takes over.
        hideOpenForms()


        'create a new blank database
        CreateElroVoDatabase()

        ' this code makes a global backgorund music object
        If (CTD_Options.soundState = 1) Then
            ' The loop file is looked up next to the executable by joining strAppDir with the file
            ' name.
            Dim p As New sound_stop(strAppDir & "\analogue_loop_a_140bpm_0.wav")
            p.Play()
        Else
            Dim p As New sound_stop(strAppDir & "\analogue_loop_a_140bpm_0.wav")
            p.Play()
        End If

        ' Zeroes the minutes, seconds and milliseconds fields on Form1, the same three parts
        ' stored in the game_time columns of hi_scores.
        Form1.milliseconds = 0
        Form1.seconds = 0
        Form1.minutes = 0

        ' Lives are refilled from CTD_Options.startingLives every time the menu loads, not only on
        ' first launch.
        CTD_Options.lives = CTD_Options.startingLives

    End Sub
    ''' <summary>
    ''' Hides each tracked form that has been created. The empty Then branches skip entries that are
    ''' still Nothing, so calling this before a form was ever opened is harmless. Forms are hidden,
    ''' not closed or cleared, so their formTracker references stay set.
    ''' </summary>
    Public Shared Sub hideOpenForms()

        If formTracker.frmForm1 Is Nothing Then
        Else
            formTracker.frmForm1.Hide()
        End If

        If formTracker.frmForm2 Is Nothing Then
        Else
            formTracker.frmForm2.Hide()
        End If

        If formTracker.frmForm3 Is Nothing Then
        Else
            formTracker.frmForm3.Hide()
        End If

        If formTracker.frmForm4 Is Nothing Then
        Else
            formTracker.frmForm4.Hide()
        End If

        If formTracker.frmForm5 Is Nothing Then
        Else
            formTracker.frmForm5.Hide()
        End If

        If formTracker.frmForm6 Is Nothing Then
        Else
            formTracker.frmForm6.Hide()
        End If

        If formTracker.frmForm7 Is Nothing Then
        Else
            formTracker.frmForm7.Hide()
        End If

        If formTracker.frmForm8 Is Nothing Then
        Else
            formTracker.frmForm8.Hide()
        End If

        If formTracker.frmForm9 Is Nothing Then
        Else
            formTracker.frmForm9.Hide()
        End If

        If formTracker.frmForm10 Is Nothing Then
        Else
            formTracker.frmForm10.Hide()
        End If

        If formTracker.frmForm11 Is Nothing Then
        Else
            formTracker.frmForm11.Hide()
        End If

        If formTracker.frmForm12 Is Nothing Then
        Else
            formTracker.frmForm12.Hide()
        End If

        If formTracker.frmForm13 Is Nothing Then
        Else
            formTracker.frmForm13.Hide()
        End If

        If formTracker.frmForm14 Is Nothing Then
        Else
            formTracker.frmForm14.Hide()
        End If

        If formTracker.frmForm15 Is Nothing Then
        Else
            formTracker.frmForm15.Hide()
        End If

        If formTracker.frmForm16 Is Nothing Then
        Else
            formTracker.frmForm16.Hide()
        End If

        If formTracker.frmForm17 Is Nothing Then
        Else
            formTracker.frmForm17.Hide()
        End If

        If formTracker.frmForm18 Is Nothing Then
        Else
            formTracker.frmForm18.Hide()
        End If

        If formTracker.frmForm19 Is Nothing Then
        Else
            formTracker.frmForm19.Hide()
        End If

        If formTracker.frmForm20 Is Nothing Then
        Else
            formTracker.frmForm20.Hide()
        End If

        If formTracker.frmForm21 Is Nothing Then
        Else
            formTracker.frmForm21.Hide()
        End If

        If formTracker.frmForm22 Is Nothing Then
        Else
            formTracker.frmForm22.Hide()
        End If

        If formTracker.frmForm23 Is Nothing Then
        Else
            formTracker.frmForm23.Hide()
        End If

        If formTracker.frmForm24 Is Nothing Then
        Else
            formTracker.frmForm24.Hide()
        End If

        If formTracker.frmForm25 Is Nothing Then
        Else
            formTracker.frmForm25.Hide()
        End If

        If formTracker.frmCTD_Options Is Nothing Then
        Else
            formTracker.frmCTD_Options.Hide()
        End If

        If formTracker.frmForm26 Is Nothing Then
        Else
            formTracker.frmForm26.Hide()
        End If

        If formTracker.frmForm27 Is Nothing Then
        Else
            formTracker.frmForm27.Hide()
        End If

        If formTracker.frmForm28 Is Nothing Then
        Else
            formTracker.frmForm28.Hide()
        End If

        If formTracker.frmForm29 Is Nothing Then
        Else
            formTracker.frmForm29.Hide()
        End If

        If formTracker.frmForm30 Is Nothing Then
        Else
            formTracker.frmForm30.Hide()
        End If

        If formTracker.frmForm31 Is Nothing Then
        Else
            formTracker.frmForm31.Hide()
        End If

        If formTracker.frmForm32 Is Nothing Then
        Else
            formTracker.frmForm32.Hide()
        End If

        If formTracker.frmForm33 Is Nothing Then
        Else
            formTracker.frmForm33.Hide()
        End If

        If formTracker.frmForm34 Is Nothing Then
        Else
            formTracker.frmForm34.Hide()
        End If

        If formTracker.frmForm35 Is Nothing Then
        Else
            formTracker.frmForm35.Hide()
        End If

        If formTracker.frmForm36 Is Nothing Then
        Else
            formTracker.frmForm36.Hide()
        End If

        If formTracker.frmForm37 Is Nothing Then
        Else
            formTracker.frmForm37.Hide()
        End If

        If formTracker.frmForm38 Is Nothing Then
        Else
            formTracker.frmForm38.Hide()
        End If

        If formTracker.frmForm39 Is Nothing Then
        Else
            formTracker.frmForm39.Hide()
        End If

        If formTracker.frmForm40 Is Nothing Then
        Else
            formTracker.frmForm40.Hide()
        End If

        If formTracker.frmForm41 Is Nothing Then
        Else
            formTracker.frmForm41.Hide()
        End If

        If formTracker.frmForm42 Is Nothing Then
        Else
            formTracker.frmForm42.Hide()
        End If

        If formTracker.frmForm43 Is Nothing Then
        Else
            formTracker.frmForm43.Hide()
        End If

        If formTracker.frmForm44 Is Nothing Then
        Else
            formTracker.frmForm44.Hide()
        End If

        If formTracker.frmForm45 Is Nothing Then
        Else
            formTracker.frmForm45.Hide()
        End If

        If formTracker.frmForm46 Is Nothing Then
        Else
            formTracker.frmForm46.Hide()
        End If

        If formTracker.frmForm47 Is Nothing Then
        Else
            formTracker.frmForm47.Hide()
        End If

        If formTracker.frmForm48 Is Nothing Then
        Else
            formTracker.frmForm48.Hide()
        End If

        If formTracker.frmForm49 Is Nothing Then
        Else
            formTracker.frmForm49.Hide()
        End If

        If formTracker.frmForm50 Is Nothing Then
        Else
            formTracker.frmForm50.Hide()
        End If

        If formTracker.frmcongrats Is Nothing Then
        Else
            formTracker.frmcongrats.Hide()
        End If

        If formTracker.frmdraw1 Is Nothing Then
        Else
            formTracker.frmdraw1.Hide()
        End If

        If formTracker.frmhigh_scores Is Nothing Then
        Else
            formTracker.frmhigh_scores.Hide()
        End If

        If formTracker.frminstructions Is Nothing Then
        Else
            formTracker.frminstructions.Hide()
        End If

    End Sub

    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click

        ' exit

        Me.Close()

    End Sub

    ''' <summary>
    ''' Options button: the options form is created only on the first click; later clicks show the
    ''' same instance again, keeping whatever settings it holds.
    ''' </summary>
    Private Sub PictureBox7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox7.Click

        ' show options

        If formTracker.frmCTD_Options Is Nothing Then
            formTracker.frmCTD_Options = New CTD_Options
        End If

        formTracker.frmCTD_Options.Show()
    End Sub

    ''' <summary>
    ''' PictureBox5 and PictureBox8 run identical code, so both open the single shared draw1
    ''' instance.
    ''' </summary>
    Private Sub PictureBox5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox5.Click

        If formTracker.frmdraw1 Is Nothing Then
            formTracker.frmdraw1 = New draw1
        End If

        formTracker.frmdraw1.Show()

    End Sub

    Private Sub PictureBox8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox8.Click

        If formTracker.frmdraw1 Is Nothing Then
            formTracker.frmdraw1 = New draw1
        End If

        formTracker.frmdraw1.Show()

    End Sub

    ''' <summary>
    ''' Creates the database file and its hi_scores table only when the file is missing. The check
    ''' looks only at the file, so when the file is present, table creation is skipped whatever the
    ''' file contains.
    ''' </summary>
    Private Sub CreateElroVoDatabase()

        ' Uses an absolute device path under My Documents, not strAppDir, so the database sits
        ' outside the application folder.
        If System.IO.File.Exists("\My Documents\psquares_dbase.sdf") = True Then

        Else

            'create the db
            Dim db As SqlCeEngine
            ' SqlCeEngine.CreateDatabase writes an empty database file, which holds no tables, so
            ' a connection is then opened to add one.
            db = New SqlCeEngine("data source=\My Documents\psquares_dbase.sdf")
            db.CreateDatabase()

            'Creates the table.
            Dim conn As SqlCeConnection
            Dim strSQL As String
            Dim cmd As SqlCeCommand

            conn = New SqlCeConnection("Data Source=\My Documents\psquares_dbase.sdf")
            conn.Open()

            ' session_id uses IDENTITY(0,1), so the first row gets 0 and each insert adds 1.
            ' player_name is fixed-width nchar(30), so shorter names come back padded with spaces.
            ' Game time is stored split across minute, second and millisecond columns.
            strSQL = "CREATE TABLE hi_scores (session_id int IDENTITY(0,1) Primary Key NOT NULL, player_name nchar(30), level_num int, game_time_min int, game_time_sec int, game_time_millisec int)"

            cmd = New SqlCeCommand(strSQL, conn)

            cmd.CommandType = System.Data.CommandType.Text
            cmd.ExecuteNonQuery()
            conn.Close()

        End If

    End Sub

    ''' <summary>
    ''' High scores button: lazily creates the high_scores form once and reuses it on later clicks.
    ''' </summary>
    Private Sub PictureBox6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox6.Click
        ' show hi scores
        If formTracker.frmhigh_scores Is Nothing Then
            formTracker.frmhigh_scores = New high_scores
        End If

        formTracker.frmhigh_scores.Show()
    End Sub

    ''' <summary>
    ''' Instructions button, following the same create-once, show-again pattern as the options and
    ''' high scores buttons.
    ''' </summary>
    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click

        ' instructions

        If formTracker.frminstructions Is Nothing Then
            formTracker.frminstructions = New instructions
        End If

        formTracker.frminstructions.Show()

    End Sub

End Class
