Imports System.IO

Public Class InDeinstall
    ''' <summary>
    ''' Binds to the ANSI entry point of the Windows Installer API. The command line string carries
    ''' installer properties, and a return of 0 means success, which DeInstallMSI relies on.
    ''' </summary>
    Public Declare Ansi Function MsiInstallProduct Lib "msi.dll" Alias _
    "MsiInstallProductA" (ByVal szPackagePath As String, ByVal _
    szCommandLine As String) As Integer

    '===============================================================
    ' Sub to rewrite .ini-file
    '===============================================================
    Public Function ReWriteIni(ByVal Path As String) As Boolean
        Dim Reader As StreamReader
        Dim i As Integer
        Dim temp, AllText(), Temp1() As String
        Dim Writer As StreamWriter
        Try
            ' The argument is a base folder and the settings file path is built under it, so
            ' callers pass the parent directory, not the file itself.
            Path = Path & "\BRASATRA_HW4\HW4.ini"
            If Not File.Exists(Path) Then
                Return False
            End If
            Reader = New StreamReader(Path, System.Text.Encoding.Default)
            '---------------------------------------------------------------
            ' 1. Read inside all informations
            '---------------------------------------------------------------
            i = -1
            ' The first pass only counts lines so the array can be sized. For a three-line file i
            ' ends at 2, and AllText gets indices 0 to 2.
            Do
                temp = Reader.ReadLine()
                i = i + 1
            Loop While Not Reader.Peek() = -1 ' End of File
            Reader.Close()
            '---------------------------------------------------------------
            ' 2. Redim(0 to so many lines you have)
            '---------------------------------------------------------------
            ReDim AllText(i)
            ' The second pass reopens the file from the start and fills the array. The length
            ' check at the exit stops writes past the array if the file gained lines between
            ' passes.
            Reader = New StreamReader(Path, System.Text.Encoding.Default)
            i = 0
            Do
                AllText(i) = Reader.ReadLine()
                If i = AllText.Length - 1 Then Exit Do
                i = i + 1
            Loop While Not Reader.Peek() = -1
            Reader.Close()

            '---------------------------------------------------------------
            ' 3. Changes Values in ini-file (var. AllText)
            '---------------------------------------------------------------
            Writer = New StreamWriter(Path, False, System.Text.Encoding.Default) ' Write to file

            ' The writer opened above truncates the file, so every stored line is written back in
            ' order. A line containing the version key keeps its trimmed key and gets the fixed
            ' value V1.0.0, so " HW4.actually = V0.9" becomes "HW4.actually=V1.0.0". A line
            ' containing the update flag key gets True.
            For i = 0 To AllText.Length - 1
                If AllText(i).IndexOf("HW4.actually") >= 0 Then
                    Temp1 = AllText(i).Split("="c)
                    Writer.WriteLine(Trim(Temp1(0)) & "=V1.0.0")
                ElseIf AllText(i).IndexOf("HW4UpdateON") >= 0 Then
                    Temp1 = AllText(i).Split("="c)
                    Writer.WriteLine(Trim(Temp1(0)) & "=True")
                Else
                    Writer.WriteLine(AllText(i).ToString)
                End If
            Next

            Writer.Close()
        Catch ex As Exception
            ' Closing either stream here may itself throw, which the empty inner Catch absorbs.
            ' The function then returns its default False.
            Try
                Reader.Close()
                Writer.Close()
            Catch
            End Try
        End Try
    End Function

    Public Function meCC(ByRef sFolder As String) As String
        Dim sCommandLine As String
        Dim sCommandLineArg As String

        ' Ermittelt das Laufwerk ???
        Dim sCommandLineArray As String()
        Dim i As Byte

        ' Ermittelt sFolder
        Dim sArrayElement As String
        Dim sArrayElementArray As String()

        Try
            Console.WriteLine()
            ' Environment.CommandLine is the raw full command line including the program path, so
            ' the semicolon split yields the program part first. For example, "tool.exe
            ' D:\pkg.1;C:\Data" gives two segments. The last space-separated token of the first,
            ' D:\pkg.1, becomes the result D:\pkg_1, and sFolder becomes C:\Data.
            sCommandLine = Environment.CommandLine
            sCommandLineArray = sCommandLine.Split(";"c)
            Console.WriteLine("GetCommandLineArgs: {0}", _
            String.Join(", ", sCommandLineArray))
            ' Mehr als ein Befehlszeilen-Argument angegeben ???
            If UBound(sCommandLineArray) > 0 Then
                For i = 0 To UBound(sCommandLineArray)
                    ' Laufwerk angegeben ???
                    If i = 0 Then
                        sArrayElement = sCommandLineArray(i)
                        sArrayElementArray = sArrayElement.Split(" "c)
                        If UBound(sArrayElementArray) > 0 Then
                            sCommandLineArg = sArrayElementArray(UBound(sArrayElementArray))
                        End If
                    End If
                    ' Versions-Datei angegeben ???
                    If i = 1 Then
                        sFolder = sCommandLineArray(i)
                    End If
                Next
            End If
            sCommandLineArg = sCommandLineArg.Replace(".", "_")
            Return sCommandLineArg
        Catch
            Return ""
        Finally
        End Try
    End Function
    '===============================================================
    ' Returns name of Deinstall-file 
    '===============================================================
    Public Function GetDeInstallName(ByVal Version As String, ByRef Path As String) As String
        Dim PathCommonApp As String
        Try
            ' The enum member name "CommonProgramFiles" is used as the environment variable name,
            ' which gives the shared program files folder.
            PathCommonApp = System.Environment.GetEnvironmentVariable(System.Environment.SpecialFolder.CommonProgramFiles.ToString)
            ' Dots become underscores so the version matches the package file name suffix; for
            ' example, "1.2.3" gives a name ending in "_1_2_3.msi".
            Version = Trim(Version.Replace(".", "_"))
            ' Path is ByRef, so the caller receives the built path even when the file is missing
            ' and the function returns an empty string.
            Path = PathCommonApp & "\Wise Installation Wizard\WIS4B5E62E5041E43A2A86AB52DE368CC2A_" & Version & ".msi"
            If System.IO.File.Exists(Path) Then
                Return Path
            Else
                Return ""
            End If
        Catch ex As Exception
            Return ""
        End Try
    End Function

    '===============================================================
    ' Sub that gets the actual sofware-version
    '===============================================================
    Private Function GetHW4Version() As String
        Dim AllText() As String
        Dim Temp As String
        Dim STemp() As String
        Dim Path As String
        Try
            ' Reads the settings file from the current user's application data folder, not from a
            ' caller-supplied base as ReWriteIni does.
            Path = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData)
            Path = Path & "\BRASATRA_HW4\HW4.ini"
            If Not File.Exists(Path) Then
                Return ""
            End If
            Dim Reader As New StreamReader(Path, System.Text.Encoding.Default)
            Temp = Reader.ReadToEnd()
            Reader.Close()

            ' Splitting on line feed alone leaves carriage returns from CRLF files. These are
            ' stripped below along with the surrounding spaces.
            AllText = Temp.Split(ControlChars.Lf) 'split content into array (lines)
            GetHW4Version = ""
            For Index As Integer = 0 To AllText.Length - 1
                If AllText(Index).IndexOf("VERSION=") >= 0 Then
                    STemp = AllText(Index).Split("="c)
                    ' Only the text after the first "=" is kept, and the first matching line wins.
                    GetHW4Version = Trim(STemp(1))
                    GetHW4Version = GetHW4Version.Replace(ControlChars.Lf, "")
                    GetHW4Version = GetHW4Version.Replace(ControlChars.Cr, "")
                    Exit For
                End If
            Next
            ' Underscores replace dots to match the version format GetDeInstallName expects. If no
            ' line matched, the result is empty; on any exception the function returns Nothing.
            GetHW4Version = GetHW4Version.Replace(".", "_")
        Catch ex As Exception
        End Try
    End Function

    '===============================================================
    ' MSI.dll exist? (Implicite no)
    '===============================================================
    Private Function CheckDLL() As Boolean
        Dim sWD As String
        Dim sDLL As String
        Try
            ' Looks only in system32 under the Windows directory. A missing WINDIR variable
            ' throws, and the function returns its default False.
            sWD = Environment.GetEnvironmentVariable("WINDIR").ToString
            sDLL = sWD & "\system32\msi.dll"
            Return File.Exists(sDLL)
        Catch ex As Exception
        End Try
    End Function

    '===============================================================
    ' Deinstalles .MSI-file
    '===============================================================
    Public Function DeInstallMSI(ByVal remove As Boolean, ByVal PathMSI As String) As Boolean
        Dim Res As Integer
        Try
            ' Without msi.dll the native call would fail to load, so the function returns False
            ' before making it.
            If Not CheckDLL() Then
                DeInstallMSI = False
                Exit Function
            End If

            ' "MsiInstallProduct" Parameters
            ' - "XXX" - full qualifying path to the package
            ' - If installing, "ALLUSERS=1" will cause an all-user
            '   installation. If no ALLUSERS property is set, a per-user
            '   installation is performed.
            Select Case remove
                ' Only removal is handled; with remove False the function returns False without
                ' calling the installer. REMOVE=ALL tells Windows Installer to uninstall every
                ' feature of the package.
                Case True
                    Dim param As String = "REMOVE=ALL"
                    Res = MsiInstallProduct(PathMSI, param)
                    DeInstallMSI = (Res = 0)
            End Select
        Catch ex As Exception
        End Try
    End Function

    '===============================================================
    ' Install File
    '===============================================================
    Function InstallFile(ByVal File As String) As Boolean
        Try
            ' Shell with Wait True blocks until the launched process exits. The result is True
            ' once it returns, and False if starting the file throws.
            Shell(File, AppWinStyle.NormalFocus, True)
            InstallFile = True
        Catch ex As Exception
        End Try
    End Function

End Class
