' Drives the logger's recording and log download from this form, and writes the downloaded log out
' as a tab-style XLS text file or a binary LOG file. Start and stop write the log settings to the
' device synchronously while a second worker animates a short progress bar. Download first sizes
' the progress bar from the status info, then runs a background read, with a 250 ms timer showing
' progress from the device's receive count. When the read finishes, the chosen file extension
' selects the XLS or LOG generator, and the result opens in a viewer. Each written file ends up
' read-only.
Imports System.IO
Imports System.ComponentModel
Imports System.Threading
Imports IxlaVia
Imports IxlaVia.AsciiProtocol
Imports System.Runtime.InteropServices
Imports System.Text


Partial Public Class frmHP23Log
    Inherits MyBaseForm

    ''' <summary>
    ''' Starts recording by sending the full settings block with status running, then re-reads the
    ''' settings so the display shows what the device actually holds.
    ''' </summary>
    Private Sub btStartLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btStartLog.Click
        Try

            If CheckWriteProtection() = False Then Exit Sub

            If Device.LoggSettings.Intervall = TimeSpan.FromSeconds(0) Then
                ShowToolTip(LNG("$050Intervall darf nicht null sein"), dtpInterval)
                Exit Sub
            End If


            pbProgress.Maximum = 5
            ProgressWorker = New BackgroundWorker
            ProgressWorker.WorkerReportsProgress = True
            ' Reports steps 0 to 5, 200 ms apart, so the bar moves while the blocking Write below
            ' runs on the UI thread; assigning the field re-attaches the Handles clauses to the
            ' new worker.
            ProgressWorker.RunWorkerAsync(5)

            Device.LoggSettings.Status = HP23.DeviceLogSettings.eLogStatus.LOG_RUNNING
            Device.LoggSettings.WriteMode = HP23.DeviceLogSettings.eWriteMode.WRITE_ALL

            ' At least one humidity channel must log; if neither is set, probe 1 is forced on.
            ' Temperature then follows humidity per probe: for example, Probe1Humi False and
            ' Probe2Humi True gives Probe1Temp False and Probe2Temp True.
            If Device.LoggSettings.Probe1Humi = False And Device.LoggSettings.Probe2Humi = False Then
                Device.LoggSettings.Probe1Humi = True
            End If

            Device.LoggSettings.Probe1Temp = Device.LoggSettings.Probe1Humi
            Device.LoggSettings.Probe2Temp = Device.LoggSettings.Probe2Humi

            Device.LoggSettings.Probe1Calc = False
            Device.LoggSettings.Probe2Calc = False

            ' Write blocks until the device answers; the loop after it pumps messages so queued
            ' ProgressChanged events run, and the bar finishes before it is hidden.
            Dim Cmdret As eCODE = Device.Write(Device.LoggSettings, -1)
            While ProgressWorker.IsBusy
                System.Windows.Forms.Application.DoEvents()
            End While
            pbProgress.Visible = False

            If Cmdret = eCODE.SUCCESS Then
                Var.INI.WriteUserEvt(Now, 337, Device.MFG.DeviceName & " " & Device.Measure.Serialnumber)
                WriteFDAInfo()
                ' Settings are re-read only on success, so the running flag passed to
                ' UpdateStatusText reflects the device; in the error branch it comes from the
                ' in-memory settings set above.
                Cmdret = Device.Read(Device.LoggSettings)
                ShowData()
                CheckMakeProtokoll()
                UpdateStatusText(Device.LoggSettings.Status = HP23.DeviceLogSettings.eLogStatus.LOG_RUNNING, LNG("$006OK"))
            Else
                UpdateStatusText(Device.LoggSettings.Status = HP23.DeviceLogSettings.eLogStatus.LOG_RUNNING, LNG("$010Error"))
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Stops recording with the same synchronous write-and-animate sequence as start, but without
    ''' changing the probe channel selection.
    ''' </summary>
    Private Sub btStopLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btStopLog.Click
        Try

            If CheckWriteProtection() = False Then Exit Sub

            pbProgress.Maximum = 5
            ProgressWorker = New BackgroundWorker
            ProgressWorker.WorkerReportsProgress = True
            ProgressWorker.RunWorkerAsync(5)

            Device.LoggSettings.Status = HP23.DeviceLogSettings.eLogStatus.LOG_STOPPED
            Device.LoggSettings.WriteMode = HP23.DeviceLogSettings.eWriteMode.WRITE_ALL

            Dim Cmdret As eCODE = Device.Write(Device.LoggSettings, -1)
            While ProgressWorker.IsBusy
                System.Windows.Forms.Application.DoEvents()
            End While
            pbProgress.Visible = False

            If Cmdret = eCODE.SUCCESS Then
                Var.INI.WriteUserEvt(Now, 338, Device.MFG.DeviceName & " " & Device.Measure.Serialnumber)
                WriteFDAInfo()
                Cmdret = Device.Read(Device.LoggSettings)
                ShowData()
                CheckMakeProtokoll()
                UpdateStatusText(Device.LoggSettings.Status = HP23.DeviceLogSettings.eLogStatus.LOG_RUNNING, LNG("$006OK"))
            Else
                UpdateStatusText(Device.LoggSettings.Status = HP23.DeviceLogSettings.eLogStatus.LOG_RUNNING, LNG("$010Error"))
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Estimates download seconds as LoggFileSize times 0.0011, rounded up, and sizes the bar as
    ''' twice the size plus 10. For example, 10000 gives 11 s and a maximum of 20010. It uses the
    ''' status info from the last read, not a fresh one.
    ''' </summary>
    Private Sub SetupDownloadTime()
        Try

            DownloadTime = Math.Ceiling(Device.StatusInfo.LoggFileSize * 0.0011)
            lblDownloadTime.Text = Format(DownloadTime, "0") & "s"
            ProgressBar1.Value = 0
            ProgressBar1.Maximum = Device.StatusInfo.LoggFileSize * 2 + 10

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Only the extension of the name the user chooses decides the output format later; the menu
    ''' check only picks the dialog's default extension and filter.
    ''' </summary>
    Private Sub btDownload_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btDownload.Click
        Try

            SetupDownloadTime()

            Dim SaveFileDialog As New SaveFileDialog
            SaveFileDialog.AddExtension = True
            SaveFileDialog.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSaveLogFile
            If tsmTextFile.Checked Then
                SaveFileDialog.DefaultExt = "XLS"
                SaveFileDialog.Filter = LNG("$109LoggDatei") & " (*.XLS)|*.XLS"
            Else
                SaveFileDialog.DefaultExt = "LOG"
                SaveFileDialog.Filter = LNG("$110LoggDatei") & " (*.LOG)|*.LOG"
            End If

            If SaveFileDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                DownloadFileName = SaveFileDialog.FileName
                ' Hands the current log settings to the log file object before the background read
                ' fills it.
                Device.LoggFile.StatusInfo = Device.LoggSettings
                ' A new timer is assigned to the field, which re-attaches the TimerTick handler;
                ' it stays running until DownloadWorker_completed stops it.
                DownloadTimer = New System.Windows.Forms.Timer
                DownloadTimer.Interval = 250
                DownloadTimer.Start()
                DownloadWorker.RunWorkerAsync()
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on a pool thread and only sleeps and reports; e.Argument is the last step, so an
    ''' argument of 5 produces six reports over about 1.2 s.
    ''' </summary>
    Private Sub ProgressWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles ProgressWorker.DoWork
        Try
            'Figure this runs in a seperate thread
            'So I can do slow stuff here..
            For i As Integer = 0 To CInt(e.Argument)
                ProgressWorker.ReportProgress(i)
                Thread.Sleep(200)
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Raised on the UI thread. Step 0 shows the bar and the sending status; later steps are
    ''' clamped so a step at or above Maximum sets the bar full instead of going out of range.
    ''' </summary>
    Private Sub ProgressWorker_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs) Handles ProgressWorker.ProgressChanged
        Try

            If e.ProgressPercentage = 0 Then
                UpdateStatusText(Device.LoggSettings.Status = HP23.DeviceLogSettings.eLogStatus.LOG_RUNNING, LNG("$009Daten senden"))
                pbProgress.Visible = True
                pbProgress.Value = 0
            End If

            If e.ProgressPercentage < pbProgress.Maximum Then
                pbProgress.Value = e.ProgressPercentage
            Else
                pbProgress.Value = pbProgress.Maximum
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Runs off the UI thread. It re-reads the status for the current file size, then reads the
    ''' whole log; the eCODE goes to e.Result, and any exception becomes EXCEPTION_ERROR, so the
    ''' completed handler always gets a code.
    ''' </summary>
    Private Sub DownloadWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles DownloadWorker.DoWork

        Try


            Dim TmpResult As AsciiProtocol.eCODE

            TmpResult = Device.Read(Device.StatusInfo)
            Device.LoggFile.ReadFileSize = Device.StatusInfo.LoggFileSize
            ' Sizes below 39980 get 20 extra bytes requested, for example 1000 becomes 1020; from
            ' 39980 upward the size is used as reported, so the request stays below 40000.
            If Device.LoggFile.ReadFileSize < 39980 Then Device.LoggFile.ReadFileSize += 20

            TmpResult = Device.Read(Device.LoggFile)
            e.Result = TmpResult

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            e.Result = AsciiProtocol.eCODE.EXCEPTION_ERROR
        End Try
    End Sub
    ''' <summary>
    ''' Runs on the UI thread after the read. On success it fills the bar, refreshes the properties,
    ''' writes the file by extension and opens it in the viewer. A name ending in neither XLS nor
    ''' LOG writes nothing but still opens the viewer. On failure it shows a message and resets the
    ''' estimate.
    ''' </summary>
    Private Sub DownloadWorker_completed(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles DownloadWorker.RunWorkerCompleted
        Try

            DownloadTimer.Stop()

            If e.Result = eCODE.SUCCESS Then
                lblDownloadTime.Text = "0s"
                ProgressBar1.Value = ProgressBar1.Maximum

                'Properties have changed after download full Log file!!!
                Device.Read(Device.Properties)

                ' Matching is case-insensitive through ToUpper, so a name ending in .xls or .Xls
                ' also picks the XLS writer.
                If DownloadFileName.ToUpper.EndsWith("XLS") Then
                    GenerateXLSFile(DownloadFileName, Device)
                End If
                If DownloadFileName.ToUpper.EndsWith("LOG") Then
                    GenerateLOGFile(DownloadFileName, Device)
                End If

                Dim frm As New frmViewData2
                frm.Show()
                frm.LoadFiles(New String() {DownloadFileName})
                Var.INI.WriteUserEvt(Now, 314, Device.MFG.DeviceName & "/" & Device.MFG.SerialNumber & " " & DownloadFileName)
            Else
                MsgBox(LNG("$114Fehler beim Auslesen"), , LNG("$113Logfile auslesen"))
                SetupDownloadTime()
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Writes a batch export in the same text layout as GenerateXLSFile, always for probe index 0,
    ''' with the batch number passed to AppendHeader in place of -1. Errors are logged and rethrown
    ''' to the caller.
    ''' </summary>
    Private Sub GenerateBatchXLSFile(ByVal FileName As String, ByVal Batch As Integer)
        Try

            ' Only the bare file name goes into the header.
            Dim FileNameWoPath = IO.Path.GetFileName(FileName)

            Dim myFile As New FileInfo(FileName)
            ' A file left read-only by an earlier export is made writable first; otherwise the
            ' StreamWriter would fail to overwrite it.
            If myFile.Exists Then myFile.Attributes = FileAttributes.Normal
            Using AppStream As New StreamWriter(FileName, False, System.Text.Encoding.Default)

            AppendHeader(Device, FileNameWoPath, AppStream, Batch, 0)
            AppendBatchData(AppStream)
            AppStream.Flush()
            AppStream.Close()
            End Using
            ' myFile was made before the file existed: it reads the file anew first.
            myFile.Refresh()
            myFile.Attributes = FileAttributes.ReadOnly

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Maps a calculated quantity to whichever unit the device properties hold for that kind of
    ''' value. A calculation outside these groups returns Nothing, which is the enum's default
    ''' value.
    ''' </summary>
    Private Shared Function GetCalcUnit(ByVal device As HP23, ByVal Calculation As HP23.ProbeSettings.eCalculation) As HP23.HP23Properties.eUnit
        If Calculation = HP23.ProbeSettings.eCalculation.CALC_DEWPOINT_DP Or _
            Calculation = HP23.ProbeSettings.eCalculation.CALC_FROSTPOINT_FP Or _
            Calculation = HP23.ProbeSettings.eCalculation.CALC_WETBULB_Tw Then
            Return device.Properties.UnitTemp
        ElseIf Calculation = HP23.ProbeSettings.eCalculation.CALC_ENTHALPY_H Then
            Return device.Properties.UnitEnthalpie
        ElseIf Calculation = HP23.ProbeSettings.eCalculation.CALC_PARTIAL_PR_E Or _
            Calculation = HP23.ProbeSettings.eCalculation.CALC_SATURATION_PR_Ew Then
            Return device.Properties.UnitPressure
        ElseIf Calculation = HP23.ProbeSettings.eCalculation.CALC_VAPOR_CONC_Dv Or _
            Calculation = HP23.ProbeSettings.eCalculation.CALC_CONC_AT_SAT_Dvs Then
            Return device.Properties.UnitConcVolume
        ElseIf Calculation = HP23.ProbeSettings.eCalculation.CALC_SPEC_HUMI_Q Or _
            Calculation = HP23.ProbeSettings.eCalculation.CALC_MIXING_RATIO_R Then
            Return device.Properties.UnitConcWeigth
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Starts from the input and replaces it only when the mapped unit is one of the six non-metric
    ''' units listed; for UNIT_F, 20 becomes 20 * 1.8 + 32 = 68. Any other unit returns the value
    ''' unchanged.
    ''' </summary>
    Private Function ConvertToEnglish(ByVal Value As Single, ByVal Calculation As HP23.ProbeSettings.eCalculation) As Single
        Try
            ConvertToEnglish = Value
            If GetCalcUnit(Device, Calculation) = HP23.HP23Properties.eUnit.UNIT_F Then ConvertToEnglish = Value * 1.8 + 32
            If GetCalcUnit(Device, Calculation) = HP23.HP23Properties.eUnit.UNIT_InHG Then ConvertToEnglish = Value / 33.8638
            If GetCalcUnit(Device, Calculation) = HP23.HP23Properties.eUnit.UNIT_PSI Then ConvertToEnglish = Value * 0.0145037
            If GetCalcUnit(Device, Calculation) = HP23.HP23Properties.eUnit.UNIT_BTUlb Then ConvertToEnglish = Value * 0.4299 + 7.68
            If GetCalcUnit(Device, Calculation) = HP23.HP23Properties.eUnit.UNIT_grft3 Then ConvertToEnglish = Value * 0.437
            If GetCalcUnit(Device, Calculation) = HP23.HP23Properties.eUnit.UNIT_grlb Then ConvertToEnglish = Value * 7
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' A probe counts as logged if any of its humidity, temperature or calc flags is set. One
    ''' logged probe gives a single header and data block for its index; two give blocks wrapped in
    ''' [#T1]/[#/T1] and [#T2]/[#/T2], each headed by the probe description. With no probe logged,
    ''' the file is created empty. Errors are logged and not rethrown.
    ''' </summary>
    Public Shared Sub GenerateXLSFile(ByVal fileName As String, ByVal device As HP23)
        Dim Prob1 As Boolean
        Dim Prob2 As Boolean
        Try

            If device.LoggSettings.Probe1Humi Or device.LoggSettings.Probe1Temp Or device.LoggSettings.Probe1Calc Then Prob1 = True
            If device.LoggSettings.Probe2Humi Or device.LoggSettings.Probe2Temp Or device.LoggSettings.Probe2Calc Then Prob2 = True

            Dim fileNameWoPath = IO.Path.GetFileName(fileName)

            Dim myFile As New FileInfo(fileName)
            If myFile.Exists Then myFile.Attributes = FileAttributes.Normal
            Using AppStream As New StreamWriter(fileName, False, Encoding.Default)

            If Prob1 = True And Prob2 = False Then
                AppendHeader(device, fileNameWoPath, AppStream, -1, 0)
                AppendData(device, AppStream, 0)
            End If
            If Prob1 = False And Prob2 = True Then
                AppendHeader(device, fileNameWoPath, AppStream, -1, 1)
                AppendData(device, AppStream, 1)
            End If

            If Prob1 = True And Prob2 = True Then
                AppStream.WriteLine("[#T1]")
                AppStream.WriteLine(device.Properties.Probes(0).Description)
                AppStream.WriteLine()

                AppendHeader(device, fileNameWoPath, AppStream, -1, 0)
                AppendData(device, AppStream, 0)

                AppStream.WriteLine("[#/T1]")
                AppStream.WriteLine()
                AppStream.WriteLine("[#T2]")
                AppStream.WriteLine(device.Properties.Probes(1).Description)
                AppStream.WriteLine()

                AppendHeader(device, fileNameWoPath, AppStream, -1, 1)
                AppendData(device, AppStream, 1)

                AppStream.WriteLine("[#/T2]")
            End If

            AppStream.Flush()
            AppStream.Close()
            End Using
            myFile.Refresh()
            ' The file is left read-only after writing, and the next export of the same name
            ' clears that attribute again before writing.
            myFile.Attributes = FileAttributes.ReadOnly


        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Computes CRC16 over every byte in the stream so far and appends three bytes: a zero, then
    ''' the low byte, then the high byte. For example, a CRC of 0x1234 appends 00 34 12. Callers
    ''' must flush their StreamWriter first, or buffered header text is left out of both the CRC and
    ''' the stream.
    ''' </summary>
    Private Shared Sub AppendCheckSum(ByVal MemStream As MemoryStream)
        Try
            Dim myFileArray As Byte()
            myFileArray = MemStream.ToArray()

            Dim CheckSum As Integer
            Dim carr(2) As Byte

            CheckSum = Protocol.CRC16(myFileArray, myFileArray.Length)
            carr(0) = 0
            carr(1) = CheckSum Mod 256
            carr(2) = CheckSum \ 256

            MemStream.WriteByte(carr(0))
            MemStream.WriteByte(carr(1))
            MemStream.WriteByte(carr(2))

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a binary batch export in memory: the text header in Var.LogEncoding, its checksum,
    ''' then AppendBinBatchData. The whole buffer is then written at once to a newly created file.
    ''' Errors are rethrown after logging.
    ''' </summary>
    Private Sub GenerateBatchLOGFile(ByVal FileName As String, ByVal Batch As Integer)
        Try

            Dim FileNameWoPath = IO.Path.GetFileName(FileName)

            Dim myFile As New FileInfo(FileName)
            If myFile.Exists Then myFile.Attributes = FileAttributes.Normal
            Dim MemStream As New MemoryStream()
            Dim AppStream As New StreamWriter(MemStream, Var.LogEncoding)

            AppendHeader(Device, FileNameWoPath, AppStream, Batch, 0)
            AppStream.Flush()
            AppendCheckSum(MemStream)
            AppendBinBatchData(MemStream)

            Using MyFileStream As New FileStream(FileName, FileMode.Create, FileAccess.Write)
            MemStream.WriteTo(MyFileStream)
            MemStream.Close()
            MyFileStream.Flush()
            MyFileStream.Close()
            End Using

            myFile.Refresh()
            myFile.Attributes = FileAttributes.ReadOnly


        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds the binary LOG in memory and writes it in one piece. Each probe block is a text
    ''' header, a checksum over that header, then binary records. With both probes, probe 1's block
    ''' is followed by 0xFE and twenty 0xFF bytes, then probe 2's block. With no probe logged, the
    ''' file is created empty.
    ''' </summary>
    Public Shared Sub GenerateLOGFile(ByVal fileName As String, ByVal device As HP23)
        Dim Prob1 As Boolean
        Dim Prob2 As Boolean
        Try

            If device.LoggSettings.Probe1Humi Or device.LoggSettings.Probe1Temp Or device.LoggSettings.Probe1Calc Then Prob1 = True
            If device.LoggSettings.Probe2Humi Or device.LoggSettings.Probe2Temp Or device.LoggSettings.Probe2Calc Then Prob2 = True

            Dim fileNameWoPath = IO.Path.GetFileName(fileName)

            Dim myFile As New FileInfo(fileName)
            If myFile.Exists Then myFile.Attributes = FileAttributes.Normal
            Dim MemStream As New MemoryStream()
            Dim AppStream As New StreamWriter(MemStream, Var.LogEncoding)


            If Prob1 = True And Prob2 = False Then
                AppendHeader(device, fileNameWoPath, AppStream, -1, 0)
                ' The flush must come before AppendCheckSum, which reads MemStream directly;
                ' without it the header text would still sit in the writer's buffer.
                AppStream.Flush()
                AppendCheckSum(MemStream)
                AppendBinData(device, MemStream, 0)
            End If
            If Prob1 = False And Prob2 = True Then
                AppendHeader(device, fileNameWoPath, AppStream, -1, 1)
                AppStream.Flush()
                AppendCheckSum(MemStream)
                AppendBinData(device, MemStream, 1)
            End If


            If Prob1 = True And Prob2 = True Then
                AppendHeader(device, fileNameWoPath, AppStream, -1, 0)
                AppStream.Flush()
                AppendCheckSum(MemStream)
                AppendBinData(device, MemStream, 0)

                'Ende Probe1
                MemStream.WriteByte(CByte(&HFE))

                Dim i As Integer
                For i = 0 To 19
                    MemStream.WriteByte(CByte(255))
                Next

                'Probe 2
                Dim MemStream2 As New MemoryStream()
                Dim AppStream2 As New StreamWriter(MemStream2, Var.LogEncoding)
                AppendHeader(device, fileNameWoPath, AppStream2, -1, 1)
                AppStream2.Flush()
                AppendCheckSum(MemStream2)
                AppendBinData(device, MemStream2, 1)
                MemStream2.WriteTo(MemStream)
                MemStream2.Close()
            End If

            Using MyFileStream As New FileStream(fileName, FileMode.Create, FileAccess.Write)
            MemStream.WriteTo(MyFileStream)
            MemStream.Close()
            MyFileStream.Flush()
            MyFileStream.Close()
            End Using

            myFile.Refresh()
            myFile.Attributes = FileAttributes.ReadOnly


        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Estimates the remaining seconds as DownloadTime times (1 - ReceiveCount / Maximum); with 11
    ''' s, a maximum of 20010 and 5003 bytes received, that is about 8.25, shown as "8s". The bar is
    ''' only moved while the count is within its maximum, so it cannot go out of range.
    ''' </summary>
    Private Sub TimerTick(ByVal sender As Object, ByVal e As EventArgs) Handles DownloadTimer.Tick
        Try
            lblDownloadTime.Text = Format(DownloadTime - DownloadTime * (Device.ReceiveCount / ProgressBar1.Maximum), "0") & "s"
            If Device.ReceiveCount <= ProgressBar1.Maximum Then
                ProgressBar1.Value = Device.ReceiveCount
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


#Region " Windows Form Designer generated code "

#End Region

End Class
