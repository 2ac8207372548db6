<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Me.Label1 = New Label()
        Me.TextBox1 = New TextBox()
        Me.Label2 = New Label()
        Me.TextBox2 = New TextBox()
        Me.Label3 = New Label()
        Me.ComboBox1 = New ComboBox()
        Me.CheckBox1 = New CheckBox()
        Me.Label4 = New Label()
        Me.TextBox20 = New TextBox()
        Me.TextBox21 = New TextBox()
        Me.TextBox22 = New TextBox()
        Me.Label5 = New Label()
        Me.TextBox23 = New TextBox()
        Me.TextBox24 = New TextBox()
        Me.TextBox25 = New TextBox()
        Me.Timer1 = New Timer()
        Me.SuspendLayout()
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New Point(12, 15)
        Me.Label1.Text = "Window title"
        Me.TextBox1.Location = New Point(100, 12)
        Me.TextBox1.Size = New Size(300, 20)
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New Point(12, 43)
        Me.Label2.Text = "Game area"
        Me.TextBox2.Location = New Point(100, 40)
        Me.TextBox2.Size = New Size(300, 20)
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New Point(12, 71)
        Me.Label3.Text = "Resolution"
        Me.ComboBox1.DropDownStyle = ComboBoxStyle.DropDownList
        Me.ComboBox1.Items.AddRange(New Object() {"1366 x 768", "1280 x 720", "1024 x 768", "800 x 600"})
        Me.ComboBox1.Location = New Point(100, 68)
        Me.ComboBox1.Size = New Size(120, 21)
        Me.ComboBox1.SelectedIndex = 0
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New Point(100, 96)
        Me.CheckBox1.Text = "Watch"
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New Point(12, 127)
        Me.Label4.Text = "MP"
        Me.TextBox20.Location = New Point(100, 124)
        Me.TextBox20.Size = New Size(130, 20)
        Me.TextBox21.Location = New Point(236, 124)
        Me.TextBox21.Size = New Size(250, 20)
        Me.TextBox22.Location = New Point(492, 124)
        Me.TextBox22.Size = New Size(40, 20)
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New Point(12, 155)
        Me.Label5.Text = "Poly"
        Me.TextBox23.Location = New Point(100, 152)
        Me.TextBox23.Size = New Size(130, 20)
        Me.TextBox24.Location = New Point(236, 152)
        Me.TextBox24.Size = New Size(250, 20)
        Me.TextBox25.Location = New Point(492, 152)
        Me.TextBox25.Size = New Size(40, 20)
        '
        Me.Timer1.Interval = 1000
        '
        Me.ClientSize = New Size(544, 186)
        Me.Controls.AddRange(New Control() {Me.Label1, Me.TextBox1, Me.Label2, Me.TextBox2, Me.Label3, Me.ComboBox1, Me.CheckBox1,
            Me.Label4, Me.TextBox20, Me.TextBox21, Me.TextBox22, Me.Label5, Me.TextBox23, Me.TextBox24, Me.TextBox25})
        Me.Text = "MiroRix"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBox20 As TextBox
    Friend WithEvents TextBox21 As TextBox
    Friend WithEvents TextBox22 As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents TextBox23 As TextBox
    Friend WithEvents TextBox24 As TextBox
    Friend WithEvents TextBox25 As TextBox
    Friend WithEvents Timer1 As Timer
End Class
