' Nested types for a data-view form that turn log-file text into typed objects and carry save
' results. SetLabelsStr rebuilds the label list from blocks of key=value lines, and HeaderInfo
' pulls device and process details out of a header string by looking for bracketed markers. Each
' UnitInfo owns an AlarmSettings whose six limits use NaN to mean "not set". The AlarmSettings
' methods fill, choose, merge and copy those limits, and Entry pairs a timestamp with one reading
' per value.
Partial Public Class frmViewData2
    Inherits Form

    Partial Public Class LogFile

        Public Sub SetLabelsStr(ByVal labelStr As String)
            Try

                ' The list is cleared before parsing, so if a parse throws partway through, the
                ' labels added before the failure stay in the list.
                Labels.Clear()
                'parse the file string
                Dim labelLines() As String = labelStr.Split(New String() {Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)

                For i As Double = 0 To labelLines.Length / 5 - 1

                    Dim l As New LabelInfo
                    ' Each value is the text after the first "=" and before any second "=". It is
                    ' then trimmed.
                    l.Index = Integer.Parse(labelLines(CInt(i * 5 + 0)).Split("=")(1).Trim)
                    l.Orientation = Integer.Parse(labelLines(CInt(i * 5 + 1)).Split("=")(1).Trim)
                    l.Text = labelLines(CInt(i * 5 + 2)).Split("=")(1).Trim
                    ' The X position is read as a date and time, so labels are placed on a time
                    ' axis.
                    l.XPos = DateTime.Parse(labelLines(CInt(i * 5 + 3)).Split("=")(1).Trim)
                    l.YPos = Single.Parse(labelLines(CInt(i * 5 + 4)).Split("=")(1).Trim)
                    Labels.Add(l)
                Next

            Catch ex As Exception
                Var.Event_Logg(ex)
            End Try
        End Sub

        Public Class UnitInfo
            Public Property Name As String
            Public Property Unit As String
            ''' <summary>
            ''' Each unit starts with its own AlarmSettings in which every limit is NaN.
            ''' </summary>
            Public Property Alarms As AlarmSettings

            Public Sub New()
                Alarms = New AlarmSettings
            End Sub
        End Class

        Public Class Entry
            Public Property TimeStamp As DateTime
            Public Property Values As List(Of Single)

            Public Sub New(ByVal ts As DateTime, ByVal ParamArray vals() As Single)
                TimeStamp = ts
                ' The ParamArray values are copied into a new list, so later changes to the list
                ' do not touch the caller's array.
                Values = New List(Of Single)(vals)
            End Sub
        End Class

        Public Class HeaderInfo
            Private _HeaderStr As String

            ''' <summary>
            ''' Returns the header text exactly as it was passed in, without any parsing.
            ''' </summary>
            Public ReadOnly Property FullString As String
                Get
                    Return _HeaderStr
                End Get
            End Property

            Public Property DevName As String
            Public Property ProcName As String
            Public Property DevVersion As String
            Public Property DevSerial As String
            Public Property Interval As TimeSpan
            Public Property PrbInfo As String

            Public Sub New(ByVal headerStr As String)
                _HeaderStr = headerStr
                DevName = ""
                ProcName = ""
                DevVersion = ""
                DevSerial = ""
                Interval = TimeSpan.Zero
                PrbInfo = ""

                ' The fields set above stay as empty strings and a zero interval when the header
                ' is null or empty, or when a marker is missing.
                If Not String.IsNullOrEmpty(headerStr) Then
                    ' This splits on a single character taken from the newline string, so each
                    ' piece is trimmed before it is compared or used.
                    Dim lines() As String = headerStr.Split(CChar(Environment.NewLine))
                    For i As Integer = 0 To lines.Length - 1
                        Dim line As String = lines(i).Trim
                        If line.StartsWith("[#I]") Then
                            DevName = lines(i + 1).Trim
                        End If
                        If line.StartsWith("[#P]") Then
                            ProcName = lines(i + 1).Trim
                        End If
                        ' After the [#S] marker, the fields are found by their position: version
                        ' at +1, serial at +2 and interval at +4. The line at +3 is not read.
                        If line.StartsWith("[#S]") Then
                            Dim parts() As String = lines(i + 1).Split("="c)
                            If parts.Length > 1 Then
                                DevVersion = parts(1).Trim
                            End If
                            parts = lines(i + 2).Split("="c)
                            If parts.Length > 1 Then
                                DevSerial = parts(1).Trim
                            End If
                            parts = lines(i + 4).Split("="c)
                            If parts.Length > 1 Then
                                Dim intervalStr As String = parts(1).Trim
                                ' If TryParse fails, Interval ends up as TimeSpan.Zero.
                                TimeSpan.TryParse(intervalStr, Interval)
                            End If
                            ' The line at +5 is optional, so its length is checked before it is
                            ' read. The lines at +1 to +4 are not checked.
                            If lines.Length > i + 5 Then
                                parts = lines(i + 5).Split("="c)
                                If parts.Length > 1 Then
                                    PrbInfo = parts(1).Trim
                                End If
                            End If
                        End If
                    Next
                End If
            End Sub
        End Class

        Public Class LabelInfo
            Public Sub New()
            End Sub

            Public Property Index As Integer
            Public Property Orientation As Integer
            Public Property Text As String
            Public Property XPos As DateTime
            Public Property YPos As Single
        End Class

        Public Class AlarmSettings
            Implements ICloneable

            Public Property LowAlarmHighPriorty As Single
            Public Property HighAlarmHighPriorty As Single
            Public Property LowAlarmMidPriorty As Single
            Public Property HighAlarmMidPriorty As Single
            Public Property LowAlarmLowPriorty As Single
            Public Property HighAlarmLowPriorty As Single

            Public Sub New()
                ' NaN marks a limit as unset, and GetHighestPriorityAlarm and CompareClear depend
                ' on this.
                LowAlarmHighPriorty = Single.NaN
                HighAlarmHighPriorty = Single.NaN
                LowAlarmMidPriorty = Single.NaN
                HighAlarmMidPriorty = Single.NaN
                LowAlarmLowPriorty = Single.NaN
                HighAlarmLowPriorty = Single.NaN
            End Sub

            Public Sub SetLimits(ByVal alarms() As Single)
                ' A null array, or one with fewer than six items, leaves the current limits
                ' unchanged. Any items after the sixth are ignored.
                If alarms IsNot Nothing AndAlso alarms.Length >= 6 Then
                    LowAlarmHighPriorty = alarms(0)
                    HighAlarmHighPriorty = alarms(1)
                    LowAlarmMidPriorty = alarms(2)
                    HighAlarmMidPriorty = alarms(3)
                    LowAlarmLowPriorty = alarms(4)
                    HighAlarmLowPriorty = alarms(5)
                End If
            End Sub

            ''' <summary>
            ''' The pairs are checked from low to high priority, so a later complete pair overwrites
            ''' an earlier one. For example, mid (10, 20) with high (NaN, 30) returns (10, 20).
            ''' Returns (NaN, NaN) when no pair has both bounds set.
            ''' </summary>
            Public Function GetHighestPriorityAlarm() As Single()
                Dim limits(1) As Single
                limits(0) = Single.NaN
                limits(1) = Single.NaN
                If Not Single.IsNaN(LowAlarmLowPriorty) And Not Single.IsNaN(HighAlarmLowPriorty) Then
                    limits(0) = LowAlarmLowPriorty
                    limits(1) = HighAlarmLowPriorty
                End If
                If Not Single.IsNaN(LowAlarmMidPriorty) And Not Single.IsNaN(HighAlarmMidPriorty) Then
                    limits(0) = LowAlarmMidPriorty
                    limits(1) = HighAlarmMidPriorty
                End If
                If Not Single.IsNaN(LowAlarmHighPriorty) And Not Single.IsNaN(HighAlarmHighPriorty) Then
                    limits(0) = LowAlarmHighPriorty
                    limits(1) = HighAlarmHighPriorty
                End If
                Return limits
            End Function

            ''' <summary>
            ''' Any limit that differs from the other settings becomes NaN, so calling this once per
            ''' unit keeps only the limits that all units share. Single.Equals counts NaN as equal
            ''' to NaN, so a limit that is unset on both sides stays NaN.
            ''' </summary>
            Public Sub CompareClear(ByVal alarms As AlarmSettings)
                If Not Object.Equals(LowAlarmHighPriorty, alarms.LowAlarmHighPriorty) Then
                    LowAlarmHighPriorty = Single.NaN
                End If
                If Not Object.Equals(HighAlarmHighPriorty, alarms.HighAlarmHighPriorty) Then
                    HighAlarmHighPriorty = Single.NaN
                End If
                If Not Object.Equals(LowAlarmMidPriorty, alarms.LowAlarmMidPriorty) Then
                    LowAlarmMidPriorty = Single.NaN
                End If
                If Not Object.Equals(HighAlarmMidPriorty, alarms.HighAlarmMidPriorty) Then
                    HighAlarmMidPriorty = Single.NaN
                End If
                If Not Object.Equals(LowAlarmLowPriorty, alarms.LowAlarmLowPriorty) Then
                    LowAlarmLowPriorty = Single.NaN
                End If
                If Not Object.Equals(HighAlarmLowPriorty, alarms.HighAlarmLowPriorty) Then
                    HighAlarmLowPriorty = Single.NaN
                End If
            End Sub

            Public Function Clone() As Object Implements ICloneable.Clone
                ' All six fields are Single values, so the copy's limits do not depend on the
                ' original's.
                Return MemberwiseClone()
            End Function
        End Class

    End Class

    Public Class SaveLogResult
        ''' <summary>
        ''' The error message is only set by the constructor and is only useful when SaveOkay is
        ''' False.
        ''' </summary>
        Public SaveOkay As Boolean
        Public ErrorMsg As String

        Public Sub New(ByVal status As Boolean, ByVal errMsg As String)
            SaveOkay = status
            ErrorMsg = errMsg
        End Sub
    End Class

End Class
