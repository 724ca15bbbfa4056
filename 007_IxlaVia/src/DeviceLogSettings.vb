' Holds the logger's status, mode, sample interval, start time and entry count. SetData parses a
' reply of at least five semicolon-separated fields, where interval and start time count 5-second
' steps (the start time from a fixed base date). GetData writes the first four fields back in the
' same units. Only SetData sets Size, and in some states it also shifts StartTime back by Size or
' 2000 intervals. XML skips Status, Intervall, StartTime and Size, and the interval is carried by
' IntervallSeconds instead.
Imports System.ComponentModel
Imports System.Xml.Serialization

Partial Public Class HygroClip
#Region "Log-Settings"

    <Serializable(), _
    DescriptionAttribute("Logg Settings"), _
    TypeConverterAttribute(GetType(System.ComponentModel.ExpandableObjectConverter))> _
    Public Class DeviceLogSettings
        Implements IReadProperty, IWriteProperty

#Region "Var"
        Protected m_Status As eLogStatus = DeviceLogSettings.eLogStatus.Stopped
        Protected m_Mode As eLogMode = DeviceLogSettings.eLogMode.Off
        Protected m_Intervall As TimeSpan = TimeSpan.FromSeconds(60)
        Protected m_StartTime As Date = #1/1/2000#
        Protected m_Size As Integer

#End Region

#Region "Enums"
        Public Enum eLogStatus
            Stopped = 0
            Started = 1
            StartedAndOverflow = 2
            StoppedAndOverflow = 3
        End Enum

        Public Enum eLogMode
            Off = 0
            StartStop = 1
            RingBuffer = 2
        End Enum
#End Region

#Region "Pro"

        <Category("Settings")> _
        <XmlIgnore()> _
        Public Property Status() As eLogStatus
            Get
                Return m_Status
            End Get
            Set(ByVal value As eLogStatus)
                m_Status = value
            End Set
        End Property

        <Category("Settings")> _
        Public Property Mode() As eLogMode
            Get
                Return m_Mode
            End Get
            Set(ByVal value As eLogMode)
                m_Mode = value
            End Set
        End Property

        <XmlIgnore()> _
        <Category("Settings")> _
        Public Property Intervall() As TimeSpan
            Get
                Return m_Intervall
            End Get
            Set(ByVal value As TimeSpan)
                m_Intervall = value
            End Set
        End Property

        <Browsable(False)> _
        Public Property IntervallSeconds() As Integer
            Get
                ' CInt rounds halves to even, so 62.5 s reads back as 62.
                Return CInt(Intervall.TotalSeconds)
            End Get
            Set(ByVal value As Integer)
                Intervall = TimeSpan.FromSeconds(value)
            End Set
        End Property

        <XmlIgnore()> _
        <Category("Settings")> _
        Public Property StartTime() As Date
            Get
                Return m_StartTime
            End Get
            Set(ByVal value As Date)
                m_StartTime = value
            End Set
        End Property

        <XmlIgnore()> _
        <Category("Status")> _
        Public ReadOnly Property Size() As Integer
            Get
                Return m_Size
            End Get
        End Property

#End Region 'Properties

#Region "Methodes"
        Public ReadOnly Property ReadCommand() As String
            Get
                Return "LGC"

            End Get
        End Property

        <Browsable(False)> _
        Public ReadOnly Property WriteCommand() As String() Implements IWriteProperty.WriteCommand
            Get
                Dim cmds(0) As String

                cmds(0) = "LGC"

                Return cmds
            End Get
        End Property

        Public Overridable Sub SetData(ByRef DataString As String) Implements IReadProperty.SetData
            Try
                Dim Data() As String = DataString.Split(";"c)
                Dim LogSize As Integer

                ' Fewer than five fields leaves every setting unchanged.
                If Data.Length >= 5 Then

                    If Data(0) = "255" Then     'gerade Programmiert, noch nie Log ausgel圜
                        Data(0) = "0"
                        Data(1) = "0"
                        Data(2) = "0"
                        Data(3) = "0"
                        Data(4) = "0"
                    End If

                    ' Val gives 0 for unreadable text, but CDbl below throws, which leaves status
                    ' and mode already stored.
                    m_Status = CType(Val(Data(0)), eLogStatus)
                    m_Mode = CType(Val(Data(1)), eLogMode)
                    ' Field 2 is in 5-second units, so "12" becomes 60 s. Field 3 counts 5-second
                    ' steps from the base date, so "100" is 500 s after it.
                    m_Intervall = TimeSpan.FromSeconds(CDbl(Data(2)) * 5.0R)
                    m_StartTime = #1/1/2000#.AddSeconds(Val(Data(3)) * 5)
                    LogSize = CInt(Val(Data(4)))

                    ' An overflow status fixes Size at 2000, whatever field 4 says.
                    If (m_Status = eLogStatus.StartedAndOverflow Or _
                        m_Status = eLogStatus.StoppedAndOverflow) _
                    Then
                        m_Size = 2000
                    Else
                        m_Size = LogSize
                    End If

                    ' A stopped log under 2000 entries moves StartTime back by Size intervals, so
                    ' 10 entries at 60 s puts it 600 s earlier. A Stopped status with Size 2000 or
                    ' more falls through to the ring-buffer test.
                    If (m_Status = eLogStatus.Stopped And m_Size < 2000) Then
                        StartTime = m_StartTime.AddSeconds(m_Intervall.TotalSeconds * (m_Size) * -1)

                    ElseIf (m_Mode = eLogMode.RingBuffer) Then

                        If (m_Status = eLogStatus.StartedAndOverflow) Then
                            ' This case ignores the device time and counts back from the local
                            ' clock truncated to the minute. At 60 s that is 2000 * 60 = 120000 s,
                            ' or 33 h 20 min, earlier.
                            StartTime = Now.Date.AddHours(Now.Hour).AddMinutes(Now.Minute).AddSeconds(-2000 * m_Intervall.TotalSeconds)
                        End If

                        If (m_Status = eLogStatus.StoppedAndOverflow) Then
                            ' Counts 2000 intervals back from the time read. Other status and mode
                            ' pairs keep the time read unchanged.
                            StartTime = m_StartTime.AddSeconds(-2000 * m_Intervall.TotalSeconds)

                        End If
                    End If
                End If

            Catch ex As System.Exception
                Communication.ExceptionHandling(ex.Message, ex.StackTrace)
            End Try
        End Sub

        Public Function GetData() As String() Implements IWriteProperty.GetData
            Dim data(0) As String

            ' data(0) starts as Nothing, which concatenation treats as empty, and the fields
            ' follow the order SetData reads them in.
            data(0) += Format(CByte(m_Status), "0") + ";"
            data(0) += Format(CByte(m_Mode), "0") + ";"
            ' Integer division truncates, so 62 s is written as 12 and reads back as 60 s. Size is
            ' never written.
            data(0) += Format(CLng(m_Intervall.TotalSeconds) \ 5, "0") + ";"
            data(0) += Format(DateDiff(DateInterval.Second, #1/1/2000#, m_StartTime) \ 5, "0") + ";"
            Return data
        End Function
#End Region '' Methodes

#Region "New"
        Public Sub New()

        End Sub
#End Region '' New

    End Class
#End Region

End Class
