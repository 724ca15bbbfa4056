' Extends HygroClip with nested types that parse log settings, turn raw log memory into
' timestamped temperature and humidity entries, expose status and display values, name test
' numbers and encode the device clock for writing. Each constructor calls InitProperties, which
' creates one instance of each nested type and stores it in the fields behind the shadowing
' properties. Reading a log depends on call order: the settings held by HL20LogFile must be filled
' by HL20LogSettings.SetData first. ReadCommand sizes the request from them, and
' HL20LogFile.SetData uses their status, mode, size, start time and interval to unpack the
' returned hex. Device times count from 2000-01-01, in seconds for status and clock values and in
' 5-second steps for log settings.
Imports Microsoft.VisualBasic
Imports System.Math
Imports System.ComponentModel
Imports IxlaVia.Communication
Imports System.Xml.Serialization
Imports System.Drawing

''' <summary>
''' Class for a HygroPalm
''' </summary>
''' <remarks>
''' <seealso cref="HygroClip"/>
''' <seealso cref="DeviceStatusInfo"/>
''' <seealso cref="DeviceLogFile"/>
''' </remarks>
Public Class HL20
    Inherits HygroClip

    ''' <summary>
    ''' These six fields are created by InitProperties on every construction path, so the properties
    ''' below return non-null objects until a caller assigns Nothing.
    ''' </summary>
    Private m_Properties As HL20Properties
    Private m_LoggSettings As HL20LogSettings
    Private m_Loggfile As HL20LogFile
    Private m_StatusInfo As HL20StatusInfo
    Private m_Test As HL20Test
    Private m_Time As HL20TimeInfo
#Region "Properties"
    ''' <summary>
    ''' Shadows hides the base member only for references typed as HL20; code holding the object as
    ''' HygroClip still reaches the base class property.
    ''' </summary>
    <Browsable(False)> _
    Public Shadows Property Properties() As HL20Properties
        Get
            Return m_Properties
        End Get
        Set(ByVal value As HL20Properties)
            m_Properties = value
        End Set
    End Property
    <Browsable(False)> _
    Public Property LoggSettings() As HL20LogSettings
        Get
            Return m_LoggSettings
        End Get
        Set(ByVal value As HL20LogSettings)
            m_LoggSettings = value
        End Set
    End Property
    <Browsable(False)> _
    Public Shadows Property LoggFile() As HL20LogFile
        Get
            Return m_Loggfile
        End Get
        Set(ByVal value As HL20LogFile)
            m_Loggfile = value
        End Set
    End Property
    <Browsable(False)> _
    Public Shadows Property StatusInfo() As HL20StatusInfo
        Get
            Return m_StatusInfo
        End Get
        Set(ByVal value As HL20StatusInfo)
            m_StatusInfo = value
        End Set
    End Property
    <Browsable(False)> _
    Public Shadows Property Test() As HL20Test
        Get
            Return m_Test
        End Get
        Set(ByVal value As HL20Test)
            m_Test = value
        End Set
    End Property
    <Browsable(False)> _
    Public Property Time() As HL20TimeInfo
        Get
            Return m_Time
        End Get
        Set(ByVal value As HL20TimeInfo)
            m_Time = value
        End Set
    End Property
#End Region
#Region "Enumerations"

#End Region
#Region "Classes"

    ''' <summary>
    ''' A class for files with content
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <seealso cref="HygroClip.DeviceLogFile"/>
    <TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class HL20LogFile
        Inherits HygroClip.DeviceLogFile

        ''' <summary>
        ''' The log file keeps its own settings instance, created in its constructor, and it is
        ''' separate from HL20.LoggSettings unless one is assigned to the other. ReadCommand and
        ''' SetData read status, mode, size, start time and interval only from this object.
        ''' </summary>
        Protected m_StatusInfo As HL20LogSettings
        Public Property StatusInfo() As HL20LogSettings
            Get
                Return m_StatusInfo
            End Get
            Set(ByVal value As HL20LogSettings)
                m_StatusInfo = value
            End Set
        End Property
        ''' <summary>
        ''' Read ReadCommand
        ''' </summary>
        ''' <value>HRD0000 2 byte time 2bytes for humidity and temperature read </value>
        ''' <remarks>
        ''' </remarks>
        <Browsable(False)> _
        Public Overrides ReadOnly Property ReadCommand() As String
            Get
                ' After an overflow the full ring of 21501 three-byte records (64503 bytes) is
                ' requested; otherwise three bytes per logged entry. For example, Size 100 gives
                ' 300, so the command is "HRD 0000012C", and an overflow gives "HRD 0000FBF7".
                Dim DataLength As Integer
                If m_StatusInfo.Status = HygroClip.DeviceLogSettings.eLogStatus.StartedAndOverflow _
                    Or m_StatusInfo.Status = HygroClip.DeviceLogSettings.eLogStatus.StoppedAndOverflow Then
                    DataLength = 64503
                Else
                    DataLength = m_StatusInfo.Size * 3
                End If
                Return "HRD " & Format(0, "X4") & Format(DataLength, "X4")
            End Get
        End Property

        ''' <summary>
        ''' Set data for the settings flash 
        ''' </summary>
        ''' <param name="DataString">String with data</param>
        ''' <remarks>String describing settings with device format in hex  
        ''' </remarks>
        Public Overrides Sub SetData(ByRef DataString As String)
            ' Converts the hex reply into bytes and rebuilds m_LoggData from them. Each three-byte
            ' record holds one temperature and one humidity reading, and timestamps start at the
            ' settings' StartTime. Any exception goes to ExceptionHandling. Because the list is
            ' cleared only after the bytes are parsed, a bad hex string leaves the previous
            ' entries in place.
            Try
                Dim rawData As New List(Of Byte)
                Dim index As Integer
                Dim index2 As Integer
                Dim index3 As Integer
                Dim rawHumiTempWord As UInt16
                Dim rawHumiTempDoubleWord As Integer
                Dim [Byte] As Byte
                Dim Temperature As Single
                Dim RelHumidity As Single
                Dim HL20DateTime As Date
                Dim HL20StartTime As Date
                ' The input must be an even-length string of two hex digits per byte, so a
                ' 600-character string yields bytes 0 to 299.
                Dim DataArraySize As Integer = CInt(DataString.Length / 2 - 1)
                index = 0
                Do While index <= DataArraySize
                    ' Val parses the "&H" prefix as hexadecimal, so "FA" becomes 250.
                    [Byte] = CByte(Val("&H0" & DataString.Substring(index * 2, 2)))
                    rawData.Add([Byte])
                    index = index + 1
                Loop
                HL20StartTime = m_StatusInfo.StartTime
                index3 = 0
                ' The wrap-around search runs only for a ring buffer in either overflow state, and
                ' only when the whole ring was received. In every other case index3 stays 0 and
                ' reading starts at the first record.
                If m_StatusInfo.Mode = HygroClip.DeviceLogSettings.eLogMode.RingBuffer AndAlso _
                    (m_StatusInfo.Status = HygroClip.DeviceLogSettings.eLogStatus.StartedAndOverflow Or m_StatusInfo.Status = HygroClip.DeviceLogSettings.eLogStatus.StoppedAndOverflow) AndAlso _
                    rawData.Count >= 64503 Then 'check if valid Value -> Pointer overflow write On data length 64503
                    index = 0
                    ' Scans record boundaries in steps of 3 for the three 0xFF bytes that mark the
                    ' write position. If none is found, index3 stays 0.
                    Do Until index > 64500
                        If (rawData(index) = 255) And (rawData(index + 1) = 255) And (rawData(index + 2) = 255) Then
                            'Pointer found
                            index3 = CInt(index / 3 + 1)
                            Exit Do
                        Else
                            index = index + 3
                        End If
                    Loop
                End If
                m_LoggData.Clear()
                HL20DateTime = HL20StartTime
                index = 0
                Do While index <= m_StatusInfo.Size - 1
                    ' Record positions wrap at 21501, so with index3 = 101, entry 21400 lands on
                    ' record 0 at byte 0. With Size 21500, the 21501-slot ring yields every record
                    ' except the marker slot.
                    If index + index3 < 21501 Then
                        index2 = (index + index3) * 3
                    Else
                        index2 = (index + index3 - 21501) * 3
                    End If
                    ' Assembles a little-endian 24-bit value. For example, bytes FA 50 2D give 250
                    ' + 80*256 + 45*65536 = 2969850.
                    rawHumiTempDoubleWord = rawData(index2) + 256 * rawData(index2 + 1) + 65536 * rawData(index2 + 2)
                    ' The low 10 bits hold the temperature in tenths: 2969850 And 1023 = 250,
                    ' giving 25.0. The all-ones value 1023 becomes NaN.
                    rawHumiTempWord = CUShort(rawHumiTempDoubleWord And 1023)
                    If rawHumiTempWord = 1023 Then
                        Temperature = Single.NaN
                    Else
                        Temperature = CSng(rawHumiTempWord / 10)
                    End If
                    ' Integer division by 1024 keeps the upper 14 bits: 2969850 \ 1024 = 2900. The
                    ' all-ones value 16383 becomes NaN.
                    rawHumiTempWord = CUShort(rawHumiTempDoubleWord \ 1024)
                    If rawHumiTempWord = 16383 Then
                        RelHumidity = Single.NaN
                    Else
                        ' The stored value is offset by 100 at a scale of 20, so 2900 gives 2900 /
                        ' 20 - 100 = 45.
                        RelHumidity = CSng(rawHumiTempWord / 20 - 100)
                    End If
                    m_LoggData.Add(New LoggEntry(HL20DateTime, Temperature, RelHumidity))
                    ' Entries are assumed evenly spaced, so the n-th timestamp is StartTime + n *
                    ' Intervall, regardless of gaps the device may have had.
                    HL20DateTime = HL20DateTime.Add(m_StatusInfo.Intervall)
                    index = index + 1
                Loop
            Catch ex As Exception
                ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub

        ''' <summary>
        ''' Gives ReadCommand and SetData a settings object to read. Its default values apply until
        ''' a caller fills it or replaces it through StatusInfo.
        ''' </summary>
        Public Sub New()
            m_StatusInfo = New HL20LogSettings
        End Sub

    End Class

    ''' <summary>
    ''' A class for the logger status
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <seealso cref="HygroClip.DeviceLogSettings"/>
    <TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class HL20LogSettings
        Inherits HygroClip.DeviceLogSettings
        'Rep	HRS0000 Status (RSPH,LRH,LRS,INF,ENF)
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Parses a semicolon-separated status reply whose first five fields are status, mode,
        ''' interval, start time and entry count. With fewer than five fields nothing changes. CDbl
        ''' on the interval field throws on non-numeric text, which is caught and handed to
        ''' ExceptionHandling; Val on the other fields yields 0 instead.
        ''' </summary>
        Public Overrides Sub SetData(ByRef DataString As String)
            Try
                Dim dataStringSplitted() As String
                dataStringSplitted = DataString.Split(";"c)
                If dataStringSplitted.Length >= 5 Then
                    ' A first field of "255" is treated as no log information, and all five fields
                    ' are reset to zero before parsing.
                    If dataStringSplitted(0) = "255" Then
                        dataStringSplitted(0) = "0"
                        dataStringSplitted(1) = "0"
                        dataStringSplitted(2) = "0"
                        dataStringSplitted(3) = "0"
                        dataStringSplitted(4) = "0"
                    End If
                    m_Status = CType(Val(dataStringSplitted(0)), eLogStatus)
                    m_Mode = CType(Val(dataStringSplitted(1)), eLogMode)
                    ' The interval is given in 5-second units, so "12" means 60 seconds.
                    m_Intervall = System.TimeSpan.FromSeconds(CDbl(dataStringSplitted(2)) * 5)
                    'Starts compensation to StartTime + interval 
                    m_StartTime = New Date(2000, 1, 1).AddSeconds(Val(dataStringSplitted(3)) * 5)
                    Dim hourMinute As Integer = CInt(Val(dataStringSplitted(4)))
                    ' In either overflow state the count field is ignored and the size is fixed at
                    ' 21500, one less than the 21501 ring slots that ReadCommand requests.
                    If m_Status = eLogStatus.StartedAndOverflow Or m_Status = eLogStatus.StoppedAndOverflow Then
                        'This causes logger writing in Loggstatus 4 or 5 to pointer position at the end of the logger
                        'After Loggstatus = 4 the LoggData are readable wich starts with the status time - 21500 * Interval to status time
                        m_Size = 21500
                    Else
                        m_Size = hourMinute
                    End If
                    ' For a stopped log the reported time is treated as the end, so the start
                    ' moves back by size times interval. For example, 100 entries at 60 s move it
                    ' back 6000 s. Assignment goes through the StartTime property rather than the
                    ' field.
                    If m_Status = eLogStatus.Stopped And m_Size < 21500 Then
                        StartTime = m_StartTime.AddSeconds((m_Intervall.TotalSeconds) * m_Size * -1)
                    ElseIf m_Mode = eLogMode.RingBuffer Then
                        ' A running ring buffer that has overflowed is dated from the current
                        ' time, truncated to the minute, minus 21500 intervals.
                        If m_Status = eLogStatus.StartedAndOverflow Then
                            'This causes logger writing in Loggstatus 4 or 5 to pointer position at the end of the logger
                            'After Loggstatus = 4 the LoggData are readable wich starts with the status time - 21500 * Interval to status time
                            StartTime = (Now.Date.AddHours(Now.Hour).AddMinutes(Now.Minute)).AddSeconds(-21500 * (m_Intervall.TotalSeconds))
                        End If
                        ' A stopped ring buffer that has overflowed is dated from the reported
                        ' time minus 21500 intervals.
                        If m_Status = eLogStatus.StoppedAndOverflow Then
                            StartTime = m_StartTime.AddSeconds(-21500 * (m_Intervall.TotalSeconds))
                        End If
                    End If
                End If
            Catch ex As Exception
                ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' A class for the properties
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <seealso cref="HygroClip.DeviceProperties"/>
    Public Class HL20Properties
        Inherits HygroClip.DeviceProperties

        Public Sub New()

        End Sub
        ''' <summary>
        ''' The members take the values 0 to 4, and this is the byte written to and read from
        ''' element 19 of Data.
        ''' </summary>
        Public Enum eDisplayTimeout
            TimeoutOff
            Timeout1Min
            Timeout5min
            Timeout10Min
            Timeout20min
        End Enum
        <Category("Display")> _
        Public Property DisplayTimeout() As eDisplayTimeout
            Get
                Return CType(Data(19), eDisplayTimeout)
            End Get
            Set(ByVal value As eDisplayTimeout)
                Data(19) = CByte(value)
            End Set
        End Property

    End Class

    ''' <summary>
    ''' A class for the StatusInfo
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <seealso cref="HygroClip.DeviceStatusInfo"/>
    <TypeConverter(GetType(ExpandableObjectConverter))> _
    Public Class HL20StatusInfo
        Inherits HygroClip.DeviceStatusInfo

        Public Sub New()

        End Sub
        <Category("Device")> _
        Public ReadOnly Property DeviceTime() As Date
            Get
                ' Element 8 of Data is a count of whole seconds since 2000-01-01; non-numeric text
                ' gives 0 through Val and so 2000-01-01 itself.
                Return New Date(2000, 1, 1).AddSeconds(Val(Data(8)))
            End Get
        End Property
        <Category("Device")> _
        Public ReadOnly Property Password() As String
            Get
                Return Data(9)
            End Get
        End Property
        <Category("Device")> _
        Public ReadOnly Property BatteryStatusString() As String
            'no calibration values so far
            Get
                ' Maps Battery linearly so that 3600 gives 0% and 4500 gives 100%, clamping
                ' outside that range. For example, 4050 gives 450 / 900 * 100 = 50, shown as
                ' "50%".
                Dim statusInt As Integer = CInt(((Battery - 3600) / 900) * 100)
                If statusInt > 100 Then statusInt = 100
                If statusInt < 0 Then statusInt = 0
                Return Format(statusInt, "0") & "%"
            End Get
        End Property
        <Category("Device")> _
        Public ReadOnly Property BatteryStatusPercent() As Integer
            'no calibration values so far
            Get
                ' Uses the same scale and clamping as BatteryStatusString, but returns the number
                ' without the percent sign.
                Dim statusInt As Integer = CInt(((Battery - 3600) / 900) * 100)
                If statusInt > 100 Then statusInt = 100
                If statusInt < 0 Then statusInt = 0
                Return statusInt
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A class for the device tests
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <seealso cref="DeviceTest"/>
    Public Class HL20Test
        Inherits HygroClip.DeviceTest

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Converts between this enum and the base enum by numeric value, so m_TestNumber stores
        ''' the same number either way.
        ''' </summary>
        Public Shadows Property Test() As eTest
            Get
                Return CType(Me.m_TestNumber, eTest)
            End Get
            Set(ByVal value As eTest)
                m_TestNumber = CType(value, HygroClip.DeviceTest.eTest)
            End Set
        End Property

        ''' <summary>
        ''' Numbers 2 and 15 have no member, and a cast from m_TestNumber still returns such values
        ''' as unnamed enum values.
        ''' </summary>
        Public Enum eTest
            SetTestMode = 0
            Reset = 1
            ReadADC = 3
            ASICTestregister = 4
            InitProperties = 5
            OutputMainClock = 6
            UpdateKontrast = 7
            SetDAC = 8
            ReadHumiCounts = 9
            ReadAllRawValues = 10
            ReadTempCounts = 11
            EnableWriteProtection = 12
            EraseEepromInternal = 13
            ReadKeys = 14
            SetPin = 16
            SetEndstufe = 17
            SleepMode = 18
            SetRingClock = 19
            MeasureQuality = 20
            ReadRTC = 21
            WriteRTCh = 22
            WriteRTCmin = 23
            WriteRTCs = 24
            ClearRtcAlarm = 25
            TestEeprom = 26
            BlinkLed = 27
            PowerOffRopcb = 28
            ReadHL20Key = 29
        End Enum
    End Class

    <TypeConverter(GetType(ExpandableObjectConverter)), _
    Serializable()> _
    Public Class HL20TimeInfo
        Implements IWriteProperty
        Private m_Time As Date
        <Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                ' The single command "TID" pairs with the single string that GetData returns.
                Return New String() {"TID"}
            End Get
        End Property
        ''' <summary>
        ''' Device time
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Time() As Date
            Get
                Return m_Time
            End Get
            Set(ByVal value As Date)
                m_Time = value
            End Set
        End Property
        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim returnString(0) As String
            ' Whole seconds since 2000-01-01, the same epoch that DeviceTime decodes. 2000-01-02
            ' 00:00 gives "0000086400;". A time before 2000 gives a negative count, which CUInt
            ' rejects with an OverflowException.
            Dim UTCTimeL As UInt32 = CUInt(DateDiff(DateInterval.Second, New Date(2000, 1, 1), m_Time))
            returnString(0) = Format(UTCTimeL, "0000000000") & ";"
            GetData = returnString
        End Function

        Public Sub New()
            ' Without an argument the object holds the local time at construction, so GetData
            ' writes that moment and not the time of the write.
            m_Time = Now
        End Sub
        Public Sub New(ByVal userTime As Date)
            m_Time = userTime
        End Sub

    End Class
#End Region
#Region "Constructor / Destructor"
    Public Sub New()
        ' The parameterless form passes a space as the device ID.
        MyBase.New(" "c)
        InitProperties()
    End Sub
    Public Sub New(ByVal Port As ePortType, ByVal PortAddress As String, ByVal DeviceID As Char, ByVal DeviceAddress As Integer, ByVal Slave As Boolean)
        MyBase.New(Port, PortAddress, DeviceID, DeviceAddress, Slave)
        InitProperties()
    End Sub
    Public Sub New(ByVal DeviceID As Char)
        MyBase.New(DeviceID)
        InitProperties()
    End Sub
    ''' <summary>
    ''' Replaces all six nested objects with new instances, so calling it again discards any loaded
    ''' settings, log data or status.
    ''' </summary>
    Private Sub InitProperties()
        m_Properties = New HL20Properties
        m_StatusInfo = New HL20StatusInfo
        m_LoggSettings = New HL20LogSettings
        m_Loggfile = New HL20LogFile
        m_Test = New HL20Test
        m_Time = New HL20TimeInfo
    End Sub
#End Region
End Class
