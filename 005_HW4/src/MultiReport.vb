' Combines several ValueData series into report-wide statistics and alarm totals.
' CalculateStatistics first lets each item compute its own figures. It then merges counts,
' extremes and time span, and weights each item's average by its count. Finally it walks every raw
' sample again to get the pooled deviation and MKT. CalculateAlarmStatistics copies the report's
' alarm limits into every item, forces each item to recompute, and merges their lists, counts and
' durations. Both methods return at once when their result property is already set, so a caller
' must set it to Nothing to get fresh figures.
Imports MigraDocCore.DocumentObjectModel
Imports MigraDocCore.Rendering
Imports MigraDocCore.DocumentObjectModel.Tables
Imports MigraDocCore.DocumentObjectModel.Styles
Imports System.Math
Imports System.Runtime.InteropServices
Imports System.Collections.Generic
Imports System.Drawing.Drawing2D

Public Class MultiReport
    Public Property ValueName As String
    Public Property AlarmLow As Single
    Public Property AlarmHigh As Single
    Public Property SummaryValueData As ValueData()
    Public Property Statistics As StatisticsData
    Public Property AlarmStatistics As AlarmStatistics
    Public Property HeaderDict As Dictionary(Of ValueData, String())

    Public Sub CalculateStatistics()
        If Me.Statistics IsNot Nothing Then Return
        Me.Statistics = New StatisticsData
        ' Min and Max start at opposite extremes so that the first item with data replaces them.
        ' If no item has data, they keep these sentinel values stamped with the current time.
        Me.Statistics.Min = New TimeSingle(Date.Now, Single.MaxValue)
        Me.Statistics.Max = New TimeSingle(Date.Now, Single.MinValue)
        Dim myActivation_Energy As Double = IniFile.StrHW4Set.ActivationEnergy
        For Each summaryItem In Me.SummaryValueData
            ' This call returns early when the item already holds Statistics, so item figures
            ' computed earlier are reused as they are.
            summaryItem.CalculateStatistics()
            ' Items with a zero Count (no non-NaN samples) are left out of every merge. The time
            ' span starts at DateTime.MaxValue and DateTime.MinValue from the StatisticsData
            ' constructor, so the first contributing item sets both ends.
            If summaryItem.Statistics.Count > 0 Then
                Me.Statistics.Count += summaryItem.Statistics.Count
                If summaryItem.Statistics.Min.Value < Me.Statistics.Min.Value Then Me.Statistics.Min = summaryItem.Statistics.Min
                If summaryItem.Statistics.Max.Value > Me.Statistics.Max.Value Then Me.Statistics.Max = summaryItem.Statistics.Max
                If summaryItem.Statistics.FirstValueTimestamp < Me.Statistics.FirstValueTimestamp Then Me.Statistics.FirstValueTimestamp = summaryItem.Statistics.FirstValueTimestamp
                If summaryItem.Statistics.LastValueTimestamp > Me.Statistics.LastValueTimestamp Then Me.Statistics.LastValueTimestamp = summaryItem.Statistics.LastValueTimestamp
            End If
        Next
        Me.Statistics.Avg = 0
        For Each summaryItem In Me.SummaryValueData
            If summaryItem.Statistics.Count > 0 Then
                ' The pooled mean is a count-weighted mean of item averages. Items with 3 samples
                ' averaging 10 and 1 sample averaging 20 give weights 0.75 and 0.25, so Avg = 7.5
                ' + 5 = 12.5. This needs the total Count finished by the first loop.
                Dim w As Double = summaryItem.Statistics.Count / Me.Statistics.Count
                Me.Statistics.Avg = Me.Statistics.Avg + w * summaryItem.Statistics.Avg
            End If
        Next
        Dim sum As Double = 0
        Dim sumexp As Double = 0

        ' A second pass over raw samples is needed because squared deviations must be taken from
        ' the pooled Avg, not from each item's own mean. NaN samples are skipped here as in the
        ' item counts, so Count matches the number of terms.
        For Each summaryItem In Me.SummaryValueData
            For Each ts In summaryItem.Data
                If (Single.IsNaN(ts.Value)) Then Continue For
                sum += Pow(Abs(ts.Value - Me.Statistics.Avg), 2)

                '"IsFahrenheit" changed to "ValueName.IndexOf("°C") > 0", and added F to C conversion
                If (Me.ValueName.IndexOf("°C") > 0) Then
                    sumexp += Exp(-myActivation_Energy / (0.0083144 * (ts.Value + 273.16)))
                ElseIf (Me.ValueName.IndexOf("°F") > 0) Then
                    sumexp += Exp(-myActivation_Energy / (0.0083144 * (((ts.Value - 32) / 1.8) + 273.16)))
                End If
            Next
        Next
        ' Sample standard deviation over all pooled values, dividing by Count - 1.
        Me.Statistics.Deviation = Sqrt(sum / (Me.Statistics.Count - 1))

        ' MKT inverts the averaged exponential: the mean of sumexp is logged and turned back into
        ' a temperature, shifted by 273.16 and, for °F, converted with ×1.8 + 32. If ValueName
        ' holds neither unit, MKT keeps the NaN set by the StatisticsData constructor.
        If (Me.ValueName.IndexOf("°C") > 0) Then
            Statistics.MKT = (-myActivation_Energy / 0.0083144 / Math.Log(sumexp / Statistics.Count)) - 273.16
        ElseIf (Me.ValueName.IndexOf("°F") > 0) Then
            Statistics.MKT = ((-myActivation_Energy / 0.0083144 / Math.Log(sumexp / Statistics.Count)) - 273.16) * 1.8 + 32
        End If
    End Sub

    Public Sub CalculateAlarmStatistics()
        If (Me.AlarmStatistics IsNot Nothing) Then Return
        Me.AlarmStatistics = New AlarmStatistics
        Me.AlarmStatistics.Alarms = New List(Of AlarmEntry)
        ' Extremes start at opposite sentinels so any item's value replaces them. After the loop
        ' they are mapped back to NaN or zero.
        Me.AlarmStatistics.MinAlarm = Single.MaxValue
        Me.AlarmStatistics.MaxAlarm = Single.MinValue
        Me.AlarmStatistics.MinDuration = TimeSpan.MaxValue
        Me.AlarmStatistics.MaxDuration = TimeSpan.MinValue
        Me.AlarmStatistics.TotalDuration = TimeSpan.Zero
        For Each summaryItem In Me.SummaryValueData
            ' Clearing the item's cached result and copying the report's limits forces every item
            ' to recompute against the same AlarmLow and AlarmHigh, overwriting limits the item
            ' held.
            summaryItem.AlarmStatistics = Nothing
            summaryItem.AlarmLow = Me.AlarmLow
            summaryItem.AlarmHigh = Me.AlarmHigh
            summaryItem.CalculateAlarmStatistics()
            Me.AlarmStatistics.Alarms.AddRange(summaryItem.AlarmStatistics.Alarms)
            Me.AlarmStatistics.AlarmCount += summaryItem.AlarmStatistics.AlarmCount
            Me.AlarmStatistics.TotalDuration += summaryItem.AlarmStatistics.TotalDuration
            ' Items without alarms report NaN extremes. These are skipped because Math.Min and
            ' Math.Max would return NaN and wipe out the running value.
            If Not (Single.IsNaN(summaryItem.AlarmStatistics.MinAlarm)) Then Me.AlarmStatistics.MinAlarm = Math.Min(Me.AlarmStatistics.MinAlarm, summaryItem.AlarmStatistics.MinAlarm)
            If Not (Single.IsNaN(summaryItem.AlarmStatistics.MaxAlarm)) Then Me.AlarmStatistics.MaxAlarm = Math.Max(Me.AlarmStatistics.MaxAlarm, summaryItem.AlarmStatistics.MaxAlarm)
            ' Items without alarms report zero durations, so zero is excluded. This also excludes
            ' a genuine zero-length alarm.
            If (summaryItem.AlarmStatistics.MinDuration <> TimeSpan.Zero And summaryItem.AlarmStatistics.MinDuration < Me.AlarmStatistics.MinDuration) Then Me.AlarmStatistics.MinDuration = summaryItem.AlarmStatistics.MinDuration
            If (summaryItem.AlarmStatistics.MaxDuration <> TimeSpan.Zero And summaryItem.AlarmStatistics.MaxDuration > Me.AlarmStatistics.MaxDuration) Then Me.AlarmStatistics.MaxDuration = summaryItem.AlarmStatistics.MaxDuration
        Next
        If Me.AlarmStatistics.AlarmCount > 0 Then
            ' Rounded to whole seconds: 150 s over 4 alarms is 37.5, which Math.Round rounds to
            ' even, giving 38 s.
            Me.AlarmStatistics.AvgDuration = TimeSpan.FromSeconds(Math.Round(Me.AlarmStatistics.TotalDuration.TotalSeconds / Me.AlarmStatistics.AlarmCount, 0))
        Else : Me.AlarmStatistics.AvgDuration = TimeSpan.Zero
        End If
        ' A sentinel that survives the loop means no item contributed a value.
        If Me.AlarmStatistics.MinAlarm = Single.MaxValue Then Me.AlarmStatistics.MinAlarm = Single.NaN
        If Me.AlarmStatistics.MaxAlarm = Single.MinValue Then Me.AlarmStatistics.MaxAlarm = Single.NaN
        If Me.AlarmStatistics.MinDuration = TimeSpan.MaxValue Then Me.AlarmStatistics.MinDuration = TimeSpan.Zero
        If Me.AlarmStatistics.MaxDuration = TimeSpan.MinValue Then Me.AlarmStatistics.MaxDuration = TimeSpan.Zero

    End Sub

End Class
