''' <summary>
''' Lets the user pick a color anywhere on the screen. The form loads full screen, borderless,
''' topmost and almost transparent, then starts a timer. On the second tick the timer presses Print
''' Screen. On the eighth tick it shows the captured image and keeps a bitmap copy of it. Moving the
''' mouse previews the pixel under the cursor. A left click sends that pixel's RGB to Form1's three
''' scroll bars and returns to Form1, and a right click returns without changing anything.
''' </summary>
Public Class Form2
    Private Const VK_SNAPSHOT As Byte = &H2C
    Private Const KEYEVENTF_KEYUP As Integer = &H2
    Private Declare Sub keybd_event Lib "user32" (ByVal bVk As Byte, ByVal bScan As Byte, ByVal dwFlags As Integer, ByVal dwExtraInfo As Integer)
    Dim ticks As Integer
    Dim MyColor As Color
    Dim tempbitmap As Bitmap

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ticks = ticks + 1
        ' The clipboard is cleared first so that an older image cannot be read back as the capture
        ' on tick 8. The key-down and key-up calls together make one full Print Screen press.
        If ticks = 2 Then
            My.Computer.Clipboard.Clear()
            keybd_event(VK_SNAPSHOT, 0, 0, 0)
            keybd_event(VK_SNAPSHOT, 0, KEYEVENTF_KEYUP, 0)
        End If

        If ticks = 8 Then
            PictureBox1.Image = My.Computer.Clipboard.GetImage()
            If PictureBox1.Image Is Nothing Then
                ' No capture reached the clipboard: back to the main window unchanged.
                Form1.Show()
                MyBase.Dispose()
                Return
            End If
            ' The form stays at 0.01 opacity until the capture has been read, so it barely shows
            ' in the screenshot.
            Me.Opacity = 1.0
            ' The bitmap copy is what GetPixel samples in both mouse handlers.
            tempbitmap = New Bitmap(PictureBox1.Image)

        End If

    End Sub

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Top = 0
        Me.Left = 0
        Me.Width = Screen.PrimaryScreen.Bounds.Width
        Me.Height = Screen.PrimaryScreen.Bounds.Height
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.Opacity = 0.01
        Dim ms As New System.IO.MemoryStream(My.Resources._12)
        Me.Cursor = New Cursor(ms)
        Timer1.Enabled = True
    End Sub

    Private Sub PictureBox1_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBox1.MouseClick
        If e.Button = MouseButtons.Right Then

            Form1.Show()
            MyBase.Dispose()
        ElseIf e.Button = MouseButtons.Left Then

            ' Each channel is 0 to 255, so a pixel of (255, 128, 0) sets the three bars to 255,
            ' 128 and 0.
            MyColor = tempbitmap.GetPixel(e.X, e.Y)
            Form1.HScrollBar1.Value = MyColor.R
            Form1.HScrollBar2.Value = MyColor.G
            Form1.HScrollBar3.Value = MyColor.B
            MyBase.Dispose()
            Form1.reset()
            Form1.Show()
        End If
    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBox1.MouseMove
        Try
            ' Errors are swallowed, such as moves before tick 8 while tempbitmap is still Nothing.
            MyColor = tempbitmap.GetPixel(e.X, e.Y)
            Me.Text = MyColor.ToString & MyColor.B & MyColor.R
            PictureBox1.BackColor = MyColor
            ToolTip1.SetToolTip(PictureBox1, "R:" & MyColor.R & "  G:" & MyColor.G & "  B:" & MyColor.B)
        Catch ex As Exception

        End Try

    End Sub
End Class
