' Holds one time series with its name and alarm limits, and derives cached statistics and alarm
' intervals from it. CalculateStatistics makes one pass for count, extremes, time span, mean and
' the exponential sum for MKT. A second pass then computes the deviation around that mean; NaN
' samples are ignored throughout. CalculateAlarmStatistics tracks a low and a high alarm
' independently as open and closed intervals over the samples in list order. Both results are
' computed once and reused. CropData narrows the data, clears both caches and recomputes them in
' order.
Imports MigraDocCore.DocumentObjectModel
Imports MigraDocCore.Rendering
Imports MigraDocCore.DocumentObjectModel.Tables
Imports MigraDocCore.DocumentObjectModel.Styles
Imports System.Math
Imports System.Runtime.InteropServices
Imports System.Collections.Generic
Imports System.Drawing.Drawing2D

Public Class ValueData
    Public Property ValueName As String
    Public Property AlarmLow As Single
    Public Property AlarmHigh As Single
    Public Property Data As List(Of TimeSingle)
    Public Property Statistics As StatisticsData
    Public Property AlarmStatistics As AlarmStatistics

    Public Sub New()
        Me.Data = New List(Of TimeSingle)
        ' Every comparison with a NaN limit is false, so without set limits no sample counts as an
        ' alarm.
        Me.AlarmLow = Single.NaN
        Me.AlarmHigh = Single.NaN
    End Sub

    Public Sub CalculateStatistics()
        If (Me.Statistics IsNot Nothing) Then Return
        Me.Statistics = New StatisticsData
        Dim min As Single = Single.MaxValue
        ' mintime and maxtime fall back to the current time when there are no valid samples.
        Dim mintime As Date = Date.Now
        Dim max As Single = Single.MinValue
        Dim maxtime As Date = Date.Now
        Dim sum As Double = 0
        Dim sumexp As Double = 0
        Dim cnt As Integer = 0
        Dim myActivation_Energy As Double = IniFile.StrHW4Set.ActivationEnergy

        For Each ts In Me.Data
            If Single.IsNaN(ts.Value) Then Continue For
            cnt += 1
            ' Strict comparisons keep the earliest sample when a minimum or maximum value repeats.
            If ts.Value < min Then
                min = ts.Value
                mintime = ts.TimeStamp
            End If
            If ts.Value > max Then
                max = ts.Value
                maxtime = ts.TimeStamp
            End If
            If ts.TimeStamp < Me.Statistics.FirstValueTimestamp Then Me.Statistics.FirstValueTimestamp = ts.TimeStamp
            If ts.TimeStamp > Me.Statistics.LastValueTimestamp Then Me.Statistics.LastValueTimestamp = ts.TimeStamp
            sum += ts.Value

            '"IsFahrenheit" changed to "ValueName.IndexOf("°C") > 0", and added F to C conversion
            If (Me.ValueName.IndexOf("°C")) > 0 Then
                sumexp += Exp(-myActivation_Energy / (0.0083144 * (ts.Value + 273.16)))
            ElseIf (Me.ValueName.IndexOf("°F")) > 0 Then
                sumexp += Exp(-myActivation_Energy / (0.0083144 * (((ts.Value - 32) / 1.8) + 273.16)))
            End If
        Next
        Me.Statistics.Min = New TimeSingle(mintime, min)
        Me.Statistics.Max = New TimeSingle(maxtime, max)
        ' sum is a Double, so with no valid samples 0 / 0 makes Avg NaN rather than raising an
        ' error.
        Me.Statistics.Avg = sum / cnt
        Me.Statistics.Count = cnt

        Dim sumdev As Double = 0
        For Each ts In Me.Data
            If Single.IsNaN(ts.Value) Then Continue For
            sumdev += Pow(Abs(ts.Value - Me.Statistics.Avg), 2)
        Next
        ' Sample deviation with n - 1. Values 1, 2, 3 give mean 2 and squared deviations 1 + 0 + 1
        ' = 2, so 2 / 2 = 1 and Deviation = 1.
        Me.Statistics.Deviation = Sqrt(sumdev / (cnt - 1))


        ' As in the first loop, the unit must appear after the first character of ValueName. With
        ' neither unit, MKT keeps its constructor NaN.
        If (Me.ValueName.IndexOf("°C")) > 0 Then
            Statistics.MKT = (-myActivation_Energy / 0.0083144 / Math.Log(sumexp / cnt)) - 273.16
        ElseIf (Me.ValueName.IndexOf("°F")) > 0 Then
            Statistics.MKT = ((-myActivation_Energy / 0.0083144 / Math.Log(sumexp / cnt)) - 273.16) * 1.8 + 32
        End If
    End Sub

    Public Sub CalculateAlarmStatistics()
        If (Me.AlarmStatistics IsNot Nothing) Then Return
        Me.AlarmStatistics = New AlarmStatistics
        Dim HasValidAlarmLow = Not (Single.IsNaN(Me.AlarmLow))
        Dim HasValidAlarmHigh = Not (Single.IsNaN(Me.AlarmHigh))
        ' Date.MinValue marks "no alarm open" for each side, so a sample stamped Date.MinValue
        ' cannot open an alarm.
        Dim tmpStart_low As Date = Date.MinValue
        Dim tmpStart_high As Date = Date.MinValue
        Dim minAlarm As Single = Single.MaxValue
        Dim maxAlarm As Single = Single.MinValue
        Dim list As New List(Of AlarmEntry)
        Dim timestamp As Date
        Dim HasValidData As Boolean
        Dim IsAlarmHigh As Boolean
        Dim IsAlarmLow As Boolean

        Dim entry0 As AlarmEntry

        For i = 0 To Me.Data.Count - 1
            timestamp = Me.Data(i).TimeStamp
            HasValidData = Not (Single.IsNaN(Me.Data(i).Value))
            ' With a NaN value both comparisons are false, so an invalid sample closes any open
            ' alarm at its own timestamp.
            IsAlarmHigh = Me.Data(i).Value > Me.AlarmHigh
            IsAlarmLow = Me.Data(i).Value < Me.AlarmLow
            ' An alarm opens at the first valid sample beyond the limit and closes at the next
            ' sample that is not beyond it, using that sample's timestamp. With AlarmLow 2 and
            ' samples 0 s = 5, 10 s = 1, 20 s = 1, 30 s = 5, one entry runs from 10 s to 30 s,
            ' lasting 20 s.
            If (tmpStart_low = Date.MinValue And HasValidData And IsAlarmLow) Then tmpStart_low = timestamp
            If (tmpStart_low <> Date.MinValue And Not (IsAlarmLow)) Then
                'alarm ended low
                Dim entry As New AlarmEntry
                entry.StartTime = tmpStart_low
                entry.EndTime = timestamp
                list.Add(entry)
                tmpStart_low = Date.MinValue
            End If
            ' The high side is tracked independently. Entries from both sides share one list in
            ' the order they close, with low before high at the same sample.
            If (tmpStart_high = Date.MinValue And HasValidData And IsAlarmHigh) Then tmpStart_high = timestamp
            If (tmpStart_high <> Date.MinValue And Not (IsAlarmHigh)) Then
                'alarm ended high
                Dim entry As New AlarmEntry
                entry.StartTime = tmpStart_high
                entry.EndTime = timestamp
                list.Add(entry)
                tmpStart_high = Date.MinValue
            End If


            ' minAlarm and maxAlarm record the most extreme sample values beyond each limit, not
            ' the limits themselves.
            If (HasValidData And IsAlarmHigh) Then
                maxAlarm = Math.Max(maxAlarm, Me.Data(i).Value)
            End If

            If (HasValidData And IsAlarmLow) Then minAlarm = Math.Min(minAlarm, Me.Data(i).Value)
        Next
        ' An alarm still open after the loop is closed at the last sample's timestamp. A run that
        ' starts on the last sample therefore gets zero duration.
        If (tmpStart_low <> Date.MinValue) Then
            entry0 = New AlarmEntry
            entry0.StartTime = tmpStart_low
            entry0.EndTime = Me.Data(Me.Data.Count - 1).TimeStamp
            list.Add(entry0)
        End If
        If Not (tmpStart_high = Date.MinValue) Then
            entry0 = New AlarmEntry
            entry0.StartTime = tmpStart_high
            entry0.EndTime = Me.Data(Me.Data.Count - 1).TimeStamp
            list.Add(entry0)
        End If

        Me.AlarmStatistics.Alarms = list
        ' AlarmCount counts low and high intervals together.
        Me.AlarmStatistics.AlarmCount = list.Count
        If (minAlarm = Single.MaxValue) Then minAlarm = Single.NaN
        If (maxAlarm = Single.MinValue) Then maxAlarm = Single.NaN
        Me.AlarmStatistics.MinAlarm = minAlarm
        Me.AlarmStatistics.MaxAlarm = maxAlarm

        Dim totaldur As New TimeSpan(0)
        ' Duration extremes are tracked in seconds with Double sentinels, which are reset to zero
        ' when the list is empty.
        Dim mindur As Double = Double.MaxValue
        Dim maxdur As Double = Double.MinValue
        For Each al In list
            Dim dur As TimeSpan = (al.EndTime - al.StartTime)
            totaldur = totaldur.Add(dur)
            maxdur = Math.Max(maxdur, dur.TotalSeconds)
            mindur = Math.Min(mindur, dur.TotalSeconds)
        Next
        Me.AlarmStatistics.TotalDuration = totaldur
        If (mindur = Double.MaxValue) Then mindur = 0
        If (maxdur = Double.MinValue) Then maxdur = 0
        Me.AlarmStatistics.MaxDuration = TimeSpan.FromSeconds(maxdur)
        Me.AlarmStatistics.MinDuration = TimeSpan.FromSeconds(mindur)
        If Me.AlarmStatistics.AlarmCount > 0 Then
            Me.AlarmStatistics.AvgDuration = TimeSpan.FromSeconds(Math.Round(Me.AlarmStatistics.TotalDuration.TotalSeconds / Me.AlarmStatistics.AlarmCount, 0))
        Else : Me.AlarmStatistics.AvgDuration = TimeSpan.Zero
        End If
    End Sub


    Public Sub CropData(ByVal min As Date, ByVal max As Date)
        ' Keeps samples whose timestamp lies between min and max, both inclusive, in their
        ' existing order. The same TimeSingle objects go into a new list.
        Dim newheader As New List(Of TimeSingle)
        For Each ts In Me.Data
            If (ts.TimeStamp >= min AndAlso ts.TimeStamp <= max) Then newheader.Add(ts)
        Next
        Me.Data = newheader
        ' Both caches must be cleared before recomputing, because each Calculate method returns
        ' early while its result is present.
        Me.Statistics = Nothing
        Me.AlarmStatistics = Nothing
        Me.CalculateStatistics()
        Me.CalculateAlarmStatistics()
    End Sub

End Class
