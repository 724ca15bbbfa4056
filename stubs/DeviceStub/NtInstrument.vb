' Plain stand-in for a measuring instrument: a HygroLog NT logger as IxlaVia's BinaryProtocol,
' HygroLogBase and HygroLogNT and 005's Cmd talk to it (kind "nt": unit ID "L", type code 2, two
' HygroClip 2 probes; with a type, a HygroLog NT2: unit ID "K" with that type code, which HW4 reads
' as it reads an NT). Written from those classes only: the frames they send and the byte layouts
' they decode. The unit keeps the property block (896 bytes), the factory blocks and the eight
' log configurations that the write commands change and the reads return, and the display's
' logo (1408 bytes) that command 17 writes; humidity and
' temperature come from Climate (changing over time) with the calculated value chosen in the
' properties; the status block, adjustment, clock, lock and address commands act on that state.
' The flash card holds one text log file (.XLS) per probe that logs, filled from the log
' configuration (start, stop, interval, channels) with the values of the times it covers; the
' directory lists it and ReadFile hands it out in blocks. The event memory (command 14) records
' the start, the writes of the properties and of a probe's log configuration, the clock and the
' adjustments, with the last change of each probe, of the properties and of the clock and its
' HW4 user; test 27 copies the events to the card as its event file (.EV2). The framing,
' identification, lock, address and adjustment are those of BinaryInstrument. The relay tests
' (23..26) switch the two relays, whose state the current values report. An ASCII frame wrapped
' in command 43 (DeviceBase's HygroLog wrapping) goes to the HygroClip 2 on the probe input it
' names, whose answer goes back as it is.
Imports System.Text

Public Class NtInstrument
    Inherits BinaryInstrument

    Private Const CONNECTED As Integer = 2
    Private Const PROBE_RECORD As Integer = 408
    Private Const CF_SIZE As Long = 268435456

    Private ReadOnly Props(895) As Byte
    Private ReadOnly OptionMFG(31) As Byte
    Private ReadOnly LogConfig(639) As Byte
    Private ServiceInfo() As Byte = {}
    Private ReadOnly Relays(1) As Byte
    ''' <summary>The display's logo as command 17 writes it: 11 pages of 128 columns.</summary>
    Public ReadOnly Logo(1407) As Byte
    Private ReadOnly Clips() As Instrument = {New Instrument("hc2"), New Instrument("hc2")}
    Private ReadOnly Events As New List(Of Byte())
    Private ReadOnly Changes(9)() As Byte
    Private EventFile() As Byte
    Private EventFileTime As Date

    ' event codes (Command.eFDA)
    Private Const FDA_POWERUP As Byte = 2
    Private Const FDA_WRITE_PROPERTIES As Byte = 4
    Private Const FDA_HUMI_ADJUST As Byte = 11
    Private Const FDA_TEMP_ADJUST As Byte = 12
    Private Const FDA_ADJUST_TIME As Byte = 34
    Private Const FDA_PROGRAM_LOGGING As Byte = 49

    ' the log file of each probe: its number and the first time it holds
    Private ReadOnly FileNumber() As Integer = {1, 1, 1, 1, 1, 1, 1, 1}
    Private ReadOnly FileStart(7) As Date

    Public Sub New(Optional ByVal Type As Integer = 0)
        MyBase.New(If(Type > 0, "K"c, "L"c), CByte(If(Type > 0, Type, 2)), "0061234569", "HygroLog NT2")
        MFG(27) = 1 Or 2
        PutTime(New Date(2015, 3, 2), MFG, 28) : PutTime(New Date(2015, 3, 3), MFG, 32)
        For i As Integer = 0 To 8
            MFG(40 + i) = CByte(i + 1)
        Next
        PutText("NT2.HEX", MFG, 50, 14)
        PutWord(2500, MFG, 64) : PutWord(1000, MFG, 66) : PutWord(1000, MFG, 68)
        PutText("Stand-in", Props, 220, 30)
        Props(265) = 1 : Props(268) = 12 : Props(270) = 1 : Props(274) = 8 : Props(281) = 1 : Props(282) = 1
        Props(311) = AscW("."c) : Props(312) = AscW(":"c) : Props(315) = AscW("."c)
        ' units: °C, %rh, hPa, kJ/kg, g/m3, g/kg (HygroLogBase.eUnit)
        Props(316) = 3 : Props(317) = 1 : PutText("%r", Props, 318, 2)
        Props(320) = 5 : Props(321) = 8 : Props(322) = 10 : Props(323) = 12
        For p As Integer = 0 To 6
            Dim r As Integer = PROBE_RECORD + p * 60
            If p < CONNECTED Then
                Props(r) = HYGROCLIP2
                PutText("Probe " & (p + 1), Props, r + 1, 12)
                PutSingle(0, Props, r + 14) : PutSingle(100, Props, r + 18) : PutSingle(1, Props, r + 22)
                PutSingle(-40, Props, r + 26) : PutSingle(60, Props, r + 30) : PutSingle(1, Props, r + 34)
                PutSingle(-40, Props, r + 38) : PutSingle(60, Props, r + 42) : PutSingle(1, Props, r + 46)
                Props(r + 50) = 1 ' dew point
                PutSingle(1013.25, Props, r + 52)
            Else
                Props(r) = 5 ' DISABLED
            End If
        Next
        ' probe 1 logs humidity, temperature and dew point every minute since an hour ago
        Dim Start As Date = Date.Now.AddHours(-1)
        Start = Start.AddTicks(-(Start.Ticks Mod TimeSpan.TicksPerMinute))
        PutTime(Start, LogConfig, 0)
        PutWord(60, LogConfig, 8)
        LogConfig(10) = 7
        PutText("Stand-in log", LogConfig, 20, 32)
        PutTime(Start, LogConfig, 76)
        Events.Add(FDA(FDA_POWERUP, Date.Now))
        For i As Integer = 0 To 9
            Changes(i) = New Byte(32) {}
        Next
    End Sub

#Region "Frames"

    ''' <summary>The commands of the logger; the directory sends a frame per file and an end marker.</summary>
    Protected Overrides Function Respond(ByVal Command As Byte, ByVal Param As Byte, ByVal Data() As Byte, ByVal Now As Date, ByRef Code As Byte, ByVal Replies As List(Of Byte())) As Byte()
        Dim Reply() As Byte = {}
        Select Case Command
            Case 2 : Reply = Measurement(Now)
            Case 4, 10, 12, 17 ' log configuration, properties, factory blocks, logo
                If Locked Then
                    Code = DATA_ERROR
                Else
                    Code = WriteBlock(Command, Param, Data)
                End If
            Case 5 : Reply = Join(LogConfig, Status(Now))
            Case 11 : Reply = Join(Props, Status(Now))
            Case 13 : Reply = CType(If(Param = 1, OptionMFG, MFG).Clone, Byte())
            Case 14 ' event memory: the events (0) or the ten last changes with their users (1)
                Reply = If(Param = 0, Events.ToArray, Changes).SelectMany(Function(e) e).ToArray
            Case 15 ' clock: Cmd sends the time first with the HW4 user, HygroLogNT.WriteTime after 24 bytes
                ClockOffset = GetTime(Data, If(Data.Length = 28, 24, 0)) - Date.Now
                Events.Add(FDA(FDA_ADJUST_TIME, Clock()))
                If Data.Length = 33 Then Changes(9) = Data
            Case 20 : Reply = ReadFile(Data, Now)
            Case 22
                For Each Entry As Byte() In Directory(Now)
                    Replies.Add(MakeFrame(22, 0, Entry))
                Next
                Replies.Add(MakeFrame(142, 0, New Byte() {}))
                Return Nothing
            Case 23 ' flash card: status, size, free space, serial
                Reply = New Byte(18) {}
                Reply(0) = 1
                PutLong(CF_SIZE, Reply, 1)
                PutLong(CF_SIZE - Directory(Now).Sum(Function(e) BitConverter.ToInt32(e, 28)), Reply, 5)
                PutText("CF00012345", Reply, 9, 10)
            Case 30 : Code = DeleteFile(Data, Now)
            Case 31
                Code = Adjust(Param, Data, Now, CONNECTED)
                If Code = 0 Then Events.Add(FDA(If(Data(1) = 0, FDA_TEMP_ADJUST, FDA_HUMI_ADJUST), Now, Param))
            Case 33 : Reply = CType(ServiceInfo.Clone, Byte())
            Case 34 : ServiceInfo = Data
            Case 40 ' tests: ADC values, the contrast goes into the properties, relays 1/2 on (23/24), off (25/26)
                If Param >= 23 AndAlso Param <= 26 Then
                    Relays((Param - 23) Mod 2) = CByte(If(Param <= 24, 1, 0))
                ElseIf Param = 3 Then
                    Reply = New Byte(3) {}
                    PutWord(CInt(Humidity(Now, 0) * 25), Reply, 0)
                    PutWord(CInt((Temperature(Now, 0) + 40) * 25), Reply, 2)
                ElseIf Param = 13 AndAlso Data.Length > 0 Then
                    Props(274) = Data(0)
                ElseIf Param = 27 Then
                    EventFile = Events.SelectMany(Function(e) e).ToArray : EventFileTime = Now
                End If
            Case 43 ' an ASCII frame for the probe on input Param (+17 for a long wait)
                Dim Probe As Integer = If(Param >= 17, Param - 17, Param)
                If Probe >= Clips.Length Then Return Nothing
                Dim Answer As String = Clips(Probe).Answer(Latin1.GetString(Data))
                If Answer IsNot Nothing Then Replies.Add(Instrument.ToBytes(Answer))
                Return Nothing
            Case Else
                Code = COMMAND_ERROR
        End Select
        Return Reply
    End Function

    ''' <summary>
    ''' A write of the properties (4 blocks of 224 bytes), the log configuration (blocks of 240
    ''' bytes), a factory block (80 bytes, the option block 32) or the logo (blocks of 246 bytes,
    ''' of the sixth the 178 that fit), the block number as sub-code.
    ''' A log configuration that changes begins a new file.
    ''' </summary>
    Private Function WriteBlock(ByVal Command As Byte, ByVal Param As Byte, ByVal Data() As Byte) As Byte
        Select Case Command
            Case 10
                If Param > 3 OrElse Data.Length < 224 Then Return DATA_ERROR
                Array.Copy(Data, 0, Props, Param * 224, 224)
                If Param = 3 Then
                    Events.Add(FDA(FDA_WRITE_PROPERTIES, Clock()))
                    Changes(8) = Change(Props, 868)
                End If
            Case 4
                If Param > 2 Then Return DATA_ERROR
                Dim Count As Integer = Math.Min(Data.Length, 640 - Param * 240)
                Dim Changed As New List(Of Integer)
                For p As Integer = 0 To 7
                    Dim r As Integer = p * 80
                    If r + 80 <= Param * 240 OrElse r >= Param * 240 + Count Then Continue For
                    For i As Integer = Math.Max(r, Param * 240) To Math.Min(r + 80, Param * 240 + Count) - 1
                        If LogConfig(i) <> Data(i - Param * 240) Then
                            FileNumber(p) += 1 : FileStart(p) = Date.MinValue : Changed.Add(p)
                            Exit For
                        End If
                    Next
                Next
                Array.Copy(Data, 0, LogConfig, Param * 240, Count)
                For Each p As Integer In Changed
                    Events.Add(FDA(FDA_PROGRAM_LOGGING, Clock(), CByte(p)))
                    Changes(p) = Change(LogConfig, p * 80 + 52)
                Next
            Case 12
                If Data.Length = 32 Then
                    Array.Copy(Data, OptionMFG, 32)
                ElseIf Data.Length = 80 Then
                    Array.Copy(Data, MFG, 80)
                Else
                    Return DATA_ERROR
                End If
            Case 17
                If Param > 5 Then Return DATA_ERROR
                Array.Copy(Data, 0, Logo, Param * 246, Math.Min(Data.Length, 1408 - Param * 246))
        End Select
        Return 0
    End Function

    ''' <summary>A last change: now, the HW4 ID (9 bytes after the name) and the user name (15 bytes at Index) of a block.</summary>
    Private Function Change(ByVal Block() As Byte, ByVal Index As Integer) As Byte()
        Dim Record(32) As Byte
        PutTime(Clock(), Record, 0)
        Array.Copy(Block, Index + 15, Record, 4, 9)
        Array.Copy(Block, Index, Record, 13, 15)
        Return Record
    End Function

#End Region

#Region "Measurement"

    ''' <summary>Humidity, temperature and the calculated value of the probe's setting, with its name and unit.</summary>
    Private Function Values(ByVal Time As Date, ByVal Probe As Integer, ByRef CalcName As String, ByRef CalcUnit As String) As Double()
        Dim H As Double = Humidity(Time, Probe), T As Double = Temperature(Time, Probe)
        Return {H, T, Climate.Calculate(Props(PROBE_RECORD + Probe * 60 + 50), H, T, "°C", CalcName, CalcUnit)}
    End Function

    ''' <summary>Alert 0, 1 or 2 (humidity, temperature, calculation) of a probe: on and outside its limits.</summary>
    Private Function Alert(ByVal Probe As Integer, ByVal Number As Integer, ByVal Value As Double) As Boolean
        Dim r As Integer = PROBE_RECORD + Probe * 60
        If (Props(r + 13) And (1 << Number)) = 0 OrElse Double.IsNaN(Value) Then Return False
        Return Value < BitConverter.ToSingle(Props, r + 14 + Number * 12) OrElse Value > BitConverter.ToSingle(Props, r + 18 + Number * 12)
    End Function

    ''' <summary>The current values (command 2) of the connected probes, with the alerts and the battery voltage.</summary>
    Private Function Measurement(ByVal Now As Date) As Byte()
        Dim Data() As Byte = CurrentValues()
        Dim AnyAlert As Boolean = False
        For p As Integer = 0 To CONNECTED - 1
            Dim r As Integer = PROBE_RECORD + p * 60
            Dim CalcName As String = "", CalcUnit As String = ""
            Dim V() As Double = Values(Now, p, CalcName, CalcUnit)
            Dim Alerts() As Boolean = {Alert(p, 0, V(0)), Alert(p, 1, V(1)), Alert(p, 2, V(2))}
            AnyAlert = AnyAlert OrElse Alerts.Contains(True)
            PutProbe(Data, p, Props(r), Props(r + 50), V, Alerts, LogStatus(p, Now) = 2, CalcName, CalcUnit, Latin1.GetString(Props, r + 1, 12), ProbeSerial(p))
        Next
        Data(488) = Relays(0) : Data(489) = Relays(1)
        Data(490) = CByte(If(AnyAlert, 1, 0))
        PutSingle(8.6F, Data, 491)
        Return Data
    End Function

    Private Function ProbeSerial(ByVal Probe As Integer) As String
        Return "00" & (61234570 + Probe).ToString
    End Function

    ''' <summary>
    ''' The status block of 246 bytes after the properties and the log configuration: identity,
    ''' firmware, clock, card, battery, flags, address, log state per probe (74..105) and probe
    ''' data (106..245).
    ''' </summary>
    Private Function Status(ByVal Now As Date) As Byte()
        Dim Data(245) As Byte
        Array.Copy(MFG, Data, 27)
        PutText("V1.3", Data, 27, 6)
        PutTime(Now, Data, 33)
        PutLong(CF_SIZE, Data, 37)
        PutWord(8600, Data, 42)
        Data(44) = 1 Or 2 Or 4
        If Locked Then Data(46) = 1
        Array.Copy(OptionMFG, 0, Data, 47, 10)
        Data(57) = AscW("1"c) : Data(58) = AscW("0"c)
        Data(59) = m_Address
        PutText("CF00012345", Data, 64, 10)
        For p As Integer = 0 To 7
            Data(74 + p * 4) = LogStatus(p, Now)
            PutWord(FileNumber(p), Data, 74 + p * 4 + 2)
        Next
        For p As Integer = 0 To 6
            Data(106 + p * 20 + 18) = NO_PROBE_CONNECTED
            If p >= CONNECTED Then Continue For
            PutText(ProbeSerial(p), Data, 106 + p * 20, 10)
            PutText("V1.7", Data, 106 + p * 20 + 10, 6)
            Data(106 + p * 20 + 18) = Props(PROBE_RECORD + p * 60)
        Next
        Return Data
    End Function

#End Region

#Region "Log files"

    ''' <summary>0 stopped, 1 started (waiting for its start), 2 logging.</summary>
    Private Function LogStatus(ByVal Probe As Integer, ByVal Now As Date) As Byte
        Dim r As Integer = Probe * 80
        If Probe >= CONNECTED OrElse (LogConfig(r + 10) And 7) = 0 Then Return 0
        Dim Start As Date = GetTime(LogConfig, r), [Stop] As Date = GetTime(LogConfig, r + 4)
        If Now < Start Then Return 1
        If [Stop] <= Start OrElse Now < [Stop] Then Return 2
        Return 0
    End Function

    ''' <summary>Interval of a probe's log in seconds (0 counts as 5 s).</summary>
    Private Function Interval(ByVal Probe As Integer) As Integer
        Dim Seconds As Integer = LogConfig(Probe * 80 + 8) + LogConfig(Probe * 80 + 9) * 256
        Return If(Seconds = 0, 5, Seconds)
    End Function

    Private Function FileName(ByVal Probe As Integer) As String
        Return Right(SerialNumber, 4) & (Probe + 1).ToString & FileNumber(Probe).ToString("000") & ".XLS"
    End Function

    Private Function EventFileName() As String
        Return Right(SerialNumber, 4) & "0000.EV2"
    End Function

    ''' <summary>The record times of a probe's current file up to Now.</summary>
    Private Function RecordTimes(ByVal Probe As Integer, ByVal Now As Date) As List(Of Date)
        Dim Times As New List(Of Date)
        Dim r As Integer = Probe * 80
        If Probe >= CONNECTED OrElse (LogConfig(r + 10) And 7) = 0 Then Return Times
        Dim Start As Date = GetTime(LogConfig, r), [Stop] As Date = GetTime(LogConfig, r + 4)
        Dim Last As Date = If([Stop] > Start AndAlso [Stop] <= Now, [Stop].AddSeconds(-1), Now)
        Dim Seconds As Integer = Interval(Probe)
        Dim k As Long = Math.Max(0, CLng(Math.Ceiling((FileStart(Probe) - Start).TotalSeconds / Seconds)))
        Do While Start.AddSeconds(k * Seconds) <= Last
            Times.Add(Start.AddSeconds(k * Seconds))
            k += 1
        Loop
        Return Times
    End Function

    ''' <summary>
    ''' The text log file of a probe as the program's log files are laid out: a header up to
    ''' "[#D]" (instrument, probe, serials, interval, user text, the channels with their alarm
    ''' limits, column titles), then a tab-separated row per record.
    ''' </summary>
    Private Function FileBytes(ByVal Probe As Integer, ByVal Times As List(Of Date)) As Byte()
        Dim r As Integer = PROBE_RECORD + Probe * 60
        Dim Flags As Integer = LogConfig(Probe * 80 + 10)
        Dim CalcName As String = "", CalcUnit As String = ""
        Climate.Calculate(Props(r + 50), 50, 20, "°C", CalcName, CalcUnit)
        Dim Names() As String = {"Humidity", "Temperature", CalcName}
        Dim Units() As String = {"%rh", "°C", CalcUnit}
        Dim sb As New StringBuilder
        sb.AppendLine("[#I]" & Latin1.GetString(MFG, 12, 15).TrimEnd(" "c, ChrW(0)))
        sb.AppendLine(Latin1.GetString(Props, r + 1, 12).TrimEnd(" "c, ChrW(0)))
        sb.AppendLine()
        sb.AppendLine("[#S]")
        sb.AppendLine("Serial = " & SerialNumber)
        sb.AppendLine("Probe = " & (Probe + 1) & " " & ProbeSerial(Probe))
        sb.AppendLine("File = " & FileName(Probe))
        sb.AppendLine("Interval = " & TimeSpan.FromSeconds(Interval(Probe)).ToString)
        sb.AppendLine("Usertext = " & Latin1.GetString(LogConfig, Probe * 80 + 20, 32).TrimEnd(" "c, ChrW(0)))
        sb.AppendLine()
        Dim Channels As New List(Of Integer)
        For i As Integer = 0 To 2
            If (Flags And (1 << i)) = 0 Then Continue For
            Channels.Add(i)
            Dim Enabled As Boolean = (Props(r + 13) And (1 << i)) <> 0
            sb.AppendLine(String.Format("[#{0}]", Channels.Count))
            sb.AppendLine(Names(i) & " = " & Units(i))
            sb.AppendLine("Alarm low = " & If(Enabled, BitConverter.ToSingle(Props, r + 14 + i * 12).ToString("0.00"), "-.-"))
            sb.AppendLine("Alarm high = " & If(Enabled, BitConverter.ToSingle(Props, r + 18 + i * 12).ToString("0.00"), "-.-"))
            sb.AppendLine()
        Next
        sb.AppendLine("[#H]")
        sb.AppendLine("Datum" & vbTab & "Zeit" & String.Concat(Channels.Select(Function(i) vbTab & Names(i))))
        sb.AppendLine()
        sb.AppendLine("[#D]")
        For Each Time As Date In Times
            Dim V() As Double = Values(Time, Probe, CalcName, CalcUnit)
            sb.Append(Time.ToShortDateString).Append(vbTab).Append(Time.ToLongTimeString)
            For Each i As Integer In Channels
                sb.Append(vbTab).Append(If(Double.IsNaN(V(i)), "-.-", V(i).ToString("0.00")))
            Next
            sb.AppendLine()
        Next
        Return Encoding.Default.GetBytes(sb.ToString)
    End Function

    ''' <summary>The directory entries (32 bytes, FAT layout) of the files that hold records.</summary>
    Private Function Directory(ByVal Now As Date) As List(Of Byte())
        Dim Entries As New List(Of Byte())
        For p As Integer = 0 To CONNECTED - 1
            Dim Times As List(Of Date) = RecordTimes(p, Now)
            If Times.Count = 0 Then Continue For
            Entries.Add(DirEntry(FileName(p), Times(0), Times(Times.Count - 1), FileBytes(p, Times).Length))
        Next
        If EventFile IsNot Nothing Then Entries.Add(DirEntry(EventFileName(), EventFileTime, EventFileTime, EventFile.Length))
        Return Entries
    End Function

    Private Shared Function DirEntry(ByVal Name As String, ByVal First As Date, ByVal Last As Date, ByVal Size As Integer) As Byte()
        Dim Data(31) As Byte
        PutText(Name.Substring(0, 8), Data, 0, 8)
        PutText(Name.Substring(9, 3), Data, 8, 3)
        Data(11) = &H20
        PutFatTime(First, Data, 14)
        PutFatTime(Last, Data, 22)
        PutLong(Size, Data, 28)
        Return Data
    End Function

    Private Function FileProbe(ByVal Data() As Byte) As Integer
        If Data.Length < 16 Then Return -1
        Dim Name As String = Latin1.GetString(Data, 0, 12).TrimEnd(" "c, ChrW(0))
        For p As Integer = 0 To CONNECTED - 1
            If String.Equals(Name, FileName(p), StringComparison.OrdinalIgnoreCase) Then Return p
        Next
        Return -1
    End Function

    ''' <summary>ReadFile: the name (12 bytes) and the offset (4 bytes); up to 512 bytes from there.</summary>
    Private Function ReadFile(ByVal Data() As Byte, ByVal Now As Date) As Byte()
        Dim p As Integer = FileProbe(Data)
        Dim File() As Byte = If(p >= 0, FileBytes(p, RecordTimes(p, Now)), Nothing)
        If p < 0 AndAlso Data.Length >= 16 AndAlso Latin1.GetString(Data, 0, 12) = EventFileName() Then File = EventFile
        If File Is Nothing Then Return New Byte() {}
        Dim Offset As Integer = BitConverter.ToInt32(Data, 12)
        If Offset < 0 OrElse Offset >= File.Length Then Return New Byte() {}
        Dim Block(Math.Min(512, File.Length - Offset) - 1) As Byte
        Array.Copy(File, Offset, Block, 0, Block.Length)
        Return Block
    End Function

    ''' <summary>DeleteFile: the file is gone, the probe's log goes on in a new one.</summary>
    Private Function DeleteFile(ByVal Data() As Byte, ByVal Now As Date) As Byte
        Dim p As Integer = FileProbe(Data)
        If p < 0 Then Return DATA_ERROR
        FileNumber(p) += 1
        FileStart(p) = Now.AddTicks(1)
        Return 0
    End Function

#End Region

#Region "Fields"

    ''' <summary>A FAT time word (hours, minutes, seconds / 2) and date word (years since 1980, month, day).</summary>
    Private Shared Sub PutFatTime(ByVal Value As Date, ByVal Data() As Byte, ByVal Index As Integer)
        PutWord(Value.Hour * 2048 + Value.Minute * 32 + Value.Second \ 2, Data, Index)
        PutWord((Value.Year - 1980) * 512 + Value.Month * 32 + Value.Day, Data, Index + 2)
    End Sub

#End Region

End Class
