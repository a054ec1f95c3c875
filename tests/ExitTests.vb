''' <summary>
''' The Exit button. Exit ends the whole process, so this runs the program as its own
''' process and clicks its windows with xdotool.
''' </summary>
Public Class ExitTests
    <Test>
    Public Sub ExitAsksFirstAndYesEndsTheProgram()
        Using started = Process.Start(New ProcessStartInfo("mono", """" & GetType(HideMyPics.Main).Assembly.Location & """") With {.UseShellExecute = False, .RedirectStandardError = True, .RedirectStandardOutput = True})
            Try
                ' Points in the windows as Mono lays them out under Xvfb: the Exit button, then No
                ' or Yes in the message box.
                XClick("^HideMyPics$", 76, 294)
                XClick("^HideMyPics - Exit\?$", 150, 51)
                Assert.IsFalse(started.WaitForExit(2000), "No keeps the program running")
                XClick("^HideMyPics$", 76, 294)
                XClick("^HideMyPics - Exit\?$", 58, 51)
                Assert.IsTrue(started.WaitForExit(10000), "Yes ends it")
            Finally
                If Not started.HasExited Then started.Kill()
            End Try
        End Using
    End Sub

    Sub XClick(title As String, x As Integer, y As Integer)
        Using xdotool = Process.Start("xdotool", "search --sync --onlyvisible --name """ & title & """ mousemove --window %1 " & x & " " & y & " click 1")
            Assert.IsTrue(xdotool.WaitForExit(20000), title)
        End Using
    End Sub
End Class
