' Plain stand-in for a measuring instrument: the transmitters and panels of 007's ASCII protocol
' that keep their settings in memory maps of their own, as IxlaVia's PF4, AWD, CRP and C1RP
' classes and 005's dialogs (frmPF4, frmAdjustPF4, frmAWD, frmCRP, frmAdjustCRP, frmCRP1) read and
' write them. The frame, the memory reads and writes (ERD/EWR), the address change and the slave
' search are the Instrument's; this class lays out each kind's memory (manufacturing block,
' settings, FDA block) and answers from it the measurement (RDD: one record per probe, the relays
' and a device record, in the units, calculation, descriptions and alarm limits that the settings
' hold), the status (RDSX) and the tests (TST) that the dialogs send: contrast, relays, write
' protection, zero, gain and offset adjustments of the pressure and temperature, maintenance.
'   kind "pf4":  PF4 differential pressure transmitter, unit ID "E", type 40 (PT100 input); a
'                type of 50..59 has a HygroClip probe in place of the PT100, 60..69 is the
'                ThermoHygroStat (a HygroClip probe, no pressure)
'   kind "awd":  AWD, unit ID "d", type 1: one humidity probe, in %rh or aw
'   kind "crp":  CRP room panel, unit ID "C", type 1: differential pressure, a HygroClip probe and
'                six relays
'   kind "crp1": CRP1, unit ID "c", type 1: a HygroClip probe and two relays
' The HygroClip probe of PF4 (types 50..69), CRP and CRP1 is a HygroClip 2 that the unit passes
' commands on to (HCC) on the input that HW4 gives it: 1 after the pressure, 0 on the others.
Imports System.Globalization

Public Class Transmitter
    Inherits Instrument

    ' where each kind keeps its settings block
    Private Const PF4_PROPS As Integer = &H150
    Private Const AWD_PROPS As Integer = &H24
    Private Const CRP_PROPS As Integer = 1024
    Private Const CRP1_PROPS As Integer = 42

    ' the pressure units of PF4 and CRP (Pa, inH2O, PSI, mbar, mmHg, mmH2O, Torr, g/cm2)
    Private Shared ReadOnly PressureNames() As String = {"Pa", "inch H2O", "PSI", "mBar", "mmHG", "mmH2O", "Torr", "g/cm2"}
    Private Shared ReadOnly PressureFactors() As Double = {1, 0.00401463, 0.000145038, 0.01, 0.00750062, 0.101972, 0.00750062, 0.0101972}

    Private ReadOnly DescriptionAt, PasswordAt, ProtectAt, TempUnitAt, HumiUnitAt, CalcAt, PressUnitAt As Integer
    Private ReadOnly FahrenheitCode, CalcBase As Integer
    Private ReadOnly PressDescAt, Pt100DescAt, ProbeDescAt As Integer
    Private ReadOnly RelayDescAt() As Integer
    ' alarms of pressure, PT100, humidity, temperature and calculation: enable byte, its bit and the
    ' low limit (high limit 4 bytes after it); no enable byte (-1): no alarm
    Private ReadOnly PressAlarm, Pt100Alarm, HumiAlarm, TempAlarm, CalcAlarm As Integer()

    ' the adjustments that the tests set, relays switched by a test (-1: by the alarms), maintenance
    Private PressOffset As Double
    Private PressGain As Double = 1
    Private ProbeTempOffset, Pt100Offset As Double
    Private ReadOnly RelayTest() As Integer
    Private Maintenance As Boolean

    ''' <summary>The kind of this class, or Nothing for the Instrument's own kinds.</summary>
    Public Shared Function Make(ByVal Kind As String, Optional ByVal Type As Integer = 0) As Instrument
        Select Case Kind.ToLowerInvariant
            Case "pf4", "awd", "crp", "crp1" : Return New Transmitter(Kind, Type)
            Case "awtherm" : Return New AwThermInstrument()
            Case "azhl" : Return New AzhlInstrument(Type)
        End Select
        Return Nothing
    End Function

    Public Sub New(ByVal Kind As String, Optional ByVal Type As Integer = 0)
        MyBase.New(Kind.ToLowerInvariant, IdOf(Kind), TypeFor(Kind, Type), "V1.2", {23, 23, &H1C, 32}(KindIndex(Kind)))
        Dim None() As Integer = {-1, 0, 0}
        PressAlarm = None : Pt100Alarm = None : HumiAlarm = None : TempAlarm = None : CalcAlarm = None
        HumiUnitAt = -1 : CalcAt = -1 : PressUnitAt = -1
        Dim Serial As String = "006123457" & KindIndex(Kind)
        Select Case Me.Kind
            Case "pf4"
                Dim P As Integer = PF4_PROPS
                ' MFG: DAC 1 and 2, PT100 or HygroClip input (both for the ThermoHygroStat), ID,
                ' type, name, pressure sensor (+-50 Pa), serial number, ADC reference
                Memory(0) = CByte(3 Or If(Me.Type < 50, 8, If(Me.Type < 60, 16, 24)))
                Memory(2) = CByte(AscW(ID)) : Memory(3) = CByte(Me.Type)
                PutText(If(Me.Type < 60, "PF4", "ThermoHygro"), 4, 12)
                Memory(16) = 1 : Memory(17) = 1
                PutText(Serial, 23, 10)
                BitConverter.GetBytes(CUShort(2500)).CopyTo(Memory, 34)
                ' settings: trend and menu, %rh, °C, hPa, kJ/kg, g/m3, g/kg, backlight, contrast
                Memory(P) = 3
                Memory(P + 2) = 1 : PutText("rh", P + 3, 2) : Memory(P + 5) = 3 : Memory(P + 6) = 5 : Memory(P + 7) = 8 : Memory(P + 8) = 10 : Memory(P + 9) = 12
                Memory(P + 10) = 30 : Memory(P + 11) = 50 : Memory(P + 12) = 2
                PutText("Pressure", P + 25, 12) : PutText("PT100", P + 37, 12) : PutText("Relay", P + 49, 12) : PutText("HC2", P + 61, 12)
                Memory(P + 109) = 1
                ' output 4..20 mA: 1 pressure -50..50 Pa, 2 temperature -40..60; display rows
                Memory(P + 126) = 4
                Memory(P + 127) = 1 : BitConverter.GetBytes(CShort(-50)).CopyTo(Memory, P + 129) : BitConverter.GetBytes(CShort(50)).CopyTo(Memory, P + 131)
                Memory(P + 133) = CByte(If(Me.Type < 50, 2, 4)) : BitConverter.GetBytes(CShort(-40)).CopyTo(Memory, P + 135) : BitConverter.GetBytes(CShort(60)).CopyTo(Memory, P + 137)
                Memory(P + 139) = CByte(If(Me.Type < 60, 1, 3)) : Memory(P + 140) = CByte(If(Me.Type < 50, 2, 4))
                Memory(P + 151) = 1
                Limits(P + 152, -50, 50) : Limits(P + 164, -40, 60) : Limits(P + 176, 0, 100) : Limits(P + 188, -40, 60) : Limits(P + 200, -40, 60)
                PutSingle(1013.25F, P + 243)
                Memory(P + 290) = 1
                DescriptionAt = P + 13 : ProtectAt = P + 319 : PasswordAt = P + 320
                TempUnitAt = P + 5 : FahrenheitCode = 4 : HumiUnitAt = P + 2 : CalcAt = P + 151
                PressUnitAt = P + 289 : PressDescAt = P + 25 : Pt100DescAt = P + 37 : ProbeDescAt = P + 61
                RelayDescAt = {P + 49}
                PressAlarm = {P + 212, 1, P + 152} : Pt100Alarm = {P + 213, 1, P + 164} : HumiAlarm = {P + 214, 1, P + 176}
                TempAlarm = {P + 215, 1, P + 188} : CalcAlarm = {P + 216, 1, P + 200}
            Case "awd"
                Dim P As Integer = AWD_PROPS
                Memory(2) = CByte(AscW(ID)) : Memory(3) = CByte(Me.Type)
                PutText("AWD", 4, 12)
                Memory(16) = 1
                PutText(Serial, 23, 10)
                ' settings: %rh, °C, hPa, kJ/kg, g/m3, g/kg, interval, dew point, alarm limits
                Memory(P + 1) = 1 : PutText("rh", P + 2, 2) : Memory(P + 4) = 3 : Memory(P + 5) = 5 : Memory(P + 6) = 8 : Memory(P + 7) = 10 : Memory(P + 8) = 12
                Memory(P + 21) = 1 : Memory(P + 34) = 1
                Limits(P + 36, 0, 100) : Limits(P + 48, -40, 60) : Limits(P + 60, -40, 60)
                PutSingle(1013.25F, P + 72)
                DescriptionAt = P + 9 : ProtectAt = P + 87 : PasswordAt = P + 88
                TempUnitAt = P + 4 : FahrenheitCode = 4 : HumiUnitAt = P + 1 : CalcAt = P + 34
                HumiAlarm = {P + 35, 1, P + 36} : TempAlarm = {P + 35, 2, P + 48} : CalcAlarm = {P + 35, 4, P + 60}
                RelayDescAt = {}
            Case "crp"
                Dim P As Integer = CRP_PROPS
                ' MFG: ID, type, name, pressure sensor (50 Pa), serial number
                Memory(2) = CByte(AscW(ID)) : Memory(4) = CByte(Me.Type)
                PutText("CRP", 6, 12)
                Memory(&H12) = 2 : Memory(&H14) = 1
                PutText(Serial, &H1C, 10)
                ' settings: trend, interval, descriptions, display colours, network, alarm limits,
                ' valve zero adjustment every 2 days
                Memory(P) = 1 : Memory(P + 2) = 1
                PutText("Diff. press.", P + &H4C, 12) : PutText("HC2", P + &HA0, 12)
                For r As Integer = 0 To 5
                    PutText("Relay " & (r + 1), P + &H58 + 12 * r, 12)
                Next
                PutText("%r", P + &H10E, 2) : PutText("mA", P + &H110, 4) : PutText("V", P + &H114, 4)
                BitConverter.GetBytes(&HFFFFUS).CopyTo(Memory, P + &H1D2) : BitConverter.GetBytes(&HF800US).CopyTo(Memory, P + &H1D4)
                Limits(P + &H222, -50, 50) : Limits(P + &H22E, 0, 100) : Limits(P + &H23A, -40, 60) : Limits(P + &H246, -40, 60)
                PutText("00:60:2F:00:00:01", P + &H342, 17)
                PutText("127.0.0.1", P + &H354, 16) : PutText("255.0.0.0", P + &H364, 16) : PutText("127.0.0.1", P + &H374, 16)
                BitConverter.GetBytes(2880UI).CopyTo(Memory, P + &H3E2)
                DescriptionAt = P + &H40 : ProtectAt = P + 8 : PasswordAt = P + &HA
                TempUnitAt = P + &H102 : FahrenheitCode = 1 : CalcAt = P + &H200 : CalcBase = 1
                PressUnitAt = P + &H10C : PressDescAt = P + &H4C : ProbeDescAt = P + &HA0
                RelayDescAt = {P + &H58, P + &H64, P + &H70, P + &H7C, P + &H88, P + &H94}
                PressAlarm = {P + &H220, 1, P + &H222} : HumiAlarm = {P + &H220, 2, P + &H22E}
                TempAlarm = {P + &H220, 4, P + &H23A} : CalcAlarm = {P + &H220, 8, P + &H246}
            Case "crp1"
                Dim P As Integer = CRP1_PROPS
                Memory(2) = CByte(AscW(ID)) : Memory(3) = CByte(Me.Type)
                PutText("CRP1", 8, 12)
                Memory(20) = 1
                PutText(Serial, 32, 10)
                ' settings: trend and menu, %rh, °C, display, outputs humidity 0..100 and
                ' temperature -40..60 (4..20 mA), relays on humidity and temperature
                Memory(P) = 3 : Memory(P + 2) = 1 : PutText("%r", P + 3, 2) : Memory(P + 5) = 3
                Memory(P + 10) = 30 : Memory(P + 11) = 50 : Memory(P + 12) = 2
                Memory(P + 35) = &H44
                Memory(P + 36) = 1 : BitConverter.GetBytes(CShort(100)).CopyTo(Memory, P + 40)
                Memory(P + 42) = 2 : BitConverter.GetBytes(CShort(-40)).CopyTo(Memory, P + 44) : BitConverter.GetBytes(CShort(60)).CopyTo(Memory, P + 46)
                PutText("HC2", P + 102, 12)
                Memory(P + 158) = 1 : BitConverter.GetBytes(CShort(70)).CopyTo(Memory, P + 163) : PutText("Relay 1", P + 165, 12)
                Memory(P + 177) = 2 : BitConverter.GetBytes(CShort(30)).CopyTo(Memory, P + 182) : PutText("Relay 2", P + 184, 12)
                DescriptionAt = P + 13 : ProtectAt = P + 126 : PasswordAt = P + 127
                TempUnitAt = P + 5 : FahrenheitCode = 4 : ProbeDescAt = P + 102
                RelayDescAt = {P + 165, P + 184}
        End Select
        PutText("Stand-in", DescriptionAt, 12)
        PutText("", PasswordAt, 8)
        RelayTest = Enumerable.Repeat(-1, RelayDescAt.Length).ToArray
        If Me.Kind <> "awd" AndAlso (Me.Kind <> "pf4" OrElse Me.Type >= 50) Then
            Probes = If(HasPressure(), {Nothing, New Instrument("hc2")}, {New Instrument("hc2")})
        End If
    End Sub

    Private Shared Function IdOf(ByVal Kind As String) As Char
        Return "EdCc"(KindIndex(Kind))
    End Function

    ''' <summary>The PF4 kind takes a type of 40..69 (40 by default); the others have type 1.</summary>
    Private Shared Function TypeFor(ByVal Kind As String, ByVal Type As Integer) As Integer
        If Kind.ToLowerInvariant <> "pf4" Then Return 1
        Return If(Type >= 40 AndAlso Type <= 69, Type, 40)
    End Function

    Private Shared Function KindIndex(ByVal Kind As String) As Integer
        Return "pf4 awd crp crp1".Split(" "c).ToList.IndexOf(Kind.ToLowerInvariant)
    End Function

    ''' <summary>Low, high and hysteresis of an alarm (three Singles).</summary>
    Private Sub Limits(ByVal At As Integer, ByVal Low As Single, ByVal High As Single)
        PutSingle(Low, At) : PutSingle(High, At + 4) : PutSingle(1.0F, At + 8)
    End Sub

    Private Function HasPressure() As Boolean
        Return Kind = "crp" OrElse (Kind = "pf4" AndAlso Type < 60)
    End Function

#Region "Measurement"

    ''' <summary>The differential pressure in Pa: a slow swing around 8 Pa, with the adjustments.</summary>
    Private Function PressurePa(ByVal Time As Date) As Double
        Dim s As Double = Climate.Seconds(Time)
        Return (8.0 + 5.0 * Math.Sin(2 * Math.PI * s / 300.0) + 0.6 * Math.Sin(2 * Math.PI * s / 41.0) + PressOffset) * PressGain
    End Function

    Private Function Pt100(ByVal Time As Date) As Double
        Return Climate.Temperature(Time) + 0.3 + Pt100Offset
    End Function

    Private Function Fahrenheit() As Boolean
        Return Memory(TempUnitAt) = FahrenheitCode
    End Function

    ''' <summary>"1" when the alarm is on and Value lies outside its limits.</summary>
    Private Function Alarm(ByVal Channel() As Integer, ByVal Value As Double) As String
        If Channel(0) < 0 OrElse (Memory(Channel(0)) And Channel(1)) = 0 OrElse Double.IsNaN(Value) Then Return "0"
        If Value < BitConverter.ToSingle(Memory, Channel(2)) OrElse Value > BitConverter.ToSingle(Memory, Channel(2) + 4) Then Return "1"
        Return "0"
    End Function

    ''' <summary>
    ''' Records of the RDD answer: pressure (type 7) and PT100 (type 4) in 6 fields, the HygroClip
    ''' probe (type 1) in 19, each relay (type 5) in 4 and the device (type 6) in 6.
    ''' </summary>
    Protected Overrides Function Measurement(ByVal Time As Date) As String
        Dim Before As Date = Time.AddSeconds(-60)
        Dim Records As New List(Of String)
        Dim Alarms As New List(Of String)
        Dim TempUnit As String = If(Fahrenheit(), "°F", "°C")
        If HasPressure() Then
            Dim Unit As Integer = Math.Min(CInt(Memory(PressUnitAt)), 7)
            Dim P As Double = PressurePa(Time) * PressureFactors(Unit), P0 As Double = PressurePa(Before) * PressureFactors(Unit)
            Dim A As String = Alarm(PressAlarm, P)
            Records.Add(String.Join(";", {"7", Num(P), PressureNames(Unit), A, Trend(P, P0), Text(PressDescAt, 12)}))
            Alarms.Add(A)
        End If
        If Kind = "pf4" AndAlso Type < 50 Then
            Dim T As Double = Pt100(Time), T0 As Double = Pt100(Before)
            If Fahrenheit() Then T = T * 1.8 + 32 : T0 = T0 * 1.8 + 32
            Dim A As String = Alarm(Pt100Alarm, T)
            Records.Add(String.Join(";", {"4", Num(T), TempUnit, A, Trend(T, T0), Text(Pt100DescAt, 12)}))
            Alarms.Add(A)
        Else
            Records.Add(Probe(Time, Alarms))
        End If
        For r As Integer = 0 To RelayDescAt.Length - 1
            Dim Switched As Boolean = If(RelayTest(r) >= 0, RelayTest(r) = 1, Alarms.Contains("1"))
            Records.Add(String.Join(";", {"5", If(Switched, "1", "0"), If(Alarms.Contains("1"), "1", "0"), Text(RelayDescAt(r), 12)}))
        Next
        Dim Flags As Integer = If(Alarms.Contains("1"), 1, 0) Or If(Maintenance, 8, 0)
        If Kind <> "awd" Then Records.Add(String.Join(";", {"6", Type.ToString, Version, SerialNumber, Text(DescriptionAt, 12), Flags.ToString}))
        Return String.Join(";", Records) & ";"
    End Function

    ''' <summary>
    ''' The humidity probe: %rh (or aw where the settings choose it), temperature and the chosen
    ''' calculation. The AWD's own probe carries the unit's type and serial number, the HygroClip
    ''' on a panel its own, and its adjustment.
    ''' </summary>
    Private Function Probe(ByVal Time As Date, ByVal Alarms As List(Of String)) As String
        Dim Before As Date = Time.AddSeconds(-60)
        Dim Clip() As Double = ProbeOffsets(If(HasPressure(), 1, 0))
        Dim H As Double = Climate.Humidity(Time) + Clip(0), H0 As Double = Climate.Humidity(Before) + Clip(0)
        Dim T As Double = Climate.Temperature(Time) + ProbeTempOffset + Clip(1), T0 As Double = Climate.Temperature(Before) + ProbeTempOffset + Clip(1)
        Dim TempUnit As String = If(Fahrenheit(), "°F", "°C")
        Dim Calculation As Integer = If(CalcAt < 0, 1, Memory(CalcAt) + CalcBase)
        Dim CalcName As String = "", CalcUnit As String = "", Dummy As String = ""
        Dim C As Double = Climate.Calculate(Calculation, H, T, TempUnit, CalcName, CalcUnit)
        Dim C0 As Double = Climate.Calculate(Calculation, H0, T0, TempUnit, Dummy, Dummy)
        Dim HumiUnit As String = "%rh"
        If HumiUnitAt >= 0 AndAlso Memory(HumiUnitAt) = 2 Then HumiUnit = "aw" : H /= 100 : H0 /= 100
        If Fahrenheit() Then T = T * 1.8 + 32 : T0 = T0 * 1.8 + 32
        Dim HA As String = Alarm(HumiAlarm, H), TA As String = Alarm(TempAlarm, T), CA As String = Alarm(CalcAlarm, C)
        Alarms.AddRange({HA, TA, CA})
        Dim Own As Boolean = Kind = "awd"
        Return String.Join(";", {"1", If(HumiUnit = "aw", H.ToString("0.0000", CultureInfo.InvariantCulture), Num(H)), HumiUnit, HA, Trend(H, H0),
                                 Num(T), TempUnit, TA, Trend(T, T0),
                                 CalcName, If(Double.IsNaN(C), "-.--", Num(C)), CalcUnit, CA, Trend(C, C0),
                                 If(Own, Type.ToString, "5"), If(Own, Version, "V1.7"), If(Own, SerialNumber, Probes.Last.SerialNumber),
                                 Text(If(Own, DescriptionAt, ProbeDescAt), 12), If(Alarms.Contains("1"), "1", "0")})
    End Function

#End Region

#Region "Status and tests"

    ''' <summary>
    ''' RDSX, PF4: EEPROM protection; display; output stage (1 = 0..1 V .. 5 = 4..20 mA); stage
    ''' enabled; language; power-up time; write protection; password. AWD: power-up time; analog
    ''' power; hardware protection; write protection; password.
    ''' </summary>
    Protected Overrides Function Status() As String
        Dim Protect As String = If(Memory(ProtectAt) = 1, "1", "0")
        Select Case Kind
            Case "pf4" : Return String.Join(";", {"0", "1", (Memory(PF4_PROPS + 126) + 1).ToString, "1", "E", "0", Protect, Text(PasswordAt, 8)}) & ";"
            Case "awd" : Return String.Join(";", {"0", "1", "0", Protect, Text(PasswordAt, 8)}) & ";"
        End Select
        Return "ERR"
    End Function

    ''' <summary>
    ''' TST "NN;parameters;". PF4: 3 reads the ADC, 19 sets the contrast, 21 switches the relay,
    ''' 22/24/26 reset, zero and gain the pressure (to the reference), 28/30 reset and offset the
    ''' PT100 temperature. CRP: 5 starts or stops the maintenance, 21 switches a relay, 45/46/47
    ''' gain, zero and reset the pressure. 15 turns the write protection on. Others: OK.
    ''' </summary>
    Protected Overrides Function Test(ByVal Data As String) As String
        Dim f() As String = Fields(Data.Replace(","c, "."c))
        Dim Number As Integer
        If f.Length < 1 OrElse Not Integer.TryParse(f(0), Number) Then Return "ERR"
        Dim Value As Double = Double.NaN
        Dim Now As Date = Clock()
        If Number = 15 Then Memory(ProtectAt) = 1 : Return "OK"
        If Kind = "pf4" Then
            If f.Length > 1 Then Double.TryParse(f(1), NumberStyles.Float, CultureInfo.InvariantCulture, Value)
            Select Case Number
                Case 3 : Return CInt(PressurePa(Now) * 100 + 32768).ToString & ";"
                Case 19 : If Value >= 0 AndAlso Value <= 255 Then Memory(PF4_PROPS + 11) = CByte(Value)
                Case 21 : RelayTest(0) = If(Value = 1, 1, 0)
                Case 22 : PressOffset = 0 : PressGain = 1
                Case 24 : PressOffset -= PressurePa(Now) / PressGain
                Case 26 : If Double.IsNaN(Value) OrElse PressurePa(Now) = 0 Then Return "ERR"
                    PressGain *= Value / PressurePa(Now)
                Case 28 : Pt100Offset = 0
                Case 30 : If Double.IsNaN(Value) Then Return "ERR"
                    Pt100Offset += Value - Pt100(Now)
            End Select
        ElseIf Kind = "crp" Then
            If f.Length > 3 Then Double.TryParse(f(3), NumberStyles.Float, CultureInfo.InvariantCulture, Value)
            Select Case Number
                Case 5 : Maintenance = f.Length > 1 AndAlso f(1) = "1"
                Case 21
                    Dim Relay As Integer
                    If f.Length < 3 OrElse Not Integer.TryParse(f(1), Relay) OrElse Relay < 1 OrElse Relay > 6 Then Return "ERR"
                    RelayTest(Relay - 1) = If(f(2) = "1", 1, 0)
                Case 45 : If Double.IsNaN(Value) OrElse PressurePa(Now) = 0 Then Return "ERR"
                    PressGain *= Value / PressurePa(Now)
                Case 46 : PressOffset -= PressurePa(Now) / PressGain
                Case 47 : PressOffset = 0 : PressGain = 1
            End Select
        End If
        Return "OK"
    End Function

    ''' <summary>The CRP1 reads its maps as "address;length;", without the bank of the others.</summary>
    Protected Overrides Function ReadDecimal(ByVal Data As String) As String
        If Kind = "crp1" AndAlso Fields(Data).Length = 3 Then Data = "0;" & Data
        Return MyBase.ReadDecimal(Data)
    End Function

#End Region

End Class
