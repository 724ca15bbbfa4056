''' <summary>
''' Holds a device's configuration as plain properties for XML serialization: identity and battery,
''' a start/stop lock, four alarm channels each with low, high, hysteresis and enable values,
''' logging mode and interval, and scheduled auto start and stop. The interval is stored only as
''' text in LogIntString, while LogInterval converts it to and from a TimeSpan and is skipped by the
''' serializer. The constructor supplies defaults that any deserialized values then overwrite.
''' </summary>
Public Class FastConfigSettings

    ' General
    Public Property DeviceName() As String
    Public Property DeviceSerial() As String
    Public Property DeviceVersion() As String
    Public Property DeviceDescription() As String
    Public Property DeviceTimeOffset As TimeSpan
    Public Property DoUpdateTime As Boolean
    Public Property Battery As Single

    ' Start/Stop
    Public Property LockStartStop As Boolean
    ' Alarm
    Public Property AlarmValue1Low As Single
    Public Property AlarmValue1Hi As Single
    Public Property AlarmValue1Hy As Single
    Public Property AlarmValue1Enable As Boolean
    Public Property AlarmValue2Low As Single
    Public Property AlarmValue2Hi As Single
    Public Property AlarmValue2Hy As Single
    Public Property AlarmValue2Enable As Boolean
    Public Property AlarmValue3Low As Single
    Public Property AlarmValue3Hi As Single
    Public Property AlarmValue3Hy As Single
    Public Property AlarmValue3Enable As Boolean
    Public Property AlarmValue4Low As Single
    Public Property AlarmValue4Hi As Single
    Public Property AlarmValue4Hy As Single
    Public Property AlarmValue4Enable As Boolean

    Public Property LogMode As ELogMode
    Public Property LogIntString As String
    <Xml.Serialization.XmlIgnore()>
    Public Property LogInterval As TimeSpan
        Get
            Try
                ' Parses on every read, and Nothing or malformed text makes Parse throw, so
                ' "00:05:00" gives five minutes but "abc" gives MinInterval.
                Return TimeSpan.Parse(LogIntString)
            Catch ex As Exception
                Return MinInterval
            End Try
        End Get
        Set(value As TimeSpan)
            ' ToString writes the constant format, such as 00:05:00, which Parse reads back
            ' unchanged.
            LogIntString = value.ToString
        End Set
    End Property


    ' Auto Start/Stop
    Public Property DoStartLogging() As Boolean = False
    Public Property AutoStartLog() As Boolean
    Public Property AutoStartLogTime() As DateTime
    Public Property AutoStopLog() As Boolean
    Public Property AutoStopLogTime() As DateTime

    ' there are no interval in the XML file, so we use the minInterval since it doesn't matter
    Public Property MinInterval() As TimeSpan
    Public Property MaxInterval() As TimeSpan


    ''' <summary>
    ''' Loop is a Visual Basic keyword, hence the brackets.
    ''' </summary>
    Enum ELogMode
        StartStop
        [Loop]
    End Enum
    Public Sub New()
        DoUpdateTime = True
        LockStartStop = False
        ' The date pickers bound to these take no date before 1753; loggers without auto start keep now.
        AutoStartLogTime = Date.Now : AutoStopLogTime = Date.Now
    End Sub
End Class
