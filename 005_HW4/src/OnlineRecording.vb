''' <summary>
''' Recording on the PC: every 5 s slot of the monitoring (frmMain), each probe whose recording is
''' switched on (DeviceSettings.RecordSettings, set up in uCtrlLogConfig) writes its current values
''' into its log file when the slot falls on its interval. The files have the layout of the log
''' files of the loggers (frmGplLog: text header up to "[#D]", then rows; *.xls as tab-separated
''' text, *.log binary with 21-byte records), so the log viewer frmViewData2 opens them. With a
''' save mode other than Endless a new file is begun every hour, day, week, month or year, and the
''' finished file can be turned into a PDF report.
''' </summary>
Public Class OnlineRecording

    ''' <summary>
    ''' Raised when recording needs the port that the monitoring holds (frmMain then stops the
    ''' monitoring).
    ''' </summary>
    Public Event ComPortRequest()
    ''' <summary>
    ''' Raised once when a log file can no longer be written (e.g. a network path is gone).
    ''' </summary>
    Public Event PathNotAvailable(ByVal sender As Object, ByVal e As PathEventArgs)
    ''' <summary>
    ''' Raised once when a path that failed can be written again.
    ''' </summary>
    Public Event PathResumed(ByVal sender As Object, ByVal e As PathEventArgs)

    Public Class PathEventArgs
        Inherits EventArgs
        Private ReadOnly _Path As String
        Public Sub New(ByVal path As String)
            _Path = path
        End Sub
        Public ReadOnly Property Path As String
            Get
                Return _Path
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The file a probe writes to, and the start of the period the file belongs to.
    ''' </summary>
    Private Class RecordFile
        Public FileName As String
        Public PeriodStart As Date
        ' Folder, name and mode of the setting the file was chosen for.
        Public SettingKey As String
        ' Channels of the file's header.
        Public Channels As Integer
    End Class

    Private ReadOnly _Files As New Dictionary(Of String, RecordFile)
    Private ReadOnly _FailedPaths As New List(Of String)

    ''' <summary>
    ''' Records every probe whose interval the slot meets (seconds since midnight a multiple of
    ''' the interval). Units that are not available write nothing, so the file shows the gap.
    ''' </summary>
    Public Sub DoRecord(ByVal slot As Date, ByVal alarm As Alarm)
        If IniFile.StrUnit Is Nothing OrElse Var.StrMyUnitDB Is Nothing Then Exit Sub
        For unitIndex As Integer = 1 To Math.Min(IniFile.StrUnit.Length, Var.StrMyUnitDB.Length) - 1
            Dim unit = IniFile.StrUnit(unitIndex)
            If unit Is Nothing OrElse unit.RecordSettings Is Nothing OrElse Not unit.bAvailable Then Continue For
            Dim probes() As Command.tsProbeMeasurementValues = Var.StrMyUnitDB(unitIndex).MyData.Probe
            If probes Is Nothing Then Continue For
            For probeIndex As Integer = 0 To Math.Min(unit.RecordSettings.Count, probes.Length) - 1
                Dim setting As ProbeRecordSetting = unit.RecordSettings(probeIndex)
                If Not setting.Activated OrElse Not setting.Ready OrElse setting.Intervall <= 0 OrElse String.IsNullOrEmpty(setting.SaveDirectory) OrElse String.IsNullOrEmpty(setting.FileName) Then Continue For
                If CLng(slot.TimeOfDay.TotalSeconds) Mod setting.Intervall <> 0 Then Continue For
                RecordProbe(unitIndex, probeIndex, setting, probes(probeIndex), slot)
            Next
        Next
    End Sub

    Private Sub RecordProbe(ByVal unitIndex As Integer, ByVal probeIndex As Integer, ByVal setting As ProbeRecordSetting, ByVal probe As Command.tsProbeMeasurementValues, ByVal slot As Date)
        Dim key As String = String.Format("{0}|{1}", unitIndex, probeIndex)
        Dim periodStart As Date = GetPeriodStart(setting.SaveMode, slot)
        Dim current As RecordFile = Nothing
        _Files.TryGetValue(key, current)
        ' The path reported when writing fails: the file, or the folder while no file could be named.
        Dim path As String = setting.SaveDirectory
        Try
            Dim settingKey As String = String.Join("|", setting.SaveDirectory, setting.FileName, CInt(setting.SaveMode), CInt(setting.FileIndexer))
            If current Is Nothing OrElse current.PeriodStart <> periodStart OrElse current.SettingKey <> settingKey Then
                ' The period is over: the finished file may become a report.
                If current IsNot Nothing AndAlso setting.SaveMode <> ProbeRecordSetting.FileMode.Endless AndAlso setting.CreatePDF AndAlso IO.File.Exists(current.FileName) Then
                    CreatePDF(current.FileName, setting.MailPDF, setting.MailAddresses, Nothing)
                End If
                current = New RecordFile With {.FileName = GetFileName(setting, periodStart), .PeriodStart = periodStart, .SettingKey = settingKey}
                _Files(key) = current
            End If
            path = current.FileName

            Dim channels As List(Of Channel) = GetChannels(unitIndex, probeIndex, probe)
            If Not IO.File.Exists(current.FileName) Then
                IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(current.FileName))
                WriteHeader(current.FileName, unitIndex, probeIndex, probe, channels)
            End If
            ' A unit not read yet (as after a start) has fewer values than the header of a file
            ' begun before: the row has "--.-" for each channel without a value.
            If current.Channels = 0 Then current.Channels = HeaderChannels(current.FileName)
            While channels.Count < current.Channels
                channels.Add(New Channel)
            End While
            WriteRecord(current.FileName, slot, channels)
            If _FailedPaths.Remove(path) Then
                RaiseEvent PathResumed(Me, New PathEventArgs(path))
            End If
        Catch ex As Exception
            If Not _FailedPaths.Contains(path) Then
                _FailedPaths.Add(path)
                Var.Event_Logg(ex.Message, ex.StackTrace)
                RaiseEvent PathNotAvailable(Me, New PathEventArgs(path))
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Start of the hour, day, week (Monday), month or year of the slot; Endless has one period.
    ''' </summary>
    Public Shared Function GetPeriodStart(ByVal mode As ProbeRecordSetting.FileMode, ByVal slot As Date) As Date
        Select Case mode
            Case ProbeRecordSetting.FileMode.EveryHour
                Return slot.Date.AddHours(slot.Hour)
            Case ProbeRecordSetting.FileMode.EveryDay
                Return slot.Date
            Case ProbeRecordSetting.FileMode.EveryWeek
                Return slot.Date.AddDays(-((CInt(slot.DayOfWeek) + 6) Mod 7))
            Case ProbeRecordSetting.FileMode.EveryMonth
                Return New Date(slot.Year, slot.Month, 1)
            Case ProbeRecordSetting.FileMode.EveryYear
                Return New Date(slot.Year, 1, 1)
            Case Else
                Return Date.MinValue
        End Select
    End Function

    ''' <summary>
    ''' The file name composed in uCtrlLogConfig, in the save folder. With a new file per period,
    ''' the index "000" counts up to the first free number, a time stamp becomes that of the period
    ''' start, and a name without either gets the period start appended.
    ''' </summary>
    Public Shared Function GetFileName(ByVal setting As ProbeRecordSetting, ByVal periodStart As Date) As String
        Dim ext As String = IO.Path.GetExtension(setting.FileName)
        Dim baseName As String = IO.Path.GetFileNameWithoutExtension(setting.FileName)
        If setting.SaveMode <> ProbeRecordSetting.FileMode.Endless Then
            Dim stamp As String = Format(periodStart, "yyyyMMdd_HHmmss")
            Select Case setting.FileIndexer
                Case ProbeRecordSetting.Indexer.Count
                    Dim stem As String = IIf(baseName.EndsWith("000"), baseName.Substring(0, baseName.Length - 3), baseName & "_")
                    Dim n As Integer = 0
                    Do
                        baseName = stem & Format(n, "000")
                        n += 1
                    Loop While IO.File.Exists(IO.Path.Combine(setting.SaveDirectory, baseName & ext)) AndAlso n < 1000
                Case ProbeRecordSetting.Indexer.TimeStamp
                    If baseName.Length >= stamp.Length Then baseName = baseName.Substring(0, baseName.Length - stamp.Length)
                    baseName &= stamp
                Case Else
                    baseName = IIf(baseName = "", stamp, baseName & "_" & stamp)
            End Select
        End If
        Return IO.Path.GetFullPath(IO.Path.Combine(setting.SaveDirectory, baseName & ext))
    End Function

    ''' <summary>
    ''' One column of the log: name, unit, value and alarm limits (NaN when the alarm is off).
    ''' </summary>
    Private Class Channel
        Public Name As String
        Public Unit As String
        Public Value As Single
        Public Valid As Boolean
        Public AlarmLow As Single = Single.NaN
        Public AlarmHigh As Single = Single.NaN
    End Class

    ''' <summary>
    ''' The probe's two measured values and, when it has one, its calculated value.
    ''' </summary>
    Private Shared Function GetChannels(ByVal unitIndex As Integer, ByVal probeIndex As Integer, ByVal probe As Command.tsProbeMeasurementValues) As List(Of Channel)
        Dim result As New List(Of Channel)
        result.Add(New Channel With {.Name = ValueName(probe.Value1Unit, "000206", "Feuchte"), .Unit = probe.Value1Unit, .Value = probe.Value1, .Valid = IsValidStatus(probe.Value1Status.Value)})
        result.Add(New Channel With {.Name = ValueName(probe.Value2Unit, "000209", "Temperatur"), .Unit = probe.Value2Unit, .Value = probe.Value2, .Valid = IsValidStatus(probe.Value2Status.Value)})
        If probe.Calculation <> Command.eCalculations.CALC_NONE Then
            result.Add(New Channel With {.Name = GetCalcString(probe.Calculation), .Unit = probe.CalcUnit, .Value = probe.CalcValue, .Valid = IsValidStatus(probe.CalcStatus.Value)})
        End If
        ' Alarm limits of the probe, as the alarm settings of the unit hold them.
        Dim settings = Var.StrMyUnitDB(unitIndex).AlarmSettings
        If settings IsNot Nothing AndAlso probeIndex < settings.Length Then
            With settings(probeIndex)
                If .Enable1 Then result(0).AlarmLow = .Low1 : result(0).AlarmHigh = .High1
                If .Enable2 Then result(1).AlarmLow = .Low2 : result(1).AlarmHigh = .High2
                If result.Count > 2 AndAlso .Enable3 Then result(2).AlarmLow = .Low3 : result(2).AlarmHigh = .High3
            End With
        End If
        Return result
    End Function

    ''' <summary>
    ''' The status may carry the alert and logging flags (64, 128) beside the value state.
    ''' </summary>
    Private Shared Function IsValidStatus(ByVal status As Command.eValueStatus) As Boolean
        Return (CInt(status) And &H3F) = Command.eValueStatus.VALID
    End Function

    ''' <summary>
    ''' A CO2 value is named CO2; otherwise the text of the logger log files (section [form.GPL]).
    ''' </summary>
    Private Shared Function ValueName(ByVal unit As String, ByVal key As String, ByVal defaultName As String) As String
        If unit IsNot Nothing AndAlso unit.ToLower.Contains("ppm") Then
            key = "000258"
            defaultName = "CO2"
        End If
        Return LanguageText(key, defaultName)
    End Function

    ''' <summary>
    ''' Text of the logger log files (section [form.GPL]); the German text when the key is missing.
    ''' </summary>
    Private Shared Function LanguageText(ByVal key As String, ByVal defaultText As String) As String
        Dim text As String = Var.INI.ReadLanguageFile("[form.GPL]", key)
        Return IIf(String.IsNullOrEmpty(text), defaultText, text)
    End Function

    ''' <summary>
    ''' Header as frmGplLog.GenerateHeader writes it; a *.log file ends it with a zero byte and the
    ''' CRC16 of the header text, low byte first.
    ''' </summary>
    Private Shared Sub WriteHeader(ByVal fileName As String, ByVal unitIndex As Integer, ByVal probeIndex As Integer, ByVal probe As Command.tsProbeMeasurementValues, ByVal channels As List(Of Channel))
        Dim sb As New System.Text.StringBuilder
        Dim unit = IniFile.StrUnit(unitIndex)
        sb.AppendLine("[#I]" & unit.sUnitsName)
        sb.AppendLine(probe.Description)
        sb.AppendLine()
        sb.AppendLine("[#S]")
        sb.AppendLine("Version = " & Var.StrMyUnitDB(unitIndex).MyData.FirmwareVersion)
        sb.AppendLine("Serial = " & unit.sUnitSerialNumber)
        sb.AppendLine("File = " & IO.Path.GetFileName(fileName))
        sb.AppendLine("Interval = " & TimeSpan.FromSeconds(unit.RecordSettings(probeIndex).Intervall).ToString())
        sb.AppendLine("Probe = " & (probeIndex + 1) & " " & probe.SerialNumber)
        sb.AppendLine()
        For i As Integer = 0 To channels.Count - 1
            sb.AppendLine(String.Format("[#{0}]", i + 1))
            sb.AppendLine(channels(i).Name & " = " & channels(i).Unit)
            sb.AppendLine("Alarm low = " & LimitText(channels(i).AlarmLow))
            sb.AppendLine("Alarm high = " & LimitText(channels(i).AlarmHigh))
            sb.AppendLine()
        Next
        sb.AppendLine("[#H]")
        Dim columns As New List(Of String)
        columns.Add(LanguageText("000210", "Datum"))
        columns.Add(LanguageText("000211", "Zeit"))
        For Each ch As Channel In channels
            columns.Add(ch.Name)
        Next
        sb.AppendLine(String.Join(vbTab, columns.ToArray()))
        sb.AppendLine()
        sb.AppendLine("[#D]")

        Dim headerBytes() As Byte = System.Text.Encoding.Default.GetBytes(sb.ToString())
        Using fs As New IO.FileStream(fileName, IO.FileMode.CreateNew, IO.FileAccess.Write)
            fs.Write(headerBytes, 0, headerBytes.Length)
            If IsBinary(fileName) Then
                Dim crc As Integer = Protocol.CRC16(headerBytes, headerBytes.Length)
                fs.WriteByte(0)
                fs.WriteByte(CByte(crc Mod 256))
                fs.WriteByte(CByte(crc \ 256))
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The number of channel sections ("[#1]", "[#2]", ...) in the header of a log file.
    ''' </summary>
    Private Shared Function HeaderChannels(ByVal fileName As String) As Integer
        Dim count As Integer = 0
        Using reader As New IO.StreamReader(fileName, System.Text.Encoding.Default)
            Dim line As String = reader.ReadLine()
            While line IsNot Nothing AndAlso Not line.StartsWith("[#D]")
                If System.Text.RegularExpressions.Regex.IsMatch(line, "^\[#\d+\]") Then count += 1
                line = reader.ReadLine()
            End While
        End Using
        Return count
    End Function

    Private Shared Function LimitText(ByVal value As Single) As String
        Return IIf(Single.IsNaN(value), "-.-", value.ToString("0.00", Globalization.CultureInfo.InvariantCulture))
    End Function

    Private Shared Function IsBinary(ByVal fileName As String) As Boolean
        Return IO.Path.GetExtension(fileName).ToUpper = ".LOG"
    End Function

    ''' <summary>
    ''' Appends one record: a text row (date, time, values; "--.-" for an invalid value) or a
    ''' 21-byte record as frmGplLog.GenerateData writes it (5-second units since 2000-01-01, three
    ''' values, three status bytes with 3 for no value, CRC16 of bytes 0-18).
    ''' </summary>
    Private Shared Sub WriteRecord(ByVal fileName As String, ByVal slot As Date, ByVal channels As List(Of Channel))
        If IsBinary(fileName) Then
            Dim record(20) As Byte
            Dim units As Long = DateDiff(DateInterval.Second, New Date(2000, 1, 1), slot) \ 5
            Array.Copy(BitConverter.GetBytes(CUInt(units)), 0, record, 0, 4)
            For i As Integer = 0 To 2
                Dim value As Single = Single.NaN
                If i < channels.Count AndAlso channels(i).Valid Then value = ToMetric(channels(i).Value, channels(i).Unit)
                Array.Copy(BitConverter.GetBytes(value), 0, record, 4 + i * 4, 4)
                record(16 + i) = CByte(IIf(Single.IsNaN(value), 3, 0))
            Next
            Dim crc As Integer = Protocol.CRC16(record, 19)
            record(19) = CByte(crc Mod 256)
            record(20) = CByte(crc \ 256)
            Using fs As New IO.FileStream(fileName, IO.FileMode.Append, IO.FileAccess.Write)
                fs.Write(record, 0, record.Length)
            End Using
        Else
            Dim line As New System.Text.StringBuilder
            line.Append(Format(slot, "Short Date") & vbTab & Format(slot, "Long Time"))
            For Each ch As Channel In channels
                line.Append(vbTab)
                line.Append(IIf(ch.Valid AndAlso Not Single.IsNaN(ch.Value), Format(ch.Value, "0.00"), "--.-"))
            Next
            IO.File.AppendAllText(fileName, line.ToString() & Environment.NewLine, System.Text.Encoding.Default)
        End If
    End Sub

    ''' <summary>
    ''' Binary records hold metric values, which the log viewer turns into the unit of the header;
    ''' a value shown in an English unit goes back with the factors of HygroLogNT.ConvertToEnglish.
    ''' </summary>
    Private Shared Function ToMetric(ByVal value As Single, ByVal unit As String) As Single
        If unit Is Nothing Then Return value
        If unit.Trim.ToUpper = "AW" Then Return value * 100
        If unit.IndexOf("°F") > -1 Then Return (value - 32) / 1.8F
        If unit.IndexOf("°C") > -1 OrElse unit.IndexOf("hPa") > -1 Then Return value
        If unit.IndexOf("HG") > -1 Then Return value * 33.8638F
        If unit.IndexOf("PSI") > -1 Then Return value / 0.0145037F
        If unit.IndexOf("BTU") > -1 Then Return (value - 7.68F) / 0.4299F
        If unit.IndexOf("ft") > -1 Then Return value / 0.437F
        If unit.IndexOf("g/kg") < 0 AndAlso unit.IndexOf("lb") > -1 Then Return value / 7
        Return value
    End Function

    ''' <summary>
    ''' Makes a PDF report of a log file with the program's report (PDFDataReport), saved as
    ''' pdfFile or, when that is empty, beside the log file under the same name; with sendMail it
    ''' goes to the addresses (separated by ";", "," or line breaks). False when the file cannot
    ''' be read. The report draws its charts with controls, so a call from a worker (the automatic
    ''' downloads, the recording, the download manager) runs on the UI thread.
    ''' </summary>
    Public Shared Function CreatePDF(ByVal logFileName As String, ByVal sendMail As Boolean, ByVal mailAddresses As String, ByVal pdfFile As String) As Boolean
        Dim Main As Form = frmMain.GetMainRef
        If Main IsNot Nothing AndAlso Main.InvokeRequired Then Return CBool(Main.Invoke(New Func(Of Boolean)(Function() CreatePDF(logFileName, sendMail, mailAddresses, pdfFile))))
        Try
            Dim result As frmViewData2.OpenLogfileResult
            If IsBinary(logFileName) Then
                result = frmViewData2.OpenBinaryFile(logFileName)
            Else
                result = frmViewData2.OpenXLSCSVFile(logFileName)
            End If
            If result Is Nothing OrElse Not result.OpenOkay OrElse result.Data.Count = 0 Then Return False

            Dim data As New DataReport
            For Each lf As frmViewData2.LogFile In result.Data
                data.Reports.Add(SingleReport.CreateFromLogFile(lf))
            Next
            Dim options As New ReportOptions
            options.ReportType = EReportType.SingleReport
            options.Title = IO.Path.GetFileNameWithoutExtension(logFileName)
            options.ShowLegend = True
            options.AutoOpen = False
            If String.IsNullOrEmpty(pdfFile) Then pdfFile = IO.Path.ChangeExtension(logFileName, ".pdf")
            options.SavePath = pdfFile
            options.SendMail = sendMail
            If Not String.IsNullOrEmpty(mailAddresses) Then
                For Each address As String In mailAddresses.Split(New Char() {";"c, ","c, ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
                    If address.Trim <> "" Then options.MailReceivers.Add(address.Trim)
                Next
            End If
            Dim report As New PDFDataReport(data, options)
            report.Create()
            Return IO.File.Exists(pdfFile)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Name of a calculation as the calculation lists show it (section [form.GPL], keys 110..120
    ''' in the order of Command.eCalculations), relative humidity for CALC_HUMI.
    ''' </summary>
    Public Shared Function GetCalcString(ByVal calc As Command.eCalculations) As String
        Dim defaults() As String = {"Keine Berechnung", "Taupunkt (Dp)", "Frostpunkt (Fp)", "Nasstemperatur (Tw)", "Enthalpie (H)", "Wassergehalt feucht (Dv)", "Wassergehalt gemischt (Q)", "Wassergehalt trocken (R)", "Sättigungs-Dampfdichte (Dvs)", "Wasserdampf Partialdruck (E)", "Wasserdampf Sättigungsdruck (Ew)"}
        Dim text As String
        If calc = Command.eCalculations.CALC_HUMI Then
            text = Var.INI.ReadLanguageFile("[form.Calc]", "000030")
            Return IIf(String.IsNullOrEmpty(text), "rel. Luftfeuchte", text)
        End If
        Dim index As Integer = CInt(calc)
        If index < 0 OrElse index >= defaults.Length Then Return ""
        text = Var.INI.ReadLanguageFile("[form.GPL]", Format(110 + index, "000000"))
        Return IIf(String.IsNullOrEmpty(text), defaults(index), text)
    End Function

    ''' <summary>
    ''' Unit of a calculation in the units chosen in the options.
    ''' </summary>
    Public Shared Function GetCalcUnit(ByVal calc As Command.eCalculations) As String
        Return frmViewData.GetCalcUnit(calc)
    End Function

End Class
