' Plain stand-in for a measuring instrument: an alarm card (kind "alarm": unit ID "A", two digital
' inputs, four relays, four virtual keys and switches) as 005's Cmd and frmAlarmCard2 talk to it
' on the binary protocol of BinaryInstrument. Written from those callers only: the unit keeps
' the configuration block that command 50 overwrites and command 51 returns
' (frmAlarmCard2.tsAlarmConfig in the block layout of Cmd.EncodeBlock: fields in order, arrays
' as a count word and their items, String 16 bytes, Integer and Date 4): the settings with the
' logic programme of 1720 bytes, then the card's own status (put in on each read: name, serial,
' clock, release, address, ID, memory, the virtual switches, the lock), then the HW4 user, ID and
' date. Virtual switches toggle (command 57, answer code 1 when on), the clock is set (60), the
' event memory (52) records the start and each written configuration with its user, test 22
' clears the events. The current values hold the two inputs, whose contacts close with the air
' of Climate, and relays 1 and 2.
Public Class AlarmInstrument
    Inherits BinaryInstrument

    Private Settings() As Byte
    Private Tail(35) As Byte
    Private ReadOnly Switch(3) As Boolean
    Private ReadOnly Events As New List(Of Byte())
    Private ReadOnly Users As New List(Of Byte())

    ' event codes (Command.eFDA)
    Private Const FDA_POWERUP As Byte = 2
    Private Const FDA_WRITE_PROPERTIES As Byte = 4
    Private Const DIGITAL_INPUT As Byte = 9

    Public Sub New()
        MyBase.New("A"c, 1, "0061234578", "HygroClip Alarm")
        Dim Block As New List(Of Byte)
        AddTexts(Block, {})
        AddWord(Block, 1720) : Block.AddRange(New Byte(1719) {})
        AddTexts(Block, {"Relais 1", "Relais 2", "Relais 3", "Relais 4"})
        AddTexts(Block, {"Input 1", "Input 2"})
        AddTexts(Block, {"Key 1", "Key 2", "Key 3", "Key 4"})
        AddTexts(Block, {"Switch 1", "Switch 2", "Switch 3", "Switch 4"})
        AddText(Block, "Stand-in")
        Block.Add(0) ' network inquiry
        AddWord(Block, 4) : Block.AddRange(New Byte(3) {}) ' relay alerts enabled
        AddWord(Block, 2) : Block.AddRange(New Byte(1) {}) ' input alerts enabled
        AddWord(Block, 4) : Block.AddRange(New Byte(3) {}) ' relay alerts
        AddWord(Block, 2) : Block.AddRange(New Byte(1) {}) ' input alerts
        Block.AddRange(New Byte() {1, 0, 5}) ' FDA alert, 19200 baud, invalid timeout
        Block.AddRange(BitConverter.GetBytes(50)) ' inquiry wait time
        Settings = Block.ToArray
        Events.Add(FDA(FDA_POWERUP, Date.Now))
    End Sub

    Protected Overrides Function Respond(ByVal Command As Byte, ByVal Param As Byte, ByVal Data() As Byte, ByVal Now As Date, ByRef Code As Byte, ByVal Replies As List(Of Byte())) As Byte()
        Dim Reply() As Byte = {}
        Select Case Command
            Case 2 : Reply = Measurement(Now)
            Case 40 ' tests: 22 clears the event memory
                If Param = 22 Then Events.Clear()
            Case 50 ' the configuration: settings and HW4 user; the status stays the card's
                Dim StatusAt As Integer = SettingsLength(Data)
                Dim TailAt As Integer = StatusAt + 16 + 16 + 4 + 16 + 4 + 1 + 4 + 1
                If StatusAt >= 0 AndAlso TailAt + 2 <= Data.Length Then TailAt += 2 + BitConverter.ToUInt16(Data, TailAt) + 1
                If Locked OrElse StatusAt < 0 OrElse TailAt + 36 > Data.Length Then
                    Code = DATA_ERROR
                Else
                    Settings = Data.Take(StatusAt).ToArray
                    Tail = Data.Skip(TailAt).Take(36).ToArray
                    Events.Add(FDA(FDA_WRITE_PROPERTIES, Now))
                    Dim User(32) As Byte
                    PutTime(Now, User, 0)
                    PutLong(CLng(Val(Latin1.GetString(Tail, 0, 16))), User, 5)
                    PutText(Latin1.GetString(Tail, 16, 16).TrimEnd(ChrW(0)), User, 13, 20)
                    Users.Add(User)
                End If
            Case 51 : Reply = Join(Join(Settings, Status(Now)), Tail)
            Case 52 ' event memory: the events (0) or the users of the changes (1)
                Reply = (If(Param = 0, Events, Users)).SelectMany(Function(e) e).ToArray
            Case 57 ' virtual key (0..3) or switch (128..131)
                If Param >= 128 AndAlso Param <= 131 Then
                    Switch(Param - 128) = Not Switch(Param - 128)
                    Code = CByte(If(Switch(Param - 128), 1, 0))
                ElseIf Param > 3 Then
                    Code = DATA_ERROR
                End If
            Case 60 : ClockOffset = GetTime(Data, 0) - Date.Now
            Case Else
                Code = COMMAND_ERROR
        End Select
        Return Reply
    End Function

    ''' <summary>
    ''' The current values: the two digital inputs in the slot of probe 7 (their contacts close
    ''' above 50 %rh and 22 °C of Climate), relays 1 and 2 follow virtual switches 1 and 2.
    ''' </summary>
    Private Function Measurement(ByVal Now As Date) As Byte()
        Dim Data() As Byte = CurrentValues()
        Dim Inputs() As Double = {If(Climate.Humidity(Now) > 50, 1, 0), If(Climate.Temperature(Now) > 22, 1, 0), Double.NaN}
        PutProbe(Data, 7, DIGITAL_INPUT, 0, Inputs, {False, False, False}, False, "", "", "Inputs", "")
        Data(488) = CByte(If(Switch(0), 1, 0))
        Data(489) = CByte(If(Switch(1), 1, 0))
        Return Data
    End Function

    ''' <summary>The card's status block: name, serial, clock, release, address, ID, memory, alarm bits, switches, lock.</summary>
    Private Function Status(ByVal Now As Date) As Byte()
        Dim Block As New List(Of Byte)
        AddText(Block, Latin1.GetString(MFG, 12, 15))
        AddText(Block, SerialNumber)
        Dim Time(3) As Byte
        PutTime(Now, Time, 0)
        Block.AddRange(Time)
        AddText(Block, "V2.1b")
        Block.AddRange(BitConverter.GetBytes(CInt(m_Address)))
        Block.Add(MFG(10))
        Block.AddRange(BitConverter.GetBytes(1))
        Block.Add(0)
        AddWord(Block, 4)
        Block.AddRange(Switch.Select(Function(s) CByte(If(s, 1, 0))))
        Block.Add(CByte(If(Locked, 1, 0)))
        Return Block.ToArray
    End Function

    ''' <summary>
    ''' Where the status begins in a configuration block: after the source lines, the logic, the
    ''' four name lists, user text, network inquiry, the four alert lists and five single values;
    ''' -1 for a block too short.
    ''' </summary>
    Private Shared Function SettingsLength(ByVal Data() As Byte) As Integer
        Dim i As Integer = 0
        For Each Size As Integer In {16, 1, 16, 16, 16, 16, -17, 1, 1, 1, 1, -7}
            If Size < 0 Then
                i -= Size
            ElseIf i + 2 <= Data.Length Then
                i += 2 + BitConverter.ToUInt16(Data, i) * Size
            Else
                Return -1
            End If
        Next
        Return If(i <= Data.Length, i, -1)
    End Function

    Private Shared Sub AddWord(ByVal Block As List(Of Byte), ByVal Value As Integer)
        Block.Add(CByte(Value And &HFF)) : Block.Add(CByte(Value >> 8))
    End Sub

    Private Shared Sub AddText(ByVal Block As List(Of Byte), ByVal Value As String)
        Dim Text(15) As Byte
        PutText(Value, Text, 0, 16)
        Block.AddRange(Text)
    End Sub

    Private Shared Sub AddTexts(ByVal Block As List(Of Byte), ByVal Values() As String)
        AddWord(Block, Values.Length)
        For Each Value As String In Values
            AddText(Block, Value)
        Next
    End Sub

End Class
