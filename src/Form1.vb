''' <summary>
''' Checking CheckBox1 reads a rectangle, either from the window titled in TextBox1 or else from
''' TextBox2's text, keeps it in GameRect, captures once and starts Timer1, whose ticks repeat the
''' capture on that same rectangle. Each capture builds two strings from ComboBox1's text and
''' GameRect and pushes each onto its own stack, showing the count Stack_Push returns.
''' </summary>
Public Class Form1
    ' The game's rectangle, read once when Watch is checked.
    Private GameRect As RECT

    Public Function MD5(__in_Bytes As Byte()) As String
        Using Hasher As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()
            ' Gives uppercase hex with the hyphens removed, so 32 characters for any input.
            Return BitConverter.ToString(Hasher.ComputeHash(__in_Bytes)).Replace("-", "")
        End Using
    End Function

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        ' Stopping the timer first means that unchecking, or a failed read, leaves no ticks
        ' running.
        Timer1.Enabled = False
        If Not CheckBox1.Checked Then Return

        ' An exception that leaves this handler would end the program under Mono.
        Try
            Dim Rect As New RECT
            If TextBox1.Text = "" Then
                Rect = Str2Rect(TextBox2.Text)
            Else
                GetWindowRect(FindWindow(Nothing, TextBox1.Text), Rect)
            End If
            GameRect = Rect
            Take_Capture()
            Timer1.Enabled = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text)
            CheckBox1.Checked = False
        End Try
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Take_Capture()
    End Sub

    Private Sub Take_Capture()
        TextBox21.Text = Get_Str_MP(ComboBox1.Text, GameRect)
        TextBox22.Text = Stack_Push(Stack_MP, TextBox21.Text)
        TextBox24.Text = Get_Str_Poly(ComboBox1.Text, GameRect)
        TextBox25.Text = Stack_Push(Stack_Poly, TextBox24.Text)
    End Sub
End Class
