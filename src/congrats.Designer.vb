<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class congrats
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(congrats))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.minutes_Label = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.sec_Label = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.millisec_Label = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.name_TextBox = New System.Windows.Forms.TextBox
        Me.save_Button = New System.Windows.Forms.Button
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
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(10, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(220, 40)
        Me.Label1.Text = "Congratulations! You finished the game in:"
        '
        'minutes_Label
        '
        Me.minutes_Label.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.minutes_Label.Location = New System.Drawing.Point(50, 110)
        Me.minutes_Label.Name = "minutes_Label"
        Me.minutes_Label.Size = New System.Drawing.Size(30, 24)
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(80, 110)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(14, 24)
        Me.Label2.Text = ":"
        '
        'sec_Label
        '
        Me.sec_Label.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.sec_Label.Location = New System.Drawing.Point(94, 110)
        Me.sec_Label.Name = "sec_Label"
        Me.sec_Label.Size = New System.Drawing.Size(30, 24)
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(124, 110)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(14, 24)
        Me.Label3.Text = ":"
        '
        'millisec_Label
        '
        Me.millisec_Label.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.millisec_Label.Location = New System.Drawing.Point(138, 110)
        Me.millisec_Label.Name = "millisec_Label"
        Me.millisec_Label.Size = New System.Drawing.Size(30, 24)
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular)
        Me.Label4.Location = New System.Drawing.Point(10, 150)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(220, 20)
        Me.Label4.Text = "Your name:"
        '
        'name_TextBox
        '
        Me.name_TextBox.Location = New System.Drawing.Point(10, 172)
        Me.name_TextBox.MaxLength = 30
        Me.name_TextBox.Name = "name_TextBox"
        Me.name_TextBox.Size = New System.Drawing.Size(220, 21)
        '
        'save_Button
        '
        Me.save_Button.Location = New System.Drawing.Point(80, 205)
        Me.save_Button.Name = "save_Button"
        Me.save_Button.Size = New System.Drawing.Size(80, 26)
        Me.save_Button.Text = "Save"
        '
        'congrats
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(240, 320)
        Me.Controls.Add(Me.save_Button)
        Me.Controls.Add(Me.name_TextBox)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.millisec_Label)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.sec_Label)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.minutes_Label)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.MinimizeBox = False
        Me.Name = "congrats"
        Me.Text = "ElroVo"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents minutes_Label As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents sec_Label As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents millisec_Label As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents name_TextBox As System.Windows.Forms.TextBox
    Friend WithEvents save_Button As System.Windows.Forms.Button
End Class
