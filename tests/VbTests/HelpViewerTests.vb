Imports System.IO
Imports System.Threading

' HW4's help menu starts HelpViewer.exe with a document; the viewer shows it in a window titled
' with the file name. Runs the program itself under Mono on the X display of xvfb-run.
Public Class HelpViewerTests

    Private Shared Function WindowTitles() As String
        Dim p = Process.Start(New ProcessStartInfo("xwininfo", "-root -tree") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim text = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return text
    End Function

    <Fact>
    Public Sub StartedWithAnHtmFileTheWindowIsTitledWithIt()
        Dim dir = AppDomain.CurrentDomain.BaseDirectory
        File.WriteAllText(Path.Combine(dir, "helptest.htm"), "<html><body>help</body></html>")
        Dim info As New ProcessStartInfo("mono", "HelpViewer.exe helptest.htm") With {.WorkingDirectory = dir, .UseShellExecute = False}
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim viewer = Process.Start(info)
        Try
            Dim found = False
            For i = 1 To 60
                Thread.Sleep(500)
                If WindowTitles().Contains("""helptest.htm""") Then found = True : Exit For
            Next
            Assert.True(found)
        Finally
            viewer.Kill()
        End Try
    End Sub

End Class
