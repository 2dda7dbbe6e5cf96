''' <summary>
''' The options screen, and the game's settings that every screen reads as Shared members. The settings start
''' with their defaults, because play can begin without this screen ever being opened. Each control writes its
''' field at once; nothing is saved to a file.
''' </summary>
Public Class CTD_Options

    ''' <summary>
    ''' 1 means on, anything else off.
    ''' </summary>
    Public Shared soundState As Integer = 1
    Public Shared arrowState As Integer = 1
    ''' <summary>
    ''' home's Play opens only 1, 5, 10, 15, 20, 25, 30, 35, 40 and 45.
    ''' </summary>
    Public Shared startingLevel As Integer = 1
    Public Shared startingLives As Integer = 5
    Public Shared lives As Integer = 5

    ''' <summary>
    ''' Pixels a tick for the moving boxes. The levels flip their signs at the edges and never reset them.
    ''' </summary>
    Public Shared xmov As Integer = 2
    Public Shared ymov As Integer = 2
    Public Shared xmov2 As Integer = 2
    Public Shared ymov2 As Integer = 3
    Public Shared xmov3 As Integer = 3
    Public Shared ymov3 As Integer = 2
    Public Shared xmov4 As Integer = 1
    Public Shared ymov4 As Integer = 2

    Private Sub CTD_Options_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sound_CheckBox.Checked = (soundState = 1)
        arrow_CheckBox.Checked = (arrowState = 1)
        level_ComboBox.SelectedItem = CStr(startingLevel)
        lives_ComboBox.SelectedItem = CStr(startingLives)
    End Sub

    Private Sub sound_CheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sound_CheckBox.CheckedChanged
        If sound_CheckBox.Checked Then
            soundState = 1
        Else
            soundState = 0
        End If
    End Sub

    Private Sub arrow_CheckBox_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles arrow_CheckBox.CheckedChanged
        If arrow_CheckBox.Checked Then
            arrowState = 1
        Else
            arrowState = 0
        End If
    End Sub

    Private Sub level_ComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles level_ComboBox.SelectedIndexChanged
        startingLevel = CInt(level_ComboBox.SelectedItem)
    End Sub

    Private Sub lives_ComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lives_ComboBox.SelectedIndexChanged
        startingLives = CInt(lives_ComboBox.SelectedItem)
    End Sub

    ''' <summary>
    ''' Any existing home screen is closed before a new one is shown, as on the instructions screen.
    ''' </summary>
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
