' Starts the built program under Mono the way the README does and works it with xdotool under Xvfb.
Public Class ProgramTests

    Private Shared Function Xdotool(ByVal arguments As String) As String
        Using tool As Process = Process.Start(New ProcessStartInfo("timeout", "20 xdotool " & arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim output As String = tool.StandardOutput.ReadToEnd()
            tool.WaitForExit()
            Return output.Trim()
        End Using
    End Function

    <Fact>
    Public Sub Program_OpensForm1AndCtrlQClosesIt()
        Using program As Process = Process.Start(New ProcessStartInfo("mono", "WindowsApplication1.exe") With {.UseShellExecute = False, .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory})
            Try
                Dim window As String = Xdotool("search --sync --onlyvisible --name ""Virtual Forest Explorer""").Split(vbLf)(0)
                Assert.NotEqual("", window)
                ' The window may be mapped before it takes keys, so Ctrl+Q is pressed until it ends.
                For attempt As Integer = 1 To 10
                    Xdotool("windowfocus " & window)
                    Xdotool("key ctrl+q")
                    If program.WaitForExit(1000) Then Exit For
                Next
                Assert.True(program.HasExited, "Ctrl+Q did not end the program")
            Finally
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
    End Sub
End Class
