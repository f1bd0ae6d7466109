''' <summary>
''' Starts the built 15.exe under mono and polls window titles up to 30 times, a second apart, until
''' the main window's title appears. It then requires the process to still be alive two seconds
''' later, and kills it if it is still running.
''' </summary>
Public Class StartTest

    <Fact>
    Public Sub TheProgramShowsItsMainWindowAndKeepsRunning()
        Dim exe = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "15.exe")
        ' Quoting the path keeps a directory with spaces as one argument.
        Using program = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False})
            Try
                Dim shown = False
                For attempt = 1 To 30
                    ' A program that quit will never show its window, so polling stops early.
                    If program.HasExited Then Exit For
                    shown = WindowIsShown("пятнашки-развлекашки")
                    If shown Then Exit For
                    Threading.Thread.Sleep(1000)
                Next
                Assert.True(shown, "the main window did not appear")
                Threading.Thread.Sleep(2000)
                Assert.False(program.HasExited, "the program ended by itself")
            Finally
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
    End Sub

    Private Shared Function WindowIsShown(title As String) As Boolean
        ' This lists the name of every window matching ".". UTF-8 decoding keeps the Cyrillic
        ' title comparable.
        Using search = Process.Start(New ProcessStartInfo("xdotool", "search --name . getwindowname %@") With {.UseShellExecute = False, .RedirectStandardOutput = True, .StandardOutputEncoding = Text.Encoding.UTF8})
            Dim names = search.StandardOutput.ReadToEnd()
            search.WaitForExit()
            Return names.Contains(title)
        End Using
    End Function

End Class
