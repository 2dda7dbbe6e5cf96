<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class high_scores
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(high_scores))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.playerLabel1 = New System.Windows.Forms.Label
        Me.minLabel1 = New System.Windows.Forms.Label
        Me.playerLabel2 = New System.Windows.Forms.Label
        Me.playerLabel3 = New System.Windows.Forms.Label
        Me.secLabel1 = New System.Windows.Forms.Label
        Me.millisecLabel1 = New System.Windows.Forms.Label
        Me.millisecLabel2 = New System.Windows.Forms.Label
        Me.secLabel2 = New System.Windows.Forms.Label
        Me.minLabel2 = New System.Windows.Forms.Label
        Me.millisecLabel3 = New System.Windows.Forms.Label
        Me.secLabel3 = New System.Windows.Forms.Label
        Me.minLabel3 = New System.Windows.Forms.Label
        Me.millisecLabel4 = New System.Windows.Forms.Label
        Me.secLabel4 = New System.Windows.Forms.Label
        Me.minLabel4 = New System.Windows.Forms.Label
        Me.playerLabel4 = New System.Windows.Forms.Label
        Me.colonLabel4 = New System.Windows.Forms.Label
        Me.colonLabel3 = New System.Windows.Forms.Label
        Me.colonLabel2 = New System.Windows.Forms.Label
        Me.colonLabel1 = New System.Windows.Forms.Label
        Me.colonLabel4b = New System.Windows.Forms.Label
        Me.colonLabel3b = New System.Windows.Forms.Label
        Me.colonLabel2b = New System.Windows.Forms.Label
        Me.colonLabel1b = New System.Windows.Forms.Label
        Me.colonLabel5b = New System.Windows.Forms.Label
        Me.colonLabel5 = New System.Windows.Forms.Label
        Me.millisecLabel5 = New System.Windows.Forms.Label
        Me.secLabel5 = New System.Windows.Forms.Label
        Me.minLabel5 = New System.Windows.Forms.Label
        Me.playerLabel5 = New System.Windows.Forms.Label
        Me.colonLabel6b = New System.Windows.Forms.Label
        Me.colonLabel6 = New System.Windows.Forms.Label
        Me.millisecLabel6 = New System.Windows.Forms.Label
        Me.secLabel6 = New System.Windows.Forms.Label
        Me.minLabel6 = New System.Windows.Forms.Label
        Me.playerLabel6 = New System.Windows.Forms.Label
        Me.colonLabel7b = New System.Windows.Forms.Label
        Me.colonLabel7 = New System.Windows.Forms.Label
        Me.millisecLabel7 = New System.Windows.Forms.Label
        Me.secLabel7 = New System.Windows.Forms.Label
        Me.minLabel7 = New System.Windows.Forms.Label
        Me.playerLabel7 = New System.Windows.Forms.Label
        Me.colonLabel8b = New System.Windows.Forms.Label
        Me.colonLabel8 = New System.Windows.Forms.Label
        Me.millisecLabel8 = New System.Windows.Forms.Label
        Me.secLabel8 = New System.Windows.Forms.Label
        Me.minLabel8 = New System.Windows.Forms.Label
        Me.playerLabel8 = New System.Windows.Forms.Label
        Me.colonLabel9b = New System.Windows.Forms.Label
        Me.colonLabel9 = New System.Windows.Forms.Label
        Me.millisecLabel9 = New System.Windows.Forms.Label
        Me.secLabel9 = New System.Windows.Forms.Label
        Me.minLabel9 = New System.Windows.Forms.Label
        Me.playerLabel9 = New System.Windows.Forms.Label
        Me.colonLabel10b = New System.Windows.Forms.Label
        Me.colonLabel10 = New System.Windows.Forms.Label
        Me.millisecLabel10 = New System.Windows.Forms.Label
        Me.secLabel10 = New System.Windows.Forms.Label
        Me.minLabel10 = New System.Windows.Forms.Label
        Me.playerLabel10 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(52, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(124, 35)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(0, 36)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(65, 27)
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(158, 36)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(52, 27)
        '
        'playerLabel1
        '
        Me.playerLabel1.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.playerLabel1.Location = New System.Drawing.Point(3, 66)
        Me.playerLabel1.Name = "playerLabel1"
        Me.playerLabel1.Size = New System.Drawing.Size(125, 20)
        Me.playerLabel1.Text = "player"
        '
        'minLabel1
        '
        Me.minLabel1.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.minLabel1.Location = New System.Drawing.Point(134, 66)
        Me.minLabel1.Name = "minLabel1"
        Me.minLabel1.Size = New System.Drawing.Size(24, 20)
        Me.minLabel1.Text = "m"
        '
        'playerLabel2
        '
        Me.playerLabel2.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.playerLabel2.Location = New System.Drawing.Point(3, 88)
        Me.playerLabel2.Name = "playerLabel2"
        Me.playerLabel2.Size = New System.Drawing.Size(125, 20)
        Me.playerLabel2.Text = "player"
        '
        'playerLabel3
        '
        Me.playerLabel3.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.playerLabel3.Location = New System.Drawing.Point(3, 108)
        Me.playerLabel3.Name = "playerLabel3"
        Me.playerLabel3.Size = New System.Drawing.Size(125, 20)
        Me.playerLabel3.Text = "player"
        '
        'secLabel1
        '
        Me.secLabel1.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.secLabel1.Location = New System.Drawing.Point(174, 66)
        Me.secLabel1.Name = "secLabel1"
        Me.secLabel1.Size = New System.Drawing.Size(20, 20)
        Me.secLabel1.Text = "s"
        '
        'millisecLabel1
        '
        Me.millisecLabel1.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.millisecLabel1.Location = New System.Drawing.Point(212, 66)
        Me.millisecLabel1.Name = "millisecLabel1"
        Me.millisecLabel1.Size = New System.Drawing.Size(28, 20)
        Me.millisecLabel1.Text = "ms"
        '
        'millisecLabel2
        '
        Me.millisecLabel2.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.millisecLabel2.Location = New System.Drawing.Point(212, 88)
        Me.millisecLabel2.Name = "millisecLabel2"
        Me.millisecLabel2.Size = New System.Drawing.Size(31, 20)
        Me.millisecLabel2.Text = "ms"
        '
        'secLabel2
        '
        Me.secLabel2.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.secLabel2.Location = New System.Drawing.Point(174, 88)
        Me.secLabel2.Name = "secLabel2"
        Me.secLabel2.Size = New System.Drawing.Size(20, 20)
        Me.secLabel2.Text = "s"
        '
        'minLabel2
        '
        Me.minLabel2.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.minLabel2.Location = New System.Drawing.Point(134, 88)
        Me.minLabel2.Name = "minLabel2"
        Me.minLabel2.Size = New System.Drawing.Size(24, 20)
        Me.minLabel2.Text = "m"
        '
        'millisecLabel3
        '
        Me.millisecLabel3.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.millisecLabel3.Location = New System.Drawing.Point(212, 108)
        Me.millisecLabel3.Name = "millisecLabel3"
        Me.millisecLabel3.Size = New System.Drawing.Size(31, 20)
        Me.millisecLabel3.Text = "ms"
        '
        'secLabel3
        '
        Me.secLabel3.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.secLabel3.Location = New System.Drawing.Point(174, 108)
        Me.secLabel3.Name = "secLabel3"
        Me.secLabel3.Size = New System.Drawing.Size(20, 20)
        Me.secLabel3.Text = "s"
        '
        'minLabel3
        '
        Me.minLabel3.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.minLabel3.Location = New System.Drawing.Point(134, 108)
        Me.minLabel3.Name = "minLabel3"
        Me.minLabel3.Size = New System.Drawing.Size(24, 20)
        Me.minLabel3.Text = "m"
        '
        'millisecLabel4
        '
        Me.millisecLabel4.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.millisecLabel4.Location = New System.Drawing.Point(212, 132)
        Me.millisecLabel4.Name = "millisecLabel4"
        Me.millisecLabel4.Size = New System.Drawing.Size(31, 20)
        Me.millisecLabel4.Text = "ms"
        '
        'secLabel4
        '
        Me.secLabel4.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.secLabel4.Location = New System.Drawing.Point(174, 132)
        Me.secLabel4.Name = "secLabel4"
        Me.secLabel4.Size = New System.Drawing.Size(20, 20)
        Me.secLabel4.Text = "s"
        '
        'minLabel4
        '
        Me.minLabel4.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.minLabel4.Location = New System.Drawing.Point(134, 132)
        Me.minLabel4.Name = "minLabel4"
        Me.minLabel4.Size = New System.Drawing.Size(24, 20)
        Me.minLabel4.Text = "m"
        '
        'playerLabel4
        '
        Me.playerLabel4.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.playerLabel4.Location = New System.Drawing.Point(3, 132)
        Me.playerLabel4.Name = "playerLabel4"
        Me.playerLabel4.Size = New System.Drawing.Size(125, 20)
        Me.playerLabel4.Text = "player"
        '
        'colonLabel4
        '
        Me.colonLabel4.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.colonLabel4.Location = New System.Drawing.Point(160, 132)
        Me.colonLabel4.Name = "colonLabel4"
        Me.colonLabel4.Size = New System.Drawing.Size(10, 20)
        Me.colonLabel4.Text = ":"
        '
        'colonLabel3
        '
        Me.colonLabel3.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.colonLabel3.Location = New System.Drawing.Point(160, 108)
        Me.colonLabel3.Name = "colonLabel3"
        Me.colonLabel3.Size = New System.Drawing.Size(10, 20)
        Me.colonLabel3.Text = ":"
        '
        'colonLabel2
        '
        Me.colonLabel2.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.colonLabel2.Location = New System.Drawing.Point(160, 88)
        Me.colonLabel2.Name = "colonLabel2"
        Me.colonLabel2.Size = New System.Drawing.Size(10, 20)
        Me.colonLabel2.Text = ":"
        '
        'colonLabel1
        '
        Me.colonLabel1.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.colonLabel1.Location = New System.Drawing.Point(160, 66)
        Me.colonLabel1.Name = "colonLabel1"
        Me.colonLabel1.Size = New System.Drawing.Size(10, 20)
        Me.colonLabel1.Text = ":"
        '
        'colonLabel4b
        '
        Me.colonLabel4b.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.colonLabel4b.Location = New System.Drawing.Point(200, 132)
        Me.colonLabel4b.Name = "colonLabel4b"
        Me.colonLabel4b.Size = New System.Drawing.Size(10, 20)
        Me.colonLabel4b.Text = ":"
        '
        'colonLabel3b
        '
        Me.colonLabel3b.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.colonLabel3b.Location = New System.Drawing.Point(200, 108)
        Me.colonLabel3b.Name = "colonLabel3b"
        Me.colonLabel3b.Size = New System.Drawing.Size(10, 20)
        Me.colonLabel3b.Text = ":"
        '
        'colonLabel2b
        '
        Me.colonLabel2b.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.colonLabel2b.Location = New System.Drawing.Point(200, 88)
        Me.colonLabel2b.Name = "colonLabel2b"
        Me.colonLabel2b.Size = New System.Drawing.Size(10, 20)
        Me.colonLabel2b.Text = ":"
        '
        'colonLabel1b
        '
        Me.colonLabel1b.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.colonLabel1b.Location = New System.Drawing.Point(200, 66)
        Me.colonLabel1b.Name = "colonLabel1b"
        Me.colonLabel1b.Size = New System.Drawing.Size(10, 20)
        Me.colonLabel1b.Text = ":"
        '
        'colonLabel5b
        '
        Me.colonLabel5b.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.colonLabel5b.Location = New System.Drawing.Point(200, 156)
        Me.colonLabel5b.Name = "colonLabel5b"
        Me.colonLabel5b.Size = New System.Drawing.Size(10, 20)
        Me.colonLabel5b.Text = ":"
        '
        'colonLabel5
        '
        Me.colonLabel5.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.colonLabel5.Location = New System.Drawing.Point(160, 156)
        Me.colonLabel5.Name = "colonLabel5"
        Me.colonLabel5.Size = New System.Drawing.Size(10, 20)
        Me.colonLabel5.Text = ":"
        '
        'millisecLabel5
        '
        Me.millisecLabel5.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.millisecLabel5.Location = New System.Drawing.Point(212, 156)
        Me.millisecLabel5.Name = "millisecLabel5"
        Me.millisecLabel5.Size = New System.Drawing.Size(31, 20)
        Me.millisecLabel5.Text = "ms"
        '
        'secLabel5
        '
        Me.secLabel5.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.secLabel5.Location = New System.Drawing.Point(174, 156)
        Me.secLabel5.Name = "secLabel5"
        Me.secLabel5.Size = New System.Drawing.Size(20, 20)
        Me.secLabel5.Text = "s"
        '
        'minLabel5
        '
        Me.minLabel5.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.minLabel5.Location = New System.Drawing.Point(134, 156)
        Me.minLabel5.Name = "minLabel5"
        Me.minLabel5.Size = New System.Drawing.Size(24, 20)
        Me.minLabel5.Text = "m"
        '
        'playerLabel5
        '
        Me.playerLabel5.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.playerLabel5.Location = New System.Drawing.Point(3, 156)
        Me.playerLabel5.Name = "playerLabel5"
        Me.playerLabel5.Size = New System.Drawing.Size(125, 20)
        Me.playerLabel5.Text = "player"
        '
        'colonLabel6b
        '
        Me.colonLabel6b.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.colonLabel6b.Location = New System.Drawing.Point(200, 180)
        Me.colonLabel6b.Name = "colonLabel6b"
        Me.colonLabel6b.Size = New System.Drawing.Size(10, 20)
        Me.colonLabel6b.Text = ":"
        '
        'colonLabel6
        '
        Me.colonLabel6.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.colonLabel6.Location = New System.Drawing.Point(160, 180)
        Me.colonLabel6.Name = "colonLabel6"
        Me.colonLabel6.Size = New System.Drawing.Size(10, 20)
        Me.colonLabel6.Text = ":"
        '
        'millisecLabel6
        '
        Me.millisecLabel6.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.millisecLabel6.Location = New System.Drawing.Point(212, 180)
        Me.millisecLabel6.Name = "millisecLabel6"
        Me.millisecLabel6.Size = New System.Drawing.Size(31, 20)
        Me.millisecLabel6.Text = "ms"
        '
        'secLabel6
        '
        Me.secLabel6.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.secLabel6.Location = New System.Drawing.Point(174, 180)
        Me.secLabel6.Name = "secLabel6"
        Me.secLabel6.Size = New System.Drawing.Size(20, 20)
        Me.secLabel6.Text = "s"
        '
        'minLabel6
        '
        Me.minLabel6.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.minLabel6.Location = New System.Drawing.Point(134, 180)
        Me.minLabel6.Name = "minLabel6"
        Me.minLabel6.Size = New System.Drawing.Size(24, 20)
        Me.minLabel6.Text = "m"
        '
        'playerLabel6
        '
        Me.playerLabel6.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.playerLabel6.Location = New System.Drawing.Point(3, 180)
        Me.playerLabel6.Name = "playerLabel6"
        Me.playerLabel6.Size = New System.Drawing.Size(125, 20)
        Me.playerLabel6.Text = "player"
        '
        'colonLabel7b
        '
        Me.colonLabel7b.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.colonLabel7b.Location = New System.Drawing.Point(200, 204)
        Me.colonLabel7b.Name = "colonLabel7b"
        Me.colonLabel7b.Size = New System.Drawing.Size(10, 20)
        Me.colonLabel7b.Text = ":"
        '
        'colonLabel7
        '
        Me.colonLabel7.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.colonLabel7.Location = New System.Drawing.Point(160, 204)
        Me.colonLabel7.Name = "colonLabel7"
        Me.colonLabel7.Size = New System.Drawing.Size(10, 20)
        Me.colonLabel7.Text = ":"
        '
        'millisecLabel7
        '
        Me.millisecLabel7.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.millisecLabel7.Location = New System.Drawing.Point(212, 204)
        Me.millisecLabel7.Name = "millisecLabel7"
        Me.millisecLabel7.Size = New System.Drawing.Size(31, 20)
        Me.millisecLabel7.Text = "ms"
        '
        'secLabel7
        '
        Me.secLabel7.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.secLabel7.Location = New System.Drawing.Point(174, 204)
        Me.secLabel7.Name = "secLabel7"
        Me.secLabel7.Size = New System.Drawing.Size(20, 20)
        Me.secLabel7.Text = "s"
        '
        'minLabel7
        '
        Me.minLabel7.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.minLabel7.Location = New System.Drawing.Point(134, 204)
        Me.minLabel7.Name = "minLabel7"
        Me.minLabel7.Size = New System.Drawing.Size(24, 20)
        Me.minLabel7.Text = "m"
        '
        'playerLabel7
        '
        Me.playerLabel7.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.playerLabel7.Location = New System.Drawing.Point(3, 204)
        Me.playerLabel7.Name = "playerLabel7"
        Me.playerLabel7.Size = New System.Drawing.Size(125, 20)
        Me.playerLabel7.Text = "player"
        '
        'colonLabel8b
        '
        Me.colonLabel8b.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.colonLabel8b.Location = New System.Drawing.Point(200, 228)
        Me.colonLabel8b.Name = "colonLabel8b"
        Me.colonLabel8b.Size = New System.Drawing.Size(10, 20)
        Me.colonLabel8b.Text = ":"
        '
        'colonLabel8
        '
        Me.colonLabel8.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.colonLabel8.Location = New System.Drawing.Point(160, 228)
        Me.colonLabel8.Name = "colonLabel8"
        Me.colonLabel8.Size = New System.Drawing.Size(10, 20)
        Me.colonLabel8.Text = ":"
        '
        'millisecLabel8
        '
        Me.millisecLabel8.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.millisecLabel8.Location = New System.Drawing.Point(212, 228)
        Me.millisecLabel8.Name = "millisecLabel8"
        Me.millisecLabel8.Size = New System.Drawing.Size(31, 20)
        Me.millisecLabel8.Text = "ms"
        '
        'secLabel8
        '
        Me.secLabel8.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.secLabel8.Location = New System.Drawing.Point(174, 228)
        Me.secLabel8.Name = "secLabel8"
        Me.secLabel8.Size = New System.Drawing.Size(20, 20)
        Me.secLabel8.Text = "s"
        '
        'minLabel8
        '
        Me.minLabel8.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.minLabel8.Location = New System.Drawing.Point(134, 228)
        Me.minLabel8.Name = "minLabel8"
        Me.minLabel8.Size = New System.Drawing.Size(24, 20)
        Me.minLabel8.Text = "m"
        '
        'playerLabel8
        '
        Me.playerLabel8.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.playerLabel8.Location = New System.Drawing.Point(3, 228)
        Me.playerLabel8.Name = "playerLabel8"
        Me.playerLabel8.Size = New System.Drawing.Size(125, 20)
        Me.playerLabel8.Text = "player"
        '
        'colonLabel9b
        '
        Me.colonLabel9b.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.colonLabel9b.Location = New System.Drawing.Point(200, 254)
        Me.colonLabel9b.Name = "colonLabel9b"
        Me.colonLabel9b.Size = New System.Drawing.Size(10, 20)
        Me.colonLabel9b.Text = ":"
        '
        'colonLabel9
        '
        Me.colonLabel9.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.colonLabel9.Location = New System.Drawing.Point(160, 254)
        Me.colonLabel9.Name = "colonLabel9"
        Me.colonLabel9.Size = New System.Drawing.Size(10, 20)
        Me.colonLabel9.Text = ":"
        '
        'millisecLabel9
        '
        Me.millisecLabel9.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.millisecLabel9.Location = New System.Drawing.Point(212, 254)
        Me.millisecLabel9.Name = "millisecLabel9"
        Me.millisecLabel9.Size = New System.Drawing.Size(31, 20)
        Me.millisecLabel9.Text = "ms"
        '
        'secLabel9
        '
        Me.secLabel9.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.secLabel9.Location = New System.Drawing.Point(174, 254)
        Me.secLabel9.Name = "secLabel9"
        Me.secLabel9.Size = New System.Drawing.Size(20, 20)
        Me.secLabel9.Text = "s"
        '
        'minLabel9
        '
        Me.minLabel9.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.minLabel9.Location = New System.Drawing.Point(134, 254)
        Me.minLabel9.Name = "minLabel9"
        Me.minLabel9.Size = New System.Drawing.Size(24, 20)
        Me.minLabel9.Text = "m"
        '
        'playerLabel9
        '
        Me.playerLabel9.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.playerLabel9.Location = New System.Drawing.Point(3, 254)
        Me.playerLabel9.Name = "playerLabel9"
        Me.playerLabel9.Size = New System.Drawing.Size(125, 20)
        Me.playerLabel9.Text = "player"
        '
        'colonLabel10b
        '
        Me.colonLabel10b.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.colonLabel10b.Location = New System.Drawing.Point(200, 280)
        Me.colonLabel10b.Name = "colonLabel10b"
        Me.colonLabel10b.Size = New System.Drawing.Size(10, 20)
        Me.colonLabel10b.Text = ":"
        '
        'colonLabel10
        '
        Me.colonLabel10.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.colonLabel10.Location = New System.Drawing.Point(160, 280)
        Me.colonLabel10.Name = "colonLabel10"
        Me.colonLabel10.Size = New System.Drawing.Size(10, 20)
        Me.colonLabel10.Text = ":"
        '
        'millisecLabel10
        '
        Me.millisecLabel10.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.millisecLabel10.Location = New System.Drawing.Point(212, 280)
        Me.millisecLabel10.Name = "millisecLabel10"
        Me.millisecLabel10.Size = New System.Drawing.Size(31, 20)
        Me.millisecLabel10.Text = "ms"
        '
        'secLabel10
        '
        Me.secLabel10.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.secLabel10.Location = New System.Drawing.Point(174, 280)
        Me.secLabel10.Name = "secLabel10"
        Me.secLabel10.Size = New System.Drawing.Size(20, 20)
        Me.secLabel10.Text = "s"
        '
        'minLabel10
        '
        Me.minLabel10.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.minLabel10.Location = New System.Drawing.Point(134, 280)
        Me.minLabel10.Name = "minLabel10"
        Me.minLabel10.Size = New System.Drawing.Size(24, 20)
        Me.minLabel10.Text = "m"
        '
        'playerLabel10
        '
        Me.playerLabel10.Font = New System.Drawing.Font("Comic Sans MS", 10.0!, System.Drawing.FontStyle.Bold)
        Me.playerLabel10.Location = New System.Drawing.Point(3, 280)
        Me.playerLabel10.Name = "playerLabel10"
        Me.playerLabel10.Size = New System.Drawing.Size(125, 20)
        Me.playerLabel10.Text = "player"
        '
        'high_scores
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(240, 320)
        Me.Controls.Add(Me.colonLabel10b)
        Me.Controls.Add(Me.colonLabel10)
        Me.Controls.Add(Me.millisecLabel10)
        Me.Controls.Add(Me.secLabel10)
        Me.Controls.Add(Me.minLabel10)
        Me.Controls.Add(Me.playerLabel10)
        Me.Controls.Add(Me.colonLabel9b)
        Me.Controls.Add(Me.colonLabel9)
        Me.Controls.Add(Me.millisecLabel9)
        Me.Controls.Add(Me.secLabel9)
        Me.Controls.Add(Me.minLabel9)
        Me.Controls.Add(Me.playerLabel9)
        Me.Controls.Add(Me.colonLabel8b)
        Me.Controls.Add(Me.colonLabel8)
        Me.Controls.Add(Me.millisecLabel8)
        Me.Controls.Add(Me.secLabel8)
        Me.Controls.Add(Me.minLabel8)
        Me.Controls.Add(Me.playerLabel8)
        Me.Controls.Add(Me.colonLabel7b)
        Me.Controls.Add(Me.colonLabel7)
        Me.Controls.Add(Me.millisecLabel7)
        Me.Controls.Add(Me.secLabel7)
        Me.Controls.Add(Me.minLabel7)
        Me.Controls.Add(Me.playerLabel7)
        Me.Controls.Add(Me.colonLabel6b)
        Me.Controls.Add(Me.colonLabel6)
        Me.Controls.Add(Me.millisecLabel6)
        Me.Controls.Add(Me.secLabel6)
        Me.Controls.Add(Me.minLabel6)
        Me.Controls.Add(Me.playerLabel6)
        Me.Controls.Add(Me.colonLabel5b)
        Me.Controls.Add(Me.colonLabel5)
        Me.Controls.Add(Me.millisecLabel5)
        Me.Controls.Add(Me.secLabel5)
        Me.Controls.Add(Me.minLabel5)
        Me.Controls.Add(Me.playerLabel5)
        Me.Controls.Add(Me.colonLabel4b)
        Me.Controls.Add(Me.colonLabel3b)
        Me.Controls.Add(Me.colonLabel2b)
        Me.Controls.Add(Me.colonLabel1b)
        Me.Controls.Add(Me.colonLabel4)
        Me.Controls.Add(Me.colonLabel3)
        Me.Controls.Add(Me.colonLabel2)
        Me.Controls.Add(Me.colonLabel1)
        Me.Controls.Add(Me.millisecLabel4)
        Me.Controls.Add(Me.secLabel4)
        Me.Controls.Add(Me.minLabel4)
        Me.Controls.Add(Me.playerLabel4)
        Me.Controls.Add(Me.millisecLabel3)
        Me.Controls.Add(Me.secLabel3)
        Me.Controls.Add(Me.minLabel3)
        Me.Controls.Add(Me.millisecLabel2)
        Me.Controls.Add(Me.secLabel2)
        Me.Controls.Add(Me.minLabel2)
        Me.Controls.Add(Me.millisecLabel1)
        Me.Controls.Add(Me.secLabel1)
        Me.Controls.Add(Me.playerLabel3)
        Me.Controls.Add(Me.playerLabel2)
        Me.Controls.Add(Me.minLabel1)
        Me.Controls.Add(Me.playerLabel1)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Location = New System.Drawing.Point(0, 0)
        Me.Name = "high_scores"
        Me.Text = "Pakii Squares"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents playerLabel1 As System.Windows.Forms.Label
    Friend WithEvents minLabel1 As System.Windows.Forms.Label
    Friend WithEvents playerLabel2 As System.Windows.Forms.Label
    Friend WithEvents playerLabel3 As System.Windows.Forms.Label
    Friend WithEvents secLabel1 As System.Windows.Forms.Label
    Friend WithEvents millisecLabel1 As System.Windows.Forms.Label
    Friend WithEvents millisecLabel2 As System.Windows.Forms.Label
    Friend WithEvents secLabel2 As System.Windows.Forms.Label
    Friend WithEvents minLabel2 As System.Windows.Forms.Label
    Friend WithEvents millisecLabel3 As System.Windows.Forms.Label
    Friend WithEvents secLabel3 As System.Windows.Forms.Label
    Friend WithEvents minLabel3 As System.Windows.Forms.Label
    Friend WithEvents millisecLabel4 As System.Windows.Forms.Label
    Friend WithEvents secLabel4 As System.Windows.Forms.Label
    Friend WithEvents minLabel4 As System.Windows.Forms.Label
    Friend WithEvents playerLabel4 As System.Windows.Forms.Label
    Friend WithEvents colonLabel4 As System.Windows.Forms.Label
    Friend WithEvents colonLabel3 As System.Windows.Forms.Label
    Friend WithEvents colonLabel2 As System.Windows.Forms.Label
    Friend WithEvents colonLabel1 As System.Windows.Forms.Label
    Friend WithEvents colonLabel4b As System.Windows.Forms.Label
    Friend WithEvents colonLabel3b As System.Windows.Forms.Label
    Friend WithEvents colonLabel2b As System.Windows.Forms.Label
    Friend WithEvents colonLabel1b As System.Windows.Forms.Label
    Friend WithEvents colonLabel5b As System.Windows.Forms.Label
    Friend WithEvents colonLabel5 As System.Windows.Forms.Label
    Friend WithEvents millisecLabel5 As System.Windows.Forms.Label
    Friend WithEvents secLabel5 As System.Windows.Forms.Label
    Friend WithEvents minLabel5 As System.Windows.Forms.Label
    Friend WithEvents playerLabel5 As System.Windows.Forms.Label
    Friend WithEvents colonLabel6b As System.Windows.Forms.Label
    Friend WithEvents colonLabel6 As System.Windows.Forms.Label
    Friend WithEvents millisecLabel6 As System.Windows.Forms.Label
    Friend WithEvents secLabel6 As System.Windows.Forms.Label
    Friend WithEvents minLabel6 As System.Windows.Forms.Label
    Friend WithEvents playerLabel6 As System.Windows.Forms.Label
    Friend WithEvents colonLabel7b As System.Windows.Forms.Label
    Friend WithEvents colonLabel7 As System.Windows.Forms.Label
    Friend WithEvents millisecLabel7 As System.Windows.Forms.Label
    Friend WithEvents secLabel7 As System.Windows.Forms.Label
    Friend WithEvents minLabel7 As System.Windows.Forms.Label
    Friend WithEvents playerLabel7 As System.Windows.Forms.Label
    Friend WithEvents colonLabel8b As System.Windows.Forms.Label
    Friend WithEvents colonLabel8 As System.Windows.Forms.Label
    Friend WithEvents millisecLabel8 As System.Windows.Forms.Label
    Friend WithEvents secLabel8 As System.Windows.Forms.Label
    Friend WithEvents minLabel8 As System.Windows.Forms.Label
    Friend WithEvents playerLabel8 As System.Windows.Forms.Label
    Friend WithEvents colonLabel9b As System.Windows.Forms.Label
    Friend WithEvents colonLabel9 As System.Windows.Forms.Label
    Friend WithEvents millisecLabel9 As System.Windows.Forms.Label
    Friend WithEvents secLabel9 As System.Windows.Forms.Label
    Friend WithEvents minLabel9 As System.Windows.Forms.Label
    Friend WithEvents playerLabel9 As System.Windows.Forms.Label
    Friend WithEvents colonLabel10b As System.Windows.Forms.Label
    Friend WithEvents colonLabel10 As System.Windows.Forms.Label
    Friend WithEvents millisecLabel10 As System.Windows.Forms.Label
    Friend WithEvents secLabel10 As System.Windows.Forms.Label
    Friend WithEvents minLabel10 As System.Windows.Forms.Label
    Friend WithEvents playerLabel10 As System.Windows.Forms.Label
End Class
