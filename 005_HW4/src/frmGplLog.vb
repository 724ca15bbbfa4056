' Reads one logger device's parameters and shows its flash usage, logging interval and recording
' state. It downloads the device's log into a tab-separated text file or a binary file with
' checksums, and it can erase the flash, start or stop recording and reprogram the interval. The
' constructors resolve the serial and call ReadData, and Load then fills the controls through
' InitForm and InitLanguage. Each device access first calls DalreFen.AbortMonitoring and runs off
' the UI thread, while the form stays disabled. Writes are gated by user rights and
' CheckWriteProtection, and GenerateHeader must run before GenerateData because it truncates the
' file that GenerateData appends to.
Imports System.IO

Public Class frmGplLog
    Inherits MyBaseForm

    ''' <summary>
    ''' Index into IniFile.StrUnit, used only to look up the unit's serial number.
    ''' </summary>
    Private INI_Index As Integer
    ''' <summary>
    ''' Key into DalreFen.Devices for every device operation on this form.
    ''' </summary>
    Private _Serial As UInteger
    Private _WriteInProgress As Boolean
    Private _DownloadFileName As String
    ''' <summary>
    ''' Set when a download starts; TimerTick measures elapsed time against it to estimate the
    ''' remaining time.
    ''' </summary>
    Private _DownloadStartTime As Date
    ''' <summary>
    ''' Stays True once a correct access code is entered, so CheckWriteProtection asks only once per
    ''' form instance.
    ''' </summary>
    Private _PasswordEntered As Boolean = False
    ''' <summary>
    ''' Written by the erase thread and read by the UI thread after that thread has ended; it is
    ''' reset to False before each start so an earlier result cannot carry over.
    ''' </summary>
    Private _ClearFlashStatus As Boolean
    ''' <summary>
    ''' Written by the interval thread and read by the UI thread once the thread has ended, in the
    ''' same way as _ClearFlashStatus.
    ''' </summary>
    Private _ProgramIntervalStatus As Boolean
    Private WithEvents _DownloadWorker As New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Declared WithEvents, so each new Timer assigned in StartDownload is wired to TimerTick
    ''' through its Handles clause.
    ''' </summary>
    Private WithEvents _DownloadTimer As System.Windows.Forms.Timer

#Region "Constructors"

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' The parameterless constructor takes the unit index from Var.StrTrv_.iMem; the other
        ' constructor receives it from the caller.
        INI_Index = Var.StrTrv_.iMem
        _Serial = IniFile.StrUnit(INI_Index).sUnitSerialNumber
        ' The status is set to InProgress before the read, and ReadData replaces it with Success
        ' or Failed.
        Me.CommunicationStatus = eStatus.InProgress
        ReadData()
    End Sub

    Public Sub New(ByVal index As Integer)

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        INI_Index = index
        _Serial = IniFile.StrUnit(INI_Index).sUnitSerialNumber
        Me.CommunicationStatus = eStatus.InProgress
        ReadData()
    End Sub

#End Region

    ''' <summary>
    ''' Fills the device record for _Serial from the device. Monitoring is aborted first so the
    ''' parameter read has the connection. An exception is only logged and leaves the status at
    ''' InProgress.
    ''' </summary>
    Private Sub ReadData()
        Try
            DalreFen.AbortMonitoring()
            If DalreFen.ReadParameter(_Serial) Then
                Me.CommunicationStatus = eStatus.Success
            Else
                Me.CommunicationStatus = eStatus.Failed
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Called by the base form on retry; it resets the status and repeats the same read.
    ''' </summary>
    Public Overrides Sub DoRetry()
        Me.CommunicationStatus = eStatus.InProgress
        ReadData()
    End Sub

#Region "Form Functions"

    Private Sub InitForm()
        Try
            ' Flash size, interval and download estimate come from the device record, so they are
            ' filled only when the read added this serial.
            If DalreFen.Devices.ContainsKey(_Serial) Then
                'Datei Grösse
                Dim percent As Integer = CInt(DalreFen.Devices(_Serial).FlashUsed / DalreFen.Devices(_Serial).FlashSize * 100)
                lblFileSize.Text = Format(DalreFen.Devices(_Serial).FlashUsed, "#,###,###") & "/"
                lblFileSize.Text &= Format(DalreFen.Devices(_Serial).FlashSize, "#,###,###") & " (" & percent & "%)"

                'Intervall
                dtpInterval.Value = New Date(2000, 1, 1, 0, 0, 0, 0).AddSeconds(DalreFen.Devices(_Serial).Interval)
                ' The handler is attached only after the initial value is set, so filling the
                ' picker does not run the clamping and preview logic.
                AddHandler dtpInterval.ValueChanged, AddressOf dtpInterval_ValueChanged

                'Auslesezeit
                SetupDownloadTime()
            End If

            'RoPCB File Format
            If IniFile.StrHW4Set.RoPcbFileFormat = 0 Then
                tsmTextFile.Checked = True
                tsmBinaryFile.Checked = False
            Else
                tsmTextFile.Checked = False
                tsmBinaryFile.Checked = True
            End If

            'Prüfe Berechtigung

            If Not meRight(Var.eUserRights.DownloadData) Then
                btStartDownload.Enabled = False
            End If

            If Not meRight(Var.eUserRights.WriteToDevice) Then
                btChangeIntervall.Enabled = False
                btStartLog.Enabled = False
            End If

            If Not meRight(Var.eUserRights.DeleteLoggFiles) Then
                btDelFlash.Enabled = False
            End If

            If IniFile.StrHW4Set.bShowBackgroundImageHW4 Then
                SetPanelBitmap(Var.AppDirectory & "/picture/picSYS1a0.bmp", pnlDownload)
            End If
            ApplyLogSettings()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Scales the image file to a fixed 510 x 300 bitmap with nearest-neighbour sampling and sets
    ''' it as the panel background. The Using block disposes the loaded image, which releases the
    ''' file, while the scaled copy remains.
    ''' </summary>
    Sub SetPanelBitmap(ByVal FileName As String, ByVal PanelRef As Panel)
        Dim Bmp As New Bitmap(510, 300, Imaging.PixelFormat.Format32bppPArgb)
        Dim Graphic As Graphics
        Graphic = Graphics.FromImage(Bmp)
        Graphic.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
        Using Img As Image = Image.FromFile(FileName)
            Graphic.DrawImage(Img, New Rectangle(0, 0, 510, 300))
        End Using
        Graphic.Dispose()
        PanelRef.BackgroundImage = Bmp
    End Sub

#Region "Data Functions"

    ''' <summary>
    ''' Asks for a target file and starts the background download. The file format later follows the
    ''' chosen file name's ending (XLS or LOG), not the menu setting directly. Cancelling the dialog
    ''' changes nothing.
    ''' </summary>
    Private Sub StartDownload()
        Try
            Dim fd As New SaveFileDialog
            fd.AddExtension = True
            fd.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSaveLogFile
            If tsmTextFile.Checked Then
                fd.DefaultExt = "XLS"
                fd.Filter = LNG("$109LoggDatei") & " (*.XLS)|*.XLS"
            Else
                fd.DefaultExt = "LOG"
                fd.Filter = LNG("$110LoggDatei") & " (*.LOG)|*.LOG"
            End If


            Dim rVal As DialogResult = fd.ShowDialog
            'exit Function if user Cancel
            If rVal = Windows.Forms.DialogResult.OK Then
                lblDownloadTime.Text = "..."

                'Delete Temp File if exists
                Dim tempFilePath As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\hw4gp5Loggfile.tmp"
                If File.Exists(tempFilePath) Then
                    File.Delete(tempFilePath)
                End If

                ProgressBar1.Value = 0

                'Start download
                _DownloadFileName = fd.FileName
                _DownloadStartTime = Now()
                ' A new one-second UI timer is created for each download; it is stopped in
                ' DownloadWorker_completed on both success and failure.
                _DownloadTimer = New Timer
                _DownloadTimer.Interval = 1000
                _DownloadTimer.Start()
                _DownloadWorker.RunWorkerAsync()
                ' The form stays disabled until RunWorkerCompleted so that no second download or
                ' device command can start meanwhile.
                Me.Enabled = False
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the worker thread and only fetches the records; all file writing happens in the
    ''' completed handler on the UI thread. A failure yields a Nothing result, which the completed
    ''' handler treats as a failed download.
    ''' </summary>
    Private Sub DownloadWorker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles _DownloadWorker.DoWork
        Try
            'Flash auslesen
            DalreFen.AbortMonitoring()
            Dim Items = DalreFen.DownloadData(_Serial)
            e.Result = Items
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            e.Result = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork ends and re-enables the form first, so even a failed
    ''' export leaves the form usable.
    ''' </summary>
    Private Sub DownloadWorker_completed(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles _DownloadWorker.RunWorkerCompleted
        Try
            Me.Enabled = True
            If e.Result IsNot Nothing Then
                'File auswertung
                lblDownloadTime.Text = "0s"
                ProgressBar1.Value = ProgressBar1.Maximum

                'Timer
                _DownloadTimer.Stop()

                ' AndAlso makes GenerateData run only after the header was written, because the
                ' header truncates the file and the data is appended to it. The viewer opens and
                ' the user event is logged only when both succeed.
                If GenerateHeader(_Serial, _DownloadFileName) AndAlso GenerateData(_Serial, _DownloadFileName, e.Result) Then
                    Dim frmViewData2 As New frmViewData2()
                    frmViewData2.Show()
                    frmViewData2.LoadFiles(New String() {_DownloadFileName})

                    INI.WriteUserEvt(Date.Now, 314, DalreFen.Devices(_Serial).Name & "/" & Format(_Serial, "X") & " " & _DownloadFileName)
                End If
            Else
                _DownloadTimer.Stop()
                MsgBox(INI.ReadLanguageFile("[form.HP23Log]", "000114"), MsgBoxStyle.OkOnly, INI.ReadLanguageFile("[form.HP23Log]", "000113"))
                ' After a failure the label goes back to the estimate and the progress bar to
                ' zero.
                SetupDownloadTime()
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Creates or overwrites the export file with the sectioned header: [#I] description, [#S]
    ''' device info, [#1] humidity unless PT1000, [#2] temperature, [#3] CO2 only for CO2 devices,
    ''' [#H] tab-separated column titles and [#D] as the data marker. Returns False after logging
    ''' any exception.
    ''' </summary>
    Public Shared Function GenerateHeader(ByVal serial As UInteger, ByVal FileName As String) As Boolean
        Try
            'Kopfdaten erstellen
            Dim fileName1 As String = IO.Path.GetFileName(FileName)
            Dim fDevice As New System.IO.FileInfo(FileName)
            ' GenerateData marks each export read-only, so the attribute is reset here before an
            ' existing file is overwritten.
            If fDevice.Exists Then
                fDevice.Attributes = IO.FileAttributes.Normal
            End If

            Dim LogFile As New System.IO.StreamWriter(FileName, False, Var.LogEncoding)

            '                [#I]mt28                   *) Nur 'border' und '|', Zeichen zur Kenzeichnung
            '                [#S]1234-56     Info lehr  *) wenn die Werte auf der HW4 angezeigt werden.
            '[#I]Gerätebeschreibung
            'nicht auslesbar
            '[#S]Geräte Info
            'Version = 1.90
            'Serienummmer = 17000000
            'Intervall = jjj.mm.ddTmm:ss

            'Sensor: ----------------------------------------------------------
            'Feuchte = %RH
            'Alarm unten = ee.d
            'Alarm oben = ee.d

            '[#2]    Sensor 1 Temperatur
            'Temperatur = °C
            'Alarm unten = ee.d
            'Alarm oben = ee.d

            '*)      Einfügen für SensorCO2
            'CO2 = °C
            'Alarm unten = ee.d
            'Alarm oben = ee.d

            '[#H]    Titel der Spalten
            'Datum    Zeit    Feuchte in RH    
            '             Wert   Status    temp in °C
            '              Wert  Status     CO2 in ppm
            '                             Wert  Status

            '[#D]

            LogFile.WriteLine("[#I]" & LNG("$200Gerätebeschreibung"))
            LogFile.WriteLine(DalreFen.Devices(serial).Description)
            LogFile.WriteLine()

            LogFile.WriteLine("[#S]" & LNG("$201Geräte Info"))

            LogFile.WriteLine(LNG("$202Version") & " = " & DalreFen.Devices(serial).Version)
            ' The serial is padded to eight digits; for example, 1234 becomes "00001234".
            LogFile.WriteLine(LNG("$203Serienummmer") & " = " & Format(serial, "00000000"))
            LogFile.WriteLine(LNG("$204Dateiname") & " = " & fileName1)

            ' For example, an interval of 600 seconds is written as "00:10:00".
            Dim ts As TimeSpan = TimeSpan.FromSeconds(DalreFen.Devices(serial).Interval)
            LogFile.WriteLine(LNG("$205Intervall") & " = " & ts.ToString())

            LogFile.WriteLine()
            If Not DalreFen.Devices(serial).Typ = DalreFen.DeviceInfo.DeviceType.PT1000 Then

                LogFile.WriteLine("[#1]")
                LogFile.WriteLine(LNG("$206Feuchte") & " = %" & IniFile.StrHW4Set.sUnitH)
                ' When the humidity alarm is disabled, "-.-" is written in place of the limit
                ' values; the temperature and CO2 blocks follow the same rule.
                LogFile.WriteLine(LNG("$207Alarm unten") & " = " & IIf(DalreFen.Devices(serial).AlarmHumiEnable, DalreFen.Devices(serial).AlarmHumiLo, "-.-"))
                LogFile.WriteLine(LNG("$208Alarn oben") & " = " & IIf(DalreFen.Devices(serial).AlarmHumiEnable, DalreFen.Devices(serial).AlarmHumiHi, "-.-"))
                LogFile.WriteLine()
            End If

            LogFile.WriteLine("[#2]")
            ' bUnitTemperature 0 gives °C and any other value gives °F; GenerateData converts the
            ' values with a matching check.
            LogFile.WriteLine(LNG("$209Temperatur") & " = " & IIf(IniFile.StrHW4Set.bUnitTemperature = 0, "°C", "°F"))
            LogFile.WriteLine(LNG("$207Alarm unten") & " = " & IIf(DalreFen.Devices(serial).AlarmTempEnable, DalreFen.Devices(serial).AlarmTempLo, "-.-"))
            LogFile.WriteLine(LNG("$208Alarn oben") & " = " & IIf(DalreFen.Devices(serial).AlarmTempEnable, DalreFen.Devices(serial).AlarmTempHi, "-.-"))
            LogFile.WriteLine()

            If DalreFen.Devices(serial).Typ = DalreFen.DeviceInfo.DeviceType.CO2 Then
                LogFile.WriteLine("[#3]")
                LogFile.WriteLine(LNG("$258CO2") & " = ppm")
                LogFile.WriteLine(LNG("$207Alarm unten") & " = " & IIf(DalreFen.Devices(serial).AlarmCO2Enable, DalreFen.Devices(serial).AlarmCO2Lo, "-.-"))
                LogFile.WriteLine(LNG("$208Alarn oben") & " = " & IIf(DalreFen.Devices(serial).AlarmCO2Enable, DalreFen.Devices(serial).AlarmCO2Hi, "-.-"))
                LogFile.WriteLine()
            End If

            LogFile.WriteLine("[#H]")
            Dim HeaderData As String = LNG("$210Datum") & Chr(&H9) & LNG("$211Zeit") & Chr(&H9)
            If Not DalreFen.Devices(serial).Typ = DalreFen.DeviceInfo.DeviceType.PT1000 Then
                HeaderData &= LNG("$206Feuchte") & Chr(&H9)
            End If
            HeaderData &= LNG("$209Temperatur") & Chr(&H9)

            LogFile.WriteLine(HeaderData)

            LogFile.WriteLine()
            LogFile.WriteLine("[#D]")
            LogFile.Close()

            'Checksume berechnen
            If fileName1.ToUpper.EndsWith("LOG") Then
                Dim fileinfo As New FileInfo(FileName)
                Dim Filesize As Integer = CInt(fileinfo.Length)

                Dim filestream As New System.IO.FileStream(FileName, IO.FileMode.Open)
                Dim BinReader As New System.IO.BinaryReader(filestream, System.Text.Encoding.Default)

                'Checksumme berechnen
                Dim FileBytes() As Byte = BinReader.ReadBytes(Filesize)
                BinReader.Close()
                Dim dataToWrite(2) As Byte
                Dim CRC As Integer = Protocol.CRC16(FileBytes, Filesize)
                dataToWrite(0) = 0
                dataToWrite(1) = CRC Mod 256
                dataToWrite(2) = CRC \ 256

                Dim LogBufStream As New System.IO.FileStream(FileName, IO.FileMode.Append)
                Dim BinWriter As New System.IO.BinaryWriter(LogBufStream)

                BinWriter.Write(dataToWrite)
                BinWriter.Close()
            End If
            Return True

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            Return False
        End Try

    End Function

    'Tempraure und CO2 Werte geloggt
    Public Shared Function GenerateData(ByVal serial As UInteger, ByVal FileName As String, ByVal logData As List(Of DalreFen.DateHumiTempCO2)) As Boolean
        Try
            '[#D]
            '3.4      4.83      3     32768     32768   4      32768   4
            '4.33     5.83      4     32768     32768   4      32768   4

            '3.4      0x4081eb85    0x40200000    32768    4    32768    4    32768    4
            '4.33     0x408851ec    0x40170000    32768    4    32768    4    32768    4

            'Analog datei Format "32768 32768 32768 32768 32768 32768"
            '[#D]
            '34882064      4740185866132632805.0       50.08900.0       0      0      3

            If FileName.ToUpper.EndsWith("XLS") Then
                Dim LogFile As StreamWriter = IO.File.AppendText(FileName)
                Dim line As String
                For Each Item As DalreFen.DateHumiTempCO2 In logData
                    ' Each text row has the date and time in the current culture's short-date and
                    ' long-time formats, then humidity (skipped for PT1000), then temperature and,
                    ' for CO2 devices, CO2. The columns are tab-separated, and NaN readings are
                    ' written as "--.-".
                    line = Format(Item.DateStamp, "Short Date")
                    line &= Chr(&H9)
                    line &= Format(Item.DateStamp, "Long Time")
                    line &= Chr(&H9)

                    If Not DalreFen.Devices(serial).Typ = DalreFen.DeviceInfo.DeviceType.PT1000 Then
                        'Humidity
                        If Single.IsNaN(Item.Humi) Then
                            line &= "--.-"
                        Else
                            line &= Format(Item.Humi, "0.00")
                        End If
                        line &= Chr(&H9)
                    End If

                    'Temperature
                    If Single.IsNaN(Item.Temp) Then
                        line &= "--.-"
                    Else
                        If IniFile.StrHW4Set.bUnitTemperature = 0 Then
                            line &= Format(Item.Temp, "0.00")
                        End If
                        ' Setting 1 converts Celsius to Fahrenheit; for example, 20.00 becomes
                        ' 68.00.
                        If IniFile.StrHW4Set.bUnitTemperature = 1 Then
                            line &= Format(Item.Temp * 1.8 + 32, "0.00")
                        End If
                    End If

                    'CO2
                    If DalreFen.Devices(serial).Typ = DalreFen.DeviceInfo.DeviceType.CO2 Then
                        'CO2
                        line &= Chr(&H9)
                        If Single.IsNaN(Item.CO2) Then
                            line &= "--.-"
                        Else
                            ' CO2 is rounded to a whole number, so 812.6 is written as "813".
                            line &= Format(Item.CO2, "0")
                        End If
                    End If

                    LogFile.WriteLine(line)
                Next

                'File - Clear buffer and close file.文件->清空缓冲区，关闭文件
                LogFile.Flush()
                LogFile.Close()
            ElseIf FileName.ToUpper().EndsWith("LOG") Then
                Dim LogBufStream As New System.IO.FileStream(FileName, IO.FileMode.Append)
                Dim BinWriter As New System.IO.BinaryWriter(LogBufStream, System.Text.Encoding.Default)

                ' Each binary record is 21 bytes: 0-3 timestamp, 4-7 humidity, 8-11 temperature
                ' and 12-15 CO2 as Singles, 16-18 one status byte per value, and 19-20 the CRC.
                ' The buffer is reused because every byte is rewritten on each pass.
                Dim lLogItem(20) As Byte
                Dim LogCRC As Integer

                For Each Item As DalreFen.DateHumiTempCO2 In logData
                    ' The timestamp is the seconds since 2000-01-01 00:00, integer-divided by 5,
                    ' of which the first four bytes of the 8-byte value are kept. Example: 10
                    ' minutes after the base date gives 600 \ 5 = 120.
                    Array.Copy(BitConverter.GetBytes(DateDiff(DateInterval.Second, New DateTime(2000, 1, 1, 0, 0, 0), Item.DateStamp, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) \ 5), lLogItem, 4)
                    Array.Copy(BitConverter.GetBytes(Item.Humi), 0, lLogItem, 4, 4)
                    Array.Copy(BitConverter.GetBytes(Item.Temp), 0, lLogItem, 8, 4)
                    Array.Copy(BitConverter.GetBytes(Item.CO2), 0, lLogItem, 12, 4)

                    lLogItem(16) = 0
                    ' A status byte is 3 when its value is NaN and 0 otherwise; humidity,
                    ' temperature and CO2 each have one.
                    If Single.IsNaN(Item.Humi) Then
                        lLogItem(16) = 3
                    End If

                    lLogItem(17) = 0
                    If Single.IsNaN(Item.Temp) Then
                        lLogItem(17) = 3
                    End If

                    lLogItem(18) = 0
                    If Single.IsNaN(Item.CO2) Then
                        lLogItem(18) = 3
                    End If

                    ' The CRC covers the first 19 bytes of the record and is stored low byte
                    ' first, in the same way as the header checksum.
                    LogCRC = Protocol.CRC16(lLogItem, 19)
                    lLogItem(19) = LogCRC Mod 256
                    lLogItem(20) = LogCRC \ 256

                    BinWriter.Write(lLogItem)
                Next

                BinWriter.Flush()
                BinWriter.Close()
            End If
            ' The finished export is made read-only; GenerateHeader resets this attribute before
            ' the next overwrite.
            Dim _FileInfo As New System.IO.FileInfo(FileName)
            _FileInfo.Attributes = IO.FileAttributes.ReadOnly

            Return True
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs each second during a download. Progress is the temp file size against 110% of
    ''' FlashUsed, capped at 100. Example: 55000 bytes of FlashUsed 100000 gives 55000*100/110000 =
    ''' 50. Any exception is ignored, so a failed tick only skips that update.
    ''' </summary>
    Private Sub TimerTick(ByVal sender As Object, ByVal e As EventArgs) Handles _DownloadTimer.Tick
        Try
            'Fortschrittsanzeige Baustein
            Dim tempFileSize As Integer
            Dim tempFilePath As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\hw4gp5Loggfile.tmp"
            If File.Exists(tempFilePath) Then
                Dim fil As New FileInfo(tempFilePath)
                tempFileSize = fil.Length
            End If
            Dim Process As Single = CType(Math.Min((100 * tempFileSize) / (DalreFen.Devices(_Serial).FlashUsed * 1.1), 100), Single)
            ' With no progress yet, the method returns before the remaining-time formula, which
            ' would otherwise divide by zero.
            If Process = 0 Then Exit Sub

            ' A value of 100 is not assigned here; the completed handler fills the bar to Maximum
            ' when the download is done.
            If Process >= 0 And Process < ProgressBar1.Maximum Then
                ProgressBar1.Value = Process
            End If

            'Restzeit Berechnung
            Dim LoadedTime As Integer = CInt((Now() - _DownloadStartTime).TotalMilliseconds)
            ' In the first five seconds the rate is too uncertain, so the earlier estimate stays
            ' on the label.
            If LoadedTime <= 5000 Then
                Return
            End If

            ' Remaining time is extrapolated linearly from the elapsed time. Example: 20000 ms at
            ' 50% gives (20000/0.5 - 20000)/1000 = 20 seconds, shown as "20s"; 150 seconds is
            ' shown as "2m 30s".
            Dim TimeNeed As Integer = CInt((LoadedTime / (Process / 100) - LoadedTime) / 1000)
            If TimeNeed < 60 Then
                lblDownloadTime.Text = CStr(TimeNeed) & "s"
            Else
                lblDownloadTime.Text = CStr(TimeNeed \ 60) & "m " & Format(TimeNeed Mod 60, "00") & "s"
            End If
        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Shows the pre-download estimate at 4000 units of FlashUsed per second and resets the
    ''' progress bar to 0..100. Example: 300000 gives 75 seconds, shown as "1m 15s".
    ''' </summary>
    Private Sub SetupDownloadTime()
        Try
            Dim temp As Integer = DalreFen.Devices(_Serial).FlashUsed \ 4000
            If temp < 60 Then
                lblDownloadTime.Text = CStr(temp) & "s"
            Else
                lblDownloadTime.Text = CStr(temp \ 60) & "m " & Format(temp Mod 60, "00") & "s"
            End If
            ProgressBar1.Value = 0
            ProgressBar1.Maximum = 100
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Erases the device flash only when it holds data and the user confirms. The erase runs on a
    ''' separate thread while the UI thread pumps messages. The Finally block re-enables the form on
    ''' every path.
    ''' </summary>
    Private Sub EraseFlash()
        Try
            'User aufragen
            If DalreFen.Devices(_Serial).FlashUsed > 0 Then
                If MsgBox(LNG("$250Wirklich löschen?"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes Then

                    DalreFen.AbortMonitoring()

                    Me.Cursor = Cursors.WaitCursor
                    _ClearFlashStatus = False

                    'Setup Thread
                    Dim t As New Threading.Thread(AddressOf DoClearFlash)
                    t.Start(_Serial)

                    Me.Enabled = False

                    Panel1.Visible = True
                    ProgressBar2.Value = 0
                    ProgressBar2.Maximum = 200
                    ' The loop keeps the window painting while the form is disabled. The bar
                    ' advances one step every 100 ms and wraps at 200, so it cycles about every 20
                    ' seconds until the thread ends.
                    While t.IsAlive
                        Application.DoEvents()
                        If ProgressBar2.Value = ProgressBar2.Maximum Then ProgressBar2.Value = 0
                        ProgressBar2.Value = Math.Min(ProgressBar2.Value + 1, ProgressBar2.Maximum)
                        Threading.Thread.Sleep(100)
                    End While
                    Panel1.Visible = False

                    Me.Cursor = Cursors.Default

                    If _ClearFlashStatus Then
                        ' After a successful erase the local record is set to zero used flash, so
                        ' the label and the download estimate show 0 without re-reading the
                        ' device.
                        DalreFen.Devices(_Serial).FlashUsed = 0
                        lblFileSize.Text = CStr(DalreFen.Devices(_Serial).FlashUsed)
                        SetupDownloadTime()
                        INI.WriteUserEvt(Date.Now, 311, DalreFen.Devices(_Serial).Name & " " & Format(_Serial, "X"))
                        MsgBox(LNG("$070erfolgreich"), MsgBoxStyle.Information)
                    Else
                        MsgBox(INI.ReadLanguageFile("[HW4.Main]", "000041"), MsgBoxStyle.Critical)
                    End If
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        Finally
            Me.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' The serial passed through Thread.Start is converted back with CUInt before the call.
    ''' </summary>
    Private Sub DoClearFlash(ByVal serial As String)
        _ClearFlashStatus = DalreFen.ClearFlash(CUInt(serial))
    End Sub

    ''' <summary>
    ''' Runs on a worker thread. ProgramParameter takes only the serial, so the new interval is
    ''' first placed in the device record and the previous one is restored if programming fails.
    ''' </summary>
    Private Sub DoProgrammIntervall(ByVal newInterval As Integer)
        Dim oldInterval As Integer = DalreFen.Devices(_Serial).Interval
        DalreFen.Devices(_Serial).Interval = newInterval

        DalreFen.AbortMonitoring()
        _ProgramIntervalStatus = DalreFen.ProgramParameter(_Serial)
        If Not _ProgramIntervalStatus Then DalreFen.Devices(_Serial).Interval = oldInterval
    End Sub

    ''' <summary>
    ''' StopMode 123 is treated as recording stopped. In that state, flash may be erased if the user
    ''' has the right and the button offers Start. Otherwise erasing is disabled, the button offers
    ''' Stop and the estimated date when the flash will be full is shown.
    ''' </summary>
    Private Sub ApplyLogSettings()
        lblStatus.Text = IIf(DalreFen.Devices(_Serial).StopMode = 123, LNG("$252"), LNG("$253"))
        ' The status bar shows recording as active whenever StopMode is anything other than 123.
        UpdateStatusText(DalreFen.Devices(_Serial).StopMode <> 123)

        'Aufzeichnung aktive?
        If DalreFen.Devices(_Serial).StopMode = 123 Then
            btDelFlash.Enabled = meRight(Var.eUserRights.DeleteLoggFiles)
            btStartLog.Text = LNG("$256Start")

            lblStatus.Text = LNG("$252")

            lblFlashFullTime.Visible = False
            Label1.Visible = False
        Else
            btDelFlash.Enabled = False

            btStartLog.Text = LNG("$257Stop")

            lblStatus.Text = LNG("$253")

            'Zeigt ende datum
            lblFlashFullTime.Text = Format(DalreFen.Devices(_Serial).CalcFlashFullTime, "d")
            lblFlashFullTime.Visible = True
            Label1.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Programs the interval on a separate thread using the same busy loop as EraseFlash, with a
    ''' bar that wraps at 50 (about every 5 seconds). It reports success, logs a user event or shows
    ''' the failure message, and the Finally block re-enables the form.
    ''' </summary>
    Private Sub ProgramInterval(ByVal newInterval As Integer)
        Try
            Me.Cursor = Cursors.WaitCursor
            _ProgramIntervalStatus = False

            'Setup Thread
            Dim t As New Threading.Thread(AddressOf DoProgrammIntervall)
            t.Start(newInterval)

            Me.Enabled = False

            Panel1.Visible = True
            ProgressBar2.Value = 0
            ProgressBar2.Maximum = 50
            While t.IsAlive
                Application.DoEvents()
                If ProgressBar2.Value = ProgressBar2.Maximum Then ProgressBar2.Value = 0
                ProgressBar2.Value = Math.Min(ProgressBar2.Value + 1, ProgressBar2.Maximum)
                Threading.Thread.Sleep(100)
            End While
            Panel1.Visible = False

            Me.Cursor = Cursors.Default

            If _ProgramIntervalStatus Then
                INI.WriteUserEvt(Date.Now, 263, DalreFen.Devices(_Serial).Name & " " & Format(_Serial, "X"))
                MsgBox(LNG("$070erfolgreich"), MsgBoxStyle.Information, LNG("$071Zeit programmieren"))
            Else
                MsgBox(INI.ReadLanguageFile("[HW4.Main]", "000041"), MsgBoxStyle.Critical)
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        Finally
            Me.Enabled = True
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Returns True when the device is not write-protected or a correct code was already entered on
    ''' this form. An empty input or a wrong code leaves the function's default value False, so
    ''' callers cancel the write.
    ''' </summary>
    Private Function CheckWriteProtection() As Boolean
        Try
            If Not _PasswordEntered And DalreFen.Devices(_Serial).WriteProtection Then
                Dim pwd As String = ProtectionInputBox.InputBox(INI.ReadLanguageFile("[form.GPL]", "000068"), INI.ReadLanguageFile("[form.GPL]", "000067"), 8, False).Trim()
                If pwd > "" Then
                    If DalreFen.CheckAccessCode(_Serial, pwd) Then
                        CheckWriteProtection = True
                        _PasswordEntered = True
                    Else
                        MsgBox(INI.ReadLanguageFile("[form.GPL]", "000071"), MsgBoxStyle.Exclamation, INI.ReadLanguageFile("[form.GPL]", "000067"))
                    End If
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function
    
#End Region

#Region "Form Events"
    Private Sub frmGpl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            InitForm()
            InitLanguage(Me)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Toggles recording: a device at 123 is programmed with 0, and any other mode is programmed
    ''' with 123. Exit Sub inside Try still runs the Finally block, so the cursor is always
    ''' restored.
    ''' </summary>
    Private Sub btStartLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btStartLog.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If Not CheckWriteProtection() Then Exit Sub

            Dim stopMode As Integer = 123

            If DalreFen.Devices(_Serial).StopMode = 123 Then stopMode = 0

            'Write updated information
            Dim oldStopMode As Integer = DalreFen.Devices(_Serial).StopMode
            DalreFen.Devices(_Serial).StopMode = stopMode

            ' ProgramParameter receives only the serial, so the new StopMode is placed in the
            ' device record before the call. On failure, the record gets its old mode back,
            ' ApplyLogSettings is skipped and the controls keep their old state.
            DalreFen.AbortMonitoring()
            If Not DalreFen.ProgramParameter(_Serial) Then
                DalreFen.Devices(_Serial).StopMode = oldStopMode
                MsgBox(INI.ReadLanguageFile("[HW4.Main]", "000041"), MsgBoxStyle.Critical)
                Exit Sub
            End If
            ' The programming protocol is created only after the device accepted the new mode.
            CheckMakeProtokoll()
            'Update controls
            ApplyLogSettings()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btDelFlash_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDelFlash.Click
        Try
            If Not CheckWriteProtection() Then Exit Sub
            EraseFlash()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub btChangeIntervall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btChangeIntervall.Click
        Try
            If Not CheckWriteProtection() Then Exit Sub
            ' The picker value is converted back to seconds from 2000-01-01 midnight; for example,
            ' 00:10:00 gives 600.
            ProgramInterval(CInt(DateDiff(DateInterval.Second, New DateTime(2000, 1, 1, 0, 0, 0), dtpInterval.Value, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1)))
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub btStartDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btStartDownload.Click
        Try
            StartDownload()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    'Menu
    Private Sub SchliessenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SchliessenToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only the setting and the check marks change here; StartDownload reads the check marks to
    ''' choose the file type offered.
    ''' </summary>
    Private Sub tsmTextFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmTextFile.Click
        IniFile.StrHW4Set.RoPcbFileFormat = 0
        tsmTextFile.Checked = True
        tsmBinaryFile.Checked = False
    End Sub

    Private Sub tsmBinaryFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmBinaryFile.Click
        IniFile.StrHW4Set.RoPcbFileFormat = 1
        tsmBinaryFile.Checked = True
        tsmTextFile.Checked = False
    End Sub

    Private Sub ProtokollErstellenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProtokollErstellenToolStripMenuItem.Click
        Try
            Dim RefFilePath As String = GenerateProtocoll(False)
            If RefFilePath > "" Then
                Dim editor As New frmShowTextFile(RefFilePath)
                editor.Show()
                editor.Owner = frmMain.GetMainRef
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        Hw4Help.ShowDocument(Hw4Help.Category.Logg_HC2LOGRC)
    End Sub


    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Try
            Dim f As New frmabout
            f.ShowDialog()
            f.Dispose()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Clamps the picker to 60 seconds through 12 hours: 00:00:30 becomes 00:01:00, and 13:00:00
    ''' becomes 12:00:00. Setting Value here raises this handler again, and that second pass is
    ''' within range.
    ''' </summary>
    Private Sub dtpInterval_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Apply rules
        Dim prevInterval As Integer = DalreFen.Devices(_Serial).Interval
        If dtpInterval.Value.TimeOfDay.TotalSeconds < 60 Then
            dtpInterval.Value = New Date(2000, 1, 1, 0, 0, 0, 0).AddSeconds(60)
        End If
        If dtpInterval.Value.TimeOfDay.TotalSeconds > 12 * 60 * 60 Then
            dtpInterval.Value = New Date(2000, 1, 1, 0, 0, 0, 0).AddSeconds(12 * 60 * 60)
        End If

        ' The interval is written to the record only for the time it takes to compute the preview
        ' date, then restored. Only btChangeIntervall_Click actually changes the device.
        DalreFen.Devices(_Serial).Interval = CInt(dtpInterval.Value.TimeOfDay.TotalSeconds)

        lblFlashFullTime.Text = Format(DalreFen.Devices(_Serial).CalcFlashFullTime, "d")

        'Restore prev value
        DalreFen.Devices(_Serial).Interval = prevInterval
    End Sub

#End Region

#Region "Language"
    ''' <summary>
    ''' Walks the control tree recursively and replaces the text of each control whose Tag is a
    ''' positive number with the language entry under a six-digit key; for example, Tag "12" uses
    ''' key "000012". An empty entry keeps the designer text. Menu strips and tree views are handed
    ''' to InitMenu and InitTreeNode, because their items are not child controls.
    ''' </summary>
    Private Sub InitLanguage(ByVal Contr As Control)
        Try
            If Val(Contr.Tag) > 0 Then
                Dim LNG As String = INI.ReadLanguageFile("[form.GplLog]", Format(Val(Contr.Tag), "000000"))
                If LNG > "" Then
                    Contr.Text = LNG
                End If
            End If
            If Contr.Controls.Count > 0 Then
                For Each subControl As Control In Contr.Controls
                    InitLanguage(subControl)
                Next
            End If

            'Menu
            If Contr.GetType Is GetType(MenuStrip) Then
                Dim mainMenu As MenuStrip = DirectCast(Contr, MenuStrip)
                For Each subItem As ToolStripMenuItem In mainMenu.Items
                    InitMenu(subItem)
                Next
            End If

            'Treeview
            If Contr.GetType Is GetType(TreeView) Then
                Dim tree As TreeView = DirectCast(Contr, TreeView)
                For Each subNode As TreeNode In tree.Nodes
                    InitTreeNode(subNode)
                Next

            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub InitTreeNode(ByVal Node As TreeNode)
        Try
            If Val(Node.Tag) > 0 Then
                Dim LNG As String = INI.ReadLanguageFile("[form.GplLog]", Format(Val(Node.Tag), "000000"))
                If LNG > "" Then
                    Node.Text = LNG
                End If
            End If

            For Each subNode As TreeNode In Node.Nodes
                InitTreeNode(subNode)
            Next

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub InitMenu(ByVal Menu As ToolStripMenuItem)
        Try
            If Val(Menu.Tag) > 0 Then
                Dim LNG As String = INI.ReadLanguageFile("[form.GplLog]", Format(Val(Menu.Tag), "000000"))
                If LNG > "" Then
                    Menu.Text = LNG
                End If
            End If

            ' Only menu items are recursed into, so separators and other tool strip items keep
            ' their text.
            For Each subItem As ToolStripItem In Menu.DropDownItems
                If subItem.GetType Is GetType(ToolStripMenuItem) Then
                    InitMenu(CType(subItem, ToolStripMenuItem))
                End If
            Next

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Shared so that the shared export functions can use it. Characters 1 to 3 give the language
    ''' index; for example, "$109LoggDatei" looks up key "000109". A string too short for Substring
    ''' or Remove ends in the Catch block and returns "???".
    ''' </summary>
    Private Shared Function LNG(ByVal TextConst As String) As String
        Try
            Dim _LNG As String
            Dim Index As Integer = Val(TextConst.Substring(1, 3))

            If Index > 0 Then
                _LNG = INI.ReadLanguageFile("[form.GplLog]", Format(Index, "000000"))
            End If

            ' The fallback drops the leading character and the digits. Example:
            ' "$109LoggDatei" becomes "LoggDatei", and "$252" becomes "". A non-numeric or zero
            ' index skips the lookup.
            If _LNG = "" Then
                _LNG = TextConst.Remove(0, 4)
            End If

            Return _LNG
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            Return "???"
        End Try
    End Function

    ''' <summary>
    ''' bNewUnitProcoll keeps the protocol file and logs its user events; bNewUnitProcollOpen
    ''' displays it. When only display is requested, the file is shown, then made writable after a
    ''' one-second pause and deleted.
    ''' </summary>
    Private Sub CheckMakeProtokoll()
        Try
            If IniFile.StrHW4Set.bNewUnitProcollOpen Or IniFile.StrHW4Set.bNewUnitProcoll Then
                Dim RefFilePath As String = GenerateProtocoll(IniFile.StrHW4Set.bNewUnitProcoll)

                If IniFile.StrHW4Set.bNewUnitProcollOpen Then
                    Dim editor As New frmShowTextFile(RefFilePath)
                    editor.Show()
                    editor.Owner = frmMain.GetMainRef
                End If

                If Not IniFile.StrHW4Set.bNewUnitProcoll Then
                    Dim _FileInfo As New IO.FileInfo(RefFilePath)
                    'Kurze pause um das fenster anzusehen
                    Threading.Thread.Sleep(1000)

                    If _FileInfo.Exists Then _FileInfo.Attributes = IO.FileAttributes.Normal
                    IO.File.Delete(RefFilePath)
                End If

            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Writes a programming protocol with date and time, device info and settings, user, program
    ''' version, licence and an optional user-event file path. It adds a checksum, makes the file
    ''' read-only and returns the path, or "" after any error.
    ''' </summary>
    Private Function GenerateProtocoll(ByVal UserEvent As Boolean) As String

        'Unterschied zu DownaladAll ist das es nur enie protokolEntry gibt und enen data entry.

        'Variante1 Template
        'Name_S      5h xx:mm  Start:       off  Intervall:      8h xx:mm  All=00:05:29
        'Name_F      5h xx:mm  All=00:05:29  Seite 001 von 002
        'Name_F      5h xx:mm                Seite 002 von 002

        Dim LogFileName As String = ""
        '38        Name_Absender1      HW-Version 5.5.5  Protokoll erzeugt durch
        '39        Name_Absender2      HW-ID
        '40        Name Datum Uhrzeit Timeshift mit Uhrzeit  User Pfad & Dateiname Signatur
        Dim Zeile1 As String = "__________________________________________________"

        Dim LogFile As System.IO.StreamWriter = Nothing
        Try
            'Generate Data
            Dim strTemp1 As String
            Dim SerialString As String = Format(_Serial, "X") & "_PROG"

            Dim ext As String
            If IniFile.StrHW4Set.sNewProtocoOpenWith = "DOC" Then
                ext = ".doc"
            Else
                ext = ".txt"
            End If

            Dim FilePath As String = IniFile.StrHW4Set.sDefaultPathProtokollFile & "\"
            'Damit der Dateiname kürzer wird!!!
            For i As Integer = 0 To 99999 Step 1
                strTemp1 = Str(i).Trim
                LogFileName = FilePath & SerialString & "_" & strTemp1 & ext
                If Not System.IO.File.Exists(LogFileName) Then
                    Exit For
                End If
            Next

            LogFile = New System.IO.StreamWriter(LogFileName, False, System.Text.Encoding.Default)

            LogFile.WriteLine(LNG("$190Programmierprotokoll"))
            LogFile.WriteLine(Zeile1)
            LogFile.WriteLine(LNG("$191Datum und Zeit"))
            LogFile.WriteLine(LNG("$192Datum") & " : " & Format(Now, "Long date"))
            LogFile.WriteLine(LNG("$193Zeit") & " : " & Format(Now, "Long time"))

            'Geräte Name und Serial Nummer
            If DalreFen.Devices.ContainsKey(_Serial) Then
                LogFile.WriteLine(Zeile1)
                LogFile.WriteLine(LNG("$220SystemInfo"))
                LogFile.WriteLine(LNG("$221Gerät") & " : " & DalreFen.Devices(_Serial).Name)
                LogFile.WriteLine(LNG("$222Version") & " : " & DalreFen.Devices(_Serial).Version)
                LogFile.WriteLine(LNG("$223Serienummer") & " : " & DalreFen.Devices(_Serial).Serial)
                LogFile.WriteLine(Zeile1)
                LogFile.WriteLine(LNG("$229Einstellungen"))
                Dim ValStatus As Object = IIf(DalreFen.Devices(_Serial).StopMode = 123, LNG("$252"), LNG("$253"))
                LogFile.WriteLine(LNG("$251Status") & " : " & ValStatus)
                Dim ts As TimeSpan = TimeSpan.FromSeconds(DalreFen.Devices(_Serial).Interval)
                LogFile.WriteLine(LNG("$064Intervall") & " : " & ts.ToString())
            End If
            LogFile.WriteLine(Zeile1)
            LogFile.WriteLine(LNG("$194User") & ": " & Var.sMeName)
            LogFile.WriteLine(LNG("$195Beschreibung") & ": " & Var.sMeDescript)
            LogFile.WriteLine("")
            LogFile.WriteLine(LNG("$196HW4Version") & ": " & GetHW4Version)
            LogFile.WriteLine(LNG("$197HW4ID") & ": " & Format(IniFile.StrLiscense.ByLiscenseID, "00") & " " & Format(IniFile.StrLiscense.lLiscenseSNR, "00000000"))

            ' When user control is enabled, the path of the current year's user-event file is
            ' written, for example "...\HW4USER_2024.evt".
            If IniFile.StrHW4Set.bUserControl Then
                LogFile.WriteLine(Zeile1)
                LogFile.WriteLine(LNG("$198DateiBenutzerüberwachung"))
                'datei wen user und pc extisieriert!
                LogFile.WriteLine((IniFile.StrHW4Set.sDefaultPathSEventUserFile & "\" & "HW4USER_" & Format(Now.Year, "0000") & ".evt"))
            End If

            LogFile.WriteLine(Zeile1)
            LogFile.WriteLine(LNG("$199Signatur"))

            LogFile.Close()

            'Checksume berechnen
            Dim CheckSume As String = INI.AddChkSum(LogFileName, False)
            Dim _FileInfo As New System.IO.FileInfo(LogFileName)
            If _FileInfo.Exists Then _FileInfo.Attributes = IO.FileAttributes.ReadOnly

            If UserEvent Then
                INI.WriteUserEvt(Date.Now, 264, LogFileName)
                INI.WriteUserEvt(Date.Now, 266, CheckSume)
            End If

            Return LogFileName
        Catch ex As Exception
            ' On failure the writer is closed so the partly written file is not left open.
            If LogFile IsNot Nothing Then LogFile.Close()
            Event_Logg(ex.Message, ex.StackTrace)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' With no argument, the status strip shows just a line break. With a value, it shows
    ''' "Aufzeichnen: aktiviert" or "Aufzeichnen: stoppt", or the language entries 001, 253 and 252
    ''' where those exist.
    ''' </summary>
    Private Sub UpdateStatusText(Optional ByVal logActive As Boolean? = Nothing)
        Dim statusMessage As String = Environment.NewLine
        If logActive.HasValue Then
            statusMessage = String.Format("{0}: {1}", LNG("$001Aufzeichnen"), If(logActive.Value, LNG("$253aktiviert"), LNG("$252stoppt")))
        End If
        tsslStatus.Text = statusMessage
    End Sub

#End Region


End Class
