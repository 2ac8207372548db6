<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class WatchTests
    ' Watch on reads the game's rectangle and takes one capture; off again, so that no timer runs.
    ' A message box that Watch shows is closed after a while, so that the test fails instead of waiting.
    Private Shared Sub Watch_Once(Main As Form1)
        Using Closer As New Timer With {.Interval = 2000}
            AddHandler Closer.Tick, Sub() Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList().ForEach(Sub(f) f.Close())
            Closer.Start()
            Main.CheckBox1.Checked = True
            Main.CheckBox1.Checked = False
        End Using
    End Sub

    <Fact>
    Public Sub Watches_The_Window_Named_By_Its_Title()
        ' Both tests drive this one default Form1 instance, so they must not run side by side.
        Dim Main As Form1 = Global.MiroRix.My.MyProject.Forms.Form1
        Using Game As New Form With {.Text = "Stand-in game", .StartPosition = FormStartPosition.Manual,
                                     .Location = New Point(300, 200), .ClientSize = New Size(1366, 768), .BackColor = Color.Red}
            Game.Show()
            ' Lets the window appear and paint before FindWindow looks it up by its title.
            Application.DoEvents()
            Main.TextBox1.Text = Game.Text
            Main.ComboBox1.SelectedItem = "1366 x 768"
            Watch_Once(Main)
            Assert.Equal("934,960,1063,968", Main.TextBox20.Text)
            Assert.Equal("1391,683,1608,843", Main.TextBox23.Text)
            ' The counts come back as text and are converted implicitly, which needs Option Strict
            ' Off.
            Dim MP As Integer = Main.TextBox22.Text
            Dim Poly As Integer = Main.TextBox25.Text
            Watch_Once(Main)
            ' The unchanged red window gives the same two strings again, so each run count rises
            ' by one.
            Assert.Equal(MP + 1, CInt(Main.TextBox22.Text))
            Assert.Equal(Poly + 1, CInt(Main.TextBox25.Text))

            Game.BackColor = Color.Blue
            Game.Refresh()
            Application.DoEvents()
            Watch_Once(Main)
            ' Turning the window blue changes both capture strings, so each run starts again at 1.
            Assert.Equal("1", Main.TextBox22.Text)
            Assert.Equal("1", Main.TextBox25.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Watches_A_Game_Area_Typed_By_Hand()
        Dim Main As Form1 = Global.MiroRix.My.MyProject.Forms.Form1
        ' An empty title sends Watch down the Str2Rect path, reading the area from TextBox2.
        Main.TextBox1.Text = ""
        Main.TextBox2.Text = "0 0 800 600"
        Main.ComboBox1.SelectedItem = "800 x 600"
        Watch_Once(Main)
        Assert.Equal("451,592,559,600", Main.TextBox20.Text)
    End Sub
End Class

Public Class RuleTests
    <Fact>
    Public Sub Stack_Push_Counts_The_Unbroken_Run_From_The_Newest()
        Dim Stack() As String = {"A", "B", "A", "A", "A", "A", "A", "A", "A", "A", "Z"}
        ' The new A goes to the front and the rest shift one place, dropping Z; the run is the new
        ' A plus the old front A, broken by B, so 2.
        Assert.Equal(2, Stack_Push(Stack, "A"))
        Assert.Equal({"A", "A", "B", "A", "A", "A", "A", "A", "A", "A", "A"}, Stack)
        Stack = {"A", "A", "A", "A", "A", "A", "A", "A", "A", "A", "Z"}
        ' With Z dropped, all eleven entries are A, so the run spans the whole array.
        Assert.Equal(11, Stack_Push(Stack, "A"))
        Assert.Equal(1, Stack_Push(Stack, "N"))
        Assert.Equal("N", Stack(0))
    End Sub

    <Fact>
    Public Sub Str2Rect_Throws_On_Fewer_Than_Four_Numbers()
        ' This is the exception Watch catches, showing a message and unchecking the box.
        Assert.Throws(Of IndexOutOfRangeException)(Function() Str2Rect("1 2 3"))
    End Sub

    <Fact>
    Public Sub Fingerprints_Hash_The_Bytes_Of_The_Capture()
        Assert.Equal("900150983CD24FB0D6963F7D28E17F72", Global.MiroRix.My.MyProject.Forms.Form1.MD5({97, 98, 99}))
        Using A As New Bitmap(4, 4), B As New Bitmap(4, 4)
            ' Equal blank bitmaps give equal bytes, so identical captures hash alike.
            Assert.Equal(Bitmap2Byte(A), Bitmap2Byte(B))
            ' With no format the bytes begin with the BMP signature BM; with jpg, they begin with
            ' the JPEG start marker.
            Assert.Equal(&H424D, Bitmap2Byte(A)(0) * 256 + Bitmap2Byte(A)(1))
            Assert.Equal(&HFFD8, Bitmap2Byte(A, "jpg")(0) * 256 + Bitmap2Byte(A, "jpg")(1))
        End Using
    End Sub
End Class
