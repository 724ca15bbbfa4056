' Plain stand-in for a wireless logger heard by the USB dongle (stubs/NetDongle): written from the
' callers only, JaldaTro's FG2 client and its Model classes. The logger keeps its parameter area
' (the 128-byte system block at &H800, whose byte 8 holds the channel count, and the device block
' at &H880: 640 bytes and 32 bytes per channel, laid out as Model.DeviceParameters reads them), so
' a write changes what the next read gives. It measures humidity and temperature from DeviceStub's
' Climate (changing over time) and a CO2 value, and logs a record per logging interval while it is
' not stopped, until its flash is full.
' Records are tagged values as Model.Decode.DecodeMemory reads them: an integer tag (&H80 + number,
' numbers 128..143 as &HB0..&HBF), an unsigned 16-bit tag (&HC0 + number - 96, numbers 144..159)
' or a float tag (the channel number), each value big-endian. A log record is the device time
' (tag HK_RTC_2, two-second steps since 1.1.1998) followed by one float per channel; the log file
' that the download writes is these records one after the other (read by stubs/Decoder3).
Imports System.Text

Public Class Logger

    ' the record numbers of Model.Decode
    Public Const HK_MAX_MEM As Integer = 128
    Public Const HK_SAPOS_MEM As Integer = 130
    Public Const HK_AGE_ND As Integer = 136
    Public Const HK_RTC_DEVICE As Integer = 137
    Public Const HK_ENERGY_CNT As Integer = 140
    Public Const HK_SNO As Integer = 141
    Public Const HK_COOKIE As Integer = 142
    Public Const HK_RTC_2 As Integer = 143
    Public Const HK_BAT_USED As Integer = 147
    Public Const HK_NET As Integer = 149
    Public Const HK_AGE As Integer = 152
    Public Const HK_BAT As Integer = 155
    Public Const HK_TYP_SW As Integer = 156
    Public Const HK_SIGNAL As Integer = 159

    ' channel kinds (Model.DeviceParameters.ChannelParameter.PhysChannel)
    Public Const TEMPERATURE As Byte = 1
    Public Const HUMIDITY As Byte = 3
    Public Const CO2 As Byte = 154

    Public Const OS_PARAM As Integer = &H800
    Public Const DEV_PARAM As Integer = &H880
    Private Const FLASH_SIZE As Integer = 32768

    Public ReadOnly Serial As Integer
    Public ReadOnly TypeCode As Integer
    Public NetId As Integer = 1
    Private ReadOnly Channels As Integer
    Private ReadOnly Memory() As Byte
    Private ReadOnly Records As New List(Of Byte())
    Private NextRecord As Date
    Private ClockOffset As TimeSpan
    Private CO2Offset As Double

    ''' <summary>
    ''' A logger with the given serial, device type (Model.IdentifyEntry.DeviceType) and channel
    ''' kinds, logging every ten minutes for the last day.
    ''' </summary>
    Public Sub New(ByVal Serial As Integer, ByVal TypeCode As Integer, ByVal Description As String, ByVal ParamArray Kinds() As Byte)
        Me.Serial = Serial
        Me.TypeCode = TypeCode
        Channels = Kinds.Length
        Memory = New Byte(DEV_PARAM + 640 + Channels * 32 - 1) {}
        Memory(OS_PARAM + 8) = CByte(Channels)
        Dim Text() As Byte = Encoding.UTF8.GetBytes(Description)
        Array.Copy(Text, 0, Memory, DEV_PARAM + 24, Text.Length)
        PutInt(DEV_PARAM, CInt((Date.Now - #1/1/1998#).TotalSeconds)) ' cookie
        Memory(DEV_PARAM + 9) = 1                                      ' net id
        PutShort(DEV_PARAM + 10, 300)                                  ' interval: 600 s
        Memory(DEV_PARAM + 21) = 10                                    ' HkdReload
        Memory(DEV_PARAM + 23) = &H13                                  ' HkBits
        PutInt(DEV_PARAM + 128, 1000000)                               ' Battery_Total
        PutShort(DEV_PARAM + 134, 1)                                   ' Sec2_Sleep
        PutShort(DEV_PARAM + 138, 10)                                  ' Energy_Meas
        PutShort(DEV_PARAM + 140, 1)                                   ' En3_Zfp
        For i As Integer = 0 To Channels - 1
            Dim At As Integer = DEV_PARAM + 640 + i * 32
            Memory(At + 24) = 1 ' action: alarm off
            Memory(At + 25) = Kinds(i)
            Select Case Kinds(i)
                Case HUMIDITY : PutSingle(At + 18, 20) : PutSingle(At + 14, 80)
                Case TEMPERATURE : PutSingle(At + 18, -5) : PutSingle(At + 14, 40)
                Case CO2 : PutSingle(At + 18, 400) : PutSingle(At + 14, 1500)
            End Select
        Next
        NextRecord = Date.Now.AddSeconds(-144 * Interval)
    End Sub

    ''' <summary>The loggers behind the stand-in: an HC2 logger (humidity, temperature) and one with CO2.</summary>
    Public Shared Function Standard() As List(Of Logger)
        Return New List(Of Logger) From {New Logger(&HC100123, 109, "HC2 logger", HUMIDITY, TEMPERATURE),
                                         New Logger(&HCA00456, 115, "CO2 logger", HUMIDITY, TEMPERATURE, CO2)}
    End Function

    Private ReadOnly Property Interval As Integer
        Get
            Return Math.Max(2, (Memory(DEV_PARAM + 10) * 256 + Memory(DEV_PARAM + 11)) * 2)
        End Get
    End Property

    Private ReadOnly Property Logging As Boolean
        Get
            Return Memory(DEV_PARAM + 45) = 0
        End Get
    End Property

    Private ReadOnly Property RecordSize As Integer
        Get
            Return 5 + 5 * Channels
        End Get
    End Property

    ''' <summary>The value of a channel at a time: the climate plus the channel's offset.</summary>
    Private Function Value(ByVal Channel As Integer, ByVal Time As Date) As Single
        Dim At As Integer = DEV_PARAM + 640 + Channel * 32
        Dim Offset As Single = BitConverter.ToSingle(Reverse(Memory, At, 4), 0)
        Select Case Memory(At + 25)
            Case HUMIDITY : Return CSng(Climate.Humidity(Time))
            Case TEMPERATURE : Return CSng(Climate.Temperature(Time)) + Offset
            Case Else : Return CSng(650 + 150 * Math.Sin(Climate.Seconds(Time) / 900) + CO2Offset)
        End Select
    End Function

    ''' <summary>Adds the records that are due; a stopped logger only moves its next record on.</summary>
    Private Sub CatchUp()
        Do While NextRecord <= Date.Now
            If Logging AndAlso (Records.Count + 1) * RecordSize <= FLASH_SIZE Then
                Dim Rec As New List(Of Byte)(IntTag(HK_RTC_2, Time2(NextRecord + ClockOffset)))
                For i As Integer = 0 To Channels - 1
                    Rec.AddRange(FloatTag(i, Value(i, NextRecord)))
                Next
                Records.Add(Rec.ToArray)
                NextRecord = NextRecord.AddSeconds(Interval)
            Else
                NextRecord = Date.Now.AddSeconds(Interval)
            End If
        Loop
    End Sub

    ''' <summary>The announcement with the current values (answer of "h" and "h1").</summary>
    Public Function Hello() As Byte()
        SyncLock Me
            Dim Now As Date = Date.Now
            Dim Rec As New List(Of Byte)
            Rec.AddRange(IntTag(HK_SNO, Serial))
            Rec.AddRange(IntTag(HK_AGE_ND, Now.Second Mod 30))
            Rec.AddRange(UShortTag(HK_SIGNAL, CInt(170 + 40 * Math.Sin(Climate.Seconds(Now) / 120))))
            Rec.AddRange(UShortTag(HK_NET, NetId))
            Rec.AddRange(UShortTag(HK_AGE, Now.Second Mod 30))
            Rec.AddRange(IntTag(HK_RTC_DEVICE, Time2(Now + ClockOffset)))
            Rec.AddRange(UShortTag(HK_BAT, 3600))
            Rec.AddRange(UShortTag(HK_BAT_USED, 150))
            For i As Integer = 0 To Math.Min(Channels, 3) - 1
                Rec.AddRange(FloatTag(i, Value(i, Now)))
            Next
            Return Rec.ToArray
        End SyncLock
    End Function

    ''' <summary>The identification (area 3): cookie, clock, type and version, flash size and use.</summary>
    Public Function Identify() As Byte()
        SyncLock Me
            CatchUp()
            Dim Rec As New List(Of Byte)
            Rec.AddRange(IntTag(HK_COOKIE, GetInt(DEV_PARAM)))
            Rec.AddRange(IntTag(HK_RTC_2, Time2(Date.Now + ClockOffset)))
            Rec.AddRange(UShortTag(HK_TYP_SW, TypeCode * 256 + &H15))
            Rec.AddRange(IntTag(HK_MAX_MEM, FLASH_SIZE))
            Rec.AddRange(IntTag(HK_SAPOS_MEM, Records.Count * RecordSize))
            Rec.AddRange(IntTag(HK_ENERGY_CNT, 150000))
            Return Rec.ToArray
        End SyncLock
    End Function

    ''' <summary>Bytes of the parameter area; Nothing outside it.</summary>
    Public Function Read(ByVal Start As Integer, ByVal Count As Integer) As Byte()
        SyncLock Me
            If Start < 0 OrElse Count < 0 OrElse Start + Count > Memory.Length Then Return Nothing
            Dim Data(Count - 1) As Byte
            Array.Copy(Memory, Start, Data, 0, Count)
            Return Data
        End SyncLock
    End Function

    Public Function Write(ByVal Start As Integer, ByVal Data() As Byte) As Boolean
        SyncLock Me
            If Start < DEV_PARAM OrElse Start + Data.Length > Memory.Length Then Return False
            CatchUp()
            Array.Copy(Data, 0, Memory, Start, Data.Length)
            Return True
        End SyncLock
    End Function

    ''' <summary>The logged records, one after the other.</summary>
    Public Function Log() As Byte()
        SyncLock Me
            CatchUp()
            Return Records.SelectMany(Function(r) r).ToArray
        End SyncLock
    End Function

    Public Sub ClearLog()
        SyncLock Me
            Records.Clear()
            NextRecord = Date.Now
        End SyncLock
    End Sub

    ''' <summary>Sets the clock (two-second steps since 1.1.1998).</summary>
    Public Sub SetTime(ByVal Steps As Long)
        SyncLock Me
            CatchUp()
            ClockOffset = #1/1/1998#.AddSeconds(Steps * 2) - Date.Now
        End SyncLock
    End Sub

    ''' <summary>CO2 adjustment: the CO2 channel reads the reference value from now on.</summary>
    Public Sub AdjustCO2(ByVal Reference As Integer)
        SyncLock Me
            For i As Integer = 0 To Channels - 1
                If Memory(DEV_PARAM + 640 + i * 32 + 25) = CO2 Then CO2Offset += Reference - Value(i, Date.Now)
            Next
        End SyncLock
    End Sub

    Public Shared Function Time2(ByVal Time As Date) As Integer
        Return CInt(Math.Floor((Time - #1/1/1998#).TotalSeconds / 2))
    End Function

    Public Shared Function IntTag(ByVal Number As Integer, ByVal Value As Integer) As Byte()
        Dim Tag As Integer = If(Number >= 128, Number - 80, Number) Or &H80
        Return {CByte(Tag)}.Concat(Reverse(BitConverter.GetBytes(Value), 0, 4)).ToArray
    End Function

    Public Shared Function UShortTag(ByVal Number As Integer, ByVal Value As Integer) As Byte()
        Dim Raw As Integer = (Value + &H8000) And &HFFFF
        Return {CByte(&HC0 Or (Number - 96)), CByte(Raw >> 8), CByte(Raw And &HFF)}
    End Function

    Public Shared Function FloatTag(ByVal Channel As Integer, ByVal Value As Single) As Byte()
        Return {CByte(Channel)}.Concat(Reverse(BitConverter.GetBytes(Value), 0, 4)).ToArray
    End Function

    Private Shared Function Reverse(ByVal Data() As Byte, ByVal Start As Integer, ByVal Count As Integer) As Byte()
        Dim Part(Count - 1) As Byte
        Array.Copy(Data, Start, Part, 0, Count)
        Array.Reverse(Part)
        Return Part
    End Function

    Private Function GetInt(ByVal At As Integer) As Integer
        Return BitConverter.ToInt32(Reverse(Memory, At, 4), 0)
    End Function

    Private Sub PutInt(ByVal At As Integer, ByVal Value As Integer)
        Array.Copy(Reverse(BitConverter.GetBytes(Value), 0, 4), 0, Memory, At, 4)
    End Sub

    Private Sub PutShort(ByVal At As Integer, ByVal Value As Integer)
        Memory(At) = CByte(Value >> 8) : Memory(At + 1) = CByte(Value And &HFF)
    End Sub

    Private Sub PutSingle(ByVal At As Integer, ByVal Value As Single)
        Array.Copy(Reverse(BitConverter.GetBytes(Value), 0, 4), 0, Memory, At, 4)
    End Sub

End Class
