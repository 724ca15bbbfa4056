' Plain stand-in for a measuring instrument: a HygroFlex transmitter (kind "flex": unit ID "M",
' two HygroClip probes on its four inputs, three analog outputs) as 005's Flex class, frmFlex
' and Cmd talk to it on the binary protocol of BinaryInstrument. Written from those callers only:
' the unit keeps the 602-byte property block of Flex.ReadProperties (system 0..7, then per
' input the ADC, calculation and alert blocks, the outputs, the formula with its alert and the
' settings: description, pressure constant, calculation base, language, units, display, menu
' lock, baud rate) that command 10 overwrites and command 11 returns with its status (serial,
' interface, release, lock, output stages), the display language that command 18 sends in 16
' blocks, and gives the current values of its probes with their calculation and alerts.
Public Class FlexInstrument
    Inherits BinaryInstrument

    Private Const CONNECTED As Integer = 2
    Private Const PROBES As Integer = 4
    Private Const PROBE_BLOCK As Integer = 100
    Private Const FORMULA As Integer = 8 + PROBES * PROBE_BLOCK + 3 * 9
    Private Const SETTINGS As Integer = FORMULA + 118
    Private Const BLOCK_LENGTH As Integer = SETTINGS + 49

    Private ReadOnly Block(BLOCK_LENGTH - 1) As Byte
    Private ReadOnly Language(16 * 177 - 1) As Byte

    Public Sub New()
        MyBase.New("M"c, 1, "0061234575", "HygroFlex")
        Block(0) = CByte(AscW(ID))
        Block(1) = 4 ' all humidity units
        Block(2) = &H20 ' formula interpreter
        Block(3) = 1 Or 2 Or 4 ' three outputs
        Block(5) = 2 ' inputs 1 and 2
        Block(6) = 2 ' every calculation
        Block(7) = m_Address
        For p As Integer = 0 To PROBES - 1
            Dim r As Integer = 8 + p * PROBE_BLOCK
            Block(r + 1) = 1 : Block(r + 2) = 2 ' %rh and °C
            PutText("Probe " & (p + 1), Block, r + 47, 12)
            Block(r + 59) = 0 ' dew point: the calculation is frmFlex's list position (Dp, Tw, H, Dv, Q, R, Dvs, E, Ew)
            PutSingle(0, Block, r + 62) : PutSingle(100, Block, r + 66) : PutSingle(1, Block, r + 70)
            PutSingle(-40, Block, r + 75) : PutSingle(60, Block, r + 79) : PutSingle(1, Block, r + 83)
            PutSingle(-40, Block, r + 88) : PutSingle(60, Block, r + 92) : PutSingle(1, Block, r + 96)
        Next
        For o As Integer = 0 To 2
            Dim r As Integer = 8 + PROBES * PROBE_BLOCK + o * 9
            Block(r) = CByte(o) ' humidity, temperature and dew point of probe 1
            PutSingle(If(o = 0, 0, -40), Block, r + 1) : PutSingle(If(o = 0, 100, 60), Block, r + 5)
        Next
        PutSingle(100, Block, FORMULA + 5) : PutSingle(1, Block, FORMULA + 9)
        PutText("HUMI1-HUMI2", Block, FORMULA + 14, 100) : PutText("%rh", Block, FORMULA + 114, 4)
        PutText("HygroFlex stand-in", Block, SETTINGS, 30)
        PutSingle(1013.25, Block, SETTINGS + 30)
        ' units: %rh (list entry 1), then °C, hPa, kJ/kg, g/m3, g/kg as Command.eUnit
        Block(SETTINGS + 36) = 1 : Block(SETTINGS + 37) = 3 : Block(SETTINGS + 38) = 5
        Block(SETTINGS + 39) = 8 : Block(SETTINGS + 40) = 10 : Block(SETTINGS + 41) = 12
        Block(SETTINGS + 42) = 1 : Block(SETTINGS + 43) = 1 : Block(SETTINGS + 45) = 1 ' display
    End Sub

    Protected Overrides Function Respond(ByVal Command As Byte, ByVal Param As Byte, ByVal Data() As Byte, ByVal Now As Date, ByRef Code As Byte, ByVal Replies As List(Of Byte())) As Byte()
        Dim Reply() As Byte = {}
        Select Case Command
            Case 2 : Reply = Measurement(Now)
            Case 3 ' status of a probe: serial and version
                Reply = New Byte(17) {}
                If Param < CONNECTED Then
                    PutText(ProbeSerial(Param), Reply, 0, 10)
                    PutText("V1.7", Reply, 10, 8)
                End If
            Case 10 ' the property block; the system bytes are the build of the unit
                If Locked OrElse Data.Length < BLOCK_LENGTH Then
                    Code = DATA_ERROR
                Else
                    Array.Copy(Data, 8, Block, 8, BLOCK_LENGTH - 8)
                End If
            Case 11 ' the property block (0); serial, interface, release, lock, output stages (1)
                Block(7) = m_Address
                If Param = 0 Then
                    Reply = CType(Block.Clone, Byte())
                Else
                    Reply = New Byte(29) {}
                    Array.Copy(MFG, Reply, 10)
                    PutText("Ethernet", Reply, 10, 8)
                    PutText("V2.13", Reply, 18, 8)
                    If Locked Then Reply(26) = 1
                    Reply(27) = 3 : Reply(28) = 3 : Reply(29) = 5 ' 0..10V, 0..10V, 4..20mA
                End If
            Case 18 ' display language in blocks of 177 bytes, the block as sub-code
                If Locked OrElse Param > 15 OrElse Data.Length < 177 Then
                    Code = DATA_ERROR
                Else
                    Array.Copy(Data, 0, Language, Param * 177, 177)
                End If
            Case 31 : Code = Adjust(Param, Data, Now, CONNECTED)
            Case Else
                Code = COMMAND_ERROR
        End Select
        Return Reply
    End Function

    Private Function ProbeSerial(ByVal Probe As Integer) As String
        Return "00" & (61234580 + Probe).ToString
    End Function

    ''' <summary>Alert 0, 1 or 2 of a probe: its enable byte and limits in the alert block.</summary>
    Private Function Alert(ByVal Probe As Integer, ByVal Number As Integer, ByVal Value As Double) As Boolean
        Dim r As Integer = 8 + Probe * PROBE_BLOCK + 61 + Number * 13
        If Block(r) = 0 OrElse Double.IsNaN(Value) Then Return False
        Return Value < BitConverter.ToSingle(Block, r + 1) OrElse Value > BitConverter.ToSingle(Block, r + 5)
    End Function

    ''' <summary>The current values (command 2) of the connected probes with their calculation.</summary>
    Private Function Measurement(ByVal Now As Date) As Byte()
        Dim Data() As Byte = CurrentValues()
        Dim AnyAlert As Boolean = False
        For p As Integer = 0 To CONNECTED - 1
            Dim r As Integer = 8 + p * PROBE_BLOCK
            Dim H As Double = Humidity(Now, p), T As Double = Temperature(Now, p)
            Dim CalcName As String = "", CalcUnit As String = ""
            ' the list position as the calculation code (Command.eCalculations): Dp 1, then Tw 3 .. Ew 10
            Dim Calc As Byte = CByte(If(Block(r + 59) = 0, 1, Block(r + 59) + 2))
            Dim V() As Double = {H, T, Climate.Calculate(Calc, H, T, "°C", CalcName, CalcUnit)}
            Dim Alerts() As Boolean = {Alert(p, 0, V(0)), Alert(p, 1, V(1)), Alert(p, 2, V(2))}
            AnyAlert = AnyAlert OrElse Alerts.Contains(True)
            PutProbe(Data, p, HYGROCLIP2, Calc, V, Alerts, False, CalcName, CalcUnit, Latin1.GetString(Block, r + 47, 12), ProbeSerial(p))
        Next
        Data(490) = CByte(If(AnyAlert, 1, 0))
        Return Data
    End Function

End Class
