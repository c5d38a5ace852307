''' <summary>
''' Checks the colour picker's forms by driving their event handlers directly and asserting on the
''' shared Form1 default instance. Form1 persists across tests, so each test sets the scroll-bar
''' values it depends on before asserting. Form3 tests put a bitmap into its private field and fire
''' protected mouse methods through reflection. Form2 tests wait for its screen capture, and the
''' file-dialog test answers the modal dialog from a timer on the message loop.
''' </summary>
Public Class JobTests
    Private ReadOnly Form1 As Form1 = 天傲多功能调色取色精灵.My.MyProject.Forms.Form1

    ''' <summary>
    ''' Runs the protected Control method with this name through reflection, so every handler
    ''' attached to that event runs as if the control had raised it. If no such method exists,
    ''' GetMethod returns Nothing and Invoke throws.
    ''' </summary>
    Private Shared Sub Raise(ByVal target As Control, ByVal name As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {e})
    End Sub

    Private Shared Function Mouse(ByVal button As MouseButtons, ByVal x As Integer, ByVal y As Integer) As MouseEventArgs
        ' One click, wheel delta zero.
        Return New MouseEventArgs(button, 1, x, y, 0)
    End Function

    Private Function Form3WithImage() As Form3
        ' Only pixel (1,2) gets a colour and the rest of the 4×4 bitmap stays transparent black.
        ' Putting the bitmap in TempBitmap skips the open-file dialog.
        Dim form As New Form3()
        Dim image As New Bitmap(4, 4)
        image.SetPixel(1, 2, Color.FromArgb(10, 200, 30))
        GetType(Form3).GetField("TempBitmap", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(form, image)
        Return form
    End Function

    <Fact>
    Public Sub MovingTheBarsMixesTheColour()
        ' Each assignment raises ValueChanged, so Form1.reset runs three times and the panel and
        ' label end with all three values.
        Form1.HScrollBar1.Value = 255
        Form1.HScrollBar2.Value = 128
        Form1.HScrollBar3.Value = 7
        Assert.Equal(Color.FromArgb(255, 128, 7), Form1.Panel1.BackColor)
        Assert.Equal("R:255  G:128  B:7", Form1.Label1.Text)
    End Sub

    <Fact>
    Public Sub ImagePickerSetsTheMainWindowToThePixelUnderTheMouse()
        Dim form = Form3WithImage()
        Raise(form.PictureBox1, "OnMouseMove", Mouse(MouseButtons.None, 1, 2))
        Assert.Equal("按下左键选择颜色 R:10  G:200  B:30", form.Text)
        ' Outside the image the last colour stays.
        Raise(form.PictureBox1, "OnMouseMove", Mouse(MouseButtons.None, 40, 40))
        Raise(form.PictureBox1, "OnMouseClick", Mouse(MouseButtons.Left, 40, 40))
        Assert.Equal({10, 200, 30}, {Form1.HScrollBar1.Value, Form1.HScrollBar2.Value, Form1.HScrollBar3.Value})
        Assert.Equal("R:10  G:200  B:30", Form1.Label1.Text)
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub ImagePickerClickBeforeAnyMoveGivesBlackAndRightClickDoesNothing()
        Dim form = Form3WithImage()
        ' 99 is a marker that lets the test see whether the right click changed the bar.
        Form1.HScrollBar1.Value = 99
        Raise(form.PictureBox1, "OnMouseClick", Mouse(MouseButtons.Right, 1, 2))
        Assert.False(form.IsDisposed)
        Assert.Equal(99, Form1.HScrollBar1.Value)
        ' With no prior mouse move, the held colour is black, so all three bars go to 0.
        Raise(form.PictureBox1, "OnMouseClick", Mouse(MouseButtons.Left, 1, 2))
        Assert.Equal({0, 0, 0}, {Form1.HScrollBar1.Value, Form1.HScrollBar2.Value, Form1.HScrollBar3.Value})
    End Sub

    ''' <summary>
    ''' Answers Form3's open-file dialog once it shows: types the file name and presses Open.
    ''' </summary>
    Private Shared Sub AnswerOpenDialog(ByVal fileName As String)
        ' The WinForms timer ticks only while messages are pumped, which the modal dialog does.
        ' The handler disposes the timer first so it fires only once.
        Dim timer As New Timer With {.Interval = 300, .Enabled = True}
        AddHandler timer.Tick, Sub()
                                   timer.Dispose()
                                   Dim open As Button = Nothing
                                   ' The newest open form is taken to be the dialog. If no button
                                   ' reads "Open", open stays Nothing and PerformClick throws
                                   ' inside the tick.
                                   For Each c As Control In Application.OpenForms(Application.OpenForms.Count - 1).Controls
                                       If TypeOf c Is ComboBox AndAlso c.Focused Then c.Text = fileName
                                       If TypeOf c Is Button AndAlso c.Text = "Open" Then open = c
                                   Next
                                   open.PerformClick()
                               End Sub
    End Sub

    <Fact>
    Public Sub ImagePickerWithAFileThatIsNoImageReturns()
        ' GetTempFileName creates an empty file, which cannot load as an image.
        Dim notImage = IO.Path.GetTempFileName()
        AnswerOpenDialog(notImage)
        Form1.Show()
        Form1.Button2.PerformClick()
        Application.DoEvents()
        IO.File.Delete(notImage)
        Assert.True(Form1.Visible)
    End Sub

    Private Function Form2AfterCapture() As Form2
        Form1.Show()
        Form1.Button1.PerformClick()
        Dim form = 天傲多功能调色取色精灵.My.MyProject.Forms.Form2
        ' Pumps messages and sleeps 20 ms per pass for up to 20 seconds until the capture appears.
        ' It returns the form even if the wait times out.
        Dim until = Now.AddSeconds(20)
        Do While form.PictureBox1.Image Is Nothing AndAlso Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return form
    End Function

    <Fact>
    Public Sub ScreenPickerLeftClickTakesThePixelOfTheCapture()
        Dim known As New Form With {.BackColor = Color.FromArgb(200, 100, 50), .StartPosition = FormStartPosition.Manual, .Location = New Point(400, 300)}
        known.Show()
        Application.DoEvents()
        ' The click uses screen coordinates, so the test relies on the capture being drawn at a
        ' one-to-one scale from the screen's origin.
        Dim p = known.PointToScreen(New Point(20, 20))
        Dim form = Form2AfterCapture()
        Raise(form.PictureBox1, "OnMouseClick", Mouse(MouseButtons.Left, p.X, p.Y))
        known.Dispose()
        ' The form's 1% pink may tint the capture by a step or two.
        Assert.InRange(Form1.HScrollBar1.Value, 199, 203)
        Assert.InRange(Form1.HScrollBar2.Value, 100, 103)
        Assert.InRange(Form1.HScrollBar3.Value, 50, 53)
        Assert.True(form.IsDisposed And Form1.Visible)
    End Sub

    <Fact>
    Public Sub ScreenPickerRightClickReturnsUnchanged()
        Form1.HScrollBar1.Value = 77
        Dim form = Form2AfterCapture()
        Raise(form.PictureBox1, "OnMouseClick", Mouse(MouseButtons.Right, 5, 5))
        Assert.Equal(77, Form1.HScrollBar1.Value)
        Assert.True(form.IsDisposed And Form1.Visible)
    End Sub

    <Fact>
    Public Sub ScreenPickerWithoutACaptureReturnsUnchanged()
        Dim form As New Form2()
        Form1.Hide()
        天傲多功能调色取色精灵.My.MyProject.Computer.Clipboard.Clear()
        ' Setting ticks to 7 and calling the tick once, after the clipboard is emptied, reaches
        ' the path where no image is found.
        GetType(Form2).GetField("ticks", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(form, 7)
        GetType(Form2).GetMethod("Timer1_Tick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {Nothing, EventArgs.Empty})
        Assert.True(form.IsDisposed And Form1.Visible)
    End Sub

    <Fact>
    Public Sub MachineCodeIsTheVolumeSerialAndRegistrationCodeHashesIt()
        Dim stat = Process.Start(New ProcessStartInfo("stat", "-f -c %i /") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' stat prints the file-system id in hex. The shift keeps its high 32 bits, and Hex drops
        ' leading zeros, so "0000ABCD12345678" gives "ABCD".
        Dim serial = Hex(Convert.ToUInt64(stat.StandardOutput.ReadLine(), 16) >> 32)
        Dim code = New zhucexinxi()
        Assert.Equal(serial & "MS", code.jiqima())
        ' The registration code is the hex of the string hash of the serial, "MS" and "tianao",
        ' computed in this same process.
        Assert.Equal(Hex((serial & "MStianao").GetHashCode()), code.zhucema())
    End Sub
End Class
