Imports System.Threading
Imports System.IO
Public Class Download

    Dim Progress As New DownLoadStatus
    Public FileName, FileSize As String
    Private DownloadURL As String

    ''' <summary>
    ''' Returns False for an empty name and does nothing. Otherwise it swaps the file's extension
    ''' for ".exe" in the same folder, deletes any file already at that target, moves the file there
    ''' and writes the new path back through the ByRef argument. If any step throws, the Catch
    ''' swallows it and the function ends with its default result, False.
    ''' </summary>
    Public Function RenameFile(ByRef FileName As String) As Boolean

        Dim FullName As String

        Try
            If FileName = "" Then
                Return False
            End If
            Dim Hw4 As System.IO.FileInfo
            Hw4 = New FileInfo(FileName)

            ' For example, "C:\d\setup.tmp" has the Extension ".tmp", so the name is cut before it
            ' and the result is "C:\d\setup.exe".
            FullName = Hw4.Directory.FullName + "\" + Hw4.Name.Substring(0, Hw4.Name.LastIndexOf(Hw4.Extension)) + ".exe"
            If File.Exists(FullName) Then
                Kill(FullName)
            End If

            System.IO.File.Move(FileName, FullName)
            FileName = FullName

            Return True

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Builds the local path, shows the progress form and starts doDownload on a worker thread. It
    ''' then polls UpdateFileInfo on this thread until the worker ends. The local path is returned
    ''' whether or not the download succeeded, so the caller must check that the file exists. "" is
    ''' returned only when the setup steps throw.
    ''' </summary>
    Public Function DownloadFile(ByVal TxtURL As String, ByVal HW4Size As String) As String
        Dim Wc As New System.Net.WebClient
        Dim SaveFile As New SaveFileDialog
        Dim myThreadStart As ThreadStart = New ThreadStart(AddressOf ReadFileInfo)
        Dim myThread As Thread = New Thread(myThreadStart)
        Dim FolderPath, FilePath As String
        Try
            FolderPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) + "\Brasatra_HW4\"
            ' The local file name is everything after the last "/". For example,
            ' ".../hw4/Setup.exe" is saved as "Setup.exe" in the application-data subfolder.
            FilePath = FolderPath + TxtURL.Substring(TxtURL.LastIndexOf("/") + 1)
            FileName = FilePath
            FileSize = HW4Size

            If File.Exists(FileName) Then
                Kill(FileName)
            End If

            Progress.ProgressBar1.Minimum = 0
            ' Val reads only the leading number, so "1500 KB" gives 1500 and Maximum becomes
            ' 1,500,000. That is the scale UpdateFileInfo compares against the file length in
            ' bytes.
            Progress.ProgressBar1.Maximum = Val(HW4Size) * 1000
            Progress.Show()
            ' doDownload reads the URL from this field, so it must be set before the thread
            ' starts.
            DownloadURL = TxtURL
            Dim mythreadDownload As New System.Threading.Thread(AddressOf doDownload)
            mythreadDownload.Start()
            While mythreadDownload.IsAlive
                UpdateFileInfo()
            End While

            Progress.Close()

            Return FileName
        Catch ex As Exception
            myThread.Abort()
            Progress.Close()
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Runs on the worker thread using the DownloadURL and FileName fields. Any exception only ends
    ''' the thread, which also ends the polling loop in DownloadFile.
    ''' </summary>
    Private Sub doDownload()
        Dim Wc As New System.Net.WebClient
        Try
            Wc.DownloadFile(DownloadURL, FileName)
        Catch ex As Exception
            'A failed download leaves no file behind; the caller checks for it
        End Try
    End Sub

    Private Sub UpdateFileInfo()
        Dim MaxNumber As Integer

        Try

            'Get the file info and the FileSize from the Html page and create a progres number from 0-100

            MaxNumber = Val(FileSize) * 1000
            Dim HW4 As New FileInfo(FileName)
            If HW4.Exists() = False Then
                Exit Sub
            End If
            ' The percentage is the length times 100 divided by the scaled size. For example,
            ' 750,000 bytes against 1,500,000 gives 50. With a zero size the result cannot convert
            ' to Integer, so the Catch skips this update.
            Dim Number As Integer = ((HW4.Length * 100) / MaxNumber)
            Progress.Text = Number.ToString & " %"
            ' A Value above Maximum would throw, so the bar is only moved while the file is still
            ' smaller.
            If HW4.Length < Progress.ProgressBar1.Maximum Then
                Progress.ProgressBar1.Value = HW4.Length

            End If
        Catch ex As Exception
            'Unable to read the file info
        End Try

    End Sub

    ''' <summary>
    ''' Every 500 ms, compares the file's size in whole kilobytes with FileSize. On each pass where
    ''' the file exists, it also trims FileSize and lowers it by one. The loop exits when the two
    ''' strings match, or on any exception, such as a string too short to trim.
    ''' </summary>
    Private Sub ReadFileInfo()
        Dim MaxNumber As Integer
        Dim StringSize As String
        Dim FaktorNumber As Integer
        Dim Letter As Integer
        Try

            'Get the file info and the FileSize from the Html page and create a progres number from 0-100

            MaxNumber = Val(FileSize)
            While True
                Letter = FileName.Length

                Dim HW4 As New FileInfo(FileName)
                If HW4.Exists() = False Then
                    StringSize = StringSize
                Else
                    ' Integer division by 1024 gives whole kilobytes, so 2,048,000 bytes becomes
                    ' "2000 KB".
                    StringSize = (HW4.Length \ 1024) & " KB"
                    FileSize = Mid(FileSize, 1, FileSize.Length - 3)
                    FileSize = CInt((FileSize - 1)) & " KB"

                    If StringSize = FileSize Then
                        Exit While
                    End If
                    ' Strips " KB" so the number can be converted implicitly for the bar and the
                    ' arithmetic below.
                    StringSize = Mid(StringSize, 1, StringSize.Length - 3)
                    Progress.ProgressBar1.Value = StringSize

                    If StringSize > 0 Then
                        ' Capped at 100 so the caption never shows more than 100 %.
                        FaktorNumber = (StringSize * 100) / MaxNumber
                        If FaktorNumber > 100 Then
                            FaktorNumber = 100
                        End If

                        Progress.Text = FaktorNumber.ToString & " %"
                    End If
                    Progress.Update()
                    ' Lets the progress form repaint while this loop is running.
                    System.Windows.Forms.Application.DoEvents()
                End If
                Thread.Sleep(500)
            End While

        Catch ex As Exception
            'Unable to read the file info
        End Try

    End Sub

End Class
