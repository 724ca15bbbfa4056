Imports System.IO
Imports System.Threading
Imports HW4

''' <summary>
''' Hilfe of a screen starts Help/HelpViewer.exe beside HW4 with the document and page that the
''' [HELP] section of the language file names for the screen's category.
''' </summary>
<Collection("HW4 globals")>
Public Class Hw4HelpTests

    <Fact>
    Public Sub ShowDocument_StartsTheViewerWithTheDocumentAndPageOfTheScreen()
        If Var.INI Is Nothing Then Var.INI = New IniFile()
        Dim OldName As String = IniFile.Languagefile
        Dim OldFolder As String = Var.AppDirectory
        Try
            ' HW4's folder is Application.StartupPath, the test host's folder here: the output folder
            Var.AppDirectory = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
            IniFile.Languagefile = "Deutsch"
            Var.INI.ReadLanguageFileFromDisk()
            For Each Screen In {Tuple.Create(Hw4Help.Category.HW4_MainForm, "Main_de.htm", "Hauptfenster"),
                                Tuple.Create(Hw4Help.Category.Properties_HygroLogNT, "Device_de.htm", "HygroLogNT")}
                Dim Argument As String = Hw4Help.ShowDocument(Screen.Item1)
                Assert.Equal(Screen.Item2 & " " & Screen.Item3, Argument)
                Dim Pid As Integer = WaitForViewer(Argument)
                Assert.True(Pid > 0, "HelpViewer.exe was not started with " & Argument)
                Process.GetProcessById(Pid).Kill()
                ' the viewer shows the page as the anchor "#page=<context>" of the document
                Dim Page As String = File.ReadAllText(Path.Combine(Path.Combine(Var.AppDirectory, "Help"), Screen.Item2))
                Assert.Contains("id=""page=" & Screen.Item3 & """", Page)
            Next
        Finally
            IniFile.Languagefile = OldName
            Var.AppDirectory = OldFolder
            Var.INI.ReadLanguageFileFromDisk()
        End Try
    End Sub

    ''' <summary>
    ''' Id of the running Help/HelpViewer.exe that was started with these arguments (its command
    ''' line in /proc), 0 when there is none within 10 s.
    ''' </summary>
    Private Shared Function WaitForViewer(ByVal Arguments As String) As Integer
        For i As Integer = 1 To 40
            For Each Folder As String In Directory.GetDirectories("/proc")
                Dim Pid As Integer
                If Not Integer.TryParse(Path.GetFileName(Folder), Pid) Then Continue For
                Try
                    Dim CommandLine As String = File.ReadAllText(Path.Combine(Folder, "cmdline")).Replace(ChrW(0), " ")
                    If CommandLine.Contains("Help/HelpViewer.exe " & Arguments) Then Return Pid
                Catch
                End Try
            Next
            Thread.Sleep(250)
        Next
        Return 0
    End Function

End Class
