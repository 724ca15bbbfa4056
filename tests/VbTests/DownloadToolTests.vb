Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text.RegularExpressions
Imports System.Threading
Imports DownloadTool

' HW4-Update (003) reads the newest version from the update page, downloads the installer while its
' progress window counts up, and after a failure rewrites HW4.ini so that HW4 tries again at its
' next start. The update server here is an HttpListener on 127.0.0.1 that serves the folder
' UpdateServer (the page) and an installer of 20000 bytes made by the test.
Public Class DownloadToolTests

    ''' <summary>
    ''' The page is a file under the UpdateServer folder beside the test binaries; Serve answers it
    ''' from disk, so if that file is missing the request gets a 404 and the version tests fail.
    ''' </summary>
    Private Const PagePath As String = "/div/me/hw4/3001de.htm"
    ''' <summary>
    ''' This is the only path Serve answers from memory rather than from the folder, and it sends
    ''' the body in two halves.
    ''' </summary>
    Private Const InstallerPath As String = "/div/me/hw4/Install_HW4_V3.exe"

    ''' <summary>
    ''' Serve takes requests one at a time on a single background thread, so the installer and the
    ''' page are never served at the same moment.
    ''' </summary>
    Private Class UpdateServer
        Implements IDisposable

        Public ReadOnly BaseUrl As String
        ''' <summary>
        ''' The installer is 20000 bytes, and each byte is i Mod 251; for example, byte 251 is 0 and
        ''' byte 300 is 49. DownloadFileFetchesTheInstallerAndShowsItsProgress compares the saved
        ''' file with this whole array.
        ''' </summary>
        Public ReadOnly Installer(19999) As Byte
        ' Runs on the server thread after the first half of the installer has been sent.
        Public HalfSent As Action

        Private ReadOnly Listener As New HttpListener
        Private ReadOnly Folder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "UpdateServer")

        Public Sub New()
            For i = 0 To Installer.Length - 1
                Installer(i) = CByte(i Mod 251)
            Next
            ' A listener on port 0 is given a free port by the system; the port is read, the
            ' listener is released, and the HttpListener is bound to that port instead.
            Dim probe As New TcpListener(IPAddress.Loopback, 0)
            probe.Start()
            Dim port = CType(probe.LocalEndpoint, IPEndPoint).Port
            probe.Stop()
            BaseUrl = "http://127.0.0.1:" & port
            Listener.Prefixes.Add(BaseUrl & "/")
            Listener.Start()
            ' As a background thread, it does not keep the test process alive if the listener is
            ' never closed.
            Dim serving As New Thread(AddressOf Serve) With {.IsBackground = True}
            serving.Start()
        End Sub

        Private Sub Serve()
            While Listener.IsListening
                Dim context As HttpListenerContext
                Try
                    ' GetContext blocks until a request comes in. Once Dispose closes the
                    ' listener, it throws, and the Catch ends the loop.
                    context = Listener.GetContext()
                Catch
                    Return
                End Try
                Dim response = context.Response
                Dim localPath = context.Request.Url.AbsolutePath
                ' The leading slash is trimmed because Path.Combine would otherwise treat the URL
                ' path as rooted and drop Folder.
                Dim file = Path.Combine(Folder, localPath.TrimStart("/"c))
                If localPath = InstallerPath Then
                    ' The full length is declared before any bytes go out, so the client knows the
                    ' total while only the first half has arrived.
                    response.ContentLength64 = Installer.Length
                    ' The first 10000 bytes are flushed. HalfSent then holds this thread (for up
                    ' to 10 s) before the last 10000 follow, which keeps the download partway done
                    ' while the progress window is checked.
                    response.OutputStream.Write(Installer, 0, Installer.Length \ 2)
                    response.OutputStream.Flush()
                    If HalfSent IsNot Nothing Then HalfSent()
                    response.OutputStream.Write(Installer, Installer.Length \ 2, Installer.Length - Installer.Length \ 2)
                ElseIf IO.File.Exists(file) Then
                    Dim page = IO.File.ReadAllBytes(file)
                    response.ContentLength64 = page.Length
                    response.OutputStream.Write(page, 0, page.Length)
                Else
                    ' An unknown path gets a 404 with no body; inetRead turns that into "".
                    response.StatusCode = 404
                End If
                response.Close()
            End While
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Closing the listener makes the pending GetContext throw, so Serve returns.
            Listener.Close()
        End Sub
    End Class

    <Fact>
    Public Sub ReadsTheVersionLinkAndSizeFromTheServedPage()
        Using server As New UpdateServer
            Dim inet As New InetInfos
            Dim page = inet.inetRead(server.BaseUrl & PagePath)
            Dim data = inet.ReadVersion(page, "HW4V=", New InetInfos.IniData)

            Assert.True(data.Status)
            Assert.Equal("V3.2.0", data.SollHW4)
            ' The expected host differs from BaseUrl, so the link comes from the page text, not
            ' from the address that was read.
            Assert.Equal("http://www.brasatra.example/div/me/hw4/Install_HW4_V3.exe", data.LinkInetHW4)
            Assert.Equal("20 KB", data.HW4Size)
            Assert.Equal("Test build of the local update server", data.HW4Comment)
        End Using
    End Sub

    <Fact>
    Public Sub AMissingPageReadsEmptyAndAPageWithoutTheVersionIsNotValid()
        Using server As New UpdateServer
            Dim inet As New InetInfos
            ' The tool treats an empty answer as a download error.
            Assert.True(inet.inetRead(server.BaseUrl & "/div/me/hw4/missing.htm") = "")
            ' A page without the key "HW4V=" gives Status False.
            Assert.False(inet.ReadVersion("<HTML><BODY>no update</BODY></HTML>", "HW4V=", New InetInfos.IniData).Status)
        End Using
    End Sub

    <Fact>
    Public Sub DownloadFileFetchesTheInstallerAndShowsItsProgress()
        ' On Unix, .NET takes the ApplicationData folder from XDG_CONFIG_HOME, so pointing it at a
        ' temp folder redirects where the tool saves. The old value is put back in Finally.
        Dim oldConfig = Environment.GetEnvironmentVariable("XDG_CONFIG_HOME")
        Dim config = Path.Combine(Path.GetTempPath(), "dltest_" & Guid.NewGuid().ToString("N"))
        ' The tool saves to <ApplicationData>\Brasatra_HW4\, which HW4's install has made.
        Directory.CreateDirectory(Path.Combine(config, "Brasatra_HW4"))
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", config)
        Try
            Using server As New UpdateServer
                Dim shown As String = Nothing
                server.HalfSent = Sub()
                                      ' Waits until the progress window shows a share between 0 and 100 %.
                                      Dim limit = DateTime.Now.AddSeconds(10)
                                      While DateTime.Now < limit
                                          For Each form As Form In Application.OpenForms
                                              ' The pattern matches "1 %" through "99 %"; for
                                              ' example, "50 %" matches, while "0 %" and "100 %"
                                              ' do not, so only a share shown mid-download counts.
                                              If TypeOf form Is DownLoadStatus AndAlso Regex.IsMatch(form.Text, "^[1-9][0-9]? %$") Then
                                                  shown = form.Text
                                              End If
                                          Next
                                          If shown IsNot Nothing Then Exit While
                                          Thread.Sleep(50)
                                      End While
                                  End Sub

                Dim download As New Download
                ' "20 KB" is the size as the page states it, matching HW4Size in the first test.
                Dim saved = download.DownloadFile(server.BaseUrl & InstallerPath, "20 KB")

                Assert.Equal(server.Installer, File.ReadAllBytes(Path.Combine(config, "Brasatra_HW4", "Install_HW4_V3.exe")))
                Assert.True(File.Exists(saved))
                Assert.NotNull(shown)
            End Using
        Finally
            Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", oldConfig)
            Directory.Delete(config, True)
        End Try
    End Sub

    ''' <summary>
    ''' InstallFile tells the tool whether the installer ran: an installer that runs reads True, one
    ''' that cannot be started (gone after the download) reads False, which the tool reports as an error.
    ''' </summary>
    <Fact>
    Public Sub InstallFileReadsFalseWhenTheInstallerCannotBeStarted()
        Dim DeInstall As New InDeinstall
        ' /bin/true starts and exits at once, standing in for an installer that runs.
        Assert.True(DeInstall.InstallFile("/bin/true"))
        ' The random folder is never created, so nothing can be started at this path.
        Assert.False(DeInstall.InstallFile(Path.Combine(Path.GetTempPath(), "missing_" & Guid.NewGuid().ToString("N"), "Install_HW4_V3.exe")))
    End Sub

    <Fact>
    Public Sub ReWriteIniAsksForTheUpdateAgainAndKeepsTheOtherLines()
        Dim folder = Path.Combine(Path.GetTempPath(), "initest_" & Guid.NewGuid().ToString("N"))
        Dim ini = Path.Combine(folder, "BRASATRA_HW4", "HW4.ini")
        Directory.CreateDirectory(Path.GetDirectoryName(ini))
        File.WriteAllLines(ini, {"[HW4]", "VERSION=3.1.0", "HW4.actually = V3.1.0", "HW4UpdateON=False", "Language=German"})
        Try
            ' ReWriteIni is given the parent folder and edits BRASATRA_HW4\HW4.ini below it.
            Call New InDeinstall().ReWriteIni(folder)

            ' Only two lines change: "HW4.actually = V3.1.0" becomes "HW4.actually=V1.0.0",
            ' without spaces, and HW4UpdateON becomes True. Every other line keeps its text and
            ' place.
            Assert.Equal({"[HW4]", "VERSION=3.1.0", "HW4.actually=V1.0.0", "HW4UpdateON=True", "Language=German"}, File.ReadAllLines(ini))
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

End Class
