''' <summary>
''' Holds the settings and the running measurement state for one temperature point. Configuration
''' values (setpoint, guard time, mode and stability thresholds) sit alongside status, timestamps,
''' the latest readings with their trends, and results. Date.MinValue marks a timestamp that has not
''' been set. Duration is derived from those timestamps rather than stored. Clone produces a fresh
''' point that carries over only the configuration.
''' </summary>
Public Class AWThermPoint
    Implements ICloneable

#Region " Properties "

    Private _TempSetpoint As Single
    Public Property TempSetpoint() As Single
        Get
            Return _TempSetpoint
        End Get
        Set(ByVal Value As Single)
            _TempSetpoint = Value
        End Set
    End Property

    Private _GuardTime As TimeSpan
    Public Property GuardTime() As TimeSpan
        Get
            Return _GuardTime
        End Get
        Set(ByVal Value As TimeSpan)
            _GuardTime = Value
        End Set
    End Property

    Private _AwMode As AwThermAWMode
    Public Property AwMode() As AwThermAWMode
        Get
            Return _AwMode
        End Get
        Set(ByVal Value As AwThermAWMode)
            _AwMode = Value
        End Set
    End Property

    Private _MinTempStability As Single
    Public Property MinTempStability() As Single
        Get
            Return _MinTempStability
        End Get
        Set(ByVal Value As Single)
            _MinTempStability = Value
        End Set
    End Property

    Private _MinHumiStability As Single
    Public Property MinHumiStability() As Single
        Get
            Return _MinHumiStability
        End Get
        Set(ByVal Value As Single)
            _MinHumiStability = Value
        End Set
    End Property

    Private _Status As AwThermPointStatus
    Public Property Status() As AwThermPointStatus
        Get
            Return _Status
        End Get
        Set(ByVal Value As AwThermPointStatus)
            _Status = Value
        End Set
    End Property

    ''' <summary>
    ''' Stays Date.MinValue until the point starts, and Duration treats that value as "not started".
    ''' </summary>
    Private _Start As Date
    Public Property Start() As Date
        Get
            Return _Start
        End Get
        Set(ByVal Value As Date)
            _Start = Value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to Date.MinValue like the other timestamps, and nothing in this class reads it.
    ''' </summary>
    Private _EndOfTempStability As Date
    Public Property EndOfTempStability() As Date
        Get
            Return _EndOfTempStability
        End Get
        Set(ByVal Value As Date)
            _EndOfTempStability = Value
        End Set
    End Property

    Private _End As Date
    Public Property [End]() As Date
        Get
            Return _End
        End Get
        Set(ByVal Value As Date)
            _End = Value
        End Set
    End Property

    Private _Humi As Single
    Public Property Humi() As Single
        Get
            Return _Humi
        End Get
        Set(ByVal Value As Single)
            _Humi = Value
        End Set
    End Property

    Private _HumiTrend As AWE.Trend
    Public Property HumiTrend() As AWE.Trend
        Get
            Return _HumiTrend
        End Get
        Set(ByVal Value As AWE.Trend)
            _HumiTrend = Value
        End Set
    End Property

    Private _Temp As Single
    Public Property Temp() As Single
        Get
            Return _Temp
        End Get
        Set(ByVal Value As Single)
            _Temp = Value
        End Set
    End Property

    Private _TempTrend As AWE.Trend
    Public Property TempTrend() As AWE.Trend
        Get
            Return _TempTrend
        End Get
        Set(ByVal Value As AWE.Trend)
            _TempTrend = Value
        End Set
    End Property

    Private _AWResult As Single
    Public Property AWResult() As Single
        Get
            Return _AWResult
        End Get
        Set(ByVal Value As Single)
            _AWResult = Value
        End Set
    End Property

    Private _TempResult As Single
    Public Property TempResult() As Single
        Get
            Return _TempResult
        End Get
        Set(ByVal Value As Single)
            _TempResult = Value
        End Set
    End Property

#End Region

#Region " Read Only Properties "

    ''' <summary>
    ''' The result is rounded to whole seconds, and Math.Round's default rounding sends an exact .5
    ''' to the even neighbour. For example, Start 10:00:00 and End 10:05:29.6 give 329.6 s, which
    ''' becomes 00:05:30.
    ''' </summary>
    Public ReadOnly Property Duration() As TimeSpan
        Get
            ' When the point has started but not ended, elapsed time is measured to Date.Now, so
            ' successive reads return growing values.
            If Start <> Date.MinValue AndAlso [End] = Date.MinValue Then
                Return TimeSpan.FromSeconds(Math.Round((Date.Now - Start).TotalSeconds, 0))
            ElseIf Start <> Date.MinValue AndAlso [End] <> Date.MinValue Then
                Return TimeSpan.FromSeconds(Math.Round(([End] - Start).TotalSeconds, 0))
            Else
                ' This also covers an End that was set while Start was still unset, which yields
                ' zero rather than a negative or huge span.
                Return TimeSpan.Zero
            End If
        End Get
    End Property

#End Region

#Region " Constructor "

    ''' <summary>
    ''' The timestamps are set explicitly to Date.MinValue so Duration starts at zero. The stability
    ''' thresholds default to 0.04 and 0.001, and the guard time defaults to four minutes.
    ''' </summary>
    Public Sub New()
        Start = Date.MinValue
        EndOfTempStability = Date.MinValue
        [End] = Date.MinValue
        MinTempStability = 0.04F
        MinHumiStability = 0.001F
        GuardTime = TimeSpan.FromMinutes(4)
    End Sub

#End Region

#Region " ICloneable "

    ''' <summary>
    ''' Only the configuration is copied. Status, readings, trends, results and timestamps keep the
    ''' values a new instance gets, so the clone reports a zero Duration. This makes it a reset copy
    ''' for a new run rather than a snapshot. Any property added later must be added here if it
    ''' should carry over.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim ThermPoint As New AWThermPoint
        With ThermPoint
            .TempSetpoint = (Me.TempSetpoint)
            .GuardTime = (Me.GuardTime)
            .AwMode = Me.AwMode
            .MinTempStability = Me.MinTempStability
            .MinHumiStability = Me.MinHumiStability
        End With
        ' The object is returned typed as Object, as ICloneable requires, so callers must cast it
        ' back to AWThermPoint.
        Return ThermPoint
    End Function

#End Region

End Class
