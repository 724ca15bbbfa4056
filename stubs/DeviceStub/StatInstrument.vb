' Plain stand-in for a measuring instrument: a HygroStat (kind "stat": unit ID "S", one HygroClip
' probe, two relays, two outputs) as 005's Cmd, HygroStat and frmHygroStat talk to it on the
' binary protocol of BinaryInstrument. Written from those callers only: the unit keeps the IM
' configuration block that command 63 overwrites and command 64 returns (frmHygroStat.tsIM_Config
' in the block layout of Cmd.EncodeBlock: fields in order, Single 4 bytes, String 16, Date 4),
' with its own address, ID, serials, firmware, clock and lock put in on each read, and gives the
' current values of its probe with its calculation and alerts.
Public Class StatInstrument
    Inherits BinaryInstrument

    ' offsets in the configuration block
    Private Const USER_TEXT As Integer = 2
    Private Const SERIAL As Integer = 46
    Private Const UNITS As Integer = 67
    Private Const PROBE As Integer = 93
    Private Const PROBE_CALC As Integer = PROBE + 16
    Private Const PROBE_ALERTS As Integer = PROBE + 21
    Private Const PROBE_LIMITS As Integer = PROBE + 24
    Private Const PROBE_SERIAL As Integer = PROBE + 60
    Private Const DISPLAY As Integer = 190
    Private Const FIRMWARE As Integer = 197
    Private Const TIME_DATE As Integer = 213
    Private Const LOCK_STATUS As Integer = 217

    Private ReadOnly Config(LOCK_STATUS) As Byte

    Public Sub New()
        MyBase.New("S"c, 1, "0061234577", "HygroStat")
        PutText("Stand-in", Config, USER_TEXT, 16)
        Config(18) = 0 : Config(19) = 1 ' outputs: humidity, temperature
        PutSingle(60, Config, 22) : PutSingle(25, Config, 26) ' relay set points
        For i As Integer = 0 To 3
            PutSingle(1, Config, 30 + i * 4)
        Next
        ' units: °C, %rh, hPa, kJ/kg, g/m3, g/kg (offsets of frmHygroStat's lists); 19200 baud
        Config(UNITS) = 3 : Config(UNITS + 1) = 1 : PutText("rh", Config, UNITS + 2, 16)
        Config(UNITS + 18) = 5 : Config(UNITS + 19) = 8 : Config(UNITS + 20) = 10 : Config(UNITS + 21) = 12
        Config(UNITS + 22) = 6
        PutText("Probe 1", Config, PROBE, 16)
        Config(PROBE_CALC) = 1 ' dew point
        PutSingle(1013.25, Config, PROBE_CALC + 1)
        PutSingle(0, Config, PROBE_LIMITS) : PutSingle(100, Config, PROBE_LIMITS + 4) : PutSingle(1, Config, PROBE_LIMITS + 8)
        PutSingle(-40, Config, PROBE_LIMITS + 12) : PutSingle(60, Config, PROBE_LIMITS + 16) : PutSingle(1, Config, PROBE_LIMITS + 20)
        PutSingle(-40, Config, PROBE_LIMITS + 24) : PutSingle(60, Config, PROBE_LIMITS + 28) : PutSingle(1, Config, PROBE_LIMITS + 32)
        Config(DISPLAY) = 19 : Config(DISPLAY + 2) = 1
    End Sub

    Protected Overrides Function Respond(ByVal Command As Byte, ByVal Param As Byte, ByVal Data() As Byte, ByVal Now As Date, ByRef Code As Byte, ByVal Replies As List(Of Byte())) As Byte()
        Dim Reply() As Byte = {}
        Select Case Command
            Case 2 : Reply = Measurement(Now)
            Case 31 : Code = Adjust(Param, Data, Now, 1)
            Case 63 ' the configuration
                If Locked OrElse Data.Length < Config.Length Then
                    Code = DATA_ERROR
                Else
                    Array.Copy(Data, Config, Config.Length)
                End If
            Case 64 ' the configuration with the unit's own fields
                Config(0) = m_Address : Config(1) = MFG(10)
                Array.Clear(Config, SERIAL, 16) : Array.Copy(MFG, 0, Config, SERIAL, 10)
                PutLong(61234595, Config, PROBE_SERIAL)
                PutText("V1.7", Config, PROBE_SERIAL + 4, 16)
                Config(PROBE_SERIAL + 36) = 0 ' HygroClip
                PutText("V1.1", Config, FIRMWARE, 16)
                PutTime(Now, Config, TIME_DATE)
                Config(LOCK_STATUS) = CByte(If(Locked, 1, 0))
                Reply = CType(Config.Clone, Byte())
            Case Else
                Code = COMMAND_ERROR
        End Select
        Return Reply
    End Function

    ''' <summary>Alert 0, 1 or 2 of the probe: its enable byte and limits in the configuration.</summary>
    Private Function Alert(ByVal Number As Integer, ByVal Value As Double) As Boolean
        If Config(PROBE_ALERTS + Number) = 0 OrElse Double.IsNaN(Value) Then Return False
        Return Value < BitConverter.ToSingle(Config, PROBE_LIMITS + Number * 12) OrElse Value > BitConverter.ToSingle(Config, PROBE_LIMITS + 4 + Number * 12)
    End Function

    ''' <summary>The current values (command 2) of the probe with its calculation; the relays follow their set points.</summary>
    Private Function Measurement(ByVal Now As Date) As Byte()
        Dim Data() As Byte = CurrentValues()
        Dim H As Double = Humidity(Now, 0), T As Double = Temperature(Now, 0)
        Dim CalcName As String = "", CalcUnit As String = ""
        Dim V() As Double = {H, T, Climate.Calculate(Config(PROBE_CALC), H, T, "°C", CalcName, CalcUnit)}
        Dim Alerts() As Boolean = {Alert(0, V(0)), Alert(1, V(1)), Alert(2, V(2))}
        PutProbe(Data, 0, HYGROCLIP2, Config(PROBE_CALC), V, Alerts, False, CalcName, CalcUnit, Latin1.GetString(Config, PROBE, 12), "61234595")
        Data(488) = CByte(If(H > BitConverter.ToSingle(Config, 22), 1, 0))
        Data(489) = CByte(If(T > BitConverter.ToSingle(Config, 26), 1, 0))
        Data(490) = CByte(If(Alerts.Contains(True), 1, 0))
        Return Data
    End Function

End Class
