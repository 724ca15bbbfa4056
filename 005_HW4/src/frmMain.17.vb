' Runs the main form's one-second polling loop: a timer tick that handles the login timeout,
' schedules 5-second online recording, and starts periodic device reads on a background worker and
' two threads. When synchronisation between workstations is enabled, device reads are guarded by a
' file-based lock. CheckHW4Synch takes the lock by writing the "open" file. ReleaseHW4Synch writes
' the "close" file, and the tick calls it only after the worker and both threads have finished.
' TimeSynch separately compares each available L or K unit's clock with the PC clock and pushes
' the PC time when the two drift too far apart.
Imports System.IO
Imports System.Data.OleDb
Imports System.Threading
Imports JaldaTro
Imports System.Text
Imports IxlaVia
Imports ZedGraph
Imports HW4

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

    '========================================================

    Private Function TimeSynch() As Boolean
        ' Returns True only if every matching unit was read and, where needed, updated. A failed
        ' read or update sets False but the loop goes on to the next unit, while an exception ends
        ' the loop, is logged and also gives False.
        Dim i As Integer
        Dim dProperties As Command.tsProperties = Nothing
        Dim dStatus As Command.tsStatus = Nothing
        Dim sMeldung As String
        Dim dCommSettings As Protocol.tsCommSettings
        Try
            TimeSynch = True
            ' The loop starts at 1, so element 0 of StrUnit is never checked.
            For i = 1 To UBound(IniFile.StrUnit)
                If (IniFile.StrUnit(i).sUnitID = "L" Or IniFile.StrUnit(i).sUnitID = "K") And IniFile.StrUnit(i).bAvailable = True Then
                    dCommSettings = Var.INI.GetComSettings(i)
                    ' Only on ACK is dStatus.CurrentTime compared with Now in whole minutes, in
                    ' either direction. With TimeSynchMaxDiff = 2, a unit 3 minutes behind or
                    ' ahead is updated, while one 2 minutes off is left alone.
                    If Cmd.ReadProperties(dCommSettings, IniFile.StrUnit(i).sUnitID, IniFile.StrUnit(i).byUnitAddress, dProperties, dStatus) = ACK Then

                        ' Zeitsynch ?
                        If Math.Abs(DateDiff(DateInterval.Minute, dStatus.CurrentTime, Now())) > IniFile.StrHW4Set.TimeSynchMaxDiff Then
                            ' Zeit updaten
                            sMeldung = Format(IniFile.StrLiscense.ByLiscenseID, "00") + " " + Format(IniFile.StrLiscense.lLiscenseSNR, "00000000") + " " + Format(IniFile.StrLiscense.lLiscenseKey, "00000")
                            ' The message sent with the update is the licence ID, serial and key
                            ' padded to 2, 8 and 5 digits, so 3, 12345 and 42 give "03 00012345
                            ' 00042".
                            If Cmd.UpdateTime(dCommSettings, IniFile.StrUnit(i).sUnitID, IniFile.StrUnit(i).byUnitAddress, sMeldung, Var.sMeName) = ACK Then
                                ' Each successful update is recorded as a TIMECHANGE user event
                                ' naming the unit and its serial number.
                                Var.INI.WriteUserEvt(Now(), Var.eUserEventType.TIMECHANGE, IniFile.StrUnit(i).sUnitsName + "  " + IniFile.StrUnit(i).sUnitSerialNumber)
                            Else
                                TimeSynch = False
                            End If
                        End If
                    Else
                        TimeSynch = False
                    End If
                End If
            Next i
        Catch ex As Exception
            TimeSynch = False
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    Private Sub TmrComportAll_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TmrComportAll.Tick
        ' Static locals keep their values between ticks. ReadInterval holds the previous tick's
        ' time so a backwards clock jump can be detected, and sHW4Timer spaces the running-status
        ' writes.
        Static ReadInterval As Date = Now()
        Static sHW4Timer As Date = Now()
        Dim i As Integer
        Dim HW4PasswordCheck As Integer
        Dim bTimeSynchStatus As Boolean
        Try

            ' At most once every 30 minutes, the running status is set in the INI data and the
            ' file is written.
            If Now() > sHW4Timer.AddMinutes(30) Then
                Var.INI.UpdateHW4RunningStatus(True)
                Var.INI.WriteIniFile()
                sHW4Timer = Now()
            End If

            ' timer disabled
            TmrComportAll.Enabled = False

            ' 1. Timer rate setzen
            TmrComportAll.Interval = 1000

            ' kein Passwort gefunden
            If Var.sMeName <> Var.INI.ReadLanguageFile("[Event.Messages]", "000265") And Var.sMeName <> "" Then

                ' Inactivity is measured from the later of ReEnterPasswordTime and
                ' MessageController.LastUse, so recent use postpones the forced logout.
                If StrHW4Set.bPwTimeOK = True Then
                    Dim iChechPwTime As DateTime = ReEnterPasswordTime
                    If MessageController.LastUse > ReEnterPasswordTime Then
                        iChechPwTime = MessageController.LastUse
                    End If
                    If DateDiff(DateInterval.Second, iChechPwTime, Now) >= IniFile.StrHW4Set.iPwTimeNew Then

                        ' + 1 for System
                        For i = 1 To UBound(IniFile.StrUser)
                            ' Only users whose code is longer than 2 characters are counted.
                            If IniFile.StrUser(i).lCode.Length > 2 Then
                                HW4PasswordCheck = HW4PasswordCheck + 1
                            End If
                        Next i

                        ' The session is cleared only when more than one such user exists, so with
                        ' a single coded user nobody is logged out.
                        If HW4PasswordCheck > 1 Then
                            Var.INI.WriteUserEvt(Now(), 330, Var.sMeName)
                            Var.sMeName = ""
                            Var.bAdministrator = "False"
                            Var.Administrator = False
                            Var.sUserright = ""
                            Var.SettingHasChanged = True
                            Var.PwOK = False
                        End If
                    Else
                        ' While still inside the timeout, a form disabled earlier is re-enabled
                        ' and shown once PwOK is set again.
                        If Not Me.Enabled AndAlso Var.PwOK Then
                            Me.Enabled = True
                            MyBase.Show()
                        End If
                    End If
                End If
            End If

            ' The tree is rebuilt here on the UI thread when some other code has set the flag.
            If TreeViewRefresh = True Then
                setTreeView()
                TreeViewRefresh = False
            End If

            If StrHW4Set.bOnlineMonitoring = True Then

                ' Start Online recording
                '------------------------
                If Now() < ReadInterval Then
                    ' The clock went backwards since the last tick. Intervall5s is therefore
                    ' re-aligned to now, rounded down to a multiple of 5 seconds (10:15:37 gives
                    ' 10:15:35), and MonitoringTime is reset so the next device read starts at
                    ' once.
                    Dim iTempTime As Date = Now()
                    Intervall5s = iTempTime.Date.AddHours(iTempTime.Hour).AddMinutes(iTempTime.Minute).AddSeconds(iTempTime.Second - iTempTime.Second Mod 5)
                    MonitoringTime = Now()
                    DoTimeUpdate = 1
                End If
                ' This tick's time is stored for the backwards-jump test on the next tick.
                ReadInterval = Now()
                If Now() >= Intervall5s Then

                    ' While a ProgressForm exists, recording and logging are skipped. The 5-second
                    ' schedule still advances and time profiles are still checked.
                    If ProgressForm Is Nothing Then
                        ' When more than two minutes behind, missed slots are skipped instead of
                        ' being caught up one per tick. With Intervall5s at 10:00:00 and now at
                        ' 10:03:02, stepping stops at 10:03:05; that slot is recorded and then
                        ' advanced to 10:03:10.
                        If Now() > Intervall5s.AddMinutes(2) Then
                            While Now() > Intervall5s
                                Intervall5s = Intervall5s.AddSeconds(5)
                            End While
                        End If

                        ' Read-only mode suppresses recording, but logging and display updates
                        ' still run.
                        If Var.INI.ReadOnlyMode = False Then
                            OnlineRecord.DoRecord(Intervall5s, m_Alarm)
                        End If

                        '-----------------------
                        If LoggAll(Intervall5s) = True Then
                            ' Whichever view occupies the first slot of PanelMainT is refreshed,
                            ' and only when LoggAll reports True.
                            If TypeOf PanelMainT.Controls(0) Is uCtrlSingle Then
                                uCtrlSingle.uCtrlSingleData()
                            Else
                                uCtrlNet.UpdateChart()
                            End If
                        End If
                        ' update the ObjectedManagement
                        uCtrlAw.UpdateMeasurement()
                        uCtrlAwAwTherm.UpdateMeasurement()
                    End If

                    m_Alarm.CheckAllTimeProfiles()

                    ' Outside the catch-up case, at most one 5-second slot is processed per tick.
                    Intervall5s = Intervall5s.AddSeconds(5)
                End If

                ' Release Lock
                If StrHW4Set.HW4SynchEnable = True And HW4SynchStatus = True Then
                    ' The lock is released only after the background worker and both Dalrefen
                    ' threads have finished. Otherwise another workstation could read the devices
                    ' at the same time.
                    If ThreadWorker.IsBusy = False And (_DalrefenThread Is Nothing OrElse _DalrefenThread.IsAlive = False) And (_DalrefenFG2Thread Is Nothing OrElse _DalrefenFG2Thread.IsAlive = False) Then
                        ' The lock is released on the first tick at which the worker and both
                        ' threads are idle.
                        ReleaseHW4Synch()
                    ElseIf _DalrefenThread IsNot Nothing AndAlso _DalrefenThread.IsAlive AndAlso Now() > _DalrefenThreadStartTime.AddMinutes(15) Then
                        ' A Dalrefen thread still alive 15 minutes after it started is aborted so
                        ' the lock can be released on a later tick. The FG2 thread is not aborted
                        ' here.
                        _DalrefenThread.Abort()
                        _DalrefenThread = Nothing
                    End If
                ElseIf Now() >= MonitoringTime And ThreadWorker.IsBusy = False Then
                    If StrHW4Set.HW4SynchEnable = True Then
                        ' try to get Semaphore
                        bTimeSynchStatus = CheckHW4Synch()
                        If bTimeSynchStatus = False Then
                            ' If the lock is not obtained, the attempt is retried 2 seconds later
                            ' and the status bar shows "Waiting...".
                            MonitoringTime = MonitoringTime.AddSeconds(2)
                            ToolStripStatusLabel1.Text = "Waiting..."
                        End If
                    Else
                        ' Without synchronisation, reads proceed without any lock.
                        bTimeSynchStatus = True
                    End If

                    If bTimeSynchStatus = True Then

                        ' A non-negative offset aligns reads to a grid of UpdateIntervall seconds
                        ' after midnight, plus the offset. At 10:00:07 (36007 s) with an interval
                        ' of 60, the slot is 600 + 1 = 601, giving 36060 s plus an offset of 5,
                        ' which is 10:01:05. A negative offset just waits one interval from now.
                        If StrHW4Set.MonitoringTimeOffset >= 0 Then
                            Dim iActSlot As Integer
                            iActSlot = Now.TimeOfDay.TotalSeconds
                            iActSlot = iActSlot \ StrHW4Set.UpdateIntervall
                            iActSlot = iActSlot + 1
                            MonitoringTime = Now.Date.AddSeconds(iActSlot * IniFile.StrHW4Set.UpdateIntervall + StrHW4Set.MonitoringTimeOffset)
                        Else
                            MonitoringTime = Now.AddSeconds(IniFile.StrHW4Set.UpdateIntervall)
                        End If

                        If ThreadWorker.IsBusy = False Then
                            ' Cancellation and progress reporting are switched on before each
                            ' start of the worker.
                            ThreadWorker.WorkerSupportsCancellation = True
                            ThreadWorker.WorkerReportsProgress = True
                            ThreadWorker.RunWorkerAsync()
                        End If

                        ' Start Thread for monitoring the Dalrefen Devices
                        If GpDeviceAvailabe() = True Then
                            ' A new thread starts only if the previous one has ended. One still
                            ' running after 15 minutes is aborted, and its replacement starts on a
                            ' later cycle.
                            If _DalrefenThread Is Nothing OrElse _DalrefenThread.IsAlive = False Then
                                _DalrefenThread = New System.Threading.Thread(AddressOf MonitoringDalrefen)
                                _DalrefenThreadStartTime = Now()
                                _DalrefenThread.Start()
                            Else
                                If Now() > _DalrefenThreadStartTime.AddMinutes(15) Then
                                    _DalrefenThread.Abort()
                                    _DalrefenThread = Nothing
                                End If
                            End If
                        End If

                        ' Start Thread for monitoring the Dalrefen FG2 Devices
                        If GpDeviceFG2Availabe() = True Then
                            ' FG2 starts are limited to one attempt every 8 seconds. The timestamp
                            ' is renewed even when the old thread is still alive, so the wait
                            ' starts again.
                            If (Now() - _DalrefenFG2ThreadStartTime).TotalSeconds >= 8 Then
                                _DalrefenFG2ThreadStartTime = Now()
                                If _DalrefenFG2Thread Is Nothing OrElse _DalrefenFG2Thread.IsAlive = False Then
                                    _DalrefenFG2Thread = New System.Threading.Thread(AddressOf MonitoringDalrefenFG2)
                                    _DalrefenFG2Thread.Start()
                                End If
                            End If
                        End If
                    End If
                End If
            End If

            ' The user name appears in brackets only when someone is logged in, meaning the name
            ' is neither empty nor the placeholder text read from the language file.
            If Var.sMeName = Nothing Or Var.sMeName = Var.INI.ReadLanguageFile("[Event.Messages]", "000265") Then
                Me.Text = Var.INI.ReadLanguageFile("[HW4.Main.Form]", "001000") + Var.ValidatedTXT
            Else
                Me.Text = Var.INI.ReadLanguageFile("[HW4.Main.Form]", "001000") + " " + "[" + Var.sMeName + "]" + Var.ValidatedTXT
            End If

            ' Hier temporär loggen (nur wenn aktiv)
            ' -------------------------------------
            If Var.SettingHasChanged = True Then
                ' MenuItem455 is enabled only when user control is on and the licence ID is not
                ' 24. The check runs only after a setting change.
                If StrHW4Set.bUserControl = False Then
                    MenuItem455.Enabled = False
                ElseIf StrLiscense.ByLiscenseID = 24 Then
                    MenuItem455.Enabled = False
                Else
                    MenuItem455.Enabled = True
                End If
                Var.SettingHasChanged = False
                uCtrlSingle.UpdateOpcLanguage()
            End If

            ' An exception captured elsewhere in Var.sExceptionData is forwarded to the alarm and
            ' OPC objects. The flag is then cleared so each exception is reported once.
            If Var.sExceptionData.Status = True Then
                If m_Alarm IsNot Nothing Then
                    m_Alarm.NewException(Var.sExceptionData.Message, Var.sExceptionData.StackTrace)
                End If
                If Not Var.MyOPC Is Nothing Then
                    Var.MyOPC.UpdateHW4Error(frmOPC.eHW4OPCError.Exception)
                End If
                Var.sExceptionData.Status = False
            End If

            If m_Alarm IsNot Nothing Then
                m_Alarm.TestAlarm()
            End If

            ' These controls follow the DownloadData right on every tick, so a change of rights
            ' takes effect within about a second.
            FileOpen.Enabled = Var.meRight(Var.eUserRights.DownloadData)
            tsbtReport.Enabled = Var.meRight(Var.eUserRights.DownloadData)
            tsbtDownload.Enabled = Var.meRight(Var.eUserRights.DownloadData)
            LogfileKonvertierenToolStripMenuItem.Enabled = Var.meRight(Var.eUserRights.DownloadData)


            CheckShowConfigDialog()

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            ' The timer was disabled at the start of the tick and is re-enabled even after an
            ' exception. The next interval therefore counts from the end of this tick, and ticks
            ' never overlap.
            TmrComportAll.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' The lock counts as free when the close file was written more recently than the open file.
    ''' myTimeout counts consecutive calls during which the close file did not change, and on
    ''' exactly HW4SynchTimeout * 30 such calls the lock is taken anyway. With HW4SynchTimeout = 2,
    ''' that is the 60th call.
    ''' </summary>
    Private Function CheckHW4Synch() As Boolean
        Static myTimeout As Integer = 0
        Static myLastCloseFileWrite As Date

        Dim sMyID As String
        sMyID = My.Computer.Name + "_" + My.User.Name
        Try
            Dim lastWriteOpenTime As DateTime = System.IO.File.GetLastWriteTime(StrHW4Set.HW4SynchOpenFileName)
            Dim lastWriteCloseTime As DateTime = System.IO.File.GetLastWriteTime(StrHW4Set.HW4SynchCloseFileName)

            ' The static starts at the default Date, so the first call normally resets the counter
            ' and records the current close-file time.
            If lastWriteCloseTime = myLastCloseFileWrite Then
                myTimeout = myTimeout + 1
            Else
                myTimeout = 0
                myLastCloseFileWrite = lastWriteCloseTime
            End If

            If lastWriteCloseTime > lastWriteOpenTime Or myTimeout = StrHW4Set.HW4SynchTimeout * 30 Then   ' 30 = Reaktion alle 30x(1s)
                ''\\Try locking the file open with exclusive access:
                myTimeout = 0
                ' Opening with FileShare.None throws an IOException while another workstation has
                ' the file open. That case returns False through the handler below.
                Dim nFile As FileStream = File.Open(StrHW4Set.HW4SynchOpenFileName, FileMode.Open, FileAccess.Write, FileShare.None)
                ''\\If the preceding line did not throw exceptions, obtain an 
                ''\\exclusive lock on the file so that the next time this program 
                ''\\runs and tries to write to the file, an exception is thrown:

                Dim sResult As String
                ' The text written is "computer_user ss:fff", for example "host_user 07:042".
                ' Writing it renews the file's last-write time, which the other workstations
                ' compare.
                sResult = sMyID + " " + Format(Now.Second, "00") + ":" + Format(Now.Millisecond, "000")
                Dim writeBuffer As Byte() = New ASCIIEncoding().GetBytes(sResult)
                Try
                    nFile.Write(writeBuffer, 0, writeBuffer.Length)
                Finally
                    nFile.Close()
                End Try
                ' HW4SynchStatus tells the tick that this workstation now holds the lock and must
                ' release it later.
                HW4SynchStatus = True
                Return True
            Else
                Return False
            End If
        Catch ex As System.IO.DirectoryNotFoundException
            ' kein Synch File angegeben ?
            Return False
        Catch ex As System.IO.FileNotFoundException
            ' DateiName falsch ?
            Return False
        Catch ex As IO.IOException
            ' A sharing violation means the lock is busy and is deliberately not logged.
            Return False
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return False
        End Try

    End Function


    ''' <summary>
    ''' The close file is written so that its timestamp becomes newer than the open file's, which
    ''' CheckHW4Synch on every workstation reads as "lock free".
    ''' </summary>
    Private Sub ReleaseHW4Synch()
        Dim sMyID As String
        sMyID = My.Computer.Name + "_" + My.User.Name
        Try
            ''\\Making an exclusive byte range lock is not possible with standard .NET
            ''\\classes, so to open an exclusive file lock just open the file with
            ''\\FileAccess.Write and FileShare.None:
            System.Threading.Thread.Sleep(20)
            Dim nFile As FileStream = File.Open(StrHW4Set.HW4SynchCloseFileName, FileMode.Open, FileAccess.Write, FileShare.None)
            ''\\If preceding line does not throw an exception then it obtained an 
            ''\\exclusive lock on the file so write some information to it:

            Dim sResult As String
            sResult = sMyID + " " + Format(Now.Second, "00") + ":" + Format(Now.Millisecond, "000")
            Dim writeBuffer As Byte() = New ASCIIEncoding().GetBytes(sResult)
            Try
                nFile.Write(writeBuffer, 0, writeBuffer.Length)
            Finally
                nFile.Close()
            End Try
            ' The status is cleared only after a successful write. On an IOException it stays
            ' True, so the tick tries the release again one second later.
            HW4SynchStatus = False
        Catch ex As IO.IOException
            ' File (share) nicht gefunden ?
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

End Class
