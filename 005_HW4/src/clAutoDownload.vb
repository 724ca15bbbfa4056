' Runs scheduled automatic downloads of logged data from the units in the shared strUnit table.
' DoAutoDownload picks the first due, connected unit. It then either reads an HP-type device
' through the IxlaVia HP23 class or fetches one new file from the device's flash through Cmd.
' Scheduling state lives in each unit's AutoDownload settings and is saved through
' INI.WriteIniFile whenever a schedule is advanced; that state is the next download day, a failure
' counter and the records of files already fetched. Target file names come from the settings and
' are made unique against both those records and the target folder, and a PDF may be made from
' each result. Each download path shows its own progress form on the main form's thread, fed
' either by a polling thread or by device progress events.
Imports System.IO
Imports IxlaVia


Public Class clAutoDownload
    ''' <summary>
    ''' ProgressThread, Progressform and the Info fields serve the flash-file path: DownloadFile
    ''' fills the Info fields and the polling thread reads them, stopping once InfoStatus turns
    ''' True.
    ''' </summary>
    Private ProgressThread As System.Threading.Thread
    Private Progressform As frmProgress
    ''' <summary>
    ''' _AutoDownloadProgressForm and _AutoDownloadFileName serve the HP path. The form is created
    ''' on the first progress update and closed in DoHP23AutoDownload's Finally block, which also
    ''' resets the field to Nothing so the next run builds a fresh form.
    ''' </summary>
    Private _AutoDownloadProgressForm As frmProgress
    Private _AutoDownloadFileName As String
    Private InfoFileName As String
    Private InfoSize As Integer
    Private InfoStatus As Boolean

    ''' <summary>
    ''' Written by DoAutoDownload on each run; it starts at Unknown so that a run finding no due
    ''' unit can end as Terminated.
    ''' </summary>
    Private m_Status As DownloadStatus
    ''' <summary>Gets the status of the download process.</summary>
    Public ReadOnly Property Status() As DownloadStatus
        Get
            Return m_Status
        End Get
    End Property


    Public Sub New()
        m_Status = DownloadStatus.Unknown
    End Sub


    ''' <summary>
    ''' InProgress means a download was attempted for a due unit. DeviceNotAvailable means a due
    ''' unit was not connected and no unit was attempted. Terminated means no unit was due.
    ''' </summary>
    Public Enum DownloadStatus
        Unknown
        InProgress
        DeviceNotAvailable
        Terminated
    End Enum


    ''' <summary>
    ''' Handles at most one unit per call. A flash unit that got a file stays due, so each further
    ''' call moves on to that unit's next new file or, once its round is finished, to the next due
    ''' unit.
    ''' </summary>
    Public Sub DoAutoDownload()
        Dim idx As Integer
        Try
            ' In read-only mode the method returns before Status is touched, so Status keeps its
            ' previous value.
            If INI.ReadOnlyMode Then Exit Sub

            m_Status = DownloadStatus.Unknown

            'Nach Geräte suchen, welche AutoDownload frei haben!
            For idx = 1 To strUnit.Length - 1
                ' Units whose ID is G in either case take no part in auto download. The loop
                ' starts at 1, so entry 0 of strUnit is never checked.
                If strUnit(idx).sUnitID = "G" OrElse strUnit(idx).sUnitID = "g" Then
                    Continue For
                End If

                If strUnit(idx).AutoDownload Is Nothing OrElse strUnit(idx).AutoDownload.Enable = False Then Continue For

                ' A unit without file records gets an empty list so the file-matching helpers can
                ' iterate it.
                If strUnit(idx).AutoDownload.Files Is Nothing Then
                    strUnit(idx).AutoDownload.Files = New List(Of AutoDownloadFiles)
                End If

                ' NextDownloadDate counts days after this base date, and the configured start hour
                ' is added to it. For example, a stored value of 10 with start hour 6 makes the
                ' unit due from 06:00 on the tenth day after the base date.
                Dim timeTemp As DateTime = #1/1/2000#
                timeTemp = timeTemp.AddDays(strUnit(idx).AutoDownload.NextDownloadDate)
                Dim nextDownload As DateTime = timeTemp.AddHours(StrHW4Set.AutoDownloadStartHour)

                If Now > nextDownload Then
                    'If instrument ist connected then 
                    If strUnit(idx).bAvailable Then
                        m_Status = DownloadStatus.InProgress
                        ' Contains tests whether the unit ID is a substring of "HP", so the IDs H,
                        ' P and HP take the HP23 path and other IDs take the flash directory path.
                        If "HP".Contains(strUnit(idx).sUnitID) Then
                            ' For HP units, a success or a third consecutive failure advances the
                            ' schedule, and the failure count is reset either way.
                            If DoHP23AutoDownload(idx) Then
                                strUnit(idx).AutoDownload.FailedCount = 0
                                SetNextDownloadTime(idx)
                            Else
                                strUnit(idx).AutoDownload.FailedCount += 1
                                If strUnit(idx).AutoDownload.FailedCount >= 3 Then
                                    'alle versuche  gestartet, nächster download planen
                                    SetNextDownloadTime(idx)
                                    strUnit(idx).AutoDownload.FailedCount = 0
                                End If
                            End If

                        Else
                            ' Flash units are not rescheduled on success: the unit stays due until
                            ' GetNextFile finds nothing new and DoHLNTAutoDownload calls
                            ' DownloadComplete. Three failed attempts in a row also close the
                            ' round.
                            Dim result As HLNTAutoDlResult = DoHLNTAutoDownload(idx)
                            If result = HLNTAutoDlResult.DownloadOkay Or result = HLNTAutoDlResult.NoMoreFiles Then
                                strUnit(idx).AutoDownload.FailedCount = 0
                            Else
                                strUnit(idx).AutoDownload.FailedCount += 1
                                If strUnit(idx).AutoDownload.FailedCount >= 3 Then
                                    'alle versuche  gestartet, nächster download planen
                                    DownloadComplete(idx)
                                    strUnit(idx).AutoDownload.FailedCount = 0
                                End If
                            End If
                        End If
                        ' Leaving here limits each call to the first due, connected unit.
                        Exit For
                    Else
                        ' If a later unit is connected, InProgress overwrites this value.
                        m_Status = DownloadStatus.DeviceNotAvailable
                    End If
                End If

            Next idx

            ' Unknown survives only when no unit was due at all.
            If m_Status = DownloadStatus.Unknown Then m_Status = DownloadStatus.Terminated

        Catch ex As System.ApplicationException
            Exit Sub
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Public Enum HLNTAutoDlResult
        ''' <summary>
        ''' NoMoreFiles counts as success for the failure counter, because the round was completed.
        ''' </summary>
        DownloadOkay
        NoMoreFiles
        Failed
    End Enum
    ''' <summary>Checks if there is a new file on the device, that has not been read yet.</summary>
    ''' <param name="idx"></param>
    Private Function DoHLNTAutoDownload(ByVal idx As Integer) As HLNTAutoDlResult
        Dim file As Command.DirectoryEntry
        Try
            ' A failed directory read becomes Failed and counts toward the three-attempt limit in
            ' DoAutoDownload.
            file = GetNextFile(idx)
        Catch ex As System.ApplicationException
            Event_Logg(ex.Message, ex.StackTrace)
            Return HLNTAutoDlResult.Failed
        End Try
        ' GetNextFile returns an entry with an empty name when no file qualifies, which ends this
        ' round and schedules the next one.
        If file.FileName = "" Then
            DownloadComplete(idx)
            Return HLNTAutoDlResult.NoMoreFiles
        End If

        ' downloadedPath stays empty unless DownloadFile wrote the file, so the existence check
        ' below also catches download failures.
        Dim downloadedPath As String = ""
        DownloadFile(file, idx, downloadedPath)

        ' A missing or zero-length file is reported as Failed, and no PDF is made from it.
        If System.IO.File.Exists(downloadedPath) AndAlso New FileInfo(downloadedPath).Length > 0 Then
            If (strUnit(idx).AutoDownload.CreatePDF = True) Then
                OnlineRecording.CreatePDF(downloadedPath, strUnit(idx).AutoDownload.MailPDF, strUnit(idx).AutoDownload.MailAddresses, Nothing)
            End If
            Return HLNTAutoDlResult.DownloadOkay
        Else
            Return HLNTAutoDlResult.Failed
        End If
    End Function

    ''' <summary>
    ''' Reads the device directory, drops records of files no longer on the flash, and returns the
    ''' first log or spreadsheet file of this device that CheckForDownload accepts.
    ''' </summary>
    Private Function GetNextFile(ByVal Index As Integer) As Command.DirectoryEntry
        Dim Code As Command.eCode
        Dim dirInfo() As Command.DirectoryEntry = Nothing
        Dim match As String
        Dim returnValue As New Command.DirectoryEntry()
        returnValue.FileName = ""

        Code = Cmd.ReadDirectory(INI.GetComSettings(Index), strUnit(Index).sUnitID, strUnit(Index).byUnitAddress, dirInfo)
        ' DoHLNTAutoDownload catches this exception and counts it as a failed attempt.
        If Code <> Command.eCode.SUCCESS Then
            Throw New ApplicationException("Lesefehler")
        End If

        ' Pruning comes before matching, so a file that was deleted and later recreated under the
        ' same name is treated as new.
        CleanUpFileInfo(Index, dirInfo)

        'Suche das erste mögliche file, auf dem Flash welches noch nicht heruntergeladen wurde.
        For Each item As Command.DirectoryEntry In dirInfo
            ' EndsWith is tested on the lowercased name without a dot, so any name ending in xls
            ' or log qualifies.
            If item.FileName.ToLower.EndsWith("xls") Or item.FileName.ToLower.EndsWith("log") Then
                ' The serial is padded to ten characters with leading zeros, and its characters 7
                ' to 10 must equal the file's first four. For example, serial 12345 becomes
                ' 0000012345, so only files starting with 2345 are taken.
                match = strUnit(Index).sUnitSerialNumber.Trim.PadLeft(10, "0"c)
                If item.FileName.Substring(0, 4) = match.Substring(6, 4) Then
                    If CheckForDownload(item, Index) Then
                        returnValue = item
                        Exit For
                    End If
                End If
            End If
        Next

        Return returnValue
    End Function

    ''' <summary>
    ''' Removes every record whose Source is not among the names in the current directory listing.
    ''' </summary>
    Private Sub CleanUpFileInfo(ByVal index As Integer, ByVal dirInfo() As Command.DirectoryEntry)
        'all files that no longer exist on the flash and were deleted.
        For i As Integer = strUnit(index).AutoDownload.Files.Count - 1 To 0 Step -1
            Dim item As AutoDownloadFiles = strUnit(index).AutoDownload.Files(i)
            Dim fileExist As Boolean = False

            For Each entry As Command.DirectoryEntry In dirInfo

                If entry.FileName = item.Source Then
                    fileExist = True
                    Exit For
                End If
            Next

            If fileExist = False Then
                strUnit(index).AutoDownload.Files.RemoveAt(i)
            End If
        Next
    End Sub

    ''' <summary>
    ''' A file is wanted unless a record with the same name exists and the flash write time is less
    ''' than 12 hours past the recorded one.
    ''' </summary>
    Private Function CheckForDownload(ByRef fileOnFlash As Command.DirectoryEntry, ByVal Index As Integer) As Boolean
        Try

            For Each item As AutoDownloadFiles In strUnit(Index).AutoDownload.Files
                If item.Source = fileOnFlash.FileName Then
                    ' DateDiff counts hour boundaries from the recorded date to the flash time. A
                    ' record at 08:00 and a flash time of 15:00 give 7, so the file is skipped,
                    ' while 21:00 gives 13 and the file is fetched again. A flash time earlier
                    ' than the record gives a negative value and is skipped as well.
                    If DateDiff(DateInterval.Hour, item.SourceDate, fileOnFlash.WriteTime) < 12 Then
                        Return False
                    End If
                End If
            Next

            Return True
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            ' On error the file is skipped rather than downloaded.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Stamps the last download in minutes after the base date, sets the next download day from the
    ''' interval and saves the settings. An interval other than the three handled leaves
    ''' NextDownloadDate unchanged.
    ''' </summary>
    Private Sub DownloadComplete(ByVal Index As Integer)
        ' Indexed by DayOfWeek with Sunday as 0, each entry is the distance to the next Monday:
        ' Sunday adds 1, Monday adds 7 and Saturday adds 2.
        Dim DayOfWeekDays() As Integer = {1, 7, 6, 5, 4, 3, 2} 'for Sunday to Saterday

        Try
            strUnit(Index).AutoDownload.LastDownloadDate = DateDiff(DateInterval.Minute, #1/1/2000#, Now)        'Letzte Downloadzeit sichern! 

            If strUnit(Index).AutoDownload.Intervall = AutoDownloadSetting.DownloadInterval.Daily Then  'täglich wiederholen
                strUnit(Index).AutoDownload.NextDownloadDate = DateDiff(DateInterval.Day, #1/1/2000#, Now) + 1
            ElseIf strUnit(Index).AutoDownload.Intervall = AutoDownloadSetting.DownloadInterval.Weekly Then  'wöchentlich wiederholen
                strUnit(Index).AutoDownload.NextDownloadDate = DateDiff(DateInterval.Day, #1/1/2000#, Now) + DayOfWeekDays(Now.DayOfWeek)
            ElseIf strUnit(Index).AutoDownload.Intervall = AutoDownloadSetting.DownloadInterval.Monthly Then 'Monatlich wiederholen
                ' The days left in the month plus one land on the first of the next month; for
                ' example, day 28 of a 30-day month adds 3.
                strUnit(Index).AutoDownload.NextDownloadDate = DateDiff(DateInterval.Day, #1/1/2000#, Now) + (Date.DaysInMonth(Now.Year, Now.Month) - Now.Day + 1)
            End If

            INI.WriteIniFile()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            Exit Sub
        End Try
    End Sub


    ''' <summary>
    ''' Downloads one flash file into memory and writes it under the computed name in the unit's
    ''' folder, carrying over the flash file's timestamps. It may then delete the file from the
    ''' flash, and it records the file in the unit's list. downloadedPath is set only at the end of
    ''' the successful branch.
    ''' </summary>
    Private Sub DownloadFile(ByVal File As Command.DirectoryEntry, ByVal Index As Integer, ByRef downloadedPath As String)
        Try
            ' The name must be computed before the record below is updated, because GetFileName
            ' decides from the existing record whether to reuse the old name.
            Dim FileName As String = GetFileName(Index, File)
            Dim Path As String = strUnit(Index).AutoDownload.FilePath & "\" & FileName
            Dim MemStream As MemoryStream
            Dim Set_Port As Protocol.tsCommSettings
            Dim Code As Command.eCode
            Dim FileStream As FileStream
            Dim fileinfo As FileInfo
            Dim newfile As Boolean

            InfoFileName = File.FileName
            InfoSize = File.Size
            InfoStatus = False

            ' The progress window's thread reads InfoSize and InfoFileName, so
            ' these are set before it starts.
            ProgressThread = New System.Threading.Thread(AddressOf DownloadProgress)
            ProgressThread.Name = "Progress"
            ProgressThread.Start()

            Set_Port = INI.GetComSettings(Index)
            MemStream = New MemoryStream()

            ' The Progress thread polls Cmd for this transfer while this call runs.
            Code = Cmd.DownloadData2(Set_Port, strUnit(Index).sUnitID, strUnit(Index).byUnitAddress, File.FileName, File.Size, False, MemStream)
            If Code = Command.eCode.SUCCESS Then
                INI.WriteUserEvt(Now, 315, strUnit(Index).sUnitSerialNumber & " " & File.FileName)

                FileStream = New FileStream(Path, FileMode.Create, FileAccess.Write)
                MemStream.WriteTo(FileStream)
                FileStream.Flush()
                FileStream.Close()

                fileinfo = New FileInfo(Path)
                ' Copying the flash times onto the PC file makes its dates match the source
                ' instead of the download time.
                fileinfo.LastWriteTime = File.WriteTime
                fileinfo.CreationTime = File.CreateTime
                INI.WriteUserEvt(Now, 314, Path)

                If strUnit(Index).AutoDownload.DeleteFileOnFlash = True Then
                    ' A failed delete is tried once more, and only a successful delete is logged.
                    Code = Cmd.DeleteFile(Set_Port, strUnit(Index).sUnitID, strUnit(Index).byUnitAddress, File.FileName, File.Size)
                    If Code <> Command.eCode.SUCCESS Then
                        Code = Cmd.DeleteFile(Set_Port, strUnit(Index).sUnitID, strUnit(Index).byUnitAddress, File.FileName, File.Size)
                    End If
                    If Code = Command.eCode.SUCCESS Then
                        INI.WriteUserEvt(Now, 311, strUnit(Index).sUnitSerialNumber & " " & File.FileName)
                    End If
                End If

                newfile = True 'Remeber that this file was downloaded

                ' An existing record with this source name is updated in place, so the list keeps
                ' one entry per flash file name; otherwise a new record is added below.
                For Each itmm As AutoDownloadFiles In strUnit(Index).AutoDownload.Files
                    If itmm.Source = File.FileName Then
                        itmm.Destination = FileName
                        itmm.SourceDate = File.WriteTime
                        newfile = False
                        Exit For
                    End If
                Next

                If newfile Then
                    Dim NewFile2 As New AutoDownloadFiles
                    NewFile2.Source = File.FileName
                    NewFile2.Destination = FileName
                    NewFile2.SourceDate = File.WriteTime
                    strUnit(Index).AutoDownload.Files.Add(NewFile2)
                End If
                downloadedPath = Path.Clone
            End If
            ' InfoStatus is set here and in the handler alike, so the polling thread leaves its
            ' loop whatever the outcome.
            InfoStatus = True
        Catch ex As Exception
            InfoStatus = True
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the target name from the settings and replaces characters not allowed in file names
    ''' with underscores. It then either reuses the name recorded for this source or finds a fresh
    ''' unique one.
    ''' </summary>
    Private Function GetFileName(ByVal deviceIndex As Integer, ByVal logFile As Command.DirectoryEntry) As String
        Try
            Dim invalidChars As Char() = Path.GetInvalidFileNameChars
            Dim fileName As String = CreateFileName(strUnit(deviceIndex).AutoDownload, deviceIndex, logFile)

            For Each kar As Char In invalidChars
                fileName = fileName.Replace(kar, "_") 'Ungültige Zeichen im Datei-Namen entfernen!
            Next

            Dim newfile As Boolean = True 'Remember if this file was downloaded before.
            Dim oldFileName As String = ""
            Dim oldFileNameWithoutTime As String = ""
            For Each fileItem As AutoDownloadFiles In strUnit(deviceIndex).AutoDownload.Files
                If fileItem.Source = logFile.FileName Then
                    oldFileName = fileItem.Destination
                    oldFileNameWithoutTime = fileItem.Destination
                    newfile = False

                    ' A recorded name ending in #nnn, a dot and a three-letter extension has # at
                    ' the eighth character from the end. Removing four characters there gives the
                    ' base name, so Probe_1#002.xls becomes Probe_1.xls.
                    If oldFileName.Length > 8 Then
                        If oldFileName.Chars(oldFileName.Length - 8) = "#"c Then
                            oldFileNameWithoutTime = oldFileName.Remove(oldFileName.Length - 8, 4)
                        End If
                    End If
                    Exit For
                End If
            Next

            ' The old name is reused, overwriting the earlier download, only when three things
            ' hold: the source was fetched before, the generated name equals the recorded one
            ' without its suffix, and files are kept on the flash. Every other case gets a fresh
            ' unique name.
            If newfile Then                                                 'Never dowloaded this file and created a new file on device
                fileName = RenameFile(deviceIndex, fileName)
            ElseIf fileName <> oldFileNameWithoutTime Or strUnit(deviceIndex).AutoDownload.DeleteFileOnFlash Then 'File was downloaded and deleted or somthing changed
                fileName = RenameFile(deviceIndex, fileName)
            Else
                fileName = oldFileName
            End If

            Return fileName
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Strips any #nnn suffix, then counts up from #001 until the name is neither recorded as a
    ''' destination nor present in the unit's folder. For example, if Probe_1.xls and
    ''' Probe_1#001.xls both exist, the result is Probe_1#002.xls.
    ''' </summary>
    Private Function RenameFile(ByVal index As Integer, ByVal fileName As String) As String
        Dim avail As String
        Dim jjj As Integer

        Try
            If fileName.Length > 8 Then
                If fileName.Chars(fileName.Length - 8) = "#" Then
                    fileName = fileName.Remove(fileName.Length - 8, 4)
                End If
            End If

            avail = fileName

            'Namen suchen, welcher nicht doppelt vorhanden ist im instrument und auf PC.
            Do While DestinationNameExist(index, avail) <> False OrElse File.Exists(strUnit(index).AutoDownload.FilePath & "\" & avail)
                jjj += 1
                avail = Path.GetFileNameWithoutExtension(fileName) & "#" & Format(jjj, "000")
                ' The numbered base replaces the original base inside the full name, so the
                ' extension is kept.
                avail = fileName.Replace(Path.GetFileNameWithoutExtension(fileName), avail)
            Loop

            Return avail

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    Private Function DestinationNameExist(ByVal index As Integer, ByVal fileName As String) As Boolean
        Dim returnValue As Boolean = False

        ' Only the stored Destination names of this unit are compared, without the folder.
        For Each item As AutoDownloadFiles In strUnit(index).AutoDownload.Files
            If item.Destination = fileName Then
                returnValue = True
                Return returnValue
            End If
        Next

        Return returnValue
    End Function

    ''' <summary>
    ''' Joins the optional user name, one probe-based or original-name part and a timestamp from the
    ''' flash write time, each part followed by an underscore, and then appends the source
    ''' extension. For example, user name Lab, probe number 3 and day mode give Lab_3_yyyyMMdd.xls
    ''' for an xls source.
    ''' </summary>
    Private Function CreateFileName(ByVal setting As AutoDownloadSetting, ByVal deviceIndex As Integer, ByVal logFile As Command.DirectoryEntry) As String
        Try
            Dim probIdx As Integer
            Dim fileName As String
            Dim fileNameExt As String
            Dim fileNameTime As String

            'Filename-Extension
            fileNameExt = Path.GetExtension(logFile.FileName)

            ' The fifth character of the flash name is read as the probe number, so a 3 there
            ' gives probIdx 2. A non-digit gives Val 0 and thus -1, which falls back to the DES or
            ' SER placeholder.
            probIdx = Val(logFile.FileName(4)) - 1 'ProbeNumber

            'User defined file name
            If String.IsNullOrEmpty(setting.UserFileName) = False Then
                fileName = setting.UserFileName & "_"
            End If

            Select Case setting.AutoFileName
                Case AutoDownloadSetting.AutoName.ProbeDescription
                    If probIdx < StrMyUnitDB(deviceIndex).MyData.Probe.Length And probIdx >= 0 Then
                        fileName = fileName & StrMyUnitDB(deviceIndex).MyData.Probe(probIdx).Description & "_"
                    Else
                        fileName = fileName & "DES" & "_"
                    End If

                Case AutoDownloadSetting.AutoName.ProbeSerial
                    If probIdx < StrMyUnitDB(deviceIndex).MyData.Probe.Length And probIdx >= 0 Then
                        fileName = fileName & StrMyUnitDB(deviceIndex).MyData.Probe(probIdx).SerialNumber & "_"
                    Else
                        fileName = fileName & "SER" & "_"
                    End If

                Case AutoDownloadSetting.AutoName.ProbeNumber
                    fileName = fileName & probIdx + 1 & "_"

                Case AutoDownloadSetting.AutoName.OriginalName
                    ' Names longer than seven characters are cut to their first eight.
                    If logFile.FileName.Length > 7 Then
                        fileName = fileName & logFile.FileName.Substring(0, 8) & "_"
                    Else
                        fileName = fileName & logFile.FileName & "_"
                    End If

                Case Else

            End Select

            Select Case setting.TimeStamp
                Case AutoDownloadSetting.TimeStampMode.Minute
                    fileNameTime = Format(logFile.WriteTime, "yyyyMMdd_HHmm")
                Case AutoDownloadSetting.TimeStampMode.Day
                    fileNameTime = Format(logFile.WriteTime, "yyyyMMdd")
                Case AutoDownloadSetting.TimeStampMode.Week
                    ' Week mode gives the year plus a two-digit week number, with weeks starting
                    ' on Monday and week 1 holding the first of January.
                    fileNameTime = Format(logFile.WriteTime, "yyyy") & Format(DatePart(DateInterval.WeekOfYear, logFile.WriteTime, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1), "00")
                Case AutoDownloadSetting.TimeStampMode.Month
                    fileNameTime = Format(logFile.WriteTime, "yyyyMM")
                Case Else
                    ' Without a timestamp, the trailing underscore left by the last part is
                    ' removed.
                    If String.IsNullOrEmpty(fileName) = False Then
                        fileName = fileName.Remove(fileName.Length - 1)
                    End If
            End Select

            Return fileName & fileNameTime & fileNameExt
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Body of the Progress thread started by DownloadFile: it polls Cmd once a second until
    ''' InfoStatus is True and passes a Stop press on to Cmd.AbortDownloadProcess.
    ''' </summary>
    Private Sub DownloadProgress()
        Try
            ' The form is made, shown and updated on the UI thread; this thread only polls.
            frmMain.GetMainRef.Invoke(Sub()
                Progressform = New frmProgress
                Progressform.TopMost = True
                Progressform.ShowInTaskbar = False
                ' InfoSize integer-divided by 512, plus one, so 2000 bytes give 4, and the plus
                ' one keeps the maximum at 1 or more for tiny files.
                Progressform.ProgressBar1.Maximum = InfoSize \ 512 + 1
                Progressform.Text = INI.ReadLanguageFile("[form.AutoDownload]", "000001") 'Auto-Download
                Progressform.btnCancel.Text = INI.ReadLanguageFile("[form.AutoDownload]", "000003") 'Stopp
                Progressform.lblText.Text = InfoFileName

                Progressform.Show()
                Progressform.Refresh()
            End Sub)

            ' The exit test comes after the first sleep and poll, so at least one update happens
            ' even when the download has already finished.
            Do
                System.Threading.Thread.Sleep(1000)
                Dim Val As Integer = Cmd.GetDownloadProgress()
                frmMain.GetMainRef.Invoke(Sub() Progressform.SetProgressBar(Val))

                If Progressform.AbortPressed = True Then
                    Cmd.AbortDownloadProcess()
                End If

                frmMain.GetMainRef.Invoke(Sub() Progressform.Refresh())
            Loop Until InfoStatus = True

            frmMain.GetMainRef.Invoke(Sub() Progressform.Close())
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the device's status, properties, log settings and measurement blocks in that order,
    ''' each retried once after 200 ms, then reads the log file and writes it as an XLS or LOG file.
    ''' Returns True only when that file exists and is not empty.
    ''' </summary>
    Private Function DoHP23AutoDownload(ByVal idx As Integer) As Boolean
        Try
            Dim device As New IxlaVia.HP23(strUnit(idx).sUnitID)
            Dim code As IxlaVia.AsciiProtocol.eCODE

            frmHP23.SetHP23PortSettings(idx, device)
            code = device.Read(device.StatusInfo)
            If code <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                Threading.Thread.Sleep(200)
                code = device.Read(device.StatusInfo)
            End If
            If code <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                Return False
            End If

            code = device.Read(device.Properties)
            If code <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                Threading.Thread.Sleep(200)
                code = device.Read(device.Properties)
            End If
            If code <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                Return False
            End If

            code = device.Read(device.LoggSettings)
            If code <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                Threading.Thread.Sleep(200)
                code = device.Read(device.LoggSettings)
            End If
            If code <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                Return False
            End If

            code = device.Read(device.Measure)
            If code <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                Threading.Thread.Sleep(200)
                code = device.Read(device.Measure)
            End If
            If code <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                Return False
            End If

            ' The log file read uses the log settings and the size reported in StatusInfo, so both
            ' of those blocks must already have been read.
            device.LoggFile.StatusInfo = device.LoggSettings
            device.LoggFile.ReadFileSize = device.StatusInfo.LoggFileSize

            ' Sizes below 39980 are enlarged by 20 before the read.
            If device.LoggFile.ReadFileSize < 39980 Then device.LoggFile.ReadFileSize += 20

            _AutoDownloadFileName = GetAutoDownloadFileName(idx)
            Dim fileSize As Integer = device.LoggFile.ReadFileSize
            ' Progress is a percentage of the requested size; for example, 5000 of 20000 read
            ' gives 25.
            Dim progressHandler = Sub(readCount As Integer)
                                      Dim percent As Double = readCount / fileSize * 100
                                      UpdateDownloadProgress(CInt(percent))
                                  End Sub
            AddHandler device.ReadDataProgress, progressHandler
            code = device.Read(device.LoggFile)
            If code <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                Return False
            End If

            ' ------------------------------------------
            ' --- generate HW3 compatible file
            If (strUnit(idx).AutoDownload.Extension = 0) Then
                frmHP23Log.GenerateXLSFile(_AutoDownloadFileName, device)
            Else
                frmHP23Log.GenerateLOGFile(_AutoDownloadFileName, device)
            End If

            If File.Exists(_AutoDownloadFileName) AndAlso New FileInfo(_AutoDownloadFileName).Length > 0 Then
                If strUnit(idx).AutoDownload.CreatePDF = True Then
                    OnlineRecording.CreatePDF(_AutoDownloadFileName, strUnit(idx).AutoDownload.MailPDF, strUnit(idx).AutoDownload.MailAddresses, Nothing)
                End If
                ' Clearing writes LOG_CLEAR and then LOG_STOPPED again, which leaves the device
                ' stopped with an empty log; a log that is still running is never cleared.
                If (strUnit(idx).AutoDownload.DeleteFileOnFlash AndAlso _
                    device.LoggSettings.Status = IxlaVia.HP23.DeviceLogSettings.eLogStatus.LOG_STOPPED) Then
                    device.LoggSettings.Status = IxlaVia.HP23.DeviceLogSettings.eLogStatus.LOG_CLEAR
                    device.Write(device.LoggSettings, -1)
                    device.LoggSettings.Status = IxlaVia.HP23.DeviceLogSettings.eLogStatus.LOG_STOPPED
                    device.Write(device.LoggSettings, -1)
                End If
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Event_Logg(ex)
            Return False
        Finally
            ' The form is closed through BeginInvoke without waiting on the UI thread, and the
            ' field is reset there so the next download creates a new form.
            If _AutoDownloadProgressForm IsNot Nothing Then
                frmMain.GetMainRef.BeginInvoke(
                    Sub()
                        _AutoDownloadProgressForm.Close()
                        _AutoDownloadProgressForm = Nothing
                    End Sub
                )
            End If
        End Try
    End Function

    ''' <summary>
    ''' Builds the full target path for an HP download by joining the user name, a probe part and a
    ''' timestamp from the current time with underscores. For example, user name Lab, probe serial
    ''' S1 and month mode give FilePath\Lab_S1_yyyyMM.log when the setting is not xls. The probe
    ''' part always comes from the first probe, and an empty string is returned if anything fails.
    ''' </summary>
    Private Shared Function GetAutoDownloadFileName(ByVal idx As Integer) As String
        Dim pIdx As Integer = 0

        Try
            Dim setting As AutoDownloadSetting
            Dim fileName As String
            Dim fileNameExt As String

            setting = strUnit(idx).AutoDownload

            Dim fileNameItems As List(Of String) = New List(Of String)

            'User defined file name
            If String.IsNullOrEmpty(setting.UserFileName) = False Then
                fileNameItems.Add(setting.UserFileName)
            End If

            Select Case setting.AutoFileName
                Case AutoDownloadSetting.AutoName.ProbeDescription
                    Dim probeDesc As String = StrMyUnitDB(idx).MyData.Probe(pIdx).Description
                    If probeDesc = "" Then probeDesc = "DES"
                    fileNameItems.Add(probeDesc)

                Case AutoDownloadSetting.AutoName.ProbeSerial
                    Dim probeSerial As String = StrMyUnitDB(idx).MyData.Probe(pIdx).SerialNumber
                    If probeSerial = "" Then probeSerial = "SER"
                    fileNameItems.Add(probeSerial)
                Case Else

            End Select

            Select Case setting.TimeStamp
                Case AutoDownloadSetting.TimeStampMode.Minute
                    fileNameItems.Add(Format(Now, "yyyyMMdd_HHmm"))
                Case AutoDownloadSetting.TimeStampMode.Day
                    fileNameItems.Add(Format(Now, "yyyyMMdd"))
                Case AutoDownloadSetting.TimeStampMode.Week
                    fileNameItems.Add(Format(Now, "yyyy") & Format(DatePart(DateInterval.WeekOfYear, Now, FirstDayOfWeek.Monday, FirstWeekOfYear.Jan1), "00"))
                Case AutoDownloadSetting.TimeStampMode.Month
                    fileNameItems.Add(Format(Now, "yyyyMM"))
                Case Else
            End Select
            fileNameExt = IIf(setting.Extension = ProbeRecordSetting.Extension.xls, ".xls", ".log")
            fileName = String.Join("_", fileNameItems.ToArray())
            fileName = strUnit(idx).AutoDownload.FilePath + "\" + fileName + fileNameExt
            Return fileName
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Applies the same schedule rules as DownloadComplete and is used on the HP path.
    ''' </summary>
    Private Shared Sub SetNextDownloadTime(ByVal Index As Integer)
        Dim DayOfWeekDays() As Integer = {1, 7, 6, 5, 4, 3, 2} 'for Sunday to Saterday

        Try
            strUnit(Index).AutoDownload.LastDownloadDate = DateDiff(DateInterval.Minute, #1/1/2000#, Now)        'Letzte Downloadzeit sichern! 

            If strUnit(Index).AutoDownload.Intervall = AutoDownloadSetting.DownloadInterval.Daily Then  'täglich wiederholen
                strUnit(Index).AutoDownload.NextDownloadDate = DateDiff(DateInterval.Day, #1/1/2000#, Now) + 1
            ElseIf strUnit(Index).AutoDownload.Intervall = AutoDownloadSetting.DownloadInterval.Weekly Then  'wöchentlich wiederholen
                ' On a Wednesday (DayOfWeek 3) the entry is 5, which lands on the following
                ' Monday.
                strUnit(Index).AutoDownload.NextDownloadDate = DateDiff(DateInterval.Day, #1/1/2000#, Now) + DayOfWeekDays(Now.DayOfWeek)
            ElseIf strUnit(Index).AutoDownload.Intervall = AutoDownloadSetting.DownloadInterval.Monthly Then 'Monatlich wiederholen
                strUnit(Index).AutoDownload.NextDownloadDate = DateDiff(DateInterval.Day, #1/1/2000#, Now) + (Date.DaysInMonth(Now.Year, Now.Month) - Now.Day + 1)
            End If

            INI.WriteIniFile()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            Exit Sub
        End Try
    End Sub

    'Update the download progress in clAutoDownload
    Private Sub UpdateDownloadProgress(ByVal percent As Integer)
        Try
            If frmMain.GetMainRef.InvokeRequired = True Then
                frmMain.GetMainRef.BeginInvoke(Sub() UpdateDownloadProgress(percent))
            Else

                If _AutoDownloadProgressForm Is Nothing Then
                    _AutoDownloadProgressForm = New frmProgress()
                    _AutoDownloadProgressForm.TopMost = True
                    _AutoDownloadProgressForm.ShowInTaskbar = False
                    _AutoDownloadProgressForm.ProgressBar1.Maximum = 100
                    _AutoDownloadProgressForm.Text = INI.ReadLanguageFile("[form.AutoDownload]", "000001") ' Auto-Download
                    _AutoDownloadProgressForm.btnCancel.Visible = False
                    _AutoDownloadProgressForm.lblText.Text = Path.GetFileName(_AutoDownloadFileName)
                    _AutoDownloadProgressForm.Show()
                    _AutoDownloadProgressForm.Refresh()
                    _AutoDownloadProgressForm.BringToFront()
                    ' DoEvents processes pending messages so the new form paints at once.
                    Application.DoEvents()
                End If

                ' DoEvents runs the queued calls, the download's end (which closes the form) among them.
                If _AutoDownloadProgressForm Is Nothing Then Exit Sub
                _AutoDownloadProgressForm.SetProgressBar(percent)
                _AutoDownloadProgressForm.Refresh()
                Application.DoEvents()
            End If
        Catch ex As Exception
            Event_Logg(ex)
        End Try
    End Sub
End Class
