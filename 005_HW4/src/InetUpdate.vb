' Checks a web page for a newer program version and for a changed HumiNews= value, and shows the
' update form when either is found. UpdateStart reads the page address from the language file and
' passes it to OnlyCompare. OnlyCompare fetches the page with inetRead, parses it with
' ReadVersion, and compares the result with the running program version and the stored data
' version. ReadFile and WriteFile read and rewrite two keys of HW4.Ini in the BRASATRA_HW4 folder
' under the user's application data folder. ReadFile and JumpTo share VB file number 1, so
' ReadFile must open the file before JumpTo runs.
#Region "Imports"
Imports System.Net
Imports System.Runtime.InteropServices
Imports System.Environment.SpecialFolder
Imports System
Imports System.IO
Imports System.IO.File
Imports System.Windows.Forms
Imports System.Threading
#End Region
''' <summary>
''' Zusatzmodul für Updates über Internet
''' </summary>
Public Class InetUpdate

    ''' <summary>
    ''' Holds the state of one update check. VersionHW4 and VersionMN hold the local versions.
    ''' SollHW4 and SollMN first hold the raw fetched page, and ReadVersion then replaces them with
    ''' the remote versions. Status records whether the last ReadVersion call found its marker.
    ''' ReadFile reuses VersionHW4 and VersionMN for the two values it reads from HW4.Ini.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> Public Structure IniData
        Public VersionHW4 As String
        Public LinkInetHW4 As String
        Public VersionMN As String
        Public LinkInetMN As String
        Public SollHW4 As String
        Public SollMN As String
        Public HW4Size As String
        Public HW4Comment As String
        Public MNComment As String
        Public Status As Boolean
    End Structure

    Private Declare Function InternetGetConnectedState Lib "wininet.dll" (ByRef lpdwFlags As Long, ByVal dwReserved As Long) As Long

    ''' <summary>
    ''' Each value is a distinct single bit, so several can be combined in one flags word.
    ''' </summary>
    Private Enum InetConfigured As Byte
        CONNECTION_MODEM = &H1
        CONNECTION_LAN = &H2
        CONNECTION_PROXY = &H4
        RAS_INSTALLED = &H10
        CONNECTION_OFFLINE = &H20
        CONNECTION_CONFIGURED = &H40
    End Enum

    Public FileName As String
    Public FileSize As String

    ''' <summary>
    ''' Does nothing unless at least one update flag is set. A failed fetch in inetRead clears both
    ''' flags, so after a network failure later calls return at once. Exceptions are swallowed, so
    ''' the form simply does not appear.
    ''' </summary>
    Public Sub UpdateStart(ByVal ParentForm As Form)
        Dim InetForm As New InetForm
        Dim Data As New IniData
        Try
            If IniFile.brasatraINFO.sUpdateInfo = False And IniFile.brasatraINFO.sUpdateHW4 = False Then Exit Sub
            If OnlyCompare(Data, Var.INI.ReadLanguageFile(IniFile.Languagefile, "[InetForm]", "000001")) Then
                InetForm.Focus()
                InetForm.Owner = ParentForm
                InetForm.Activate()
                InetForm.Visible = True
            End If
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Returns True when the remote program version is higher in one of its first three dot parts.
    ''' It also returns True when the remote HumiNews= value differs from the local one and has a
    ''' non-empty comment. Every failure returns False.
    ''' </summary>
    Public Function OnlyCompare(ByRef Data As IniData, ByRef URL As String) As Boolean
        Dim Ver As String
        Dim Start1() As String
        Dim Start2() As String

        Try

            Data.VersionHW4 = Application.ProductVersion
            Data.VersionMN = Trim(IniFile.brasatraINFO.sHumidityINFO)
            ' The raw page is stored here only so ReadVersion can parse it. ReadVersion then
            ' overwrites SollHW4 with the parsed version text.
            Data.SollHW4 = inetRead(URL)
            If Data.SollHW4 = "" Then
                Return False
            End If

            Data = ReadVersion(Data.SollHW4, "HW4V=", Data)
            ' The same address is fetched again for the HumiNews= part, and Data.Status checked
            ' below reflects only this second parse.
            Data.SollMN = inetRead(URL)
            Data = ReadVersion(Data.SollMN, "HumiNews=", Data)

            If Data.Status = False Then
                Return False
            End If

            ' An empty local version is set equal to the remote one, so that part never reports an
            ' update.
            If Data.VersionHW4 = "" Then
                Data.VersionHW4 = Data.SollHW4
            End If
            If Data.VersionMN = "" Then
                Data.VersionMN = Data.SollMN
            End If
            ' Both versions are compared after their first character is dropped, so the local one
            ' gets the same leading V as the remote text; for example, 1.2.3 becomes V1.2.3.
            If (Mid(Data.VersionHW4, 1, 1) <> "V") Then
                Data.VersionHW4 = "V" & Data.VersionHW4
            End If

            'HW4 Version checken
            Ver = Data.VersionHW4.Substring(1)
            Start1 = Ver.Split(".")
            Ver = Data.SollHW4.Substring(1)
            Start2 = Ver.Split(".")

            ' Compares the major, minor and build parts as integers from left to right. Against
            ' local V1.2.3, remote V1.3.0 gives 1=1 and then 3>2, so the result is True. Remote
            ' V1.1.9 gives 1<2 at the second part, so the loop stops and only the data version
            ' decides. Fewer than three parts, or non-numeric parts, throw and end in the catch.
            For i As Byte = 0 To 2
                If CInt(Start2(i)) > CInt(Start1(i)) Then
                    Return True
                ElseIf CInt(Start2(i)) < CInt(Start1(i)) Then
                    Exit For
                End If
            Next
            'Datenbank Version checken
            If Data.VersionMN <> Data.SollMN And Data.MNComment <> "" Then
                Return True
            End If
            Return False

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Requires file number 1 to be open for input. It reads delimited fields from the start of the
    ''' file. The first field that contains Referenz, compared case-insensitively, goes into
    ''' VersionHW4, and the following field goes into VersionMN. Reaching the end of the file
    ''' without a match returns False.
    ''' </summary>
    Public Function JumpTo(ByRef Referenz As String, ByRef Data As IniData) As Boolean
        Dim InputString As String = ""

        Try
            Seek(1, 1)
            Do Until EOF(1)
                Input(1, InputString)
                If InStr(InputString, Referenz, CompareMethod.Text) Then
                    Data.VersionHW4 = InputString
                    Input(1, InputString)
                    Data.VersionMN = InputString
                    Return True
                End If
            Loop

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return False
        End Try
    End Function

    Public Function ReadFile(ByVal Adress As String) As IniData
        Dim FolderData As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        Try
            ReadFile = New IniData

            FolderData = FolderData & "\BRASATRA_HW4\HW4.Ini"
            FileOpen(1, FolderData, OpenMode.Input)

            If JumpTo(Adress, ReadFile) Then
                ' The offsets 14 and 15 skip exactly the 13 characters of HW4.actually= and the 14
                ' characters of BRASATRA.Info=, the two keys WriteFile knows. On any error the
                ' function returns an empty IniData.
                ReadFile.VersionHW4 = Mid(ReadFile.VersionHW4, 14)
                ReadFile.VersionHW4 = LTrim(ReadFile.VersionHW4)
                ReadFile.VersionMN = Mid(ReadFile.VersionMN, 15)
                ReadFile.VersionMN = LTrim(ReadFile.VersionMN)
            End If
            FileClose(1)
        Catch ex As Exception
            ReadFile = New IniData
        End Try
    End Function

    Public Function WriteFile(ByVal OutputData As String, ByVal Adress As String) As Boolean
        Dim TempData() As String
        Dim FolderData As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        Dim Data As String = ""
        Dim Counter1 As Integer = 1
        Dim Counter2 As Integer
        Dim Position As Integer

        Try
            FolderData = FolderData & "\BRASATRA_HW4\HW4.Ini"
            ' Position is the length of the key prefix to keep. For any other Adress it stays 0,
            ' so a matching line becomes a space followed by OutputData.
            Select Case Adress
                Case "HW4.actually="
                    Position = 13
                Case "BRASATRA.Info="
                    Position = 14
            End Select

            'Zeilen zählen
            FileOpen(1, FolderData, OpenMode.Input)
            ' This first pass only counts lines. Counter1 starts at 1 and ends at the line count
            ' plus one, which sizes the array for 1-based storage.
            Do Until EOF(1)
                Data = LineInput(1)
                Counter1 = Counter1 + 1
            Loop
            FileClose(1)

            ReDim TempData(Counter1)

            'Zeilen kopieren
            Counter1 = 1
            FileOpen(1, FolderData, OpenMode.Input)
            Do Until EOF(1)
                TempData(Counter1) = LineInput(1)
                If InStr(TempData(Counter1), Adress, CompareMethod.Text) Then
                    ' Example: the line HW4.actually= V1.0.0 with OutputData V1.1.0 keeps its
                    ' first 13 characters and becomes HW4.actually= V1.1.0. Every matching line is
                    ' replaced.
                    TempData(Counter1) = Mid(TempData(Counter1), 1, Position) & " " & OutputData
                End If
                Counter1 = Counter1 + 1
            Loop
            FileClose(1)

            FileOpen(1, FolderData, OpenMode.Output)
            For Counter2 = 1 To Counter1 - 1
                PrintLine(1, TempData(Counter2))
            Next
            FileClose(1)
            Return True

        Catch ex As Exception
            ' Closes file number 1 when a step fails partway, so later FileOpen calls on that
            ' number can succeed.
            FileClose(1)
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return False
        End Try
    End Function

    Public Function inetRead(ByVal sURL As String) As String
        Dim wReq As WebRequest = WebRequest.Create(sURL)
        Dim Response As WebResponse
        Dim autoLogEntries As StreamReader = Nothing
        Dim sResponse As String

        Try

            inetRead = ""
            ' Timeout is in milliseconds, so a server that takes longer than half a second counts
            ' as a failure and returns an empty string.
            wReq.Timeout = 500
            ' Setze den ContentType des Requests
            wReq.ContentType = "application/x-www-form-urlencoded"

            wReq.Method = "GET"
            Try
                Response = wReq.GetResponse
            Catch ex As Exception
                ' A failed request switches off both flags, and UpdateStart checks these flags
                ' before doing anything.
                IniFile.brasatraINFO.sUpdateInfo = False
                IniFile.brasatraINFO.sUpdateHW4 = False
                Exit Function
            End Try

            Try
                autoLogEntries = New StreamReader(Response.GetResponseStream())
                sResponse = autoLogEntries.ReadToEnd
            Finally
                ' The reader and the response are closed even when reading throws. The outer catch
                ' then logs the error and returns an empty string.
                If autoLogEntries IsNot Nothing Then autoLogEntries.Close()
                Response.Close()
            End Try
            inetRead = sResponse

        Catch ex As Exception
            inetRead = ""
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' Works on a copy of AllTheData and fills the fields for one section. Each value is the
    ''' trimmed text between its marker and the next marker, so the markers must appear in this
    ''' order. A missing marker makes InStr return 0 and gives Mid a negative length, which throws;
    ''' the catch then returns the input unchanged with Status False.
    ''' </summary>
    Public Function ReadVersion(ByVal InputString As String, ByVal Referenz As String, ByRef AllTheData As IniData) As IniData
        Dim Beginn As Integer
        Dim Ende As Integer
        Dim Ende2 As Integer

        Try
            ReadVersion = AllTheData
            Beginn = InStr(InputString, Referenz)


            If Beginn Then
                Beginn = Len(Referenz) + Beginn
                Select Case Referenz
                    Case "HW4V="
                        ' Example: for HW4V=V1.2.3 DownloadLinkHW4= at position 1, Beginn is 6 and
                        ' Ende is 13. The length 13 - 1 - 6 = 6 yields V1.2.3 and drops the one
                        ' separator before the next marker.
                        Ende = InStr(InputString, "DownloadLinkHW4=")
                        ' Takes the text after "HW4V=" up to the character before
                        ' "DownloadLinkHW4=", then trims.
                        ReadVersion.SollHW4 = Mid(InputString, Beginn, Ende - 1 - Beginn)
                        ReadVersion.SollHW4 = Trim(ReadVersion.SollHW4)
                        Beginn = Len("DownloadLinkHW4=") + Ende
                        Ende = InStr(InputString, "HW4Size=")
                        ReadVersion.LinkInetHW4 = Mid(InputString, Beginn, Ende - Beginn)
                        ReadVersion.LinkInetHW4 = Trim(ReadVersion.LinkInetHW4)
                        Beginn = Len("HW4Size=") + Ende

                        Ende = InStr(InputString, "HW4Comment=")
                        ReadVersion.HW4Size = Mid(InputString, Beginn, Ende - Beginn)
                        ReadVersion.HW4Size = Trim(ReadVersion.HW4Size)
                        Beginn = Len("HW4Comment=") + Ende

                        ' This is the first line break after the comment marker. If there is none,
                        ' HW4Comment keeps its old value.
                        Ende = InStr(Beginn, InputString, vbCrLf)

                        If Ende >= Beginn Then
                            ReadVersion.HW4Comment = Mid(InputString, Beginn, Ende - Beginn)
                            ReadVersion.HW4Comment = Trim(ReadVersion.HW4Comment)
                        End If

                    Case "HumiNews="

                        Ende2 = InStr(InputString, Referenz)
                        Ende = InStr(InputString, "DownloadLinkNews=")
                        ' Follows the HW4V= scheme: one character before DownloadLinkNews= is left
                        ' out, and the link runs up to HumiNewsComment=.
                        ReadVersion.SollMN = Mid(InputString, Beginn, Ende - 1 - Beginn)
                        ReadVersion.SollMN = Trim(ReadVersion.SollMN)
                        Beginn = Len("DownloadLinkNews=") + Ende
                        Ende = InStr(InputString, "HumiNewsComment=")
                        ReadVersion.LinkInetMN = Mid(InputString, Beginn, Ende - Beginn)
                        ReadVersion.LinkInetMN = Trim(ReadVersion.LinkInetMN)
                        Beginn = Len("HumiNewsComment=") + Ende

                        ' The comment runs up to </BODY> when the page contains it, otherwise to
                        ' the end of the text.
                        Ende = InStr(InputString, "</BODY>")
                        If Ende Then
                            ReadVersion.MNComment = Mid(InputString, Beginn, Ende - Beginn)
                        Else
                            ReadVersion.MNComment = Mid(InputString, Beginn)
                        End If

                        ReadVersion.MNComment = Trim(ReadVersion.MNComment)

                End Select
                ' Status only means the marker was found; fields that came out empty still count
                ' as success.
                ReadVersion.Status = True

            Else
                ReadVersion.Status = False
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            ReadVersion = AllTheData
            ReadVersion.Status = False
        End Try
    End Function

    Public Sub OpenPdf(ByVal URL As String)
        Try
            ' Hands the address to the shell to open with its default handler, and ignores
            ' failures.
            Process.Start(URL)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' prüft ob die aktuelle Msi_File vorhanden ist
    ''' </summary>
    ''' <returns>true oder false</returns>
    Public Function DeInstallFile(ByVal Version As String) As Boolean
        Dim Pfad As String

        Try
            ' CommonProgramFiles is the imported SpecialFolder member, so ToString gives its name,
            ' which is then read as an environment variable.
            Pfad = Environment.GetEnvironmentVariable(CommonProgramFiles.ToString)
            ' Example: version 1.2.3 becomes 1_2_3, which is inserted before .msi in the fixed
            ' file name.
            Version = Trim(Version.Replace(".", "_"))
            Version = Pfad & "\Wise Installation Wizard\WIS4B5E62E5041E43A2A86AB52DE368CC2A_" & Version & ".msi"


            If Exists(Version) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' An error is treated as if the file were present.
            Return True
        End Try
    End Function

End Class
