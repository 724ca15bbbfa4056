' Plain stand-in for a measuring instrument: an AZHL data logger (kind "azhl", unit ID "a"; type 0
' an HL1 with humidity and temperature, type 1 a TL1 that shows temperature only), as IxlaVia's
' HL1Device and its HL1 classes and 005's frmAZHL, frmAZHLLog, frmAdjustAZHL, frmFastConfLogger
' and download manager talk to it. Its frames are those of the ASCII protocol with ID "A" and
' address 00 ("{A00" command [" " data] check character CR, answered with the command in lower
' case); the reset byte &HF0 that the driver sends first is ignored. RDD measurement; RPR/PPR
' properties (two alarms, description, °C/°F, key lock, write protection and password); RDS status
' (battery, clock, logging, protection); TID clock (seconds since 2000); LGC log configuration (on,
' start-stop or endless, interval; read with the start time and the number of records); LGA auto
' start and stop (seconds since 2000); CLR clears the log; HRD answers OK, then sends the log, 8
' bytes a record: humidity in hundredths of %rh, temperature in hundredths of °F, time in seconds
' since 2000, each high byte first. While logging is on it takes a record every interval, up to
' 8000 (start-stop then stops, endless drops the oldest); it starts with a log running for two
' hours. The humidity adjustment is a frame of its own: "L", the reference in tenths of %rh (2
' bytes, high first), period, check byte (sum mod 64 + 32), CR; the unit echoes it and from then
' on reads the reference.
Imports System.Globalization

Public Class AzhlInstrument
    Inherits Instrument

    Private Const CAPACITY As Integer = 8000
    Private Shared ReadOnly Base As Date = #1/1/2000#
    Private Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

    ' properties (RPR/PPR)
    Private Alarm1 As Boolean = True, Alarm1Low As Double = 20, Alarm1High As Double = 80, Alarm1Hy As Double = 5
    Private Alarm2 As Boolean = True, Alarm2Low As Double = 10, Alarm2High As Double = 50, Alarm2Hy As Double = 3
    Private Description As String = "Stand-in"
    Private Celsius As Boolean = True
    Private KeyLock As Boolean
    Private Protect As Boolean
    Private Password As String = ""
    ' the unit's clock as an offset to the PC clock (TID) and the humidity adjustment (L)
    Private ClockOffset As TimeSpan
    Private HumiOffset As Double
    ' the log: the records taken (8 bytes each), the running log, auto start and stop
    Private ReadOnly Records As New List(Of Byte())
    Private Logging As Boolean
    Private Endless As Boolean = True
    Private Interval As Integer = 60
    Private LogStart As Date
    Private NextRecord As Date
    Private AutoStart, AutoStop As Boolean
    Private AutoStartAt, AutoStopAt As Date
    Private ReadOnly Gate As New Object

    Public Sub New(Optional ByVal Type As Integer = 0)
        MyBase.New("azhl", "a"c, If(Type = 1, 1, 0), "V1.20", 0)
        PutText("0061234575", 0, 10)
        AutoStartAt = DeviceNow() : AutoStopAt = AutoStartAt
        StartLog(AutoStartAt.AddHours(-2))
    End Sub

    Private Function DeviceNow() As Date
        Return Date.Now + ClockOffset
    End Function

    Private Function Humidity(ByVal Time As Date) As Double
        Return Math.Max(0.0, Math.Min(100.0, Climate.Humidity(Time) + HumiOffset))
    End Function

    Public Overrides Function Answer(ByVal Frame As String) As String
        If Frame.Length < 9 OrElse Not Frame.StartsWith("{A00") OrElse Not Frame.EndsWith(vbCr) Then Return Nothing
        Dim Body As String = Frame.Substring(0, Frame.Length - 2)
        If Frame(Frame.Length - 2) <> "}"c AndAlso Frame(Frame.Length - 2) <> Checksum(Body) Then Return Nothing
        Dim Command As String = Body.Substring(4, 3).ToUpperInvariant
        Dim Data As String = Body.Substring(7).Trim
        Dim f() As String = Fields(Data)
        Dim Reply As String = "OK"
        SyncLock Gate
            Dim Now As Date = DeviceNow()
            UpdateLog(Now)
            Try
                Select Case Command
                    Case "RDD" : Reply = Measurement(Now)
                    Case "RPR" : Reply = Properties()
                    Case "PPR"
                        Alarm1 = f(0) = "1" : Alarm1Low = Number(f(1)) : Alarm1High = Number(f(2)) : Alarm1Hy = Number(f(3))
                        Alarm2 = f(4) = "1" : Alarm2Low = Number(f(5)) : Alarm2High = Number(f(6)) : Alarm2Hy = Number(f(7))
                        Description = f(8) : Celsius = f(9) = "1" : KeyLock = f(10) = "1"
                        Protect = f(11) = "0" : Password = f(12)
                    Case "RDS"
                        Reply = String.Join(";", {"85", Now.ToString("yyyy-MM-dd-HH.mm.ss", Inv), If(Logging, "0", "1"), If(Protect, "0", "1")}) & ";"
                    Case "TID" : ClockOffset = Base.AddSeconds(Long.Parse(f(0))) - Date.Now
                    Case "LGC"
                        If Data = "" Then
                            Reply = String.Join(";", {If(Logging, "0", "1"), If(Endless, "1", "0"), Interval.ToString,
                                                      LogStart.ToString("yyyy-MM-dd-HH.mm.ss", Inv), Records.Count.ToString}) & ";"
                        Else
                            Endless = f(1) = "1"
                            Interval = Math.Max(1, Integer.Parse(f(2)))
                            If f(0) = "0" AndAlso Not Logging Then StartLog(Now)
                            If f(0) <> "0" Then Logging = False
                        End If
                    Case "LGA"
                        If Data = "" Then
                            Reply = String.Join(";", {If(AutoStart, "1", "0"), If(AutoStop, "1", "0"), Seconds(AutoStartAt), Seconds(AutoStopAt)}) & ";"
                        Else
                            AutoStart = f(0) = "1" : AutoStop = f(1) = "1"
                            AutoStartAt = Base.AddSeconds(Long.Parse(f(2))) : AutoStopAt = Base.AddSeconds(Long.Parse(f(3)))
                        End If
                    Case "CLR" : Records.Clear()
                    Case "HRD"
                        Dim Log As Byte() = Records.SelectMany(Function(r) r).ToArray
                        Return MakeFrame("hrd", "OK") & FromBytes(Log, Log.Length)
                    Case Else : Reply = "ERR"
                End Select
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is IndexOutOfRangeException OrElse TypeOf ex Is OverflowException
                Reply = "ERR"
            End Try
        End SyncLock
        Return MakeFrame(Command.ToLowerInvariant, Reply)
    End Function

    Private Shared Function MakeFrame(ByVal Command As String, ByVal Data As String) As String
        Dim Text As String = "{A00" & Command & " " & Data
        Return Text & Checksum(Text) & vbCr
    End Function

    Private Shared Function Number(ByVal Text As String) As Double
        Return Double.Parse(Text, Inv)
    End Function

    Private Shared Function Seconds(ByVal Time As Date) As String
        Return CLng((Time - Base).TotalSeconds).ToString
    End Function

    ''' <summary>
    ''' RDD: probe type 1; humidity, unit, alarm, trend; temperature, unit, alarm, trend; (none);
    ''' version, serial number, description, device type.
    ''' </summary>
    Protected Overrides Function Measurement(ByVal Time As Date) As String
        Dim H As Double = Humidity(Time), H0 As Double = Humidity(Time.AddSeconds(-60))
        Dim T As Double = Climate.Temperature(Time), T0 As Double = Climate.Temperature(Time.AddSeconds(-60))
        If Not Celsius Then T = T * 1.8 + 32 : T0 = T0 * 1.8 + 32
        Dim HA As Boolean = Alarm1 AndAlso (H < Alarm1Low OrElse H > Alarm1High)
        Dim TA As Boolean = Alarm2 AndAlso (T < Alarm2Low OrElse T > Alarm2High)
        Return String.Join(";", {"1", If(Type = 1, "-.--", Num(H)), "%rh", If(HA, "1", "0"), Trend(H, H0),
                                 Num(T), If(Celsius, "°C", "°F"), If(TA, "1", "0"), Trend(T, T0), "",
                                 Version, SerialNumber, Description, Type.ToString}) & ";"
    End Function

    Private Function Properties() As String
        Dim One As Func(Of Double, String) = Function(v) v.ToString("0.0", Inv)
        Return String.Join(";", {If(Alarm1, "1", "0"), One(Alarm1Low), One(Alarm1High), One(Alarm1Hy),
                                 If(Alarm2, "1", "0"), One(Alarm2Low), One(Alarm2High), One(Alarm2Hy),
                                 Description.PadRight(8), If(Celsius, "1", "0"), If(KeyLock, "1", "0"),
                                 If(Protect, "0", "1"), Password.PadRight(8)}) & ";"
    End Function

#Region "Log"

    Private Sub StartLog(ByVal At As Date)
        Logging = True
        LogStart = At
        NextRecord = At
    End Sub

    ''' <summary>Takes the records up to Now, and starts or stops the log at its auto start and stop time.</summary>
    Private Sub UpdateLog(ByVal Now As Date)
        If AutoStart AndAlso Not Logging AndAlso Now >= AutoStartAt AndAlso LogStart < AutoStartAt Then StartLog(AutoStartAt)
        Dim Stopping As Boolean = AutoStop AndAlso Logging AndAlso LogStart < AutoStopAt AndAlso Now >= AutoStopAt
        Dim Until As Date = If(Stopping, AutoStopAt, Now)
        ' an endless log keeps the last CAPACITY records only
        Dim Skip As Double = Math.Floor((Until - NextRecord).TotalSeconds / Interval) - CAPACITY
        If Endless AndAlso Skip > 0 Then NextRecord = NextRecord.AddSeconds(Skip * Interval)
        While Logging AndAlso NextRecord <= Until
            If Records.Count >= CAPACITY AndAlso Not Endless Then Logging = False : Exit While
            If Records.Count >= CAPACITY Then Records.RemoveAt(0)
            Records.Add(Record(NextRecord))
            NextRecord = NextRecord.AddSeconds(Interval)
        End While
        If Stopping Then Logging = False
    End Sub

    Private Function Record(ByVal At As Date) As Byte()
        Dim Parts()() As Byte = {BitConverter.GetBytes(CShort(Math.Round(Humidity(At) * 100))),
                                 BitConverter.GetBytes(CShort(Math.Round((Climate.Temperature(At) * 1.8 + 32) * 100))),
                                 BitConverter.GetBytes(CUInt((At - Base).TotalSeconds))}
        For Each Part As Byte() In Parts
            Array.Reverse(Part)
        Next
        Return Parts.SelectMany(Function(p) p).ToArray
    End Function

#End Region

#Region "Adjustment"

    Public Overrides Function RawLength(ByVal First As Byte) As Integer
        Return If(First = AscW("L"c), 6, 0)
    End Function

    Public Overrides Function RawAnswer(ByVal Frame() As Byte) As Byte()
        If Frame(5) <> 13 OrElse Frame(4) <> (CInt(Frame(0)) + Frame(1) + Frame(2) + Frame(3)) Mod 64 + 32 Then Return Nothing
        SyncLock Gate
            HumiOffset += (Frame(1) * 256 + Frame(2)) / 10.0 - Humidity(DeviceNow())
        End SyncLock
        Return Frame
    End Function

#End Region

End Class
