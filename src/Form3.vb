''' <summary>
''' Lets the user pick a color from an image file. Load asks for a file, shows it and keeps a bitmap
''' copy. If the user cancels or the file fails to load, Load shows Form1 and queues disposal of
''' this form. Mouse moves sample the pixel under the cursor into MyColor and show its RGB in the
''' title bar. A left click copies MyColor into Form1's scroll bars. Closing the form always shows
''' Form1 again.
''' </summary>
Public Class Form3
    '存放取色区
    Dim TempBitmap As Bitmap
    Dim MyColor As Color

    Private Sub Form3_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Form1.Show()
    End Sub

    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            Try
                PictureBox1.Image = Image.FromFile(OpenFileDialog1.FileName)
                TempBitmap = New Bitmap(PictureBox1.Image)
                TopMost = True
            Catch ex As Exception
                ' Not an image file: back to the main window, as on cancel.
                Form1.Show()
                BeginInvoke(New MethodInvoker(AddressOf Dispose))
            End Try
        Else
            Form1.Show()
            ' Cancelling the dialog goes back to the main window; this form is disposed once Show is done.
            BeginInvoke(New MethodInvoker(AddressOf Dispose))
        End If

        ' This still runs when disposal has been queued, because the queued Dispose only runs
        ' after Load returns.
        Dim ms As New System.IO.MemoryStream(My.Resources._12)
        PictureBox1.Cursor = New Cursor(ms)
    End Sub

    Private Sub PictureBox1_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBox1.MouseClick
        Try
            If e.Button = MouseButtons.Left Then
                ' MyColor is the color from the last mouse move; if there has been no move it is
                ' the default, so the bars get 0, 0, 0.
                Form1.HScrollBar1.Value = MyColor.R
                Form1.HScrollBar2.Value = MyColor.G
                Form1.HScrollBar3.Value = MyColor.B
                Form1.reset()
                MyBase.Dispose()
                Form1.Show()
            End If
        Catch ex As Exception
            ' On any failure, such as a value the scroll bar rejects, the form is still closed and
            ' Form1 is shown.
            MyBase.Dispose()
            Form1.Show()
        End Try

    End Sub

    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles PictureBox1.MouseMove
        Try
            ' If the point is off the bitmap the error is ignored, so MyColor keeps its previous
            ' sample.
            MyColor = TempBitmap.GetPixel(e.X, e.Y)
            Me.Text = "按下左键选择颜色 R:" & MyColor.R & "  G:" & MyColor.G & "  B:" & MyColor.B
        Catch ex As Exception

        End Try
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub
End Class
