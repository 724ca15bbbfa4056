Imports IxlaVia.HL1

Namespace HL1
''' <summary>
''' Holds the logging configuration read and written with the "LGC" command as semicolon-separated
''' fields.
''' </summary>
Public Class HL1DeviceLogConfig
    Implements IReadProperty, IWriteProperty
    Public Enum eLogMode As Integer
        StartStop
        [Loop]


    End Enum
    Sub New()

    End Sub
    Private m_LoggingEnabled As Boolean
    ''' <summary>
    ''' Boolean. Aktivierung der Aufzeichnung eines Datenloggers
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LoggingEnabled() As Boolean
        Get
            Return m_LoggingEnabled
        End Get
        Set(ByVal value As Boolean)
            m_LoggingEnabled = value
        End Set
    End Property

    Private m_LoggingMode As eLogMode
    ''' <summary>
    ''' Enumeration encoding. Modus der Aufzeichnung eines Datenloggers 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LoggingMode() As eLogMode
        Get
            Return m_LoggingMode
        End Get
        Set(ByVal value As eLogMode)
            m_LoggingMode = value
        End Set
    End Property

    Private m_LoggingInterval As Integer
    ''' <summary>
    ''' Integer, Seconds, 2 digits. Aufzeichnungsintervall eines Datenlogger
    ''' 00: Start des Logger per Set Command mit Logg Interval
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LoggingInterval() As Integer
        Get
            Return m_LoggingInterval
        End Get
        Set(ByVal value As Integer)
            ' Clamps to 30..86400 seconds. For example, 10 becomes 30 and 100000 becomes 86400.
            ' Values parsed from the device are clamped too.
            value = Math.Max(value, 30)
            value = Math.Min(value, 86400)
            m_LoggingInterval = value
        End Set
    End Property

    Private m_LoggingStartTime As DateTime
    ''' <summary>
    ''' Date and time, array, environmental devices type. Beginn der Aufzeichnung eines Datenloggers
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LoggingStartTime() As DateTime
        Get
            Return m_LoggingStartTime
        End Get
        Set(ByVal value As DateTime)
            m_LoggingStartTime = value
        End Set
    End Property

    Private m_LoggingSize As Integer
    ''' <summary>
    ''' Integer, Logging points (locations), 4 digits. Anzahl maximaler Einträge. 
    ''' 0001: minimum value
    ''' 0000: Maximum number of the device. A reading command "RDL" reads the 
    ''' maximum value from the device: 08000.
    ''' Any others: 5 numbers
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LoggingSize() As Integer
        Get
            Return m_LoggingSize
        End Get
        Set(ByVal value As Integer)
            m_LoggingSize = value
        End Set
    End Property

    Public ReadOnly Property ReadCommand() As String
        Get
            Return "LGC"
        End Get
    End Property

    Public Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
        Try
            Dim DateFormat As String = "yyyy-MM-dd-HH.mm.ss"
            Dim DateArr As String()
            ' Expected field order is enabled flag, mode, interval, start time, size. With fewer
            ' than five fields the index error is caught below, and the properties after the
            ' failing field keep their previous values.
            DateArr = DataString.Split(";")
            ' The device sends 0 for enabled; any other number means disabled.
            Me.LoggingEnabled = CBool(Integer.Parse(DateArr(0)) = 0)
            Me.LoggingMode = Integer.Parse(DateArr(1))
            Me.LoggingInterval = Integer.Parse(DateArr(2))
            Try
                ' An unparseable start time falls back to a fixed value so the remaining fields
                ' are still read.
                Me.LoggingStartTime = Date.ParseExact(DateArr(3), DateFormat, Globalization.CultureInfo.InvariantCulture)
            Catch ex As Exception
                Me.LoggingStartTime = New DateTime(2000, 1, 1, 0, 0, 0)
            End Try
            Me.LoggingSize = Integer.Parse(DateArr(4))

        Catch ex As Exception
            Communication.ExceptionHandling(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Public ReadOnly Property WriteCommand As String() Implements IWriteProperty.WriteCommand
        Get
            Return New String() {"LGC"}
        End Get
    End Property

    Public Function GetData() As String() Implements IWriteProperty.GetData
        Dim Str As String = "{0};{1};{2};"

        ' Only the enabled flag, mode and interval are written, and the enabled flag is inverted
        ' back so that 0 means on. For example, enabled, Loop and 60 give "0;1;60;".
        Str = String.Format(Str, IIf(LoggingEnabled, "0", "1"), CInt(LoggingMode), LoggingInterval)

        Return New String() {Str}
    End Function

End Class
End Namespace
