' Reads a logging device's settings, shows its flash usage and logging state, and lets the user
' download the log, erase the flash, change the logging interval and start or stop logging. Both
' constructors read the device parameters through DalreFenFG2, and the Load handler then fills the
' form from the cached DalreFenFG2.Devices entry keyed by _Serial. Downloads run on a
' BackgroundWorker whose result goes to GenerateHeader and then GenerateData, which write either a
' tab-separated XLS text file or a LOG file with CRC16 check bytes. Erasing and interval
' programming run on plain threads while the UI thread pumps events until they end. Actions that
' change the device pass CheckWriteProtection first, and each success can write a user event or a
' programming protocol file.
Imports System.Collections.Generic
Imports JaldaTro.Model
Imports HW4

''' <summary>
''' Dialog to readout the logfile of a GPL
''' </summary>
Partial Public Class frmGplLogFG2
    Inherits MyBaseForm

    ''' <summary>
    ''' Index into IniFile.StrUnit, used only to look up the unit's serial number.
    ''' </summary>
    Private INI_Index As Integer
    ''' <summary>
    ''' Key into DalreFenFG2.Devices for every device read, write and cached value on this form.
    ''' </summary>
    Private _Serial As UInt32

    'Signs that user enter the right password
    Private _PasswordEntered As Boolean = False

    'Status of last flash cleared
    Private _ClearFlashStatus As Boolean

    'Status of programing intervall
    Private _ProgramIntervalStatus As Boolean

    'export file
    Private WithEvents _DownloadWorker As System.ComponentModel.BackgroundWorker = New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Target path and start time of the running download, set by StartDownload and read by the
    ''' progress callback and the completion handler.
    ''' </summary>
    Private _DownloadFileName As String
    Private _DownloadStartTime As Date

    ''' <summary>
    ''' Takes the unit index from Var.StrTrv_.iMem and reads the device parameters at once, so the
    ''' cached device data exists before the Load handler calls InitForm.
    ''' </summary>
    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'read index of eeprom form
        INI_Index = Var.StrTrv_.iMem


        _Serial = IniFile.StrUnit(INI_Index).sUnitSerialNumber

        ' Set to InProgress before the read so the status reflects the pending call; ReadData then
        ' replaces it with Success or Failed.
        CommunicationStatus = eStatus.InProgress
        ReadData()
    End Sub

    ''' <summary>
    ''' Same as the parameterless constructor, but the caller supplies the unit index directly.
    ''' </summary>
    Public Sub New(ByVal index As Integer)

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        INI_Index = index
        _Serial = IniFile.StrUnit(INI_Index).sUnitSerialNumber
        CommunicationStatus = eStatus.InProgress
        ReadData()
    End Sub

    ''' <summary>
    ''' Stops monitoring first so the parameter read has the device to itself. An exception is only
    ''' logged and leaves CommunicationStatus at InProgress.
    ''' </summary>
    Private Sub ReadData()
        Try
            DalreFenFG2.AbortMonitoring()
            If Not DalreFenFG2.ReadParameters(_Serial) Then
                CommunicationStatus = eStatus.Failed
            Else
                CommunicationStatus = eStatus.Success
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Repeats the parameter read when the base form asks for a retry.
    ''' </summary>
    Public Overrides Sub DoRetry()
        CommunicationStatus = eStatus.InProgress
        ReadData()
    End Sub

    ''' <summary>
    ''' Only runs the flash, interval and download-time setup when the device is in the cache; the
    ''' file format, rights and log settings steps run either way.
    ''' </summary>
    Private Sub InitForm()
        Try

            If DalreFenFG2.Devices.ContainsKey(_Serial) Then
                ' Percentage of the flash in use, e.g. FlashUsed 250,000 of FlashSize 1,000,000
                ' gives 25, shown as "250,000/1,000,000 (25%)".
                Dim FlashFillPercentage As Integer = CInt(CDbl(DalreFenFG2.Devices(_Serial).FlashUsed) / CDbl(DalreFenFG2.Devices(_Serial).FlashSize) * 100)
                lblFileSize.Text = Format(DalreFenFG2.Devices(_Serial).FlashUsed, "#,###,###") & "/"
                lblFileSize.Text &= Format(DalreFenFG2.Devices(_Serial).FlashSize, "#,###,###") & " (" & FlashFillPercentage & "%)"

                ' The interval is shown in a time picker as 1 Jan 2000 plus the interval, so 15
                ' minutes appears as 00:15:00; btChangeInterval_Click turns it back into seconds
                ' from the same base date.
                dtpInterval.Value = #1/1/2000#.Add(DalreFenFG2.Devices(_Serial).LogginInterval)
                ' The handler is attached only after the first value is set, so loading the device
                ' value does not fire it. It is then called once by hand to fill the flash-full
                ' and battery dates.
                AddHandler dtpInterval.ValueChanged, AddressOf dtpInterval_ValueChanged
                dtpInterval_ValueChanged(Nothing, Nothing)
                SetupDownloadTime()

            End If

            ' Restores the last chosen export format: 0 selects the text (XLS) file, any other
            ' value the binary (LOG) file.
            If IniFile.StrHW4Set.RoPcbFileFormat = 0 Then
                tsmTextFile.Checked = True
                tsmBinaryFile.Checked = False
            Else
                tsmTextFile.Checked = False
                tsmBinaryFile.Checked = True
            End If

            ' Missing rights disable buttons here. btStartStopLog ends up disabled when either
            ' WriteToDevice or DeleteLoggFiles is missing.
            If Not Var.meRight(Var.eUserRights.DownloadData) Then
                btStartDownload.Enabled = False
            End If
            If Not Var.meRight(Var.eUserRights.WriteToDevice) Then
                btChangeInterval.Enabled = False
                btStartStopLog.Enabled = False
            End If
            If Not Var.meRight(Var.eUserRights.DeleteLoggFiles) Then
                btStartStopLog.Enabled = False
            End If

            ' The image path is built from the application directory with a fixed file name.
            If IniFile.StrHW4Set.bShowBackgroundImageHW4 Then
                SetPanelBitmap(Var.AppDirectory & "/picture/picSYS1a0.bmp", pnlDownload)
            End If

            ' Runs last so the start/stop button text, status label and delete button match the
            ' device's logging state.
            ApplyLogSettings()

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Draws the image file stretched into a fixed 510×300 bitmap with nearest-neighbour scaling.
    ''' The source image is disposed at once, so the panel keeps only the copy and the file is not
    ''' held open.
    ''' </summary>
    Public Sub SetPanelBitmap(ByVal FileName As String, ByVal PanelRef As Panel)
        Dim BMap As Bitmap = New Bitmap(510, 300, Drawing.Imaging.PixelFormat.Format32bppPArgb)
        Dim g As Graphics
        g = System.Drawing.Graphics.FromImage(BMap)
        g.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
        Using img As Image = Image.FromFile(FileName)
            g.DrawImage(img, New System.Drawing.Rectangle(0, 0, 510, 300))
        End Using
        g.Dispose()
        PanelRef.BackgroundImage = BMap
    End Sub

    ''' <summary>
    ''' Asks for a target file, then starts the background download and disables the form until
    ''' DownloadWorker_completed re-enables it. Cancelling the dialog leaves everything unchanged.
    ''' </summary>
    Private Sub StartDownload()
        Try
            Dim dlg As New SaveFileDialog
            dlg.AddExtension = True
            dlg.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSaveLogFile
            ' The chosen menu format sets the extension, and GenerateData later picks its output
            ' format from that extension.
            If tsmTextFile.Checked Then
                dlg.DefaultExt = "XLS"
                dlg.Filter = LNG("$109LoggDatei") & " (*.XLS)|*.XLS"
            Else
                dlg.DefaultExt = "LOG"
                dlg.Filter = LNG("$110LoggDatei") & " (*.LOG)|*.LOG"
            End If
            If dlg.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            lblDownloadTime.Text = "..."
            ' Deletes a leftover temporary file from an earlier run before starting.
            Dim tempFilePath As String = My.Computer.FileSystem.SpecialDirectories.Temp() & "\hw4gp5Loggfile.tmp"
            If System.IO.File.Exists(tempFilePath) Then System.IO.File.Delete(tempFilePath)
            ProgressBar1.Value = 0
            _DownloadFileName = dlg.FileName
            _DownloadStartTime = Now()
            ' The start time must be set before the worker runs, because OnDownloadProgress
            ' measures elapsed time from it.
            _DownloadWorker.RunWorkerAsync()
            Me.Enabled = False

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the worker thread and must not touch controls; progress goes to OnDownloadProgress,
    ''' which moves itself back to the UI thread. A failure leaves Result as Nothing, which the
    ''' completion handler treats as a failed download.
    ''' </summary>
    Private Sub DownloadWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles _DownloadWorker.DoWork
        Try
            DalreFenFG2.AbortMonitoring()
            Dim data As LogFile = DalreFenFG2.DownloadData(_Serial, New Action(Of Integer)(AddressOf OnDownloadProgress))
            e.Result = data

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            e.Result = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork. It re-enables the form first, so the form is usable
    ''' again on both success and failure.
    ''' </summary>
    Private Sub DownloadWorker_completed(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles _DownloadWorker.RunWorkerCompleted
        Try
            Me.Enabled = True
            If e.Result IsNot Nothing Then
                lblDownloadTime.Text = "0s"
                ProgressBar1.Value = ProgressBar1.Maximum

                ' AndAlso makes the data get appended only if the header was written, since
                ' GenerateData adds to the file that GenerateHeader creates. Only when both
                ' succeed is the file opened in the viewer and the user event written.
                If GenerateHeader(_Serial, _DownloadFileName) AndAlso GenerateData(_Serial, _DownloadFileName, CType(e.Result, LogFile)) Then

                    'Open file
                    Dim frm As New frmViewData2
                    frm.Show()
                    frm.LoadFiles(New String() {_DownloadFileName})

                    Var.INI.WriteUserEvt(Now, 314, DalreFenFG2.Devices(_Serial).DeviceName & "/" & Format(_Serial, "X") & " " & _DownloadFileName)
                End If
            Else
                ' On failure the download-time estimate is reset from the flash usage, since the
                ' progress bar and label show the aborted run.
                MsgBox(Var.INI.ReadLanguageFile("[form.HP23Log]", "000114"), MsgBoxStyle.OkOnly, Var.INI.ReadLanguageFile("[form.HP23Log]", "000113"))
                SetupDownloadTime()
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Creates or overwrites the export file with the text header. This is sections [#I] and [#S],
    ''' one numbered section per available channel, the [#H] column line and the [#D] marker after
    ''' which GenerateData appends records. Returns False and logs on any exception.
    ''' </summary>
    Public Shared Function GenerateHeader(ByVal serial As UInt32, ByVal FileName As String) As Boolean
        Try

            Dim LoggFileName As String = IO.Path.GetFileName(FileName)
            Dim oFileInfo As New System.IO.FileInfo(FileName)

            ' GenerateData marks finished exports read-only, so the attribute is cleared first or
            ' overwriting the same file would fail.
            If oFileInfo.Exists Then
                oFileInfo.Attributes = IO.FileAttributes.Normal
            End If

            Dim writer As New IO.StreamWriter(FileName, False, Var.LogEncoding)
            writer.WriteLine("[#I]" & LNG("$200Gerätebeschreibung"))
            writer.WriteLine(DalreFenFG2.Devices(serial).Description)
            writer.WriteLine()
            writer.WriteLine("[#S]" & LNG("$201Geräte Info"))
            writer.WriteLine(LNG("$202Version") & " = " & DalreFenFG2.Devices(serial).Version)
            ' The serial number is written in decimal with eight digits, e.g. 1234 becomes
            ' "00001234".
            writer.WriteLine(LNG("$203Serienummmer") & " = " & Format(serial, "00000000"))
            writer.WriteLine(LNG("$204Dateiname") & " = " & LoggFileName)
            writer.WriteLine(LNG("$205Intervall") & " = " & DalreFenFG2.Devices(serial).LogginInterval.ToString())
            writer.WriteLine()

            Dim dev As DalreFenFG2.DeviceInfo = DalreFenFG2.Devices(serial)
            Dim logValues As New List(Of String)

            ' A channel index below zero means the device lacks that channel. Sections are
            ' numbered from the count of channels already written, so a device with only
            ' temperature and CO2 gets [#1] temperature and [#2] CO2 with no gap.
            If dev.HumiChannelIndex >= 0 Then
                writer.WriteLine(String.Format("[#{0}]", logValues.Count + 1))
                writer.WriteLine(LNG("$206Feuchte") & " = %" & IniFile.StrHW4Set.sUnitH)
                ' Alarm limits are written only when that channel's alarm is enabled; otherwise
                ' "-.-" stands in their place.
                writer.WriteLine(LNG("$207Alarm unten") & " = " & IIf(DalreFenFG2.Devices(serial).AlarmHumiEnable, DalreFenFG2.Devices(serial).AlarmHumiLo, "-.-"))
                writer.WriteLine(LNG("$208Alarn oben") & " = " & IIf(DalreFenFG2.Devices(serial).AlarmHumiEnable, DalreFenFG2.Devices(serial).AlarmHumiHi, "-.-"))
                writer.WriteLine()
                logValues.Add(LNG("$206Feuchte"))
            End If

            If dev.TempChannelIndex >= 0 Then
                writer.WriteLine(String.Format("[#{0}]", logValues.Count + 1))
                ' The unit text follows the program's temperature setting, matching the conversion
                ' GenerateData applies to text exports.
                writer.WriteLine(LNG("$209Temperatur") & " = " & IIf(IniFile.StrHW4Set.bUnitTemperature = 0, "°C", "°F"))
                writer.WriteLine(LNG("$207Alarm unten") & " = " & IIf(DalreFenFG2.Devices(serial).AlarmTempEnable, DalreFenFG2.Devices(serial).AlarmTempLo, "-.-"))
                writer.WriteLine(LNG("$208Alarn oben") & " = " & IIf(DalreFenFG2.Devices(serial).AlarmTempEnable, DalreFenFG2.Devices(serial).AlarmTempHi, "-.-"))
                writer.WriteLine()
                logValues.Add(LNG("$209Temperatur"))
            End If

            If dev.CO2ChannelIndex >= 0 Then
                writer.WriteLine(String.Format("[#{0}]", logValues.Count + 1))
                writer.WriteLine(LNG("$258CO2") & " = ppm")
                writer.WriteLine(LNG("$207Alarm unten") & " = " & IIf(DalreFenFG2.Devices(serial).AlarmCO2Enable, DalreFenFG2.Devices(serial).AlarmCO2Lo, "-.-"))
                writer.WriteLine(LNG("$208Alarn oben") & " = " & IIf(DalreFenFG2.Devices(serial).AlarmCO2Enable, DalreFenFG2.Devices(serial).AlarmCO2Hi, "-.-"))
                writer.WriteLine()
                logValues.Add(LNG("$258CO2"))
            End If

            writer.WriteLine("[#H]")
            ' The column line is date, time and then the channel names in the same humidity,
            ' temperature, CO2 order GenerateData uses for each record, so columns line up.
            Dim h As String = LNG("$210Datum") & vbTab & LNG("$211Zeit") & vbTab & String.Join(vbTab, logValues.ToArray)
            writer.WriteLine(h)
            writer.WriteLine()
            writer.WriteLine("[#D]")
            writer.Close()

            'Added ckecksum for the Header
            If LoggFileName.ToUpper.EndsWith("LOG") Then

                Dim fInfo As New IO.FileInfo(FileName)
                ' The header is read as raw bytes so the checksum covers exactly what is on disk
                ' in Var.LogEncoding.
                Dim NumBytes As Integer = CType(fInfo.Length, Integer)

                'Read complete header to variable
                Dim FileStream As New IO.FileStream(FileName, IO.FileMode.Open)
                Dim BinaryTextFileReader As New IO.BinaryReader(FileStream, System.Text.Encoding.Default)
                Dim ReadArray() As Byte = BinaryTextFileReader.ReadBytes(NumBytes)
                BinaryTextFileReader.Close()

                'Calculate check bytes
                Dim Value As Integer
                Dim ByteArray(2) As Byte
                ' Stored as 0, low byte, high byte; e.g. a CRC of 4660 (0x1234) appends 0, 52, 18.
                Value = Protocol.CRC16(ReadArray, NumBytes)
                ByteArray(0) = 0
                ByteArray(1) = Value Mod 256
                ByteArray(2) = Value \ 256

                Dim BinaryTextFileWriter As New IO.FileStream(FileName, IO.FileMode.Append)
                Dim binaryWriter As New IO.BinaryWriter(BinaryTextFileWriter)
                binaryWriter.Write(ByteArray)
                binaryWriter.Close()

            End If

            Return True
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Appends one record per log entry to the file after the header, as text lines for an XLS name
    ''' or 21-byte binary records for a LOG name. Any other extension writes nothing but still sets
    ''' the file read-only and returns True.
    ''' </summary>
    Public Shared Function GenerateData(ByVal serial As UInt32, ByVal FileName As String, ByVal logData As LogFile) As Boolean
        Try
            Dim s As String, i As Integer

            Dim userDevice As DalreFenFG2.DeviceInfo = DalreFenFG2.Devices(serial)

            If FileName.ToUpper.EndsWith("XLS") Then
                Dim writer As IO.StreamWriter = IO.File.AppendText(FileName)

                ' Each line is date, TAB, time, then each present channel's value with two
                ' decimals and a trailing TAB. A NaN value is written as "--.-".
                For Each item As LogItem In logData.LogEntries
                    s = Format(item.TimeStamp, "Short Date")
                    s &= vbTab
                    s &= Format(item.TimeStamp, "Long Time")
                    s &= vbTab

                    If userDevice.HumiChannelIndex >= 0 Then
                        If Single.IsNaN(item.Values(userDevice.HumiChannelIndex)) Then
                            s &= "--.-"
                        Else
                            s &= Format(item.Values(userDevice.HumiChannelIndex), "0.00")
                        End If
                        s &= vbTab
                    End If

                    If userDevice.TempChannelIndex >= 0 Then
                        If Single.IsNaN(item.Values(userDevice.TempChannelIndex)) Then
                            s &= "--.-"
                        Else
                            If IniFile.StrHW4Set.bUnitTemperature = 0 Then s &= Format(item.Values(userDevice.TempChannelIndex), "0.00")
                            ' With the Fahrenheit setting (1) the raw value is converted as
                            ' x·1.8+32, e.g. 20.00 becomes 68.00. Any setting other than 0 or 1
                            ' writes no value, only the TAB.
                            If IniFile.StrHW4Set.bUnitTemperature = 1 Then s &= Format((item.Values(userDevice.TempChannelIndex) * 1.8 + 32), "0.00")
                        End If
                        s &= vbTab
                    End If

                    If userDevice.CO2ChannelIndex >= 0 Then
                        If Single.IsNaN(item.Values(userDevice.CO2ChannelIndex)) Then
                            s &= "--.-"
                        Else
                            s &= Format(item.Values(userDevice.CO2ChannelIndex), "0.00")
                        End If
                        s &= vbTab
                    End If

                    writer.WriteLine(s)
                Next
                writer.Flush()
                writer.Close()

            ElseIf FileName.ToUpper.EndsWith("LOG") Then
                Dim fs As New System.IO.FileStream(FileName, IO.FileMode.Append)
                Dim writer As New System.IO.BinaryWriter(fs, System.Text.Encoding.Default)

                ' Record layout: bytes 0–3 time count, 4–7, 8–11 and 12–15 up to three Single
                ' values, 16–18 one status byte per value slot, 19–20 CRC16 of bytes 0–18, low
                ' byte first.
                Dim data As Byte() = New Byte(20) {}
                For Each de As LogItem In logData.LogEntries
                    ' The time is the seconds since 1 Jan 2000 divided by 5, and only the low four
                    ' bytes of the resulting Long are kept. Example: 00:01:00 on 1 Jan 2000 gives
                    ' 60 \ 5 = 12.
                    Array.Copy(BitConverter.GetBytes(DateDiff(DateInterval.Second, #1/1/2000#, de.TimeStamp) \ 5), data, 4)

                    ' Values are packed in the same channel order as the header, so slot 1 is the
                    ' first present channel, not always humidity.
                    Dim values As New List(Of Single)
                    If userDevice.HumiChannelIndex >= 0 Then
                        values.Add(de.Values(userDevice.HumiChannelIndex))
                    End If
                    If userDevice.TempChannelIndex >= 0 Then
                        values.Add(de.Values(userDevice.TempChannelIndex))
                    End If
                    If userDevice.CO2ChannelIndex >= 0 Then
                        values.Add(de.Values(userDevice.CO2ChannelIndex))
                    End If

                    ' Status 0 marks a valid value. Status 3 is used both for a NaN value and for
                    ' a slot with no channel.
                    If values.Count > 0 Then
                        Array.Copy(BitConverter.GetBytes(values(0)), 0, data, 4, 4) : data(16) = 0
                        If Single.IsNaN(values(0)) Then data(16) = 3
                    Else
                        data(16) = 3
                    End If

                    If values.Count > 1 Then
                        Array.Copy(BitConverter.GetBytes(values(1)), 0, data, 8, 4) : data(17) = 0
                        If Single.IsNaN(values(1)) Then data(17) = 3
                    Else
                        data(17) = 3
                    End If

                    If values.Count > 2 Then
                        Array.Copy(BitConverter.GetBytes(values(2)), 0, data, 12, 4) : data(18) = 0
                        If Single.IsNaN(values(2)) Then data(18) = 3
                    Else
                        data(18) = 3
                    End If

                    i = Protocol.CRC16(data, 19)
                    data(19) = i Mod 256
                    data(20) = i \ 256
                    writer.Write(data)
                Next
                writer.Flush()
                writer.Close()

            End If

            ' The finished export is made read-only, which is why GenerateHeader clears the
            ' attribute before writing the file again.
            Dim fileInfo1 As New System.IO.FileInfo(FileName)
            fileInfo1.Attributes = IO.FileAttributes.ReadOnly
            Return True

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' May be called from the worker thread; in that case it posts itself to the UI thread with
    ''' BeginInvoke and returns, so controls are only touched on the UI thread.
    ''' </summary>
    Private Sub OnDownloadProgress(ByVal progress As Integer)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of Integer)(AddressOf OnDownloadProgress), progress)
            Return
        End If

        ' Clamped to 0–100 because the value goes straight into ProgressBar1, whose maximum
        ' SetupDownloadTime sets to 100.
        progress = Math.Max(0, progress)
        progress = Math.Min(100, progress)

        ProgressBar1.Value = progress
        Dim elapsedDownloadSeconds As Double = (Now - _DownloadStartTime).TotalSeconds
        ' The estimate waits until more than 5 seconds have passed and progress is above zero,
        ' which avoids dividing by zero and wild early guesses. Example: 10 s at 25 % gives
        ' 10/25·100 − 10 = 30 s left.
        If elapsedDownloadSeconds > 5 And progress > 0 Then
            Dim remainingTimeS As Integer = CInt(elapsedDownloadSeconds / progress * 100 - elapsedDownloadSeconds)
            remainingTimeS = Math.Max(remainingTimeS, 0)
            If remainingTimeS < 60 Then
                lblDownloadTime.Text = remainingTimeS & "s"
            Else
                ' Times of a minute or more are shown as minutes and two-digit seconds, e.g. 125 s
                ' becomes "2m 05s".
                lblDownloadTime.Text = CStr(remainingTimeS \ 60) & "m " & Format(remainingTimeS Mod 60, "00") & "s"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Estimates download time from flash usage at 4000 per second, e.g. FlashUsed 300,000 gives 75
    ''' s, shown as "1m 15s". Also resets the progress bar to 0 of 100.
    ''' </summary>
    Private Sub SetupDownloadTime()
        Try
            Dim Sec1 As Integer = CInt(DalreFenFG2.Devices(_Serial).FlashUsed \ 4000)
            If Sec1 < 60 Then
                lblDownloadTime.Text = CStr(Sec1) & "s"
            Else
                lblDownloadTime.Text = CStr(Sec1 \ 60) & "m " & Format(Sec1 Mod 60, "00") & "s"
            End If
            ProgressBar1.Value = 0
            ProgressBar1.Maximum = 100

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing unless the flash holds data and the user confirms. The clear runs on a separate
    ''' thread while this method keeps pumping UI messages.
    ''' </summary>
    Private Sub EraseFlash()
        Try
            If (DalreFenFG2.Devices(_Serial).FlashUsed > 0) Then
                If MsgBox(LNG("$250Wirklich löschen?"), MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                    DalreFenFG2.AbortMonitoring()

                    Me.Cursor = Cursors.WaitCursor

                    ' Reset before the thread starts, so only a successful ClearFlash in
                    ' DoClearFlash can turn it True.
                    _ClearFlashStatus = False

                    Dim DeviceHandler As New Threading.Thread(AddressOf DoClearFlash)
                    DeviceHandler.Start(_Serial)

                    Me.Enabled = False
                    Panel1.Visible = True
                    ProgressBar2.Value = 0
                    ProgressBar2.Maximum = 200
                    ' The form is disabled, so DoEvents only repaints. ProgressBar2 counts up once
                    ' per 100 ms and wraps at 200, which shows activity, not real progress.
                    Do While DeviceHandler.IsAlive
                        Windows.Forms.Application.DoEvents()
                        If ProgressBar2.Value = ProgressBar2.Maximum Then ProgressBar2.Value = 0
                        ProgressBar2.Value = Math.Min(ProgressBar2.Value + 1, ProgressBar2.Maximum)
                        Threading.Thread.Sleep(100)
                    Loop

                    Panel1.Visible = False
                    Me.Cursor = Cursors.Default

                    ' On success the cached FlashUsed is zeroed so the size label and
                    ' download-time estimate match the empty flash without a new read.
                    If _ClearFlashStatus Then
                        DalreFenFG2.Devices(_Serial).FlashUsed = 0
                        lblFileSize.Text = CStr(DalreFenFG2.Devices(_Serial).FlashUsed)
                        SetupDownloadTime()

                        Var.INI.WriteUserEvt(Now, 311, DalreFenFG2.Devices(_Serial).DeviceName & " " & Format(_Serial, "X"))

                        MsgBox(LNG("$070erfolgreich"), MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                    Else
                        MsgBox(Var.INI.ReadLanguageFile("[HW4.Main]", "000041"), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
                    End If
                End If
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            ' Runs on every path, including an unconfirmed prompt or an exception, so the form is
            ' never left disabled.
            Me.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Thread entry for EraseFlash. The result goes to a field that EraseFlash reads only after the
    ''' thread has ended.
    ''' </summary>
    Private Sub DoClearFlash(ByVal serial As String)
        _ClearFlashStatus = DalreFenFG2.ClearFlash(CType(serial, UInt32))
    End Sub

    ''' <summary>
    ''' Thread entry for ProgramInterval. It writes the new interval into the cached device before
    ''' programming, because ProgramParameters sends the cached values. On failure the old interval
    ''' is put back so the cache matches the device.
    ''' </summary>
    Private Sub DoProgrammIntervall(ByVal newInterval As Integer)
        DalreFenFG2.AbortMonitoring()
        Dim oldInterval As TimeSpan = DalreFenFG2.Devices(_Serial).LogginInterval
        DalreFenFG2.Devices(_Serial).LogginInterval = New TimeSpan(0, 0, newInterval)
        _ProgramIntervalStatus = DalreFenFG2.ProgramParameters(_Serial)
        If Not _ProgramIntervalStatus Then DalreFenFG2.Devices(_Serial).LogginInterval = oldInterval
    End Sub

    ''' <summary>
    ''' Change status of button according the the logging status
    ''' </summary>
    Private Sub ApplyLogSettings()
        ' The delete button is enabled only while logging is stopped, and then only with the
        ' DeleteLoggFiles right.
        lblStatus.Text = IIf(Not DalreFenFG2.Devices(_Serial).LogginEnabled, LNG("$252"), LNG("$253"))
        UpdateStatusText(DalreFenFG2.Devices(_Serial).LogginEnabled)
        If DalreFenFG2.Devices(_Serial).LogginEnabled = False Then
            btDelFlash.Enabled = Var.meRight(Var.eUserRights.DeleteLoggFiles)
            btStartStopLog.Text = LNG("$256Start")
            lblStatus.Text = LNG("$252")
        Else
            btDelFlash.Enabled = False
            btStartStopLog.Text = LNG("$257Stop")
            lblStatus.Text = LNG("$253")
        End If
    End Sub


    ''' <summary>
    ''' Start a tread to program the intervall. GUI remains active.
    ''' </summary>
    Private Sub ProgramInterval(ByVal newInterval As Integer)
        ' Same wait pattern as EraseFlash, with the progress animation wrapping at 50. The status
        ' is reset first so a thread that throws leaves it False.
        Try
            Me.Cursor = Cursors.WaitCursor

            _ProgramIntervalStatus = False

            Dim DeviceHandler As New Threading.Thread(AddressOf DoProgrammIntervall)
            DeviceHandler.Start(newInterval)

            Me.Enabled = False
            Panel1.Visible = True
            ProgressBar2.Value = 0
            ProgressBar2.Maximum = 50
            Do While DeviceHandler.IsAlive
                Windows.Forms.Application.DoEvents()
                If ProgressBar2.Value = ProgressBar2.Maximum Then ProgressBar2.Value = 0
                ProgressBar2.Value = Math.Min(ProgressBar2.Value + 1, ProgressBar2.Maximum)
                Threading.Thread.Sleep(100)
            Loop

            Panel1.Visible = False
            Me.Cursor = Cursors.Default

            If _ProgramIntervalStatus Then
                Var.INI.WriteUserEvt(Now, 263, DalreFenFG2.Devices(_Serial).DeviceName & " " & Format(_Serial, "X"))

                MsgBox(LNG("$070erfolgreich"), MsgBoxStyle.Information + MsgBoxStyle.OkOnly, LNG("$071Zeit programmieren"))
            Else
                MsgBox(Var.INI.ReadLanguageFile("[HW4.Main]", "000041"), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            ' Re-enables the form on every path, including after an exception.
            Me.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' If write protection is active an actions changing the device state are rejected
    ''' </summary>
    ''' <returns>True is device is ready to accept a command</returns>
    Private Function CheckWriteProtection() As Boolean
        ' Asks for the access code at most once per form instance; after a correct code,
        ' _PasswordEntered makes later calls return True without asking. An empty or cancelled
        ' entry, a wrong code or an exception all return the default False.
        Try
            'Check if user has entered password
            If Not _PasswordEntered And DalreFenFG2.Devices(_Serial).WriteProtection Then
                Dim password As String = ProtectionInputBox.InputBox(Var.INI.ReadLanguageFile("[form.GPL]", "000068"), Var.INI.ReadLanguageFile("[form.GPL]", "000067"), 8, False).Trim
                If password > "" Then
                    If DalreFenFG2.CheckAccessCode(_Serial, password) Then
                        CheckWriteProtection = True
                        _PasswordEntered = True
                    Else
                        MsgBox(Var.INI.ReadLanguageFile("[form.GPL]", "000071"), MsgBoxStyle.Exclamation, Var.INI.ReadLanguageFile("[form.GPL]", "000067"))
                    End If
                End If
            Else
                Return True
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

#Region "MenuItems"
    ''' <summary>
    ''' InitForm runs before InitLanguage, so texts set by InitForm from LNG or rights stay as they
    ''' are unless the control has a numeric Tag, in which case the language file text replaces it.
    ''' </summary>
    Private Sub frmGpl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            InitForm()
            InitLanguage(Me)

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The cursor is restored in Finally even when the write-protection check exits early.
    ''' </summary>
    Private Sub btStartStopLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btStartStopLog.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If CheckWriteProtection() = False Then
                Exit Sub
            End If
            ' Flips the cached flag before programming, because ProgramParameters sends the cached
            ' values. On failure it is flipped back so the cache matches the device.
            DalreFenFG2.Devices(_Serial).LogginEnabled = Not DalreFenFG2.Devices(_Serial).LogginEnabled

            DalreFenFG2.AbortMonitoring()
            If Not DalreFenFG2.ProgramParameters(_Serial) Then
                DalreFenFG2.Devices(_Serial).LogginEnabled = Not DalreFenFG2.Devices(_Serial).LogginEnabled
                MsgBox(Var.INI.ReadLanguageFile("[HW4.Main]", "000041"), MsgBoxStyle.Critical + MsgBoxStyle.OkOnly)
            Else
                ' Only after a successful write is the protocol handled and the buttons and status
                ' updated to the new state.
                CheckMakeProtokoll()
                ApplyLogSettings()
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btDelFlash_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDelFlash.Click
        Try
            If Not CheckWriteProtection() Then Exit Sub
            EraseFlash()

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub btChangeInterval_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btChangeInterval.Click
        Try
            If Not CheckWriteProtection() Then Exit Sub
            ' The picker's value is turned back into seconds from the 1 Jan 2000 base, e.g.
            ' 01:30:00 becomes 5400.
            ProgramInterval(DateDiff(DateInterval.Second, #1/1/2000#, dtpInterval.Value))

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub btStartDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btStartDownload.Click
        Try
            StartDownload()

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub SchliessenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SchliessenToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub tsmTextFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmTextFile.Click
        ' Stores the choice in the settings so InitForm selects the same format the next time the
        ' form opens.
        IniFile.StrHW4Set.RoPcbFileFormat = 0
        tsmTextFile.Checked = True
        tsmBinaryFile.Checked = False
    End Sub

    Private Sub tsmBinaryFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmBinaryFile.Click
        IniFile.StrHW4Set.RoPcbFileFormat = 1
        tsmBinaryFile.Checked = True
        tsmTextFile.Checked = False
    End Sub

    Private Sub ProtokollErstellenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProtokollErstellenToolStripMenuItem.Click
        Try
            ' Passing False builds the protocol without writing user events. An empty result means
            ' generation failed, and no window is opened.
            Dim txt As String = GenerateProtocoll(False)
            If txt > "" Then
                Dim frm As frmShowTextFile = New frmShowTextFile(txt)
                frm.Show()
                frm.Owner = frmMain.GetMainRef
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        Hw4Help.ShowDocument(Hw4Help.Category.Logg_HC2LOGRC)
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Try
            Dim oAbout As New frmabout
            ' Disposed right after the modal dialog closes, since ShowDialog does not dispose the
            ' form.
            oAbout.ShowDialog()
            oAbout.Dispose()

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Clamps the picker to 60 seconds up to 12 hours, e.g. 00:00:30 becomes 00:01:00. It sets the
    ''' interval in the cache only long enough to compute the flash-full and battery-empty dates,
    ''' then restores it, so the device value changes only through btChangeInterval.
    ''' </summary>
    Private Sub dtpInterval_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim oSpanSave As TimeSpan = DalreFenFG2.Devices(_Serial).LogginInterval
        If dtpInterval.Value.TimeOfDay.TotalSeconds < 60 Then
            ' Setting Value here fires this handler again with the clamped value, which is already
            ' in range, so the nested call ends after one pass.
            dtpInterval.Value = #1/1/2000#.AddSeconds(60)
        End If
        If dtpInterval.Value.TimeOfDay.TotalSeconds > 60 * 60 * 12 Then
            dtpInterval.Value = #1/1/2000#.AddSeconds(60 * 60 * 12)
        End If

        DalreFenFG2.Devices(_Serial).LogginInterval = _
                    New TimeSpan(0, 0, CInt(dtpInterval.Value.TimeOfDay.TotalSeconds))

        lblFlashFullTime.Text = DalreFenFG2.Devices(_Serial).CalcFlashFullTime.ToShortDateString
        Dim oSpan As TimeSpan = DalreFenFG2.Devices(_Serial).CalcBattEmptySpan(Var.INI.AlarmSettings.WirelessAlarmBatteryLowLimit)
        lblBatEmptyTime.Text = Date.Now.Add(oSpan).ToShortDateString

        DalreFenFG2.Devices(_Serial).LogginInterval = oSpanSave
    End Sub


#End Region

    ''' <summary>
    ''' Walks the control tree and, for each control whose Tag is a number above zero, replaces its
    ''' text with the language entry keyed by that number padded to six digits, e.g. Tag 12 reads
    ''' key 000012. An empty entry keeps the designer text.
    ''' </summary>
    Private Sub InitLanguage(ByVal Contr As System.Windows.Forms.Control)
        Try
            If Val(Contr.Tag) > 0 Then
                Dim temp As String = Var.INI.ReadLanguageFile("[form.GplLog]", Format(Val(Contr.Tag), "000000"))
                If temp > "" Then Contr.Text = temp
            End If
            If Contr.Controls.Count > 0 Then
                For Each subContr As System.Windows.Forms.Control In Contr.Controls
                    InitLanguage(subContr)
                Next
            End If
            ' Menu and tree items are not in Controls, so MenuStrip and TreeView are handled
            ' separately. The type test is exact, so subclasses of these controls are not handled
            ' here.
            If Contr.GetType Is GetType(MenuStrip) Then
                Dim menuRef As MenuStrip = CType(Contr, MenuStrip)
                For Each subMenu As System.Windows.Forms.ToolStripMenuItem In menuRef.Items
                    InitMenu(subMenu)
                Next
            End If
            If Contr.GetType Is GetType(System.Windows.Forms.TreeView) Then
                Dim treeViewRef As TreeView = CType(Contr, TreeView)
                For Each childNode As System.Windows.Forms.TreeNode In treeViewRef.Nodes
                    InitTreeNode(childNode)
                Next
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same Tag lookup to a tree node and all its descendants.
    ''' </summary>
    Private Sub InitTreeNode(ByVal Node As TreeNode)
        Try
            If Val(Node.Tag) > 0 Then
                Dim temp As String = Var.INI.ReadLanguageFile("[form.GplLog]", Format(Val(Node.Tag), "000000"))
                If temp > "" Then Node.Text = temp
            End If
            For Each subNode As System.Windows.Forms.TreeNode In Node.Nodes
                InitTreeNode(subNode)
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Recurses only into ToolStripMenuItem children; separators and other item types are skipped.
    ''' </summary>
    Private Sub InitMenu(ByVal Menu As ToolStripMenuItem)
        Try
            If Val(Menu.Tag) > 0 Then
                Dim temp As String = Var.INI.ReadLanguageFile("[form.GplLog]", Format(Val(Menu.Tag), "000000"))
                If temp > "" Then Menu.Text = temp
            End If
            For Each subMenu As ToolStripItem In Menu.DropDownItems
                If subMenu.GetType Is GetType(ToolStripMenuItem) Then
                    InitMenu(CType(subMenu, ToolStripMenuItem))
                End If
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Shared Function LNG(ByVal TextConst As String) As String
        Try
            ' Text constants look like "$NNNtext". The three digits are looked up as a six-digit
            ' key in [form.GplLog]; if nothing is found, the digits are cut out. Example:
            ' "$206Feuchte" reads key 000206, otherwise it returns "Feuchte". An unset retVal
            ' compares equal to "" in VB, so a zero or non-numeric number falls back too.
            Dim NumConst As Integer = CInt(Val(TextConst.Substring(1, 3)))
            Dim retVal As String
            If NumConst > 0 Then
                retVal = Var.INI.ReadLanguageFile("[form.GplLog]", Format(NumConst, "000000"))
            End If
            If retVal = "" Then retVal = TextConst.Remove(0, 4)
            Return retVal

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return "???"
        End Try
    End Function

    ''' <summary>
    ''' Nothing happens unless one of the two protocol settings is on. With bNewUnitProcoll the file
    ''' is kept and user events are written. With only bNewUnitProcollOpen it is shown and then
    ''' deleted.
    ''' </summary>
    Private Sub CheckMakeProtokoll()
        Try
            If IniFile.StrHW4Set.bNewUnitProcollOpen Or IniFile.StrHW4Set.bNewUnitProcoll Then
                Dim FileName As String = GenerateProtocoll(IniFile.StrHW4Set.bNewUnitProcoll)

                If IniFile.StrHW4Set.bNewUnitProcollOpen Then
                    Dim frm As frmShowTextFile = New frmShowTextFile(FileName)
                    frm.Show()
                    frm.Owner = frmMain.GetMainRef
                End If

                If Not IniFile.StrHW4Set.bNewUnitProcoll Then
                    ' The one-second wait gives the viewer window time to open the file before it
                    ' is deleted. The read-only flag set by GenerateProtocoll is cleared first so
                    ' the delete can succeed.
                    Threading.Thread.Sleep(1 * 1000)
                    Dim oFileInfo As New System.IO.FileInfo(FileName)

                    If oFileInfo.Exists Then
                        oFileInfo.Attributes = IO.FileAttributes.Normal
                    End If
                    System.IO.File.Delete(FileName)
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Writes a protocol text file that is then checksummed and set read-only, and returns its
    ''' path, or "" on failure. With UserEvent True it also writes user events for the file name and
    ''' checksum.
    ''' </summary>
    Private Function GenerateProtocoll(ByVal UserEvent As Boolean) As String
        Try
            Dim FileName As String = ""
            FileName = ""

            Dim Name As String = Format(_Serial, "X") & "_PROG"
            Dim Ext As String
            If IniFile.StrHW4Set.sNewProtocoOpenWith = "DOC" Then
                Ext = ".doc"
            Else
                Ext = ".txt"
            End If
            Dim Index1 As String, PathFile As String = IniFile.StrHW4Set.sDefaultPathProtokollFile & "\", i As Integer
            ' Uses the first unused index, e.g. serial 0x1A2B with _0 and _1 already present gives
            ' "1A2B_PROG_2.txt". Str adds a leading space for positive numbers, which Trim
            ' removes.
            For i = 0 To 99999
                Index1 = Str(i).Trim
                FileName = PathFile & Name & "_" & Index1 & Ext
                If Not System.IO.File.Exists(FileName) Then
                    Exit For
                End If
            Next i

            Dim Second As String = "__________________________________________________"
            'write the header of the file
            '------------------------------------
            Dim writer As New IO.StreamWriter(FileName, False, System.Text.Encoding.Default)
            writer.WriteLine(LNG("$190Programmierprotokoll"))
            writer.WriteLine(Second)
            writer.WriteLine(LNG("$191Datum und Zeit"))
            writer.WriteLine(LNG("$192Datum") & " : " & Format(Now, "Long date"))
            writer.WriteLine(LNG("$193Zeit") & " : " & Format(Now, "Long time"))

            ' Device sections are written only when the device is in the cache, so a protocol can
            ' still be produced without it.
            If DalreFenFG2.Devices.ContainsKey(_Serial) Then
                writer.WriteLine(Second)
                writer.WriteLine(LNG("$220SystemInfo"))
                writer.WriteLine(LNG("$221Gerät") & " : " & DalreFenFG2.Devices(_Serial).DeviceName)
                writer.WriteLine(LNG("$222Version") & " : " & DalreFenFG2.Devices(_Serial).Version)
                writer.WriteLine(LNG("$223Serienummer") & " : " & DalreFenFG2.Devices(_Serial).Serial)
                writer.WriteLine(Second)
                writer.WriteLine(LNG("$229Einstellungen"))
                Dim Enabled As Object = IIf(DalreFenFG2.Devices(_Serial).LogginEnabled, LNG("$253"), LNG("$252"))
                writer.WriteLine(LNG("$251Status") & " : " & Enabled)
                Dim oSpan As TimeSpan = DalreFenFG2.Devices(_Serial).LogginInterval
                writer.WriteLine(LNG("$064Intervall") & " : " & oSpan.ToString)
            End If
            writer.WriteLine(Second)
            writer.WriteLine(LNG("$194User") & ": " & Var.sMeName)
            writer.WriteLine(LNG("$195Beschreibung") & ": " & Var.sMeDescript)
            writer.WriteLine("")
            writer.WriteLine(LNG("$196HW4Version") & ": " & Var.GetHW4Version)
            writer.WriteLine(LNG("$197HW4ID") & ": " & Format(IniFile.StrLiscense.ByLiscenseID, "00") & " " & Format(IniFile.StrLiscense.lLiscenseSNR, "00000000"))

            If IniFile.StrHW4Set.bUserControl Then
                writer.WriteLine(Second)
                writer.WriteLine(LNG("$198DateiBenutzerüberwachung"))
                writer.WriteLine(IniFile.StrHW4Set.sDefaultPathSEventUserFile & "\HW4USER_" & Format(Now.Year, "0000") & ".evt")
            End If
            writer.WriteLine(Second)
            writer.WriteLine(LNG("$199Signatur"))
            writer.Close()
            ' The checksum is added after the writer is closed so it covers the complete text. Its
            ' returned value is what the user event records.
            Dim sChkSum As String = Var.INI.AddChkSum(FileName, False)

            Dim oFileInfo As New System.IO.FileInfo(FileName)
            If oFileInfo.Exists Then
                oFileInfo.Attributes = IO.FileAttributes.ReadOnly
            End If

            If UserEvent Then
                Var.INI.WriteUserEvt(Now, 264, FileName)
                Var.INI.WriteUserEvt(Now, 266, sChkSum)
            End If
            Return FileName

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' A value fills the status strip with the recording state; Nothing leaves only a line break.
    ''' </summary>
    Private Sub UpdateStatusText(ByVal logActive? As Boolean)
        Dim s As String = Environment.NewLine
        If logActive.HasValue Then
            s = String.Format("{0}: {1}", LNG("$001Aufzeichnen"), If(logActive.Value, LNG("$253aktiviert"), LNG("$252stoppt")))
        End If
        tsslStatus.Text = s
    End Sub
End Class
