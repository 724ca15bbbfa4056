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

    ''' <summary>
    ''' The main window behind the licence (MainWindowHarness: Var.IDOK set and the start dialog
    ''' closed as a passed check does), with two units and the monitoring off, so nothing is read:
    ''' its Load returns, the menu and the device tree are there, and setMain, which opens the
    ''' pictures by path, logs no error.
    ''' </summary>
    <Fact>
    Public Sub MainWindowLoadsBehindTheLicence()
        Dim dir = AppDomain.CurrentDomain.BaseDirectory
        Dim log = Path.Combine(dir, "HW4_Error.log")
        Dim before As Long = If(File.Exists(log), New FileInfo(log).Length, 0)
        Dim info As New ProcessStartInfo("mono", "MainWindowHarness.exe") With {.WorkingDirectory = dir, .UseShellExecute = False, .RedirectStandardOutput = True}
        info.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim ini = File.ReadAllBytes(Path.Combine(dir, "HW4.INI"))
        File.WriteAllText(Path.Combine(dir, "HW4.INI"), Text.Encoding.UTF8.GetString(ini).Replace("bOnlineMonitoring=True", "bOnlineMonitoring=False").Replace("Unit.Count=1", "Unit.Count=3"))
        Dim main = Process.Start(info)
        Try
            Dim output = main.StandardOutput.ReadToEndAsync()
            Assert.True(main.WaitForExit(90000), "the main window did not load and close")
            Assert.Contains("MENU Datei|Geräte|Ansicht|Extras|Hilfe", output.Result)
            Assert.Matches("TREE \S", output.Result)
            Dim added As String = ""
            If File.Exists(log) Then
                Using r As New FileStream(log, FileMode.Open, FileAccess.Read)
                    r.Seek(before, SeekOrigin.Begin)
                    added = New StreamReader(r).ReadToEnd()
                End Using
            End If
            Assert.DoesNotContain("setMain", added)
        Finally
            If Not main.HasExited Then main.Kill()
            File.WriteAllBytes(Path.Combine(dir, "HW4.INI"), ini)
        End Try
    End Sub

End Class
