' Plain data holders shared by ValueData and MultiReport. StatisticsData holds count, extremes,
' mean, deviation, MKT and time span. AlarmStatistics holds alarm intervals with their value and
' duration extremes, AlarmEntry holds one interval, and TimeSingle holds one timestamped value.
' Only the constructors set starting values.
Imports MigraDocCore.DocumentObjectModel
Imports MigraDocCore.Rendering
Imports MigraDocCore.DocumentObjectModel.Tables
Imports MigraDocCore.DocumentObjectModel.Styles
Imports System.Math
Imports System.Collections.Generic
Imports System.Drawing.Drawing2D

Public Class StatisticsData
    Public Property Count As Integer
    Public Property Min As TimeSingle
    Public Property Max As TimeSingle
    Public Property Avg As Single
    Public Property Deviation As Double
    Public Property MKT As Double
    Public Property FirstValueTimestamp As DateTime
    Public Property LastValueTimestamp As DateTime

    Public Sub New()
        Me.Count = 0
        Me.Min = New TimeSingle
        Me.Max = New TimeSingle
        Me.Avg = 0
        Me.Deviation = 0
        ' First and last timestamps start at opposite extremes so the first compared sample
        ' replaces both. MKT stays NaN unless a unit is recognised.
        Me.FirstValueTimestamp = DateTime.MaxValue
        Me.LastValueTimestamp = DateTime.MinValue
        Me.MKT = Double.NaN
    End Sub

End Class

Public Class AlarmStatistics
    Public Property Alarms As List(Of AlarmEntry)
    Public Property AlarmCount As Integer
    Public Property MinAlarm As Single
    Public Property MaxAlarm As Single
    Public Property MinDuration As TimeSpan
    Public Property MaxDuration As TimeSpan
    Public Property AvgDuration As TimeSpan
    Public Property TotalDuration As TimeSpan
End Class

Public Class AlarmEntry
    Public StartTime As Date
    Public EndTime As Date
End Class

Public Class TimeSingle
    Public Property TimeStamp As Date
    Public Property Value As Single

    Public Sub New()
        ' A default TimeSingle has no time and a NaN value, which ValueData's loops skip.
        Me.New(Date.MinValue, Single.NaN)
    End Sub

    Public Sub New(ByVal ts As Date, ByVal val As Single)
        Me.TimeStamp = ts
        Me.Value = val
    End Sub
End Class
