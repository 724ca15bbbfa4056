' Computes summary statistics and alarm runs for a series of timestamped readings, and holds the
' types for a log file and for the result of opening one. Calc copies and time-sorts the readings.
' One pass gathers count, extremes, sum and an exponential sum for mean kinetic temperature while
' passing each point to ProcessAlarms, and a second pass gives the standard deviation. Six
' threshold checks share one dictionary of alarm runs keyed by priority and level. EndAllAlarms
' closes open runs before they are flattened and totalled. LogFile keeps its file name in step
' with its full path.
Partial Public Class frmViewData2
    Inherits Form


    Partial Public Class LogFileStatistics
        Public Shared Function Calc(ByVal data As List(Of TimeStampValue), ByVal mktAsF As Boolean, ByVal alarmSettings As LogFile.AlarmSettings) As LogFileStatistics
            ' Works on a new list so that sorting leaves the caller's list in its own order; the
            ' TimeStampValue objects themselves are still shared.
            data = New List(Of TimeStampValue)(data.ToArray)
            ' Chronological order is needed because alarm runs are opened and closed point by
            ' point as time advances.
            data.Sort(Function(a, b) a.TimeStamp.CompareTo(b.TimeStamp))
            ' Alarm runs grouped by priority, then by level; within each list only the last entry
            ' can still be open.
            Dim Alarms As New Dictionary(Of AlarmEntry.eAlarmPriority, Dictionary(Of AlarmEntry.eAlarmLevel, List(Of AlarmEntry)))

            ' Extremes start at the opposite limit so the first real value replaces them; with no
            ' usable values, Min and Max report these limits with the current time.
            Dim MinValue As Single = Single.MaxValue
            Dim MinTimeStamp As DateTime = DateTime.Now
            Dim MaxValue As Single = Single.MinValue
            Dim MaxTimeStamp As DateTime = DateTime.Now
            Dim MinTimeStampValue As DateTime = DateTime.MaxValue
            Dim MaxTimeStampValue As DateTime = DateTime.MinValue

            Dim sum As Double = 0
            Dim sumExp As Double = 0
            Dim valueCount As Integer = 0
            ' Activation energy is combined below with the gas constant 0.0083144, so it is
            ' expected in kJ/mol.
            Dim Ea As Double = IniFile.StrHW4Set.ActivationEnergy
            For Each tsv As TimeStampValue In data
                ' NaN readings are left out of the count, the statistics and the alarm checks.
                If Single.IsNaN(tsv.Value) Then Continue For
                valueCount += 1
                If tsv.Value < MinValue Then MinValue = tsv.Value : MinTimeStamp = tsv.TimeStamp
                If tsv.Value > MaxValue Then MaxValue = tsv.Value : MaxTimeStamp = tsv.TimeStamp
                If tsv.TimeStamp < MinTimeStampValue Then MinTimeStampValue = tsv.TimeStamp
                If tsv.TimeStamp > MaxTimeStampValue Then MaxTimeStampValue = tsv.TimeStamp

                sum += tsv.Value
                If mktAsF Then
                    'Convert to K
                    sumExp += Math.Exp(-Ea / (0.0083144 * ((tsv.Value - 32) / 1.8 + 273.16)))
                Else
                    'Convert to K
                    sumExp += Math.Exp(-Ea / (0.0083144 * (tsv.Value + 273.16)))
                End If
                ProcessAlarms(tsv, alarmSettings, Alarms)
            Next
            ' Must run after the last point so that runs still open at the end of the data are
            ' marked Ended; their End stays at their last alarm point.
            EndAllAlarms(Alarms)
            'Calc Average
            Dim average As Double = sum / valueCount

            'Calc Stdev
            Dim sumVariance As Double = 0
            For Each tsv As TimeStampValue In data
                If Single.IsNaN(tsv.Value) Then Continue For
                sumVariance += Math.Pow(Math.Abs(tsv.Value - average), 2)
            Next
            ' Sample standard deviation with n - 1; for 1, 2, 3 the mean is 2, sumVariance is 2,
            ' and Sqrt(2 / 2) gives 1. With a single value this is 0 / 0, giving NaN.
            Dim stDev As Double = Math.Sqrt(sumVariance / (valueCount - 1))

            'Calc MKT
            Dim MKT As Double = 0
            If mktAsF Then
                ' Mean kinetic temperature is found by inverting the averaged Arrhenius term. If
                ' every reading is 25 °C, the mean of the exponentials equals exp(-Ea / (R *
                ' 298.16)), its log gives back 298.16 K, and subtracting 273.16 returns 25.
                MKT = ((-Ea / 0.0083144 / Math.Log(sumExp / valueCount)) - 273.16) * 1.8 + 32
            Else
                MKT = (-Ea / 0.0083144 / Math.Log(sumExp / valueCount)) - 273.16
            End If

            Dim result As New LogFileStatistics
            result.Count = valueCount
            ' FirstValue and LastValue are the earliest and latest timestamps of the non-NaN
            ' readings, not values.
            result.FirstValue = MinTimeStampValue
            result.LastValue = MaxTimeStampValue
            result.Min = New TimeStampValue(MinTimeStamp, MinValue)
            result.Max = New TimeStampValue(MaxTimeStamp, MaxValue)
            result.Avg = average
            result.SD = stDev
            result.MKT = MKT
            For Each subAlarms As Dictionary(Of AlarmEntry.eAlarmLevel, List(Of AlarmEntry)) In Alarms.Values
                For Each alarmLevel As List(Of AlarmEntry) In subAlarms.Values
                    result.Alarms.AddRange(alarmLevel)

                Next
            Next
            ' Runs from all priorities and levels are merged into one list ordered by start time.
            result.Alarms.Sort(Function(a, b) a.Start.CompareTo(b.Start))
            For Each a As AlarmEntry In result.Alarms
                If Not result.AlarmStats.ContainsKey(a.Priority) Then result.AlarmStats.Add(a.Priority, New AlarmStatistics)
                ' An entry's Count is the number of readings inside its run, so this sums
                ' readings, not runs.
                result.AlarmStats(a.Priority).Count += a.Count
                ' Duration runs from the first alarm reading to the reading that ended the run.
                ' Points at 10:00 and 10:05 followed by a normal point at 10:10 add 2 to Count and
                ' ten minutes to Duration.
                result.AlarmStats(a.Priority).Duration += (a.End - a.Start)
            Next
            ' The overall totals are sums of the per-priority figures.
            For Each kvp As AlarmStatistics In result.AlarmStats.Values
                result.AlarmStatsTotal.Count += kvp.Count
                result.AlarmStatsTotal.Duration += kvp.Duration
            Next
            Return result
        End Function
        Private Shared Sub ProcessAlarms(ByVal pt As TimeStampValue, ByVal settings As LogFile.AlarmSettings, ByVal activeAlarms As Dictionary(Of AlarmEntry.eAlarmPriority, Dictionary(Of AlarmEntry.eAlarmLevel, List(Of AlarmEntry))))
            ' The order High, Medium, Low matters: a lower priority looks at the higher-priority
            ' runs, which must already reflect the current point.
            ProcessAlarmLevel(pt, settings.LowAlarmHighPriorty, AlarmEntry.eAlarmPriority.High, AlarmEntry.eAlarmLevel.Low, activeAlarms)
            ProcessAlarmLevel(pt, settings.HighAlarmHighPriorty, AlarmEntry.eAlarmPriority.High, AlarmEntry.eAlarmLevel.High, activeAlarms)
            ProcessAlarmLevel(pt, settings.LowAlarmMidPriorty, AlarmEntry.eAlarmPriority.Medium, AlarmEntry.eAlarmLevel.Low, activeAlarms)
            ProcessAlarmLevel(pt, settings.HighAlarmMidPriorty, AlarmEntry.eAlarmPriority.Medium, AlarmEntry.eAlarmLevel.High, activeAlarms)
            ProcessAlarmLevel(pt, settings.LowAlarmLowPriorty, AlarmEntry.eAlarmPriority.Low, AlarmEntry.eAlarmLevel.Low, activeAlarms)
            ProcessAlarmLevel(pt, settings.HighAlarmLowPriorty, AlarmEntry.eAlarmPriority.Low, AlarmEntry.eAlarmLevel.High, activeAlarms)

        End Sub
        Private Shared Sub ProcessAlarmLevel(ByVal pt As TimeStampValue, ByVal level As Single, ByVal alarmPrio As AlarmEntry.eAlarmPriority, ByVal alarmLevel As AlarmEntry.eAlarmLevel, ByVal activeAlarms As Dictionary(Of AlarmEntry.eAlarmPriority, Dictionary(Of AlarmEntry.eAlarmLevel, List(Of AlarmEntry))))
            ' A NaN threshold turns off that check, so open runs for it are neither extended nor
            ' ended.
            If Single.IsNaN(pt.Value) Or Single.IsNaN(level) Then Exit Sub
            ' A low alarm fires below its threshold, a high alarm above it; a value equal to the
            ' threshold is not an alarm.
            Dim ValueIsAlarm = IIf(alarmLevel = AlarmEntry.eAlarmLevel.Low, pt.Value < level, pt.Value > level)
            If ValueIsAlarm And alarmPrio = AlarmEntry.eAlarmPriority.Medium Or alarmPrio = AlarmEntry.eAlarmPriority.Low Then
                'Make sure High Alarm is not active
                If activeAlarms.ContainsKey(AlarmEntry.eAlarmPriority.High) AndAlso activeAlarms(AlarmEntry.eAlarmPriority.High).ContainsKey(alarmLevel) Then
                    Dim al As List(Of AlarmEntry) = activeAlarms(AlarmEntry.eAlarmPriority.High)(alarmLevel)
                    ' The newest High run for the same level being open suppresses this reading
                    ' for the lower priority.
                    If Not al(al.Count - 1).Ended Then ValueIsAlarm = False
                End If
            End If
            If ValueIsAlarm And alarmPrio = AlarmEntry.eAlarmPriority.Low Then
                'Make sure Medium Alarm is not active
                If activeAlarms.ContainsKey(AlarmEntry.eAlarmPriority.Medium) AndAlso activeAlarms(AlarmEntry.eAlarmPriority.Medium).ContainsKey(alarmLevel) Then
                    Dim al As List(Of AlarmEntry) = activeAlarms(AlarmEntry.eAlarmPriority.Medium)(alarmLevel)
                    ' Likewise an open Medium run for the same level suppresses a Low alarm.
                    If Not al(al.Count - 1).Ended Then ValueIsAlarm = False
                End If
            End If
            ' A suppressed reading goes to the Else branch, so it also ends any open run of this
            ' priority and level.
            If ValueIsAlarm Then
                If Not activeAlarms.ContainsKey(alarmPrio) Then activeAlarms.Add(alarmPrio, New Dictionary(Of AlarmEntry.eAlarmLevel, List(Of AlarmEntry)))
                If Not activeAlarms(alarmPrio).ContainsKey(alarmLevel) Then activeAlarms(alarmPrio).Add(alarmLevel, New List(Of AlarmEntry))
                Dim ar As List(Of AlarmEntry) = activeAlarms(alarmPrio)(alarmLevel)
                Dim objAlarm As AlarmEntry
                ' A new run starts when none exists or the newest one has ended; otherwise the
                ' reading extends the open run.
                If ar.Count = 0 OrElse ar(ar.Count - 1).Ended Then
                    'Start New Alarm
                    objAlarm = New AlarmEntry
                    objAlarm.Start = pt.TimeStamp
                    objAlarm.Priority = alarmPrio
                    objAlarm.Level = alarmLevel
                    ar.Add(objAlarm)
                End If
                objAlarm = ar(ar.Count - 1)
                objAlarm.Count += 1
                objAlarm.End = pt.TimeStamp

                ' Min and Max begin at the opposite limits, so the first reading of a run sets
                ' both.
                If pt.Value < objAlarm.Min.Value Then
                    objAlarm.Min.Value = pt.Value
                    objAlarm.Min.TimeStamp = pt.TimeStamp
                End If
                If pt.Value > objAlarm.Max.Value Then
                    objAlarm.Max.Value = pt.Value
                    objAlarm.Max.TimeStamp = pt.TimeStamp
                End If
            Else
                If activeAlarms.ContainsKey(alarmPrio) AndAlso activeAlarms(alarmPrio).ContainsKey(alarmLevel) Then
                    Dim ar As List(Of AlarmEntry) = activeAlarms(alarmPrio)(alarmLevel)
                    ' A list here is never empty, because a list is created only when its first
                    ' entry is added in the same call.
                    Dim objAlarm As AlarmEntry = ar(ar.Count - 1)
                    If Not objAlarm.Ended Then
                        objAlarm.Ended = True
                        ' The run ends at the timestamp of the first reading that is no longer in
                        ' alarm.
                        objAlarm.End = pt.TimeStamp
                    End If
                End If
            End If
        End Sub
        Private Shared Sub EndAllAlarms(ByVal activeAlarms As Dictionary(Of AlarmEntry.eAlarmPriority, Dictionary(Of AlarmEntry.eAlarmLevel, List(Of AlarmEntry))))
            For Each key As AlarmEntry.eAlarmPriority In activeAlarms.Keys
                For Each kvp As AlarmEntry.eAlarmLevel In activeAlarms(key).Keys
                    For Each objA As AlarmEntry In activeAlarms(key)(kvp)
                        objA.Ended = True
                    Next
                Next
            Next
        End Sub
        ''' <summary>
        ''' Totals for one priority: readings in alarm and summed run durations.
        ''' </summary>
        Public Class AlarmStatistics
            Public Property Count As Long
            Public Property Duration As TimeSpan

        End Class
        Public Class TimeStampValue
            Public Property TimeStamp As DateTime
            Public Property Value As Single
            Public Sub New(ByVal ts As DateTime, ByVal val As Single)
                TimeStamp = ts
                Value = val
            End Sub
        End Class
        ''' <summary>
        ''' One continuous run of readings beyond one threshold. Start and End are reading
        ''' timestamps, Count is the number of readings, and Min and Max keep the extreme readings
        ''' within the run.
        ''' </summary>
        Public Class AlarmEntry
            Public Property Priority As eAlarmPriority = eAlarmPriority.Low
            Public Property Level As eAlarmLevel = eAlarmLevel.Low
            Public Property Start As DateTime = DateTime.MinValue
            Public Property [End] As DateTime = DateTime.MinValue
            Public Property Ended As Boolean = False
            Public Property Count As Long = 0
            Public Property Min As New TimeStampValue(DateTime.MinValue, Single.MaxValue)
            Public Property Max As New TimeStampValue(DateTime.MinValue, Single.MinValue)
            Public Enum eAlarmPriority
                Low = 0
                Medium = 1
                High = 2
            End Enum
            Public Enum eAlarmLevel
                Low = 0
                High = 1
            End Enum
        End Class
    End Class
    Public Class OpenLogfileResult
        Public Property OpenOkay As Boolean
        Public Property Data As List(Of LogFile)
        Public Property ErrorMsg As String
        ''' <summary>
        ''' Failure result: OpenOkay is False and Data is an empty list rather than Nothing.
        ''' </summary>
        Public Sub New(ByVal err As String)
            OpenOkay = False
            Data = New List(Of LogFile)
            ErrorMsg = err
        End Sub
        ''' <summary>
        ''' Success result for any number of log files, including none.
        ''' </summary>
        Public Sub New(ByVal ParamArray lf() As LogFile)
            OpenOkay = True
            Data = New List(Of LogFile)(lf)
            ErrorMsg = ""
        End Sub
    End Class
    Partial Public Class LogFile
        Private _FullPath As String
        Public ReadOnly Property FullPath As String
            Get
                Return _FullPath
            End Get
        End Property
        Public Property FileName As String
        ''' <summary>
        ''' Derived from FileName each time, so it follows UpdateFullPath.
        ''' </summary>
        Public ReadOnly Property FileNameWithoutExtenstions As String
            Get
                Return IO.Path.GetFileNameWithoutExtension(FileName)
            End Get
        End Property
        Private _Header As HeaderInfo
        Public ReadOnly Property Header As HeaderInfo
            Get
                Return _Header
            End Get
        End Property
        Public Property SignatureStr As String
        Public Property NoticesStr As String
        Public Property UnitInfos As List(Of UnitInfo)
        Public Property Data As List(Of Entry)
        Public Property Labels As List(Of LabelInfo)
        Public Property HasCRCError As Boolean
        Public Property HasSignature As Boolean
        Public Property AskSave As Boolean
        Public Sub New(ByVal file As String)
            _FullPath = file
            FileName = IO.Path.GetFileName(_FullPath)
            ' The header starts as a HeaderInfo built from Nothing until SetHeaderString replaces
            ' it.
            _Header = New HeaderInfo(Nothing)
            SignatureStr = ""
            NoticesStr = ""
            UnitInfos = New List(Of UnitInfo)
            Data = New List(Of Entry)
            Labels = New List(Of LabelInfo)
            HasCRCError = False
            HasSignature = False
            AskSave = False
        End Sub


        ''' <summary>
        ''' Resets FileName together with the path so the two stay consistent.
        ''' </summary>
        Public Sub UpdateFullPath(ByVal newPath As String)
            _FullPath = newPath
            FileName = IO.Path.GetFileName(_FullPath)
        End Sub
        Public Sub SetHeaderString(ByVal headerstr As String)
            ' Builds a new HeaderInfo instead of changing the current one, so any earlier Header
            ' reference keeps the old header.
            _Header = New HeaderInfo(headerstr)
        End Sub
    End Class


End Class
