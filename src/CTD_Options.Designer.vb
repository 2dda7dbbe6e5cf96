<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CTD_Options
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CTD_Options))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.sound_CheckBox = New System.Windows.Forms.CheckBox
        Me.arrow_CheckBox = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.level_ComboBox = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lives_ComboBox = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(60, 7)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(124, 35)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        '
        'sound_CheckBox
        '
        Me.sound_CheckBox.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular)
        Me.sound_CheckBox.Location = New System.Drawing.Point(30, 60)
        Me.sound_CheckBox.Name = "sound_CheckBox"
        Me.sound_CheckBox.Size = New System.Drawing.Size(180, 24)
        Me.sound_CheckBox.Text = "Sound"
        '
        'arrow_CheckBox
        '
        Me.arrow_CheckBox.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular)
        Me.arrow_CheckBox.Location = New System.Drawing.Point(30, 95)
        Me.arrow_CheckBox.Name = "arrow_CheckBox"
        Me.arrow_CheckBox.Size = New System.Drawing.Size(180, 24)
        Me.arrow_CheckBox.Text = "Arrows"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular)
        Me.Label1.Location = New System.Drawing.Point(30, 135)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 20)
        Me.Label1.Text = "Starting level"
        '
        'level_ComboBox
        '
        Me.level_ComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.level_ComboBox.Items.AddRange(New Object() {"1", "5", "10", "15", "20", "25", "30", "35", "40", "45"})
        Me.level_ComboBox.Location = New System.Drawing.Point(150, 132)
        Me.level_ComboBox.Name = "level_ComboBox"
        Me.level_ComboBox.Size = New System.Drawing.Size(60, 22)
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular)
        Me.Label2.Location = New System.Drawing.Point(30, 175)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(110, 20)
        Me.Label2.Text = "Starting lives"
        '
        'lives_ComboBox
        '
        Me.lives_ComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lives_ComboBox.Items.AddRange(New Object() {"1", "2", "3", "4", "5"})
        Me.lives_ComboBox.Location = New System.Drawing.Point(150, 172)
        Me.lives_ComboBox.Name = "lives_ComboBox"
        Me.lives_ComboBox.Size = New System.Drawing.Size(60, 22)
        '
        'CTD_Options
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(240, 320)
        Me.Controls.Add(Me.lives_ComboBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.level_ComboBox)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.arrow_CheckBox)
        Me.Controls.Add(Me.sound_CheckBox)
        Me.Controls.Add(Me.PictureBox1)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.MinimizeBox = False
        Me.Name = "CTD_Options"
        Me.Text = "ElroVo"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents sound_CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents arrow_CheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents level_ComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lives_ComboBox As System.Windows.Forms.ComboBox
End Class
