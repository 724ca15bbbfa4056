' Plain stand-in for a measuring instrument: the other families of IxlaVia's ASCII protocol, as
' the kinds of Instrument (same frames, memory commands, measurement records, tests, clock and
' logger). Written from IxlaVia's classes LowDp, HL20, HF5, HM77 and HygroLab and from the HW4
' dialogs that use them: each kind lays out its memory blocks at the addresses those classes read
' and write, and answers status (RDSX) in the field order that the class decodes.
'   kind "lowdp":    low dew-point probe, unit ID "f", type 1: the HygroClip memory and commands
'   kind "hl20":     HL20 logger, unit ID "F", type 120 (121: HL21): the HygroClip memory, its clock
'                    (TID) and the HygroClip logger, 21500 records in its own memory read by HRD
'   kind "hf5":      HygroFlex, unit ID "H", type 53 (52, 55, 59, 152, 153, 155; 22: HP22, ID "P")
'   kind "hm77":     HM77, unit ID "H", type 78; its clock (TID)
'   kind "hygrolab": HygroLab, unit ID "T", four probes, memory by HRD/HWR; its clock (TID), four
'                    batch memories (HRD, cleared by test 13) and the firmware loader (FLA)
'   kind "awtherm":  the HygroClip memory of the AwTherm (AwThermInstrument), unit ID "F", type 110
' HygroFlex, HM77 and HygroLab pass commands on to the HygroClip 2 on their probe inputs (HCC).
Partial Public Class Instrument

    ' HygroFlex (HF5): MFG at 0, properties at 42
    Private Const HF5_PROPS As Integer = 42
    ' HM77: MFG at 0, properties at 76
    Private Const HM77_PROPS As Integer = 76
    ' HygroLab: MFG at 0, properties at &H90 with four probe records of &HA8 bytes from &H9C;
    ' batches of 9-byte entries at 6435, 4500 bytes apart
    Private Const LAB_PROPS As Integer = &H90
    Private Const LAB_PROBES As Integer = &H9C
    Private Const LAB_BATCHES As Integer = 6435

    ' where the kind keeps its type byte and its write protection
    Private TypeAt As Integer
    Private ProtectAt As Integer
    ' HygroLab batch memories: entries per batch, taken a minute apart from BatchStart on (the
    ' HP23's eight batches count here too)
    Private ReadOnly BatchSizes(7) As Integer
    Private BatchStart As Date

    ''' <summary>A unit of the kind with another type of its family (HL21: 121, HP22: 22 ...).</summary>
    Public Sub New(ByVal Kind As String, ByVal Type As Integer)
        Me.New(Kind)
        Me.Type = Type
        Memory(TypeAt) = CByte(Type)
        If Me.Kind = "hf5" AndAlso Type = 22 Then
            ID = "P"c : Memory(2) = CByte(AscW(ID)) : PutText("HP22", 8, 12)
        End If
    End Sub

    ''' <summary>
    ''' The layout of the kind: unit ID, type, where the measurement answer finds its settings,
    ''' and the memory a new unit has. "lowdp" and "hl20" come here after the HygroClip's memory.
    ''' </summary>
    Private Sub SetUpFamily()
        Select Case Kind
            Case "lowdp"
                ID = "f"c : Type = 1 : Version = "V1.2"
                Memory(MFG + 4) = CByte(AscW(ID)) : Memory(MFG + 23) = CByte(Type)
                PutText("HC2-LDP", MFG + 27, 12)
                PutText("0061234572", SerialAt, 10)
                TypeAt = MFG + 23 : ProtectAt = PROPS + 140
                ' the PT1000 coefficients A, B, C of its temperature curve
                PutSingle(0.0039083F, 1295) : PutSingle(-0.0000005775F, 1299) : PutSingle(-0.000000000004183F, 1303)
            Case "hl20"
                ID = "F"c : Type = 120 : Version = "V1.3"
                Memory(MFG + 23) = CByte(Type)
                PutText("HL20", MFG + 27, 12)
                PutText("0061234573", SerialAt, 10)
                TypeAt = MFG + 23 : ProtectAt = PROPS + 140
                ' its log memory: 21501 records of 3 bytes where the HygroClip keeps its 2001
                LOG_SLOTS = 21501
            Case "hf5"
                ID = "H"c : Type = 53 : Version = "V3.4" : m_Address = 0
                SerialAt = 32 : DescriptionAt = HF5_PROPS + 13 : PasswordAt = HF5_PROPS + 127
                TempUnitAt = HF5_PROPS + 5 : FahrenheitCode = 4
                CalcAt = {HF5_PROPS + 60} : AlarmBitsAt = {HF5_PROPS + 61} : AlarmLimitsAt = {HF5_PROPS + 62}
                TypeAt = 3 : ProtectAt = HF5_PROPS + 126
                ' MFG: two analogue outputs and backlight, ID, type, name, production, ADC factor
                Memory(0) = 1 Or 2 Or 16 : Memory(2) = CByte(AscW(ID)) : Memory(3) = CByte(Type)
                PutText("HF532", 8, 12)
                Memory(20) = 2
                Array.Copy(BitConverter.GetBytes(CUInt((#3/2/2015# - #1/1/2007#).TotalSeconds / 5)), 0, Memory, 23, 4)
                Memory(27) = 6
                Array.Copy(BitConverter.GetBytes(CShort(1024)), 0, Memory, 28, 2)
                PutText("0061234569", SerialAt, 10)
                ' properties: %rh, °C, hPa, kJ/kg, g/m3, g/kg, contrast, interval 5 s, outputs
                ' 0..10 V for humidity and temperature (0..100 %rh, -40..60 °C), air pressure,
                ' probe name
                Memory(HF5_PROPS + 2) = 1 : PutText("rh", HF5_PROPS + 3, 2)
                Memory(TempUnitAt) = 3 : Memory(HF5_PROPS + 6) = 5 : Memory(HF5_PROPS + 7) = 8
                Memory(HF5_PROPS + 8) = 10 : Memory(HF5_PROPS + 9) = 12 : Memory(HF5_PROPS + 11) = 25
                Memory(HF5_PROPS + 25) = 5 : Memory(HF5_PROPS + 35) = 2 : Memory(HF5_PROPS + 36) = 1 : PutShort(1000, HF5_PROPS + 40)
                Memory(HF5_PROPS + 42) = 2 : PutShort(-400, HF5_PROPS + 44) : PutShort(600, HF5_PROPS + 46)
                PutSingle(1013.25F, HF5_PROPS + 98)
                PutText("HC2-S", HF5_PROPS + 102, 12)
                Probes = {New Instrument("hc2")}
            Case "hm77"
                ID = "H"c : Type = 78 : Version = "V1.5" : m_Address = 0
                SerialAt = 2 : DescriptionAt = HM77_PROPS + 76 : PasswordAt = HM77_PROPS + 107
                TempUnitAt = HM77_PROPS + 6 : FahrenheitCode = 4
                CalcAt = {HM77_PROPS + 10} : AlarmBitsAt = {HM77_PROPS + 1} : AlarmLimitsAt = {HM77_PROPS + 39}
                TypeAt = 32 : ProtectAt = HM77_PROPS + 106
                ' MFG: serial number, ID, production, name, type, hardware version
                PutText("0061234570", SerialAt, 10)
                Memory(12) = CByte(AscW(ID)) : Memory(15) = 7
                Array.Copy(BitConverter.GetBytes(CUInt((#3/2/2015# - #1/1/2007#).TotalSeconds / 5)), 0, Memory, 16, 4)
                PutText("HM77", 20, 12)
                Memory(32) = CByte(Type) : Memory(33) = 1
                ' properties: °C, %rh, air pressure and its units, outputs humidity and temperature
                Memory(TempUnitAt) = 3 : Memory(HM77_PROPS + 7) = 1 : PutText("rh", HM77_PROPS + 8, 2)
                PutSingle(1013.25F, HM77_PROPS + 11)
                Memory(HM77_PROPS + 15) = 5 : Memory(HM77_PROPS + 16) = 8 : Memory(HM77_PROPS + 17) = 10 : Memory(HM77_PROPS + 18) = 12
                Memory(HM77_PROPS + 20) = 1 : Memory(HM77_PROPS + 21) = 2
                PutShort(1000, HM77_PROPS + 24) : PutShort(-400, HM77_PROPS + 26) : PutShort(600, HM77_PROPS + 28)
                Probes = {New Instrument("hc2")}
            Case "hygrolab"
                ID = "T"c : Type = 3 : Version = "V1.8" : m_Address = 0
                SerialAt = &H1E : DescriptionAt = LAB_PROPS + &H2B8 : PasswordAt = LAB_PROPS + &H348
                TempUnitAt = LAB_PROPS + &H2AF : FahrenheitCode = 4
                CalcAt = {0, 1, 2, 3}.Select(Function(p) LAB_PROBES + p * &HA8 + 2).ToArray
                AlarmBitsAt = {0, 1, 2, 3}.Select(Function(p) LAB_PROBES + p * &HA8 + 3).ToArray
                AlarmLimitsAt = {0, 1, 2, 3}.Select(Function(p) LAB_PROBES + p * &HA8 + 4).ToArray
                TypeAt = 2 : ProtectAt = LAB_PROPS + &H347
                ' MFG: beeper, type, ID, four probes, name, serial number
                Memory(0) = 1 : Memory(2) = CByte(Type) : Memory(3) = CByte(AscW(ID)) : Memory(5) = 4
                PutText("HygroLab 3", 6, 12)
                PutText("0061234571", SerialAt, 10)
                Memory(&H2D) = 1
                ' properties: digital probes with names, %rh, °C, units of the calculations,
                ' date separator, display accuracy, contrast, air pressure, batch names
                For p As Integer = 0 To 3
                    Memory(LAB_PROBES + p * &HA8 + 1) = 1
                    PutText("Probe " & (p + 1), LAB_PROBES + p * &HA8 + &H30, 12)
                Next
                PutText("rh", LAB_PROPS + &H2AC, 2) : Memory(LAB_PROPS + &H2AE) = 1 : Memory(TempUnitAt) = 3
                Memory(LAB_PROPS + &H2B0) = 5 : Memory(LAB_PROPS + &H2B1) = 8 : Memory(LAB_PROPS + &H2B2) = 10 : Memory(LAB_PROPS + &H2B3) = 12
                Memory(LAB_PROPS + &H2B6) = AscW("."c) : Memory(LAB_PROPS + &H2C8) = 1
                Memory(LAB_PROPS + &H2D5) = 25
                PutSingle(1013.25F, LAB_PROPS + &H2E8)
                For b As Integer = 0 To 3
                    PutText("Batch " & (b + 1), LAB_PROPS + &H2ED + b * 20, 20)
                Next
                ' batch 1 holds the last twelve minutes
                BatchSizes(0) = 12
                BatchStart = Date.Now.AddMinutes(-12)
                Probes = Enumerable.Range(0, 4).Select(Function(i) New Instrument("hc2") With {.Seat = i}).ToArray
            Case "awtherm"
                Type = 110 : Version = "V3.1"
                Memory(MFG + 23) = CByte(Type)
                PutText("AwTherm", MFG + 27, 12)
                PutText("0061234574", SerialAt, 10)
                TypeAt = MFG + 23 : ProtectAt = PROPS + 140
            Case Else
                Throw New ArgumentException("unknown device kind: " & Kind & " (known: hc2, hp23, lowdp, hl20, hf5, hm77, hygrolab, pf4, awd, crp, crp1, awtherm, azhl, nt, flex, digi, stat, alarm)")
        End Select
    End Sub

    Private Sub PutShort(ByVal Value As Short, ByVal Index As Integer)
        Array.Copy(BitConverter.GetBytes(Value), 0, Memory, Index, 2)
    End Sub

    ''' <summary>
    ''' The kind's own answer to a command, or Nothing where the common one serves: status
    ''' (RDSX) in the kind's field order, its clock, the HL20's logger and log memory, the
    ''' HygroLab's batches, tests and firmware loader.
    ''' </summary>
    Private Function FamilyAnswer(ByVal Command As String, ByVal Data As String) As String
        Dim Now As Date = Date.Now
        Dim Protect As String = If(Memory(ProtectAt) > 0, "1", "0")
        Dim Seconds As String = CLng((Clock() - #1/1/2000#).TotalSeconds).ToString
        Select Case Kind & " " & Command
            Case "hl20 RDS"
                ' HygroClip fields, then the clock before the password
                UpdateLog(Now)
                Dim Logging As String = If(LogStatus = 1 OrElse LogStatus = 2, "1", "0")
                Return String.Join(";", {"4300", Quality.ToString, Memory(SENSOR_DATA + &H402).ToString, "1",
                                         Logging, "0", "E", Protect, Seconds, Text(PasswordAt, 8)}) & ";"
            Case "hl20 LGC"
                Return Logger(Data)
            Case "hl20 HRD"
                ' the log memory, record 0 at HRD address 0
                FillLog(Now)
                Return ReadHex(Data, LOG_DATA)
            Case "hf5 RDS"
                ' battery (mV), display, output stage (0..10 V), output stage changeable,
                ' language, power-up time, write protection, password
                Return String.Join(";", {If(ID = "P"c, "3900", "0"), "1", "3", "1", "E", "0", Protect, Text(PasswordAt, 8)}) & ";"
            Case "hm77 RDS"
                ' clock, sensor quality, acquired points, logging, power-up time, supply (mV),
                ' write protection, password
                Return String.Join(";", {Seconds, Quality.ToString, "0", "0", "0", "24000", Protect, Text(PasswordAt, 8)}) & ";"
            Case "hygrolab RDS"
                ' clock, the four batch sizes, power-up time, display, Ethernet, language,
                ' write protection, password
                Return String.Join(";", {Seconds, BatchSizes(0).ToString, BatchSizes(1).ToString, BatchSizes(2).ToString,
                                         BatchSizes(3).ToString, "0", "1", "1", "E", Protect, Text(PasswordAt, 8)}) & ";"
            Case "hl20 TID", "hm77 TID", "hygrolab TID"
                Return SetClock(Data)
            Case "hygrolab HRD"
                FillBatches()
                Return Nothing
            Case "hygrolab TST"
                ' test 13 clears the batch named by its parameter; the others are done at once
                Dim f() As String = Fields(Data)
                Dim Batch As Integer
                If f.Length > 1 AndAlso Val(f(0)) = 13 AndAlso Integer.TryParse(f(1), Batch) AndAlso Batch >= 0 AndAlso Batch <= 3 Then
                    BatchSizes(Batch) = 0
                End If
                Return "OK"
            Case "hygrolab FLA"
                ' the firmware loader takes every step (start, erase, page, boot, reset)
                Return "OK"
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Writes the HygroLab's batches: per entry the time (s since 2000), the humidity as water
    ''' activity in thousandths (56 %rh: 560, read as 0.560) and the temperature in hundredths, in
    ''' the 16-bit values that HygroLab.DeviceBatchFile decodes (steps of 0.1 above 200), and the
    ''' mode (AWE), taken a minute apart.
    ''' </summary>
    Private Sub FillBatches()
        For b As Integer = 0 To 3
            For k As Integer = 0 To BatchSizes(b) - 1
                Dim At As Date = BatchStart.AddMinutes(k)
                Dim Entry As Integer = LAB_BATCHES + b * 4500 + k * 9
                Array.Copy(BitConverter.GetBytes(CInt((At - #1/1/2000#).TotalSeconds)), 0, Memory, Entry, 4)
                Dim Aw As Integer = CInt(Math.Round(Humidity(At) * 10))
                PutShort(CShort(If(Aw > 200, 20000 + (Aw - 200) * 10, Aw * 100)), Entry + 4)
                PutShort(CShort(Math.Round(Temperature(At) * 100)), Entry + 6)
                Memory(Entry + 8) = 0
            Next
        Next
    End Sub

End Class
