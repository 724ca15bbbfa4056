' Estimates the humidity a reading is heading for before it settles. Each accepted sample updates
' a weighted least-squares fit whose intercept is the value the reading approaches. Update ends
' the run once three consecutive projections change by less than a fixed 0.0004. An optional dwell
' period at the start skips fitting. A NaN sample resets the stability count but not the fit sums.
Option Explicit On

Public Class AwQuick

    Public Property IsStarted As Boolean
    Public Property HasEnded As Boolean

    Public Property StartTime As DateTime
    Public Property StopTime As DateTime

    Private Structure tsAWQ
        Dim HH11 As Single
        Dim HH12 As Single
        Dim HH22 As Single
        Dim HC1 As Single
        Dim HC2 As Single
        Dim OldProjection As Single
        Dim Counter As Integer
        Dim Index As Integer
    End Structure

    Public Property HumiResult As Single
    Public Property InDwellPeriod As Boolean

    Private Data As tsAWQ

    Private _Stabi As Single
    Private _StabiCount As Integer
    Private _StartRequested As Boolean
    Private _AwaitDwell As Boolean
    Private _DwellTime As Integer

    Public ReadOnly Property DwellTime As Integer
        Get
            Return _DwellTime
        End Get
    End Property

    Public Sub New(ByVal dwellTime As Integer, ByVal awaitDwell As Boolean)
        MyBase.New()
        _DwellTime = dwellTime
        ' With the fractional humidity AwController passes for % units, this band equals 0.04
        ' percentage points.
        _Stabi = 0.0004
        _StartRequested = True
        _AwaitDwell = awaitDwell
        HumiResult = Single.NaN
    End Sub

    Public Sub Update(ByVal humi As Single)
        If _StartRequested Then
            IsStarted = True
            StartTime = Now
            _StartRequested = False
        End If

        If IsStarted AndAlso Not HasEnded Then
            If Single.IsNaN(humi) Then
                ' nan: reset
                _StabiCount = 0
                HumiResult = Single.NaN
            Else
                If _AwaitDwell AndAlso DateDiff(DateInterval.Minute, StartTime, Now) < _DwellTime Then
                    InDwellPeriod = True
                Else
                    InDwellPeriod = False
                    Dim projection As Single = Calc(humi)
                    ' The first projection is compared against NaN, which never passes, so
                    ' counting starts from the second projection.
                    If Math.Abs(projection - HumiResult) < _Stabi Then
                        _StabiCount += 1
                        If _StabiCount = 3 Then
                            HasEnded = True
                            StopTime = Now
                        End If
                    Else
                        _StabiCount = 0
                    End If

                    HumiResult = projection
                End If
            End If
        End If
    End Sub

    Private Function Calc(Value As Single) As Single
        Try
            Dim Equiv As Single
            Data.Counter += 1

            Dim ii As Integer
            Dim gg As Single
            ' Adds an offset of 12 per dwell minute to the sample number k. The fitted model is v
            ' = a + b/ii, with weight k on each sample.
            ii = Data.Counter + 12 * _DwellTime
            gg = 1 / ii

            Data.HH11 += Data.Counter * (gg * gg)
            Data.HH12 += CSng(Data.Counter) / ii
            Data.HH22 += Data.Counter
            Data.HC1 += Data.Counter * Value / ii
            Data.HC2 += Data.Counter * Value

            ' This is the negated determinant of the normal equations, and Equiv solves them for
            ' the intercept a, the limit as ii grows. With one sample the system is singular in
            ' exact arithmetic, so the raw value is used.
            gg = Data.HH12 * Data.HH12 - Data.HH22 * Data.HH11
            If gg = 0 Then
                Equiv = Value
            Else
                Equiv = Data.HH12 * Data.HC1
                Equiv -= Data.HH11 * Data.HC2
                Equiv /= gg
            End If
            Data.OldProjection = Equiv
            Return Equiv
        Catch ex As Exception
            ' After an exception the function ends without a Return, so it yields 0.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

End Class
