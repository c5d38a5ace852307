Public Class Form1

    ''' <summary>
    ''' Shows the colour of the three bars in the preview and its R, G, B values.
    ''' </summary>
    Public Sub reset()
        Panel1.BackColor = Color.FromArgb(HScrollBar1.Value, HScrollBar2.Value, HScrollBar3.Value)
        Label1.Text = "R:" & HScrollBar1.Value & "  G:" & HScrollBar2.Value & "  B:" & HScrollBar3.Value
    End Sub

    Private Sub HScrollBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles HScrollBar1.ValueChanged, HScrollBar2.ValueChanged, HScrollBar3.ValueChanged
        reset()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Hide()
        Form2.Show()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Hide()
        Form3.Show()
    End Sub
End Class
