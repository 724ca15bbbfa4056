Imports System.Net
Imports System.IO

Public Class InetInfos

#Region "Declarations"

    ''' <summary>
    ''' Holds the values parsed from the remote version text for the HW4 and MN entries: target
    ''' versions, download links, size and comments. Status tells whether the last parse found its
    ''' key.
    ''' </summary>
    Public Structure IniData
        Dim VersionHW4 As String
        Dim LinkInetHW4 As String
        Dim VersionMN As String
        Dim LinkInetMN As String
        Dim SollHW4 As String
        Dim SollMN As String
        Dim HW4Size As String
        Dim HW4Comment As String
        Dim MNComment As String
        Dim Status As Boolean
    End Structure

#End Region

#Region "Functions & Subs"

#Region "Internet"

    Public Function inetRead(ByVal sURL As String) As String
        Dim objRequest As WebRequest = WebRequest.Create(sURL)
        Try
            ' The timeout is 500 milliseconds. Any failure, including a timeout, lands in the
            ' empty Catch and the function returns Nothing, so callers must check for that.
            objRequest.Timeout = 500
            objRequest.ContentType = "application/x-www-form-urlencoded"
            objRequest.Method = "GET"

            ' The Using blocks dispose the response and the reader even when reading throws.
            Using objResponse As WebResponse = objRequest.GetResponse
                Dim sResponse As String
                Using sRead As StreamReader = New StreamReader(objResponse.GetResponseStream)
                    sResponse = sRead.ReadToEnd()
                End Using
                Return sResponse
            End Using
        Catch ex As Exception
        End Try
    End Function
#End Region


#Region "Software-Version"
    Public Function ReadVersion(ByVal InputString As String, ByVal Referenz As String, ByRef AllTheData As IniData) As IniData
        Dim Start, Ende As Integer
        Dim StartMN As Integer
        Try
            ' Starts from a copy of the caller's data, so fields not set by the chosen case keep
            ' their earlier values.
            ReadVersion = AllTheData
            Start = InStr(InputString, Referenz, CompareMethod.Binary)  'Get Position of Referenz-String
            If Not Start = 0 Then
                ' Start moves to the first character after the key. For "HW4V=1.2
                ' DownloadLinkHW4=x", Start becomes 6 and Ende 10, so Mid takes 10-1-6=3
                ' characters, "1.2", dropping the separator before the next key.
                Start = Len(Referenz) + Start
                Select Case Referenz
                    Case "HW4V="
                        Ende = InStr(InputString, "DownloadLinkHW4=", CompareMethod.Binary)
                        ReadVersion.SollHW4 = Mid(InputString, Start, Ende - 1 - Start)
                        ReadVersion.SollHW4 = Trim(ReadVersion.SollHW4)
                        ' Each later field runs from just after its key to the start of the next
                        ' key. The keys must therefore appear in the order DownloadLinkHW4,
                        ' HW4Size, HW4Comment, then <BR>.
                        Start = Len("DownloadLinkHW4=") + Ende
                        Ende = InStr(InputString, "HW4Size=", CompareMethod.Binary)
                        ReadVersion.LinkInetHW4 = Mid(InputString, Start, Ende - Start)
                        ReadVersion.LinkInetHW4 = Trim(ReadVersion.LinkInetHW4)
                        Start = Len("HW4Size=") + Ende
                        Ende = InStr(InputString, "HW4Comment=", CompareMethod.Binary)
                        ReadVersion.HW4Size = Mid(InputString, Start, Ende - Start)
                        ReadVersion.HW4Size = Trim(ReadVersion.HW4Size)
                        Start = Len("HW4Comment=") + Ende
                        Ende = InStr(InputString, "<BR>", CompareMethod.Binary)
                        ReadVersion.HW4Comment = Mid(InputString, Start, Ende - Start)
                        ReadVersion.HW4Comment = Trim(ReadVersion.HW4Comment)
                    Case "HumiNews="
                        StartMN = InStr(InputString, Referenz, CompareMethod.Binary)
                        Ende = InStr(InputString, "DownloadLinkNews=", CompareMethod.Binary)
                        ReadVersion.SollMN = Mid(InputString, Start, Ende - 1 - Start)
                        ReadVersion.SollMN = Trim(ReadVersion.SollMN)
                        Start = Len("DownloadLinkNews=") + Ende

                        Ende = InStr(InputString, "HumiNewsComment=", CompareMethod.Binary)
                        ReadVersion.LinkInetMN = Mid(InputString, Start, Ende - Start)
                        ReadVersion.LinkInetMN = Trim(ReadVersion.LinkInetMN)
                        Start = Len("HumiNewsComment=") + Ende

                        ' For the news entry the comment runs to the end of the input, so any text
                        ' after it becomes part of the comment.
                        ReadVersion.MNComment = Mid(InputString, Start)
                        ReadVersion.MNComment = Trim(ReadVersion.MNComment)
                End Select
                ' If a later key is missing, InStr gives 0 and the length passed to Mid turns
                ' negative. Mid then throws and Status ends False despite the first key being
                ' found.
                ReadVersion.Status = True
                Exit Function
            End If
            ' Reached only when the reference key does not occur in the input at all.
            ReadVersion.Status = False
        Catch ex As Exception
            ReadVersion.Status = False
        End Try
    End Function
#End Region


#End Region

End Class
