' Writes a programming protocol file for the connected device and handles writing log settings to
' it, reading batches from it and clearing them, plus menu and interval-editor events. Each device
' command follows the same order. It checks size or write protection, starts ProgressWorker with
' the progress maximum, and calls the blocking Device method on the UI thread. It then pumps
' messages until the worker ends, hides the bar, and reports through UpdateStatusText and a user
' event. The field gc holds the last interval accepted by dtpInterval_ValueChanged.
Option Explicit On
Imports IxlaVia
Imports System.IO
Imports JaldaTro

Partial Public Class frmHP23Log
    Inherits MyBaseForm

    ''' <summary>
    ''' Last interval value whose seconds were a multiple of five; dtpInterval_ValueChanged steps
    ''' from it or falls back to it.
    ''' </summary>
    Private gc As DateTime


#Region "Protokoll"

    ''' <summary>
    ''' Returns the full path of the written, checksummed, read-only protocol file, or an empty
    ''' string if any step throws.
    ''' </summary>
    Private Function GenerateProtocoll() As String
        Dim FileName As String = ""
        Dim s20 As String = "__________________________________________________"
        Try
            GenerateProtocoll = ""

            ' Every protocol file name starts with the device serial number followed by "_PROG".
            Dim sDeviceName As String = Device.Measure.Serialnumber & "_PROG"

            Dim sEnding As String
            ' Only the extension depends on the setting; the content is written as plain text
            ' lines in both cases.
            If IniFile.StrHW4Set.sNewProtocoOpenWith = "DOC" Then
                sEnding = ".doc"
            Else
                sEnding = ".txt"
            End If

            Dim ProtocoolPath As String = IniFile.StrHW4Set.sDefaultPathProtokollFile & "\"
            Dim iNum As Integer
            Dim sNum As String
            ' Picks the first unused number, so if _0 and _1 already exist the file becomes _2. If
            ' every number up to 99999 exists, FileName keeps the last candidate.
            For iNum = 0 To 99999
                ' Str puts a leading space before non-negative numbers, and Trim removes it, so 7
                ' becomes "7".
                sNum = Str(iNum).Trim
                FileName = ProtocoolPath & sDeviceName & "_" & sNum & sEnding
                If Not System.IO.File.Exists(FileName) Then
                    Exit For
                End If
            Next

            'Datei Anlegen
            Using sw As New IO.StreamWriter(FileName, False, System.Text.Encoding.Default)

            'System Info

            sw.WriteLine(LNG("$190Programmierprotokoll"))
            sw.WriteLine(s20)

            sw.WriteLine(LNG("$191Datum und Zeit"))
            sw.WriteLine(LNG("$192Datum") & " : " & Format(Now, "Long date"))
            sw.WriteLine(LNG("$193Zeit") & " : " & Format(Now, "Long time"))
            sw.WriteLine(s20)


            sw.WriteLine(LNG("$220SystemInfo"))
            sw.WriteLine(LNG("$221Gerät") & " : " & Device.Measure.Description)
            sw.WriteLine(LNG("$222Version") & " : " & Device.Measure.Version)
            sw.WriteLine(LNG("$223Serienummer") & " : " & Device.Measure.Serialnumber)
            ' The two opposite conditions make exactly one protection line appear.
            If Not Device.StatusInfo.WriteProtect Then
                sw.WriteLine(LNG("$226Schutz") & " : " & LNG("$228Aus"))
            End If
            If Device.StatusInfo.WriteProtect Then
                sw.WriteLine(LNG("$226Schutz") & " : " & LNG("$227Ein"))
            End If

            sw.WriteLine(s20)

            sw.WriteLine(LNG("$229Einstellungen"))
            ' The settings section records what the form's controls currently show, not values
            ' read back from the device.
            sw.WriteLine(LNG("$041Status") & " : " & lblStatusData.Text)

            ' SelectedItem is read late-bound through Name. With no mode selected this throws, and
            ' the catch makes the function return an empty string.
            sw.WriteLine(LNG("$042Modus") + " : " & cbMode.SelectedItem.Name)
            sw.WriteLine(LNG("$043Intervall") & " : " & dtpInterval.Text)

            'Fühler1
            If Not ckbHumi.Checked Then
                sw.WriteLine(LNG("$051Fühler1") & " : " & LNG("$228Aus"))
            End If
            If ckbHumi.Checked Then
                sw.WriteLine(LNG("$051Fühler1") & " : " & LNG("$227Ein"))
            End If
            'Fühler2
            If Not ckbHumi2.Checked Then
                sw.WriteLine(LNG("$052Fühler2") & " : " & LNG("$228Aus"))
            End If
            If ckbHumi2.Checked Then
                sw.WriteLine(LNG("$052Fühler2") & " : " & LNG("$227Ein"))
            End If


            sw.WriteLine(s20)
            sw.WriteLine(LNG("$194User") & ": " & Var.sMeName)
            sw.WriteLine(LNG("$195Beschreibung") & ": " & Var.sMeDescript)
            sw.WriteLine("")
            sw.WriteLine(LNG("$196HW4Version") & ": " & HW4.Var.GetHW4Version())
            ' The licence ID is padded to two digits and the serial to eight, so 7 and 1234 print
            ' as "07 00001234".
            sw.WriteLine(LNG("$197HW4ID") & ": " & Format(IniFile.StrLiscense.ByLiscenseID, "00") & " " & _
                         Format(IniFile.StrLiscense.lLiscenseSNR, "00000000"))


            If IniFile.StrHW4Set.bUserControl Then
                sw.WriteLine(s20)
                sw.WriteLine(LNG("$198DateiBenutzerüberwachung"))
                ' Records the path of the user event file for the current four-digit year.
                sw.WriteLine(IniFile.StrHW4Set.sDefaultPathSEventUserFile & "\" + "HW4USER_" & Format(Now.Year, "0000") & ".evt")
            End If
            sw.WriteLine(s20)
            sw.WriteLine(LNG("$199Signatur"))
            sw.Close()
            End Using

            ' The checksum is added only after the writer is closed. It must come before the
            ' read-only attribute is set, since it works on the finished file.
            Dim ChkSumData As String = Var.INI.AddChkSum(FileName, False)

            ' Assigning ReadOnly replaces all other attributes of the file rather than adding to
            ' them.
            Dim ReadOnlyFile As New FileInfo(FileName)
            If ReadOnlyFile.Exists Then
                ReadOnlyFile.Attributes = FileAttributes.ReadOnly
            End If

            ' Logs the protocol path and the checksum result as separate user events.
            Var.INI.WriteUserEvt(Now, 264, FileName)
            Var.INI.WriteUserEvt(Now, 266, ChkSumData)

            GenerateProtocoll = FileName
        Catch ex As Exception
            ' Any failure is logged and turns into an empty result, which the menu handler treats
            ' as nothing to show.
            Var.Event_Logg(ex.Message, ex.StackTrace)
            GenerateProtocoll = ""

        End Try
    End Function

    Private Sub ProtokollErstellenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProtokollErstellenToolStripMenuItem.Click
        Try
            Dim Datei As String = GenerateProtocoll()

            ' The string comparison is true only for a non-empty path, so the viewer opens only on
            ' success.
            If Datei > "" Then
                Dim ShowTextDlg As New frmShowTextFile(Datei)
                ShowTextDlg.Show()
                ShowTextDlg.Owner = frmMain.GetMainRef()
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "Write Batch"


    ''' <summary>
    ''' Sends the current log settings to the device in batch write mode and reports the outcome in
    ''' the status strip.
    ''' </summary>
    Private Sub btWriteBatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btWriteBatch.Click

        Try

            ' Stops before any progress display when the write protection check does not pass.
            If Not CheckWriteProtection() Then
                Exit Sub
            End If

            Dim ReadCode As AsciiProtocol.eCODE
            pbProgress.Maximum = 5
            ProgressWorker = New System.ComponentModel.BackgroundWorker()
            ProgressWorker.WorkerReportsProgress = True
            ProgressWorker.RunWorkerAsync(5)

            Device.LoggSettings.WriteMode = HP23.DeviceLogSettings.eWriteMode.WRITE_BATCH
            ' Device.Write blocks here while ProgressWorker runs in the background.
            ReadCode = Device.Write(Device.LoggSettings, -1)

            ' Keeps the form responsive until the worker finishes, so the bar is hidden only after
            ' both the device call and the progress run are done.
            While (ProgressWorker.IsBusy)
                System.Windows.Forms.Application.DoEvents()
            End While
            pbProgress.Visible = False


            If ReadCode = AsciiProtocol.eCODE.SUCCESS Then
                ' The first argument tells UpdateStatusText whether the device settings report
                ' logging as running.
                UpdateStatusText(Device.LoggSettings.Status = HP23.DeviceLogSettings.eLogStatus.LOG_RUNNING, LNG("$006OK"))
                Var.INI.WriteUserEvt(Now, 341, Device.MFG.DeviceName & "/" & Device.MFG.SerialNumber)
            Else
                UpdateStatusText(Device.LoggSettings.Status = HP23.DeviceLogSettings.eLogStatus.LOG_RUNNING, LNG("$010Error"))
            End If


        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try


    End Sub


    ''' <summary>
    ''' One handler serves all eight read buttons. The last character of the button name is the
    ''' batch digit, so btReadBatch3 reads zero-based batch 2.
    ''' </summary>
    Private Sub btReadBatch1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btReadBatch1.Click, _
            btReadBatch2.Click, btReadBatch3.Click, btReadBatch4.Click, btReadBatch5.Click, btReadBatch6.Click, btReadBatch7.Click, _
            btReadBatch8.Click
        Try
            Dim name As String = DirectCast(sender, Control).Name
            Dim sNumber As String = name.Substring(name.Length - 1, 1)
            Dim iNum As Integer = 0
            If Integer.TryParse(sNumber, iNum) Then
                DownloadBatch(iNum - 1)
            End If

        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub

    Public Sub DownloadBatch(ByVal Number As Integer)
        Try
            ' An empty batch is skipped silently, with no file, status text or event.
            If Device.StatusInfo.GetBatchSize(Number) = 0 Then
                Exit Sub
            End If


            Dim ReadCode As AsciiProtocol.eCODE
            ' The name is the batch name plus a local timestamp, _yyyyMMdd_HHmmss; a time of
            ' 9:05:07 ends in "_090507".
            Dim FileName As String = IniFile.StrHW4Set.sDefaultPathSaveLogFile & "\" & Device.LoggSettings.GetBatchName(Number) & "_"
            FileName = FileName & Format(Now.Year, "0000") & Format(Now.Month, "00") & Format(Now.Day, "00") & "_"
            FileName = FileName & Format(Now.Hour, "00") & Format(Now.Minute, "00") & Format(Now.Second, "00")

            ' The text-file menu option selects .xls and leaves .log otherwise, so exactly one of
            ' the file generators below runs.
            If Me.tsmTextFile.Checked Then FileName = FileName & ".xls"
            If Not Me.tsmTextFile.Checked Then FileName = FileName & ".log"


            pbProgress.Maximum = 3
            ProgressWorker = New System.ComponentModel.BackgroundWorker()
            ProgressWorker.WorkerReportsProgress = True
            ProgressWorker.RunWorkerAsync(3)

            ' BatchFile needs the current status info and batch number before the read. Properties
            ' are read only if the batch read succeeded.
            Device.BatchFile.StatusInfo = Device.StatusInfo
            Device.BatchFile.BatchNumber = Number
            ReadCode = Device.Read(Device.BatchFile)
            If ReadCode = AsciiProtocol.eCODE.SUCCESS Then ReadCode = Device.Read(Device.Properties)

            While (ProgressWorker.IsBusy)
                System.Windows.Forms.Application.DoEvents()
            End While
            pbProgress.Visible = False


            If ReadCode = AsciiProtocol.eCODE.SUCCESS Then
                UpdateStatusText(Device.LoggSettings.Status = HP23.DeviceLogSettings.eLogStatus.LOG_RUNNING, LNG("$006OK"))
                ' The extension chosen above decides the output format, and both paths log the
                ' same user event.
                If FileName.ToUpper.EndsWith("XLS") Then
                    GenerateBatchXLSFile(FileName, Number)
                    Var.INI.WriteUserEvt(Now, 342, Device.MFG.DeviceName & "/" & Device.MFG.SerialNumber & " " & _
                                            Device.LoggSettings.GetBatchName(Number) & " " & FileName)

                End If

                If FileName.ToUpper.EndsWith("LOG") Then
                    GenerateBatchLOGFile(FileName, Number)
                    Var.INI.WriteUserEvt(Now, 342, Device.MFG.DeviceName & "/" & Device.MFG.SerialNumber & " " & _
                                            Device.LoggSettings.GetBatchName(Number) & " " & FileName)

                End If

                ' Opens a viewer on the new file once it has been written.
                Dim fr_Data As New frmViewData2
                fr_Data.Show()
                fr_Data.LoadFiles(New String() {FileName})

            Else
                UpdateStatusText(Device.LoggSettings.Status = HP23.DeviceLogSettings.eLogStatus.LOG_RUNNING, LNG("$010Error"))
            End If


        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            ' Unlike ClearBatch, an exception here also shows the error status.
            UpdateStatusText(Device.LoggSettings.Status = HP23.DeviceLogSettings.eLogStatus.LOG_RUNNING, LNG("$010Error"))
        End Try

    End Sub


#End Region

#Region "Delete Batch"


    Private Sub btDelBatch1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDelBatch1.Click, _
            btDelBatch2.Click, btDelBatch3.Click, btDelBatch4.Click, btDelBatch5.Click, btDelBatch6.Click, btDelBatch7.Click, _
            btDelBatch8.Click
        Try
            Dim name As String = DirectCast(sender, Control).Name
            Dim sNumber As String = name.Substring(name.Length - 1, 1)
            Dim iNum As Integer = 0
            If Integer.TryParse(sNumber, iNum) Then
                ClearBatch(iNum - 1)
            End If

        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clears one batch on the device and then refreshes the batch display.
    ''' </summary>
    Sub ClearBatch(ByVal Number As Integer)
        Try

            Dim ReadCode As AsciiProtocol.eCODE
            ' Size is checked before write protection, so clearing an empty batch leads to no
            ' protection check at all.
            If Device.StatusInfo.GetBatchSize(Number) = 0 Then
                Exit Sub
            End If

            If Not CheckWriteProtection() Then
                Exit Sub
            End If

            pbProgress.Maximum = 3
            ProgressWorker = New System.ComponentModel.BackgroundWorker()
            ProgressWorker.WorkerReportsProgress = True
            ProgressWorker.RunWorkerAsync(3)

            ' The clear is sent as a test command, with the zero-based batch number as its
            ' parameter.
            Device.TestData.Test = HP23.DeviceTest.eTest.ClearBatch
            Device.TestData.Parameter = Number
            ReadCode = Device.TestCommand(Device.TestData, 0)

            While (ProgressWorker.IsBusy)
                System.Windows.Forms.Application.DoEvents()
            End While
            pbProgress.Visible = False


            ' Re-reads the status info after a successful clear so batch sizes reflect the
            ' deletion.
            If ReadCode = AsciiProtocol.eCODE.SUCCESS Then ReadCode = Device.Read(Device.StatusInfo)

            If ReadCode = AsciiProtocol.eCODE.SUCCESS Then
                UpdateStatusText(Device.LoggSettings.Status = HP23.DeviceLogSettings.eLogStatus.LOG_RUNNING, LNG("$006OK"))
                ' Reassigning the source and resetting bindings makes the bound controls show the
                ' newly read sizes.
                DeviceStatusInfoBindingSource.DataSource = Device.StatusInfo
                DeviceStatusInfoBindingSource.ResetBindings(False)
                Var.INI.WriteUserEvt(Now, 343, Device.MFG.DeviceName & "/" & Device.MFG.SerialNumber & " " & _
                        Device.LoggSettings.GetBatchName(Number))

            Else
                UpdateStatusText(Device.LoggSettings.Status = HP23.DeviceLogSettings.eLogStatus.LOG_RUNNING, LNG("$010Error"))
            End If


        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


#End Region

#Region "Menu Ereignisse"


    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        ' Opens the help topic for the HP23 logging window.
        Hw4Help.ShowDocument(Hw4Help.Category.Logg_HP23)
    End Sub


    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        ' The dialog is disposed as soon as its modal session ends.
        Dim AboutDlg As New frmabout
        AboutDlg.ShowDialog()
        AboutDlg.Dispose()
    End Sub


#End Region

    ''' <summary>
    ''' Keeps the interval seconds on multiples of five. If gc is :10, stepping up to :11 jumps to
    ''' :15, and stepping down to :09 jumps to :05. If gc is :00, stepping down to :59 lands on :55.
    ''' Any other off-step value reverts to gc. Each correction raises this event again, and the
    ''' now-aligned value is stored in gc.
    ''' </summary>
    Private Sub dtpInterval_ValueChanged(sender As Object, e As EventArgs) Handles dtpInterval.ValueChanged
        Try


            If dtpInterval.Value.Second Mod 5 > 0 Then
                If dtpInterval.Value.Second = gc.Second + 1 Then
                    dtpInterval.Value = dtpInterval.Value.AddSeconds(4)
                Else
                    If dtpInterval.Value.Second = gc.Second - 1 Then
                        dtpInterval.Value = dtpInterval.Value.AddSeconds(-4)
                    Else

                        ' Handles the wrap of the seconds field from 0 down to 59, where the
                        ' one-step comparison with gc cannot match.
                        If dtpInterval.Value.Second = 59 And gc.Second = 0 Then
                            dtpInterval.Value = dtpInterval.Value.AddSeconds(-4)
                        Else
                            dtpInterval.Value = gc
                        End If

                    End If
                End If
            Else
                gc = dtpInterval.Value
            End If


        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Builds a two-line status text, for example "Recording: activated" followed by "Status: OK".
    ''' When logActive has no value, the first line is left blank.
    ''' </summary>
    Private Sub UpdateStatusText(ByVal logActive As Boolean?, ByVal statusText As String)
        Dim aktText As String = Environment.NewLine
        If logActive.HasValue Then
            aktText = String.Format("{0}: {1}", LNG("$040Aufzeichnen"), If(logActive.Value, LNG("$102aktiviert"), LNG("$101stoppt")))
        End If
        Dim fullStatusText As String = String.Format("{0}{1}{2}: {3}", aktText, Environment.NewLine, LNG("$041Status"), statusText)
        tsslStatus.Text = fullStatusText
    End Sub

    ''' <summary>
    ''' Immutable pair of a display name and a log mode value, exposed read-only through Name and
    ''' Value.
    ''' </summary>
    Private Class LoggMode

        Private myName As String
        Private myValue As HP23.DeviceLogSettings.eLogMode


        Public Sub New(ByVal Name As String, ByVal Value As HP23.DeviceLogSettings.eLogMode)
            myName = Name
            myValue = Value
        End Sub

        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property

        Public ReadOnly Property Value() As HP23.DeviceLogSettings.eLogMode
            Get
                Return myValue
            End Get
        End Property

    End Class

End Class
