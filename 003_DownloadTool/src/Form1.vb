Imports System.IO
Imports System.Windows.Forms
Public Class Form1

    ''' <summary>
    ''' Runs the default Form1 instance; all the updating happens in its Load handler.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(My.Forms.Form1)
    End Sub

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        'Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

    ''' <summary>
    ''' Asks whether to retry at the next start; Yes passes Path to ReWriteIni. The Finally block
    ''' runs End whatever the answer or error, so any call here terminates the process. This is why
    ''' the callers in Form1_Load do not need to stop after calling it.
    ''' </summary>
    Private Function ErrorMessage(ByVal Path As String)
        Dim DeInstall As New InDeinstall
        Dim answer As Integer

        Try
            answer = MsgBox("There was an error during the download of the new HW4." & Chr(13) & "Please note that the programm use access to the Internet." & Chr(13) & "Do you like to try again when you start HW4 next time?", MsgBoxStyle.YesNo, "Download error")
            If answer = MsgBoxResult.Yes Then
                DeInstall.ReWriteIni(Path)
            End If

        Catch ex As Exception
        Finally
            End
        End Try

    End Function

    ''' <summary>
    ''' Gets the installed path and uninstall command, then reads the version page for the installer
    ''' size. It then downloads the installer, uninstalls the old version, installs the new one,
    ''' deletes the installer and starts HW4.exe before ending. A failure at any step goes to
    ''' ErrorMessage.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim HWDown As New Download
        Dim DeInstall As New InDeinstall
        Dim Inet As New InetInfos
        Dim DeInstallCommand As String
        Dim Data As New InetInfos.IniData
        Dim DownloadPath, NewHW4_Path, strHTTP, oldPath As String

        Try
            NewHW4_Path = DeInstall.meCC(DownloadPath)
            ' oldPath is the path that every error branch passes on for the retry setting.
            oldPath = DownloadPath
            DeInstallCommand = DeInstall.GetDeInstallName(NewHW4_Path, DownloadPath)
            If DeInstallCommand = "" Then
                ErrorMessage(oldPath)
            End If

            strHTTP = Inet.inetRead("https://www.brasatra.example/div/me/hw4/3001de.htm")
            If strHTTP = "" Then
                ErrorMessage(oldPath)
            End If
            Data = Inet.ReadVersion(strHTTP, "HW4V=", Data)

            ' The size text parsed from the page only scales the progress display.
            NewHW4_Path = HWDown.DownloadFile("https://www.brasatra.example/div/me/hw4/Install_HW4_V3.exe", Data.HW4Size)
            If Not File.Exists(NewHW4_Path) Then
                ErrorMessage(oldPath)
            End If

            ' The old version is uninstalled before the new installer runs. If the install fails,
            ' ErrorMessage ends the process before the installer is deleted.
            DeInstall.DeInstallMSI(True, DeInstallCommand)
            If Not DeInstall.InstallFile(NewHW4_Path) Then
                ErrorMessage(oldPath)
            End If
            Kill(NewHW4_Path)
            NewHW4_Path = System.Windows.Forms.Application.StartupPath
            ' HW4.exe is looked for one folder above the startup folder. For example,
            ' "C:\P\HW4\Update" gives "C:\P\HW4\HW4.exe".
            NewHW4_Path = Path.GetDirectoryName(NewHW4_Path)
            NewHW4_Path = Path.Combine(NewHW4_Path, "HW4.exe")

            Shell(NewHW4_Path, AppWinStyle.MaximizedFocus)
            End

        Catch ex As Exception
            ErrorMessage(oldPath)
        End Try
    End Sub

End Class
