' Plain stand-in for a measuring instrument: a probe of the HygroClip family as IxlaVia's
' AsciiProtocol, DeviceBase and device classes (HygroClip, HP23) talk to it. Written from those
' classes only: the frame "{" ID address(2) command [data] check-character CR, the commands they
' send and the byte layouts they decode. The unit keeps a memory image that ERD/HRD read and
' EWR/HWR write (the blocks at the addresses the device classes use), measures humidity and
' temperature from Climate (changing over time), computes the calculated value chosen in its
' properties, and answers status (RDSX), tests (TST), adjustment (HCA), address change (REN),
' slave search (SRC) and, for the HygroClip, a logger (LGC) that fills the log memory; the HP23
' also takes its clock (TID). A unit with probe inputs (HP23 and the kinds whose probes HW4 reaches
' through the unit) passes commands on to the HygroClip 2 on each input (HCC).
'   kind "hc2":  HygroClip 2 probe, unit ID "F", type 5, one probe (HygroClip classes)
'   kind "hp23": HP23 hand-held, unit ID "H", type 80, two probes (HP23 classes), interval and batch
'                logging with eight named batches: a write of the log settings with status 1 starts
'                a log at their interval, whose records of the values they name are read at
'                &H63C0; the batches fill in turn with probe 1's records, 62 each
' The other ASCII families (LowDp, HL20, HygroFlex, HM77, HygroLab) are in Families.vb.
Imports System.Globalization
Imports System.Text

Public Class Instrument

    Private Shared ReadOnly Latin1 As Encoding = Encoding.GetEncoding(28591)

    ' memory addresses of the HygroClip blocks, as the HygroClip classes address them
    Private Const MFG As Integer = 0
    Private Const PROPS As Integer = 52
    Private Const PASSWORD As Integer = 193
    Private Const SENSOR_DATA As Integer = &H100
    Private Const LOG_DATA As Integer = 2176
    Private LOG_SLOTS As Integer = 2001
    ' the HP23 properties block (HP23Properties) and its probe records (ProbeSettings, 80 bytes)
    Private Const HP23_PROPS As Integer = &H40
    ' the HP23 log settings (DeviceLogSettings), interval log (DeviceLogFile) and batches (DeviceBatchFile)
    Private Const HP23_LOG_SETTINGS As Integer = &H200
    Private Const HP23_LOG As Integer = &H63C0
    Private Const HP23_BATCHES As Integer = 2400
    Private Const BATCH_ENTRIES As Integer = 62

    Private ReadOnly Gate As New Object
    Protected ReadOnly Memory(131071) As Byte

    Public ReadOnly Kind As String
    Public ID As Char
    Public Type As Integer
    Public Version As String
    Private m_Address As Integer
    ' the probes on the unit's inputs, each a HygroClip 2 that HCC talks to (none on an input: Nothing),
    ' and the input that a probe sits on
    Protected Probes() As Instrument
    Friend Seat As Integer

    ' where the kind keeps what the measurement answer shows
    Private SerialAt As Integer
    Private DescriptionAt As Integer
    Private TempUnitAt As Integer
    Private FahrenheitCode As Byte
    Private PasswordAt As Integer
    ' per probe: calculation byte, alarm enable bits (bit 0..2 = humidity, temperature,
    ' calculation) and the first alarm limit (low at +0, high at +4, 12 bytes per alarm)
    Private CalcAt() As Integer
    Private AlarmBitsAt() As Integer
    Private AlarmLimitsAt() As Integer

    ' adjustment offsets set by HCA
    Protected HumiOffset As Double
    Protected TempOffset As Double
    ' result of the last quality measurement (TST 20)
    Private Quality As Integer = 100
    ' the unit's clock, set by TID, as an offset to the PC clock
    Private ClockOffset As TimeSpan

    ' logger state (LGC)
    Private LogStatus As Integer
    Private LogMode As Integer
    Private LogInterval As Integer = 60
    Private LogStart As Date = #1/1/2000#
    Private LogCount As Integer

    Public Sub New(ByVal Kind As String)
        Me.Kind = Kind.ToLowerInvariant
        Select Case Me.Kind
            Case "hc2", "lowdp", "hl20", "awtherm"
                ID = "F"c : Type = 5 : Version = "V1.7" : m_Address = 0
                SerialAt = MFG + 9 : DescriptionAt = PROPS + 98 : PasswordAt = PASSWORD
                TempUnitAt = PROPS + 11 : FahrenheitCode = 1
                CalcAt = {PROPS + 10} : AlarmBitsAt = {PROPS + 1} : AlarmLimitsAt = {PROPS + 52}
                ' MFG: LCD, humidity and temperature measurement, internal logging
                Memory(MFG) = 64 : Memory(MFG + 2) = 64 Or 32 : Memory(MFG + 3) = 16
                Memory(MFG + 4) = CByte(AscW(ID))
                PutText("0061234567", SerialAt, 10)
                Array.Copy(BitConverter.GetBytes(CUInt((#3/2/2015# - #1/1/2007#).TotalSeconds)), 0, Memory, MFG + 19, 4)
                Memory(MFG + 23) = CByte(Type) : Memory(MFG + 24) = 2
                PutText("HC2", MFG + 27, 12)
                Array.Copy(BitConverter.GetBytes(CShort(1024)), 0, Memory, MFG + 39, 2)
                Array.Copy(BitConverter.GetBytes(CShort(1024)), 0, Memory, MFG + 41, 2)
                ' properties: menu and trend on, dew point, °C, display contrast, humidity unit
                Memory(PROPS) = 3
                Memory(TempUnitAt) = 0
                Memory(PROPS + 20) = 55
                ' the user protocol's start, stop and separator characters: those of its own frames
                Memory(PROPS + 135) = AscW("{"c) : Memory(PROPS + 136) = 13 : Memory(PROPS + 149) = AscW(";"c)
                PutText("rh", PROPS + 96, 2)
                ' sensor data: the factory curve's corrections at 0..100 %rh (DefaultValues, hundredths)
                For i As Integer = 0 To 100
                    Array.Copy(BitConverter.GetBytes(CShort(i)), 0, Memory, SENSOR_DATA + &H12 + i * 2, 2)
                Next
                If Me.Kind <> "hc2" Then SetUpFamily()
            Case "hp23"
                ID = "H"c : Type = 80 : Version = "V2.1" : m_Address = 0
                SerialAt = &H1E : DescriptionAt = HP23_PROPS + &HB0 : PasswordAt = HP23_PROPS + &HF8
                TempUnitAt = HP23_PROPS + &HA7 : FahrenheitCode = 4
                CalcAt = {HP23_PROPS + &H4 + 1, HP23_PROPS + &H54 + 1}
                AlarmBitsAt = {HP23_PROPS + &H4 + 3, HP23_PROPS + &H54 + 3}
                AlarmLimitsAt = {HP23_PROPS + &H4 + 4, HP23_PROPS + &H54 + 4}
                ' MFG: batch and interval logging, type, ID, two probes, name, serial number
                TypeAt = 2 : Memory(1) = 6
                Memory(2) = CByte(Type) : Memory(3) = CByte(AscW(ID)) : Memory(5) = 2
                PutText("HP23", &H8, 12)
                PutText("0061234568", SerialAt, 10)
                Memory(&H35) = 2
                Array.Copy(BitConverter.GetBytes(CShort(1024)), 0, Memory, &H28, 2)
                Array.Copy(BitConverter.GetBytes(CShort(1024)), 0, Memory, &H2A, 2)
                ' properties: key, menu and trend on, %rh ("rh"), °C, hPa, kJ/kg, g/m3, g/kg, accuracy 1
                Memory(HP23_PROPS) = 7
                PutText("rh", HP23_PROPS + &HA4, 2) : Memory(HP23_PROPS + &HA6) = 1
                Memory(TempUnitAt) = 3
                Memory(HP23_PROPS + &HA8) = 5 : Memory(HP23_PROPS + &HA9) = 8
                Memory(HP23_PROPS + &HAA) = 10 : Memory(HP23_PROPS + &HAB) = 12
                Memory(HP23_PROPS + &HC3) = 1
                PutText("Probe 1", HP23_PROPS + &H4 + &H3A, 12)
                PutText("Probe 2", HP23_PROPS + &H54 + &H3A, 12)
                ' the log settings (DeviceLogSettings at &H200): the names of the eight batches
                For b As Integer = 0 To 7
                    PutText("Batch " & (b + 1), &H200 + 32 + b * 20, 20)
                Next
                Probes = {New Instrument("hc2"), New Instrument("hc2") With {.Seat = 1}}
            Case Else
                SetUpFamily()
        End Select
        ' every probe computes the dew point and has alarm limits (off)
        For p As Integer = 0 To CalcAt.Length - 1
            Memory(CalcAt(p)) = 1
            For a As Integer = 0 To 2
                PutSingle(If(a = 1, -40.0F, 0.0F), AlarmLimitsAt(p) + a * 12)
                PutSingle(If(a = 1, 60.0F, 100.0F), AlarmLimitsAt(p) + a * 12 + 4)
                PutSingle(1.0F, AlarmLimitsAt(p) + a * 12 + 8)
            Next
        Next
        PutText("Stand-in", DescriptionAt, 12)
        PutText("", PasswordAt, 8)
        For i As Integer = LOG_DATA To LOG_DATA + LOG_SLOTS * 3 - 1
            Memory(i) = 255
        Next
    End Sub

    ''' <summary>A kind of another family, in its own class, lays out its memory itself.</summary>
    Protected Sub New(ByVal Kind As String, ByVal ID As Char, ByVal Type As Integer, ByVal Version As String, ByVal SerialAt As Integer)
        Me.Kind = Kind : Me.ID = ID : Me.Type = Type : Me.Version = Version : Me.SerialAt = SerialAt
    End Sub

    Public ReadOnly Property Address() As Integer
        Get
            Return m_Address
        End Get
    End Property

    Public ReadOnly Property SerialNumber() As String
        Get
            Return Latin1.GetString(Memory, SerialAt, 10)
        End Get
    End Property

#Region "Frames"

    ''' <summary>The check character of a frame: sum of the character codes, mod 64, plus 32.</summary>
    Public Shared Function Checksum(ByVal Text As String) As Char
        Dim Sum As Integer = 0
        For Each c As Char In Text
            Sum += AscW(c)
        Next
        Return ChrW(Sum Mod 64 + 32)
    End Function

    ''' <summary>
    ''' Answers one received frame ("{" .. CR). Returns the answer to send, or Nothing when the
    ''' frame is broken or meant for another unit.
    ''' </summary>
    Public Overridable Function Answer(ByVal Frame As String) As String
        If Frame.Length < 9 OrElse Frame(0) <> "{"c OrElse Not Frame.EndsWith(vbCr) Then Return Nothing
        Dim Check As Char = Frame(Frame.Length - 2)
        Dim Body As String = Frame.Substring(0, Frame.Length - 2)
        If Check <> "}"c AndAlso Check <> Checksum(Body) Then Return Nothing

        Dim ToID As Char = Body(1)
        Dim ToAddress As Integer
        If Not Integer.TryParse(Body.Substring(2, 2), ToAddress) Then Return Nothing
        Dim Command As String = Body.Substring(4, 3).ToUpperInvariant
        Dim Data As String = Body.Substring(7).Trim
        ' RDSX carries its "X" as part of the command
        If Command = "RDS" AndAlso Data.StartsWith("X") Then Data = Data.Substring(1).Trim

        SyncLock Gate
            If ToID <> " "c AndAlso ToID <> ID Then Return Nothing
            If ToAddress <> 99 AndAlso ToAddress <> m_Address Then Return Nothing
            Dim Reply As String = FamilyAnswer(Command, Data)
            If Reply IsNot Nothing Then Return MakeFrame(Command.ToLowerInvariant, Reply)
            Select Case Command
                Case "RDD" : Reply = Measurement(Clock())
                Case "ERD" : Reply = ReadDecimal(Data)
                Case "EWR" : Reply = WriteDecimal(Data)
                Case "HRD" : Reply = ReadHex(Data)
                Case "HWR" : Reply = WriteHex(Data)
                Case "RDS" : Reply = Status()
                Case "TST" : Reply = Test(Data)
                Case "TID" : Reply = If(Kind = "hp23", SetClock(Data), "ERR")
                Case "LGC" : Reply = If(Kind = "hc2" OrElse Kind = "awtherm", Logger(Data), "ERR")
                Case "HCA" : Reply = Adjust(Data)
                Case "REN" : Reply = Rename(Data)
                Case "HCC" : Return PassOn(Data)
                Case "SRC"
                    ' the slave search reads the serial numbers raw: "{" serial "}"
                    Return "{" & SerialNumber & "}" & vbCr
                Case Else : Reply = "ERR"
            End Select
            If Reply Is Nothing Then Return Nothing
            Return MakeFrame(Command.ToLowerInvariant, Reply)
        End SyncLock
    End Function

    Private Function MakeFrame(ByVal Command As String, ByVal Data As String) As String
        Dim Text As String = "{" & ID & m_Address.ToString("00") & Command
        If Data <> "" Then Text &= " " & Data
        Return Text & Checksum(Text) & vbCr
    End Function

    ''' <summary>Bytes to send for a frame; "°" goes as the single byte &amp;HB0.</summary>
    Public Shared Function ToBytes(ByVal Text As String) As Byte()
        Return Latin1.GetBytes(Text)
    End Function

    Public Shared Function FromBytes(ByVal Data() As Byte, ByVal Count As Integer) As String
        Return Latin1.GetString(Data, 0, Count)
    End Function

    ''' <summary>The length of a frame of the kind's own that starts outside "{" .. CR with this byte (0: none).</summary>
    Public Overridable Function RawLength(ByVal First As Byte) As Integer
        Return 0
    End Function

    ''' <summary>The answer to such a frame, or Nothing.</summary>
    Public Overridable Function RawAnswer(ByVal Frame() As Byte) As Byte()
        Return Nothing
    End Function

#End Region

#Region "Measurement"

    ''' <summary>The unit's clock (set by TID on the HP23).</summary>
    Protected Function Clock() As Date
        Return Date.Now + ClockOffset
    End Function

    ''' <summary>
    ''' Humidity of a probe; the other probes sit elsewhere in the same air. A probe on an input
    ''' of a unit sits where that input's probe does (Seat), and the unit reads it with its adjustment.
    ''' </summary>
    Protected Overridable Function Humidity(ByVal Time As Date, Optional ByVal Probe As Integer = 0) As Double
        Dim p As Integer = Probe + Seat
        Return Math.Max(0.0, Math.Min(100.0, Climate.Humidity(Time.AddSeconds(-400 * p)) - 6 * p + HumiOffset + ProbeOffsets(Probe)(0)))
    End Function

    Protected Overridable Function Temperature(ByVal Time As Date, Optional ByVal Probe As Integer = 0) As Double
        Dim p As Integer = Probe + Seat
        Return Climate.Temperature(Time.AddSeconds(-400 * p)) + 1.5 * p + TempOffset + ProbeOffsets(Probe)(1)
    End Function

    ''' <summary>The adjustment (humidity, temperature) of the probe on an input; 0, 0 where there is none.</summary>
    Protected Function ProbeOffsets(ByVal Input As Integer) As Double()
        If Probes Is Nothing OrElse Input >= Probes.Length OrElse Probes(Input) Is Nothing Then Return {0, 0}
        Return {Probes(Input).HumiOffset, Probes(Input).TempOffset}
    End Function

    Protected Shared Function Trend(ByVal Now As Double, ByVal Before As Double) As String
        If Double.IsNaN(Now) OrElse Double.IsNaN(Before) Then Return "="
        If Now - Before > 0.05 Then Return "+"
        If Before - Now > 0.05 Then Return "-"
        Return "="
    End Function

    ''' <summary>Alarm 0, 1 or 2 (humidity, temperature, calculation) of a probe: on and outside its limits.</summary>
    Private Function Alarm(ByVal Probe As Integer, ByVal Number As Integer, ByVal Value As Double) As Integer
        If (Memory(AlarmBitsAt(Probe)) And (1 << Number)) = 0 OrElse Double.IsNaN(Value) Then Return 0
        Dim Low As Single = BitConverter.ToSingle(Memory, AlarmLimitsAt(Probe) + Number * 12)
        Dim High As Single = BitConverter.ToSingle(Memory, AlarmLimitsAt(Probe) + Number * 12 + 4)
        If Value < Low OrElse Value > High Then Return 1
        Return 0
    End Function

    ''' <summary>
    ''' The RDD answer: per probe one record of 19 fields, type 1; humidity, unit, alarm, trend;
    ''' temperature, unit, alarm, trend; calculation, value, unit, alarm, trend; model, version,
    ''' serial number, description, alarm byte.
    ''' </summary>
    Protected Overridable Function Measurement(ByVal Time As Date) As String
        Dim TempUnit As String = If(Memory(TempUnitAt) = FahrenheitCode, "°F", "°C")
        Dim Fields As New List(Of String)
        For p As Integer = 0 To CalcAt.Length - 1
            Dim H As Double = Humidity(Time, p), T As Double = Temperature(Time, p)
            Dim H0 As Double = Humidity(Time.AddSeconds(-60), p), T0 As Double = Temperature(Time.AddSeconds(-60), p)
            Dim CalcName As String = "", CalcUnit As String = "", Dummy As String = ""
            Dim C As Double = Climate.Calculate(Memory(CalcAt(p)), H, T, TempUnit, CalcName, CalcUnit)
            Dim C0 As Double = Climate.Calculate(Memory(CalcAt(p)), H0, T0, TempUnit, Dummy, Dummy)
            If TempUnit = "°F" Then T = T * 1.8 + 32 : T0 = T0 * 1.8 + 32
            Dim HA As Integer = Alarm(p, 0, H), TA As Integer = Alarm(p, 1, T), CA As Integer = Alarm(p, 2, C)
            Fields.AddRange({"1", Num(H), "%rh", HA.ToString, Trend(H, H0),
                             Num(T), TempUnit, TA.ToString, Trend(T, T0),
                             CalcName, If(Double.IsNaN(C), "-.--", Num(C)), CalcUnit, CA.ToString, Trend(C, C0),
                             Type.ToString, Version, SerialNumber, Text(DescriptionAt, 12), If(HA + TA + CA > 0, "1", "0")})
        Next
        Return String.Join(";", Fields) & ";"
    End Function

    Protected Shared Function Num(ByVal Value As Double) As String
        Return Value.ToString("0.00", CultureInfo.InvariantCulture)
    End Function

#End Region

#Region "Memory"

    Protected Sub PutText(ByVal Value As String, ByVal Index As Integer, ByVal Length As Integer)
        Dim Bytes() As Byte = Latin1.GetBytes(Value.PadRight(Length).Substring(0, Length))
        Array.Copy(Bytes, 0, Memory, Index, Length)
    End Sub

    Protected Sub PutSingle(ByVal Value As Single, ByVal Index As Integer)
        Array.Copy(BitConverter.GetBytes(Value), 0, Memory, Index, 4)
    End Sub

    Protected Function Text(ByVal Index As Integer, ByVal Length As Integer) As String
        Return Latin1.GetString(Memory, Index, Length).Trim(" "c, ChrW(0))
    End Function

    Protected Shared Function Fields(ByVal Data As String) As String()
        Return Data.Split(";"c).Select(Function(f) f.Trim).ToArray
    End Function

    Private Function InMemory(ByVal Start As Integer, ByVal Length As Integer) As Boolean
        Return Start >= 0 AndAlso Length >= 0 AndAlso Start + Length <= Memory.Length
    End Function

    ''' <summary>ERD "bank;address;length;": the bytes as decimal numbers, each followed by ";".</summary>
    Protected Overridable Function ReadDecimal(ByVal Data As String) As String
        Dim f() As String = Fields(Data)
        Dim Start, Length As Integer
        If f.Length < 3 OrElse Not Integer.TryParse(f(1), Start) OrElse Not Integer.TryParse(f(2), Length) Then Return "ERR"
        If Not InMemory(Start, Length) Then Return "ERR"
        If Start < LOG_DATA + LOG_SLOTS * 3 AndAlso Start + Length > LOG_DATA Then FillLog(Date.Now)
        Dim sb As New StringBuilder(Length * 4)
        For i As Integer = Start To Start + Length - 1
            sb.Append(Memory(i)).Append(";"c)
        Next
        Return sb.ToString
    End Function

    ''' <summary>EWR "bank;address;byte;byte;...;": stores the bytes from the address on.</summary>
    Private Function WriteDecimal(ByVal Data As String) As String
        Dim f() As String = Fields(Data)
        Dim Start As Integer
        If f.Length < 3 OrElse Not Integer.TryParse(f(1), Start) Then Return "ERR"
        Dim Values As New List(Of Byte)
        For i As Integer = 2 To f.Length - 1
            If f(i) = "" Then Continue For
            Dim b As Integer
            If Not Integer.TryParse(f(i), b) OrElse b < 0 OrElse b > 255 Then Return "ERR"
            Values.Add(CByte(b))
        Next
        If Not InMemory(Start, Values.Count) Then Return "ERR"
        Values.CopyTo(Memory, Start)
        Return "OK"
    End Function

    ''' <summary>HRD "AAAALLLL" (hex address and length): the bytes as two hex digits each.</summary>
    Private Function ReadHex(ByVal Data As String, Optional ByVal Base As Integer = 0) As String
        Dim Start, Length As Integer
        If Data.Length < 8 OrElse Not Integer.TryParse(Data.Substring(0, 4), NumberStyles.HexNumber, Nothing, Start) _
           OrElse Not Integer.TryParse(Data.Substring(4, 4), NumberStyles.HexNumber, Nothing, Length) Then Return "ERR"
        Start += Base
        If Not InMemory(Start, Length) Then Return "ERR"
        If Kind = "hp23" AndAlso Start + Length > HP23_BATCHES Then FillHp23Log()
        Dim sb As New StringBuilder(Length * 2)
        For i As Integer = Start To Start + Length - 1
            sb.Append(Memory(i).ToString("X2"))
        Next
        Return sb.ToString
    End Function

    ''' <summary>HWR "AAAA" then two hex digits a byte: stores the bytes from the address on.</summary>
    Private Function WriteHex(ByVal Data As String) As String
        Dim Start As Integer
        If Data.Length < 4 OrElse Data.Length Mod 2 <> 0 OrElse Not Integer.TryParse(Data.Substring(0, 4), NumberStyles.HexNumber, Nothing, Start) Then Return "ERR"
        Dim Count As Integer = (Data.Length - 4) \ 2
        If Not InMemory(Start, Count) Then Return "ERR"
        Dim Bytes(Count - 1) As Byte
        For i As Integer = 0 To Count - 1
            If Not Byte.TryParse(Data.Substring(4 + i * 2, 2), NumberStyles.HexNumber, Nothing, Bytes(i)) Then Return "ERR"
        Next
        Bytes.CopyTo(Memory, Start)
        If Kind = "hp23" AndAlso Start <= HP23_LOG_SETTINGS AndAlso Start + Count > HP23_LOG_SETTINGS Then Hp23LogSettings()
        Return "OK"
    End Function

#End Region

#Region "Status, tests, adjustment, address"

    ''' <summary>
    ''' RDSX, HygroClip: battery; quality; acquired points; display; logging; power-up time;
    ''' language; write protection; password. HP23: clock (s since 2000); battery and supply
    ''' voltage (mV); battery status; supply; charging; logging; log size; 8 batch sizes;
    ''' power-up time; display; language; write protection; password.
    ''' </summary>
    Protected Overridable Function Status() As String
        If Kind = "hp23" Then Hp23Update(Clock()) Else UpdateLog(Date.Now)
        Dim Logging As String = If(LogStatus = 1 OrElse LogStatus = 2, "1", "0")
        Dim Fields As New List(Of String)
        If Kind = "hp23" Then
            Fields.Add(CLng((Clock() - #1/1/2000#).TotalSeconds).ToString)
            Fields.AddRange({"3900", "5000", "3", "1", "0", Logging, Hp23LogSize().ToString})
            Fields.AddRange(BatchSizes.Select(Function(n) n.ToString))
            Fields.AddRange({"0", "1", "E", "0", Text(PasswordAt, 8)})
        Else
            Dim Display As String = If((Memory(MFG) And 64) > 0, "1", "0")
            Dim Protect As String = If(Memory(PROPS + 140) > 0, "1", "0")
            Fields.AddRange({"0", Quality.ToString, Memory(SENSOR_DATA + &H402).ToString, Display,
                             Logging, "0", "E", Protect, Text(PasswordAt, 8)})
        End If
        Return String.Join(";", Fields) & ";"
    End Function

    ''' <summary>TID "seconds since 2000;": sets the unit's clock.</summary>
    Private Function SetClock(ByVal Data As String) As String
        Dim f() As String = Fields(Data)
        Dim Seconds As Long
        If f.Length < 1 OrElse Not Long.TryParse(f(0), Seconds) Then Return "ERR"
        ClockOffset = #1/1/2000#.AddSeconds(Seconds) - Date.Now
        Return "OK"
    End Function

    ''' <summary>TST "NN;parameter;": runs the test and answers its result, or OK.</summary>
    Protected Overridable Function Test(ByVal Data As String) As String
        Dim f() As String = Fields(Data)
        Dim Number As Integer
        If f.Length < 1 OrElse Not Integer.TryParse(f(0), Number) Then Return "ERR"
        Dim Now As Date = Clock()
        Select Case Number
            Case 3 ' ADC of the analogue input 0 or 1, scaled by the MFG ADC factor
                Dim Input As Integer = If(f.Length > 1 AndAlso f(1) = "1", 1, 0)
                Dim Factor As Integer = BitConverter.ToInt16(Memory, If(Kind = "hp23", &H28, MFG + 39) + Input * 2)
                Dim Share As Double = If(Input = 0, Humidity(Now) / 100.0, (Temperature(Now) + 40.0) / 100.0)
                Return CInt(Share * Factor).ToString & ";"
            Case 9 ' humidity counts
                Return CInt(Humidity(Now) * 200).ToString & ";"
            Case 11 ' temperature counts
                Return CInt((Temperature(Now) + 100) * 100).ToString & ";"
            Case 20 ' HP23: clears a batch; others: sensor quality, not measurable at low humidity
                Dim Batch As Integer
                If Kind = "hp23" AndAlso f.Length > 1 AndAlso Integer.TryParse(f(1), Batch) AndAlso Batch >= 0 AndAlso Batch < 8 Then BatchSizes(Batch) = 0
                If Kind = "hp23" Then Return "OK"
                Quality = If(Humidity(Now) < 10, 255, 100 - CInt(Math.Abs(Temperature(Now) - 23)))
                Return Quality.ToString & ";"
            Case 21
                Return Version & ";"
            Case Else
                Return "OK"
        End Select
    End Function

    ''' <summary>
    ''' A reference in the point table as the kind keeps it: hundredths; the LowDp in thousandths up
    ''' to 10 %rh and above as 10000 + hundredths (frmAdjustLowDp.LowDpValueToHumi).
    ''' </summary>
    Private Function Nominal(ByVal Reference As Double) As UShort
        If Kind = "lowdp" AndAlso Reference <= 10 Then Return CUShort(Reference * 1000)
        Return CUShort(If(Kind = "lowdp", 10000, 0) + Reference * 100)
    End Function

    ''' <summary>The reference that a value of the point table stands for.</summary>
    Private Function Nominal(ByVal Value As UShort) As Double
        If Kind = "lowdp" Then Return If(Value > 10000, (Value - 10000) / 100.0, Value / 1000.0)
        Return Value / 100.0
    End Function

    ''' <summary>
    ''' HCA "probe;parameter;action;value;": action 1 adjusts humidity (parameter 0/1) or
    ''' temperature (2) so that the reading equals the reference value; action 2 restores the
    ''' factory state. Acquiring (0) a humidity point stores its raw value, reference (hundredths)
    ''' and temperature in the point tables and counts it; with points, a humidity adjustment
    ''' takes their mean difference instead of the value; adjusting and clearing (3) drop them.
    ''' A humidity adjustment adds its correction (hundredths) to the probe's adjustment curve, the
    ''' 101 words at 0..100 %rh (AdjustValues at SENSOR_DATA + &amp;HDC); action 2 clears it.
    ''' </summary>
    Private Function Adjust(ByVal Data As String) As String
        Dim f() As String = Fields(Data)
        Dim Parameter, Action As Integer
        Dim Reference As Double
        If f.Length < 4 OrElse Not Integer.TryParse(f(1), Parameter) OrElse Not Integer.TryParse(f(2), Action) _
           OrElse Not Double.TryParse(f(3), NumberStyles.Float, CultureInfo.InvariantCulture, Reference) Then Return "ERR"
        Dim Now As Date = Date.Now
        Dim Count As Integer = Memory(SENSOR_DATA + &H402)
        Select Case Action
            Case 0
                If Parameter <= 1 AndAlso Count < 100 Then
                    Array.Copy(BitConverter.GetBytes(CShort(Humidity(Now) * 100)), 0, Memory, 678 + Count * 2, 2)
                    Array.Copy(BitConverter.GetBytes(Nominal(Reference)), 0, Memory, 878 + Count * 2, 2)
                    Array.Copy(BitConverter.GetBytes(CShort(Temperature(Now) * 100)), 0, Memory, 1078 + Count * 2, 2)
                    Memory(SENSOR_DATA + &H402) = CByte(Count + 1)
                End If
            Case 1
                Dim Before As Double = HumiOffset
                If (Parameter = 0 OrElse Parameter = 1) AndAlso Count > 0 Then
                    ' the acquired points: their mean difference between reference and reading
                    For i As Integer = 0 To Count - 1
                        HumiOffset += (Nominal(BitConverter.ToUInt16(Memory, 878 + i * 2)) - BitConverter.ToInt16(Memory, 678 + i * 2) / 100.0) / Count
                    Next
                    Memory(SENSOR_DATA + &H402) = 0
                ElseIf Parameter = 0 OrElse Parameter = 1 Then
                    HumiOffset += Reference - Humidity(Now)
                ElseIf Parameter = 2 Then
                    TempOffset += Reference - Temperature(Now)
                Else
                    Return "ERR"
                End If
                For i As Integer = SENSOR_DATA + &HDC To SENSOR_DATA + &HDC + 200 Step 2
                    Array.Copy(BitConverter.GetBytes(CShort(BitConverter.ToInt16(Memory, i) + (HumiOffset - Before) * 100)), 0, Memory, i, 2)
                Next
            Case 2
                HumiOffset = 0 : TempOffset = 0
                Array.Clear(Memory, SENSOR_DATA + &HDC, 202)
            Case 3
                If Parameter <= 1 Then Memory(SENSOR_DATA + &H402) = 0
        End Select
        Return "OK"
    End Function

    ''' <summary>
    ''' HCC "input;command data;" (the input as a digit, or a letter from "A"): the command goes to
    ''' the probe on that input, whose answer is returned as it is.
    ''' </summary>
    Private Function PassOn(ByVal Data As String) As String
        If Probes Is Nothing OrElse Data.Length < 5 OrElse Data(1) <> ";"c Then Return MakeFrame("hcc", "ERR")
        Dim Input As Integer = If(Char.IsDigit(Data(0)), AscW(Data(0)) - AscW("0"c), AscW(Data(0)) - AscW("A"c))
        If Input < 0 OrElse Input >= Probes.Length OrElse Probes(Input) Is Nothing Then Return MakeFrame("hcc", "ERR")
        Dim Frame As String = "{" & Probes(Input).ID & Probes(Input).Address.ToString("00") & Data.Substring(2)
        Return Probes(Input).Answer(Frame & Checksum(Frame) & vbCr)
    End Function

    ''' <summary>REN "serial;address;": the unit with this serial number takes the new address.</summary>
    Private Function Rename(ByVal Data As String) As String
        Dim f() As String = Fields(Data)
        Dim NewAddress As Integer
        If f.Length < 2 OrElse f(0) <> SerialNumber Then Return Nothing
        If Not Integer.TryParse(f(1), NewAddress) OrElse NewAddress < 0 OrElse NewAddress > 99 Then Return "ERR"
        m_Address = NewAddress
        Return "OK"
    End Function

#End Region

#Region "Logger"

    ''' <summary>Number of records taken from the start up to Time.</summary>
    Private Function Taken(ByVal Time As Date) As Integer
        If Time < LogStart Then Return 0
        Return CInt(Math.Min(Math.Floor((Time - LogStart).TotalSeconds / LogInterval) + 1, Integer.MaxValue \ 4))
    End Function

    ''' <summary>Brings the logger state to Time: a start/stop log stops when full.</summary>
    Private Sub UpdateLog(ByVal Time As Date)
        If LogStatus = 1 OrElse LogStatus = 2 Then
            LogCount = Taken(Time)
            If LogMode = 2 Then
                If LogCount > LOG_SLOTS - 1 Then LogStatus = 2
            ElseIf LogCount >= LOG_SLOTS - 1 Then
                LogCount = LOG_SLOTS - 1
                LogStatus = 3
            End If
        End If
    End Sub

    ''' <summary>Writes the records into the log memory, 3 bytes each, with the ring marker.</summary>
    Private Sub FillLog(ByVal Time As Date)
        UpdateLog(Time)
        Dim First As Integer = Math.Max(0, LogCount - (LOG_SLOTS - 1))
        For k As Integer = First To LogCount - 1
            Dim At As Date = LogStart.AddSeconds(CDbl(k) * LogInterval)
            Dim H As Integer = CInt(Math.Round(Humidity(At) * 10)) And &H3FF
            Dim T As Integer = CInt(Math.Round((Temperature(At) + 100) * 20)) And &H3FFF
            Dim Value As Integer = H + (T << 10)
            Dim Slot As Integer = LOG_DATA + (k Mod LOG_SLOTS) * 3
            Memory(Slot) = CByte(Value And 255)
            Memory(Slot + 1) = CByte((Value >> 8) And 255)
            Memory(Slot + 2) = CByte((Value >> 16) And 255)
        Next
        If LogMode = 2 Then
            Dim Marker As Integer = LOG_DATA + (LogCount Mod LOG_SLOTS) * 3
            Memory(Marker) = 255 : Memory(Marker + 1) = 255 : Memory(Marker + 2) = 255
        End If
    End Sub

    ''' <summary>
    ''' LGC without data reads "status;mode;interval/5s;time/5s since 2000;records;". The time is
    ''' the start while running, the end of the records once stopped (the start for a full
    ''' start/stop log). LGC "status;mode;interval;start;" starts (status 1) a new log or stops
    ''' (status 0) the running one.
    ''' </summary>
    Private Function Logger(ByVal Data As String) As String
        Dim Now As Date = Date.Now
        Dim f() As String = Fields(Data)
        If Data = "" Then
            UpdateLog(Now)
            Dim Reported As Date = LogStart
            If LogStatus = 0 OrElse (LogStatus = 3 AndAlso LogMode = 2) Then Reported = LogStart.AddSeconds(CDbl(LogCount) * LogInterval)
            Return String.Join(";", {LogStatus.ToString, LogMode.ToString, (LogInterval \ 5).ToString,
                                     (CLng((Reported - #1/1/2000#).TotalSeconds) \ 5).ToString, LogCount.ToString}) & ";"
        End If
        Dim NewStatus, Mode, Interval As Integer
        Dim Start As Long
        If f.Length < 4 OrElse Not Integer.TryParse(f(0), NewStatus) OrElse Not Integer.TryParse(f(1), Mode) _
           OrElse Not Integer.TryParse(f(2), Interval) OrElse Not Long.TryParse(f(3), Start) Then Return "ERR"
        UpdateLog(Now)
        If NewStatus = 1 AndAlso Mode > 0 Then
            LogMode = Mode
            LogInterval = Math.Max(1, Interval) * 5
            LogStart = #1/1/2000#.AddSeconds(Start * 5)
            LogCount = 0
            LogStatus = 1
            For i As Integer = LOG_DATA To LOG_DATA + LOG_SLOTS * 3 - 1
                Memory(i) = 255
            Next
        ElseIf LogStatus = 1 OrElse LogStatus = 2 Then
            FillLog(Now)
            LogStatus = If(LogStatus = 2, 3, 0)
        Else
            LogMode = Mode
            LogInterval = Math.Max(1, Interval) * 5
        End If
        Return "OK"
    End Function

#End Region

#Region "HP23 log"

    ''' <summary>
    ''' A write of the HP23's log settings: status 1 starts a new log at the interval of bytes 4-5
    ''' (a running log goes on), 0 stops it, 2 (clear) empties a stopped one.
    ''' </summary>
    Private Sub Hp23LogSettings()
        Dim Now As Date = Clock()
        Hp23Update(Now)
        Select Case Memory(HP23_LOG_SETTINGS)
            Case 1
                If LogStatus = 1 Then Return
                LogInterval = Math.Max(1, CInt(BitConverter.ToUInt16(Memory, HP23_LOG_SETTINGS + 4)))
                LogStart = Now.AddTicks(-(Now.Ticks Mod TimeSpan.TicksPerSecond))
                LogCount = 0 : LogStatus = 1
            Case 0 : LogStatus = 0
            Case 2 : If LogStatus <> 1 Then LogCount = 0
        End Select
    End Sub

    ''' <summary>Words per record: one for each value that byte 2 of the log settings names.</summary>
    Private Function Hp23ValueCount() As Integer
        Return Enumerable.Range(0, 6).Count(Function(i) (Memory(HP23_LOG_SETTINGS + 2) And (1 << i)) <> 0)
    End Function

    ''' <summary>Records that the 40000 bytes hold with their time marker and end word.</summary>
    Private Function Hp23Capacity() As Integer
        Return 39992 \ (2 * Math.Max(1, Hp23ValueCount()))
    End Function

    ''' <summary>The log size in bytes: the records kept and their time marker.</summary>
    Private Function Hp23LogSize() As Integer
        Dim Kept As Integer = Math.Min(LogCount, Hp23Capacity())
        Return If(Kept = 0 OrElse Hp23ValueCount() = 0, 0, Kept * 2 * Hp23ValueCount() + 6)
    End Function

    ''' <summary>
    ''' Brings the log to Time: a start/stop log (mode 0) stops when full, a ring keeps its newest
    ''' records; each new record goes into the first batch with room (time, humidity, temperature).
    ''' </summary>
    Private Sub Hp23Update(ByVal Time As Date)
        If LogStatus <> 1 Then Return
        Dim Count As Integer = Taken(Time)
        If Memory(HP23_LOG_SETTINGS + 1) = 0 AndAlso Count > Hp23Capacity() Then
            Count = Hp23Capacity() : LogStatus = 0 : Memory(HP23_LOG_SETTINGS) = 0
        End If
        For k As Integer = LogCount To Count - 1
            Dim b As Integer = Array.FindIndex(BatchSizes, Function(n) n < BATCH_ENTRIES)
            If b < 0 Then Exit For
            Dim At As Date = LogStart.AddSeconds(CDbl(k) * LogInterval)
            Dim Sample() As Double = Hp23Sample(At)
            Dim Slot As Integer = HP23_BATCHES + b * 500 + BatchSizes(b) * 8
            Array.Copy(BitConverter.GetBytes(CInt(Climate.Seconds(At))), 0, Memory, Slot, 4)
            PutShort(Hp23Word(Sample(0)), Slot + 4) : PutShort(Hp23Word(Sample(1)), Slot + 6)
            BatchSizes(b) += 1
        Next
        LogCount = Count
    End Sub

    ''' <summary>Humidity, temperature and calculated value of both probes, in the units the unit shows.</summary>
    Private Function Hp23Sample(ByVal At As Date) As Double()
        Dim TempUnit As String = If(Memory(TempUnitAt) = FahrenheitCode, "°F", "°C")
        Dim Values As New List(Of Double)
        For p As Integer = 0 To 1
            Dim H As Double = Humidity(At, p), T As Double = Temperature(At, p)
            Dim Name As String = "", Unit As String = ""
            Values.AddRange({H, If(TempUnit = "°F", T * 1.8 + 32, T), Climate.Calculate(Memory(CalcAt(p)), H, T, TempUnit, Name, Unit)})
        Next
        Return Values.ToArray
    End Function

    ''' <summary>A value as the HP23 readers decode it: hundredths, tenths beyond ±200, -32766 none.</summary>
    Private Shared Function Hp23Word(ByVal Value As Double) As Short
        If Double.IsNaN(Value) Then Return -32766
        If Value > 200 Then Return CShort(20000 + Math.Round((Value - 200) * 10))
        If Value < -200 Then Return CShort(-20000 + Math.Round((Value + 200) * 10))
        Return CShort(Math.Round(Value * 100))
    End Function

    ''' <summary>
    ''' Writes the interval log at &amp;H63C0: per record a word for each value named, then the
    ''' time of the last record (low word, high word) with the marker -32767, then the end -32768.
    ''' </summary>
    Private Sub FillHp23Log()
        Hp23Update(Clock())
        Dim Size As Integer = Hp23LogSize()
        Dim Kept As Integer = If(Size = 0, 0, (Size - 6) \ (2 * Hp23ValueCount()))
        Dim At As Integer = HP23_LOG
        For k As Integer = LogCount - Kept To LogCount - 1
            Dim Sample() As Double = Hp23Sample(LogStart.AddSeconds(CDbl(k) * LogInterval))
            For i As Integer = 0 To 5
                If (Memory(HP23_LOG_SETTINGS + 2) And (1 << i)) = 0 Then Continue For
                PutShort(Hp23Word(Sample(i)), At)
                At += 2
            Next
        Next
        If Kept > 0 Then
            Array.Copy(BitConverter.GetBytes(CInt(Climate.Seconds(LogStart.AddSeconds(CDbl(LogCount - 1) * LogInterval)))), 0, Memory, At, 4)
            PutShort(-32767, At + 4)
            At += 6
        End If
        PutShort(-32768, At)
    End Sub

#End Region

End Class
