' Stand-in for My.Computer.Clipboard, whose image Mono does not give back: Clear and GetImage only,
' on the X clipboard through Debian's xsel and xclip. Compiled only off Windows.
Namespace My
    Partial Friend Class MyComputer
        Public Shadows ReadOnly Property Clipboard As New XClipboard
    End Class

    Friend Class XClipboard
        ''' <summary>
        ''' Empties the X clipboard at once (Mono's own Clear reaches the X server late).
        ''' </summary>
        Public Sub Clear()
            Process.Start(New ProcessStartInfo("xsel", "--clipboard --clear") With {.UseShellExecute = False}).WaitForExit()
        End Sub

        ''' <summary>
        ''' The PNG on the X clipboard, or Nothing when it holds none.
        ''' </summary>
        Public Function GetImage() As Image
            Dim xclip = Process.Start(New ProcessStartInfo("xclip", "-selection clipboard -t image/png -o") With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
            Dim png As New System.IO.MemoryStream
            xclip.StandardOutput.BaseStream.CopyTo(png)
            xclip.WaitForExit()
            If xclip.ExitCode <> 0 OrElse png.Length = 0 Then Return Nothing
            Return Image.FromStream(png)
        End Function
    End Class
End Namespace
