Imports System.IO
Imports System.Threading

' HW4.exe starts with its start dialog (frmUserInterface1): Start, calculations, register, help
' and exit. Runs the program itself under Mono on the X display of xvfb-run.
Public Class HW4StartTests

    Private Shared Function WindowTitles() As String
        Dim p = Process.Start(New ProcessStartInfo("xwininfo", "-root -tree") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim text = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return text
    End Function

    <Fact>
    Public Sub StartsWithTheStartDialogAndItsTexts()
        Dim dir = AppDomain.CurrentDomain.BaseDirectory
        Dim info As New ProcessStartInfo("mono", "HW4.exe") With {.WorkingDirectory = dir, .UseShellExecute = False}
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim hw4 = Process.Start(info)
        Try
            Dim titles As String = ""
            For i = 1 To 80
                Thread.Sleep(500)
                titles = WindowTitles()
                If titles.Contains("""Start HW4""") Then Exit For
            Next
            Assert.Contains("""Start HW4""", titles)
            Assert.Contains("""Beenden""", titles)
        Finally
            hw4.Kill()
        End Try
    End Sub

End Class
