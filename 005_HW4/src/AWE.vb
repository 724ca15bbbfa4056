''' <summary>
''' Detects when a sampled reading has settled. Each Update feeds Calc, which averages samples in
''' two 12-sample blocks offset by 6. As a result, every 6th sample one block mean is compared with
''' the previous block mean and classed as Up, Down or Constant against the stability band given at
''' construction. Update keeps the last real trend and counts consecutive Constant results. On the
''' eighth it sets HasEnded and records that sample as ValueResult.
''' </summary>
Public Class AWE

    Public Enum Trend
        None
        Up
        Down
        Constant
        ''' <summary>
        ''' Unchanged is what Calc returns on samples where no block closes, and Update never stores
        ''' it in TrendResult.
        ''' </summary>
        Unchanged
    End Enum

    Public Property IsStarted As Boolean
    Public Property HasEnded As Boolean

    Public Property StartTime As DateTime

    Private Structure tsAWE
        Dim Counter1 As Integer
        Dim Counter2 As Integer
        Dim Value1 As Single
        Dim Value2 As Single
        Dim Average As Single
        Dim Index As Integer
    End Structure

    Public Property TrendResult As Trend
    Public Property ValueResult As Single

    Private Data As tsAWE

    Private _Stabi As Single
    Private _StabiCount As Integer
    Private _StartRequested As Boolean

    Public ReadOnly Property Stabi As Single
        Get
            Return _Stabi
        End Get
    End Property

    Public Sub New(ByVal Stability As Single)
        MyBase.New()
        _Stabi = Stability
        _StartRequested = True
        ValueResult = Single.NaN
        TrendResult = Trend.None
    End Sub

    Public Sub Update(ByVal value As Single)
        If _StartRequested Then
            IsStarted = True
            StartTime = Now
            _StartRequested = False
        End If

        If IsStarted Then
            If Single.IsNaN(value) Then
                ' nan: reset
                TrendResult = Trend.None
            Else
                Dim res As Trend = Calc(value)
                If res <> Trend.Unchanged Then
                    TrendResult = res
                End If
                If res = Trend.Constant Then
                    _StabiCount += 1
                    ' Evaluations come every 6 samples from the 12th, so the eighth consecutive
                    ' Constant arrives at the 54th sample at the earliest. HasEnded then stays set
                    ' until a non-Constant result.
                    If _StabiCount = 8 Then
                        ValueResult = value
                        HasEnded = True
                    End If
                ElseIf res <> Trend.Unchanged Then
                    _StabiCount = 0
                    HasEnded = False
                End If
            End If
        End If

    End Sub

    Private Function Calc(Value As Single) As Var.eAWETrend
        Try

            Dim R As Var.eAWETrend = Var.eAWETrend.Unchanged
            Dim Delta As Single

            ' Counter1 is 0 at each block start, so the old mean gets weight zero and the running
            ' mean restarts from Value.
            Data.Value1 = (Data.Counter1 * Data.Value1 + Value) / (Data.Counter1 + 1)
            ' Block 2 starts at Counter2 = 6 and wraps from 18 back to 6, so it covers the 12
            ' samples half a block behind block 1.
            If Data.Counter2 > 5 Then Data.Value2 = ((Data.Counter2 - 6) * Data.Value2 + Value) / (Data.Counter2 - 5)

            If Data.Counter1 = 11 Then

                Delta = Data.Value1 - Data.Average

                ' With Stability 0.5 and Average 20.0, a block mean of 20.3 gives Constant, 21.0
                ' gives Up and 19.2 gives Down. The first comparison is made against an Average of
                ' 0.
                If Math.Abs(Delta) <= _Stabi Then
                    R = Var.eAWETrend.Constant
                ElseIf Delta > 0 Then
                    R = Var.eAWETrend.Up
                Else
                    R = Var.eAWETrend.Down
                End If

                Data.Average = Data.Value1

            End If

            If Data.Counter2 = 17 Then

                Delta = Data.Value2 - Data.Average

                If Math.Abs(Delta) <= _Stabi Then
                    R = Var.eAWETrend.Constant
                ElseIf Delta > 0 Then
                    R = Var.eAWETrend.Up
                Else
                    R = Var.eAWETrend.Down
                End If

                Data.Average = Data.Value2

            End If

            Data.Counter1 += 1
            Data.Counter2 += 1

            If Data.Counter1 = 12 Then
                Data.Counter1 = 0
            End If

            If Data.Counter2 = 18 Then
                Data.Counter2 = 6
            End If

            Return R
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
        Return Nothing
    End Function

End Class
