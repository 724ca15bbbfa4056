' Runs one measurement of a humidity and temperature pair. Each Update normalises units and feeds
' both values to their AWE stability detectors. When the dwell-time constructor was used, it also
' feeds humidity to an AwQuick projector. The choice of constructor decides the end rule. Quick
' mode ends on the AwQuick projection, optionally also waiting for stable temperature, while
' standard mode ends when both AWE detectors report stability. Once HasEnded is set, further
' updates are ignored.
Option Explicit On

Public Class AwController

    Public Property IsStarted As Boolean
    Public Property HasEnded As Boolean

    Public Property StartTime As DateTime
    Public Property StopTime As DateTime

    Public Property HumiResult As Single
    Public Property TempResult As Single

    Public Property HumiTrend As AWE.Trend
    Public Property TempTrend As AWE.Trend

    Public Property InDwellPeriod As Boolean
    Public Property AutoReportSettings As AutoReportSettings
    Public Property AlarmThrown As Boolean

    Public ReadOnly Property HumiHandler As AWE
    Public ReadOnly Property TempHandler As AWE
    Public ReadOnly Property QuickHandler As AwQuick

    Public ReadOnly Property QuickMode As Boolean
    Public ReadOnly Property AwaitTempStablityInQuickMode As Boolean
    Public ReadOnly Property AwaitDwellInQuickMode As Boolean

    Public Sub New(ByVal dwellTime As Integer, ByVal humiStabi As Single, ByVal tempStabi As Single, ByVal autorepSettings As AutoReportSettings, ByVal awaitDwell As Boolean, ByVal awaitTempStabi As Boolean)
        MyBase.New()
        StartTime = Now
        _AwaitDwellInQuickMode = awaitDwell
        _AwaitTempStablityInQuickMode = awaitTempStabi
        _HumiHandler = New AWE(humiStabi)
        _TempHandler = New AWE(tempStabi)
        ' Only this constructor creates the AwQuick handler, and Update tests it for Nothing to
        ' choose quick or standard mode.
        _QuickHandler = New AwQuick(dwellTime, _AwaitDwellInQuickMode)
        _QuickMode = True
        HumiResult = Single.NaN
        TempResult = Single.NaN
        AutoReportSettings = autorepSettings
    End Sub

    Public Sub New(ByVal humiStabi As Single, ByVal tempStabi As Single, ByVal autorepSettings As AutoReportSettings)
        MyBase.New()
        StartTime = Now
        _HumiHandler = New AWE(humiStabi)
        _TempHandler = New AWE(tempStabi)
        HumiResult = Single.NaN
        TempResult = Single.NaN
        AutoReportSettings = autorepSettings
    End Sub

    Public Sub Update(ByVal humi As Single, ByVal humiUnit As String, ByVal temp As Single, ByVal tempUnit As String)
        If Not HasEnded Then
            Dim percent As Boolean
            Dim celsius As Single = temp

            ' Humidity in % is scaled to a fraction (45 becomes 0.45), and results are scaled back
            ' by 100. A Nothing or empty unit leaves the value as is.
            If humiUnit > "" AndAlso humiUnit.Contains("%") Then
                percent = True
            End If
            If tempUnit > "" AndAlso tempUnit.Contains("F") Then
                ' Fahrenheit is converted only for the temperature detector, so 77 becomes 25.
                ' TempResult still keeps the reading in its original unit.
                celsius = (temp - 32) / 1.8
            End If

            If percent Then humi /= 100

            ' to be safe HumiHandler.
            ' Update will leave handler unchanged if humidity is NAN
            _HumiHandler.Update(humi)
            _TempHandler.Update(celsius)

            If _QuickHandler IsNot Nothing Then
                ' quick mode
                ' in quick mode we require NAN to restart early
                _QuickHandler.Update(humi)

                InDwellPeriod = _QuickHandler.InDwellPeriod
                HumiResult = IIf(percent, _QuickHandler.HumiResult * 100, _QuickHandler.HumiResult)
                If _QuickHandler.HasEnded Then TempResult = temp
                HasEnded = _QuickHandler.HasEnded
                If AwaitTempStablityInQuickMode Then
                    ' TempResult may already be set while the run stays open waiting for
                    ' temperature stability, and later updates overwrite it.
                    HasEnded = HasEnded And _TempHandler.HasEnded
                End If
            Else
                ' standard mode

                InDwellPeriod = False
                HasEnded = _HumiHandler.HasEnded And _TempHandler.HasEnded
                If HasEnded Then
                    ' Standard mode reports the current reading at completion, not an average.
                    HumiResult = IIf(percent, humi * 100, humi)
                    TempResult = temp
                End If
            End If

            ' Refreshed on every accepted update, so it ends up holding the time of the last one.
            StopTime = Now
            IsStarted = True

            HumiTrend = _HumiHandler.TrendResult
            TempTrend = _TempHandler.TrendResult
        End If
    End Sub

End Class
