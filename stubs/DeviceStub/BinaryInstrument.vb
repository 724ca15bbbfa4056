' Plain stand-in for a measuring instrument: what the instruments on the binary protocol of
' IxlaVia's BinaryProtocol/HygroLogBase and 005's Cmd share. A frame holds STX, ID, address,
' command, code, length word, data and CRC16; a unit answers the frames for its ID (or " ") and
' its address (or 255). Common to the kinds: the identification (command 1: serial, ID, type
' code, name), the lock with its password (8), the search for a unit without address (41), a new
' address for a serial number (42), the current values (2) in the layout Cmd.ReadMeasurementData
' decodes, from Climate with the offsets that an adjustment (31) sets. Each kind (NtInstrument,
' FlexInstrument, DigiInstrument, StatInstrument, AlarmInstrument) answers its other commands.
Imports System.Text

Public MustInherit Class BinaryInstrument

    Protected Shared ReadOnly Latin1 As Encoding = Encoding.GetEncoding(28591)
    Protected Shared ReadOnly TimeBase As New Date(1980, 1, 1)

    Private Const STX As Byte = &H2
    ' answer codes (BinaryProtocol.eCODE numbering)
    Protected Const DATA_ERROR As Byte = &H66
    Protected Const COMMAND_ERROR As Byte = &H69
    ' the device's own code for a wrong password (005's Command.eCode.PASSWORD_ERROR)
    Protected Const PASSWORD_ERROR As Byte = 181
    ' probe types of the values (HygroLogBase.eProbeType)
    Protected Const NO_PROBE_CONNECTED As Byte = 6
    Protected Const HYGROCLIP2 As Byte = 12

    Protected ReadOnly Gate As New Object
    ''' <summary>The identification in its first 27 bytes: serial (10), ID, type code, name (15).</summary>
    Protected ReadOnly MFG(79) As Byte
    Public ReadOnly ID As Char
    Public ReadOnly TypeCode As Byte
    Protected m_Address As Byte = 1
    Protected Locked As Boolean
    Private LockPassword As String = ""
    Protected ClockOffset As TimeSpan
    Private ReadOnly HumiOffset(7) As Double
    Private ReadOnly TempOffset(7) As Double

    Protected Sub New(ByVal ID As Char, ByVal TypeCode As Byte, ByVal Serial As String, ByVal Name As String)
        Me.ID = ID
        Me.TypeCode = TypeCode
        PutText(Serial, MFG, 0, 10)
        MFG(10) = CByte(AscW(ID)) : MFG(11) = TypeCode
        PutText(Name, MFG, 12, 15)
    End Sub

    ''' <summary>The binary kind of that name (nt, flex, digi, stat, alarm); Nothing for another. An nt with a type is an NT2.</summary>
    Public Shared Function OfKind(ByVal Kind As String, Optional ByVal Type As Integer = 0) As BinaryInstrument
        Select Case Kind.ToLowerInvariant
            Case "nt" : Return New NtInstrument(Type)
            Case "flex" : Return New FlexInstrument()
            Case "digi" : Return New DigiInstrument()
            Case "stat" : Return New StatInstrument()
            Case "alarm" : Return New AlarmInstrument()
        End Select
        Return Nothing
    End Function

    Public ReadOnly Property Address() As Integer
        Get
            Return m_Address
        End Get
    End Property

    Public ReadOnly Property SerialNumber() As String
        Get
            Return Latin1.GetString(MFG, 0, 10)
        End Get
    End Property

#Region "Frames"

    ''' <summary>
    ''' Answers one received frame (ID, address, command, code, length word, data; STX and CRC
    ''' already taken off). Returns the frames to send, none when the frame is meant for another
    ''' unit.
    ''' </summary>
    Public Function Answer(ByVal Frame() As Byte) As List(Of Byte())
        Dim Replies As New List(Of Byte())
        Dim ToID As Char = ChrW(Frame(0))
        Dim ToAddress As Byte = Frame(1)
        Dim Command As Byte = Frame(2), Param As Byte = Frame(3)
        Dim Data(Frame.Length - 7) As Byte
        Array.Copy(Frame, 6, Data, 0, Data.Length)
        SyncLock Gate
            If ToID <> " "c AndAlso ToID <> ID Then Return Replies
            If ToAddress <> 255 AndAlso ToAddress <> m_Address Then Return Replies
            Dim Code As Byte = 0
            Dim Reply() As Byte = {}
            Select Case Command
                Case 1 ' identification
                    Reply = New Byte(26) {}
                    Array.Copy(MFG, Reply, 27)
                Case 8 ' lock (1) or unlock (0) with the password
                    Dim Password As String = Latin1.GetString(Data, 0, Math.Min(8, Data.Length))
                    If Param = 1 Then
                        Locked = True : LockPassword = Password
                    ElseIf Password = LockPassword Then
                        Locked = False
                    Else
                        Code = PASSWORD_ERROR
                    End If
                Case 41 ' search: only a unit without address answers
                    If m_Address <> 0 Then Return Replies
                    Reply = New Byte(9) {}
                    Array.Copy(MFG, Reply, 10)
                Case 42 ' new address for the unit with this serial number
                    If Data.Length < 11 OrElse Latin1.GetString(Data, 0, 10) <> SerialNumber Then Return Replies
                    m_Address = Data(10)
                Case Else
                    Reply = Respond(Command, Param, Data, Clock(), Code, Replies)
            End Select
            If Reply IsNot Nothing Then Replies.Add(MakeFrame(Command, Code, Reply))
        End SyncLock
        Return Replies
    End Function

    ''' <summary>
    ''' The data of the answer to a command of the kind, with its answer code (COMMAND_ERROR for
    ''' one it does not know); Nothing when the kind has put its frames into Replies itself.
    ''' </summary>
    Protected MustOverride Function Respond(ByVal Command As Byte, ByVal Param As Byte, ByVal Data() As Byte, ByVal Now As Date, ByRef Code As Byte, ByVal Replies As List(Of Byte())) As Byte()

    Protected Function MakeFrame(ByVal Command As Byte, ByVal Code As Byte, ByVal Data() As Byte) As Byte()
        Dim Frame As New List(Of Byte) From {STX, CByte(AscW(ID)), m_Address, Command, Code, CByte(Data.Length And &HFF), CByte(Data.Length >> 8)}
        Frame.AddRange(Data)
        Dim Crc As Integer = CRC16(Frame.ToArray, 1, Frame.Count - 1)
        Frame.Add(CByte(Crc And &HFF))
        Frame.Add(CByte(Crc >> 8))
        Return Frame.ToArray
    End Function

    ''' <summary>CRC16 (polynomial &amp;HA001, start &amp;HFFFF) as BinaryProtocol computes it.</summary>
    Public Shared Function CRC16(ByVal Data() As Byte, ByVal Start As Integer, ByVal Count As Integer) As Integer
        Dim Crc As Integer = &HFFFF
        For i As Integer = Start To Start + Count - 1
            Crc = Crc Xor Data(i)
            For b As Integer = 0 To 7
                If (Crc And 1) = 1 Then Crc = (Crc >> 1) Xor &HA001 Else Crc >>= 1
            Next
        Next
        Return Crc
    End Function

    Protected Shared Function Join(ByVal First() As Byte, ByVal Second() As Byte) As Byte()
        Dim Data(First.Length + Second.Length - 1) As Byte
        Array.Copy(First, Data, First.Length)
        Array.Copy(Second, 0, Data, First.Length, Second.Length)
        Return Data
    End Function

#End Region

#Region "Measurement"

    Protected Function Clock() As Date
        Return Date.Now + ClockOffset
    End Function

    ''' <summary>Humidity of a probe; the other probes sit elsewhere in the same air.</summary>
    Protected Function Humidity(ByVal Time As Date, ByVal Probe As Integer) As Double
        Return Math.Max(0.0, Math.Min(100.0, Climate.Humidity(Time.AddSeconds(-400 * Probe)) - 6 * Probe + HumiOffset(Probe)))
    End Function

    Protected Function Temperature(ByVal Time As Date, ByVal Probe As Integer) As Double
        Return Climate.Temperature(Time.AddSeconds(-400 * Probe)) + 1.5 * Probe + TempOffset(Probe)
    End Function

    ''' <summary>
    ''' AdjustProbe (command 31): the probe as sub-code, mode, unit (0 temperature, 1 humidity, 2
    ''' humidity by dew point) and the reference value; the probe is set to read the reference now.
    ''' </summary>
    Protected Function Adjust(ByVal Probe As Byte, ByVal Data() As Byte, ByVal Now As Date, ByVal Probes As Integer) As Byte
        If Probe >= Probes OrElse Data.Length < 6 Then Return DATA_ERROR
        Dim Reference As Single = BitConverter.ToSingle(Data, 2)
        Select Case Data(1)
            Case 0 : TempOffset(Probe) += Reference - Temperature(Now, Probe)
            Case 1 : HumiOffset(Probe) += Reference - Humidity(Now, Probe)
            Case 2 : HumiOffset(Probe) += 100 * Climate.Ew(Reference) / Climate.Ew(Temperature(Now, Probe)) - Humidity(Now, Probe)
            Case Else : Return DATA_ERROR
        End Select
        Return 0
    End Function

    ''' <summary>
    ''' The current values (command 2) as Cmd.ReadMeasurementData decodes them: 61 bytes for each
    ''' of 8 probes, then the two relays, the device alerts and the battery voltage. All probes
    ''' start as not connected; PutProbe fills one.
    ''' </summary>
    Protected Shared Function CurrentValues() As Byte()
        Dim Data(8 * 61 + 6) As Byte
        For p As Integer = 0 To 7
            Data(p * 61) = NO_PROBE_CONNECTED
            Data(p * 61 + 14) = 3 : Data(p * 61 + 15) = 3 : Data(p * 61 + 16) = 3
        Next
        Return Data
    End Function

    ''' <summary>
    ''' One probe of the current values: type, calculation, humidity, temperature and calculated
    ''' value with a status byte each (3 not valid, +64 alert, +128 logging), the short name of the
    ''' calculation, the units, description and serial.
    ''' </summary>
    Protected Shared Sub PutProbe(ByVal Data() As Byte, ByVal Probe As Integer, ByVal Type As Byte, ByVal Calc As Byte, ByVal V() As Double, ByVal Alerts() As Boolean, ByVal Logging As Boolean,
                                  ByVal CalcName As String, ByVal CalcUnit As String, ByVal Description As String, ByVal Serial As String)
        Dim o As Integer = Probe * 61
        Data(o) = Type : Data(o + 1) = Calc
        For i As Integer = 0 To 2
            If Double.IsNaN(V(i)) Then
                Data(o + 14 + i) = 3
            Else
                PutSingle(CSng(V(i)), Data, o + 2 + i * 4)
                Data(o + 14 + i) = CByte(If(Alerts(i), 64, 0) Or If(Logging, 128, 0))
            End If
        Next
        PutText(CalcName, Data, o + 17, 4)
        PutText("%rh", Data, o + 21, 6) : PutText("°C", Data, o + 27, 6) : PutText(CalcUnit, Data, o + 33, 6)
        PutText(Description, Data, o + 39, 12)
        PutText(Serial, Data, o + 51, 10)
    End Sub

#End Region

#Region "Fields"

    Protected Shared Sub PutText(ByVal Value As String, ByVal Data() As Byte, ByVal Index As Integer, ByVal Length As Integer)
        Dim Bytes() As Byte = Latin1.GetBytes(Value)
        Array.Copy(Bytes, 0, Data, Index, Math.Min(Bytes.Length, Length))
    End Sub

    Protected Shared Sub PutSingle(ByVal Value As Single, ByVal Data() As Byte, ByVal Index As Integer)
        Array.Copy(BitConverter.GetBytes(Value), 0, Data, Index, 4)
    End Sub

    Protected Shared Sub PutWord(ByVal Value As Integer, ByVal Data() As Byte, ByVal Index As Integer)
        Data(Index) = CByte(Value And &HFF)
        Data(Index + 1) = CByte((Value >> 8) And &HFF)
    End Sub

    Protected Shared Sub PutLong(ByVal Value As Long, ByVal Data() As Byte, ByVal Index As Integer)
        For i As Integer = 0 To 3
            Data(Index + i) = CByte((Value >> (8 * i)) And &HFF)
        Next
    End Sub

    ''' <summary>An event record: code, info, time in 5-second steps since 1 Jan 2000.</summary>
    Protected Shared Function FDA(ByVal Code As Byte, ByVal Time As Date, Optional ByVal Info As Byte = 0) As Byte()
        Dim Data(5) As Byte
        Data(0) = Code : Data(1) = Info
        PutLong(CLng((Time - New Date(2000, 1, 1)).TotalSeconds) \ 5, Data, 2)
        Return Data
    End Function

    ''' <summary>A time as seconds since 1 Jan 1980 in 4 bytes.</summary>
    Protected Shared Sub PutTime(ByVal Value As Date, ByVal Data() As Byte, ByVal Index As Integer)
        PutLong(CLng(Math.Floor((Value - TimeBase).TotalSeconds)), Data, Index)
    End Sub

    Protected Shared Function GetTime(ByVal Data() As Byte, ByVal Index As Integer) As Date
        If Data.Length < Index + 4 Then Return Date.Now
        Return TimeBase.AddSeconds(BitConverter.ToUInt32(Data, Index))
    End Function

#End Region

End Class
