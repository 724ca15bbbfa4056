' Extends the C1Chart-based chart control with selection, roller movement, axis fitting and time
' alignment. Clicking near a line highlights it through SelectGraph or UnselectGraph, which raise
' ChartSelected. The Y-axis fitting methods scan series values and widen the range to cover alarm
' zones. SynchGraph shifts the X data in sOriginalData so every series starts at a common point,
' and SynchReset shifts it back. Both record the shift in each series' XOffset in GraphSettings1.
' Every public and private method here reports failures through the RoChartException event instead
' of throwing to the caller.
Imports C1.Win.C1Chart

Namespace RoChart

    ''' <summary>
    ''' Chart control, mainly using C1Chart
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class RoChart
        Inherits C1.Win.C1Chart.C1Chart



        ' Data for the series

        ''' <summary>
        ''' unselects a graph
        ''' </summary>
        ''' <param name="Index">Graph to unselect</param>
        ''' <remarks></remarks>
        Private Sub UnselectGraph(ByVal Index As Integer)
            ' Puts the series back to its normal style and clears SelectedGraph. Thickness and
            ' pattern come from style slot Index Mod 24, and colour from (Index + ColorOffset) Mod
            ' 24. For example, Index 25 with ColorOffset 3 takes thickness and pattern from slot 1
            ' and colour from slot 4.
            Try
                ' An index outside GraphSettings1 goes to the Else branch. The exception raised
                ' there is caught below, so the caller only sees the RoChartException event.
                If Index > -1 And Index < GraphSettings1.Length Then
                    GraphSettings1(Index).IsSelected = False
                    Dim group As Integer
                    Dim series As Integer
                    group = GraphSettings1(Index).YAxis
                    series = GraphSettings1(Index).SeriesIndex

                    ' The settings entry tells which chart group (its Y axis, 0 or 1) and which
                    ' series in that group hold the line, because the graph index and the series
                    ' position differ.
                    ChartGroups.ChartGroupsCollection(group).ChartData.SeriesList(series).LineStyle.Thickness = Settings.GraphStyle(Index Mod 24).Thickness
                    ChartGroups.ChartGroupsCollection(group).ChartData.SeriesList(series).LineStyle.Color = Settings.GraphStyle((Index + ColorOffset) Mod 24).Color
                    ChartGroups.ChartGroupsCollection(group).ChartData.SeriesList(series).LineStyle.Pattern = Settings.GraphStyle(Index Mod 24).LineStyle


                    ' Listeners receive -1 in ChartSelected, meaning nothing is selected.
                    SelectedGraph = -1
                    RaiseEvent ChartSelected(Me, New ChartSelectedEventArgs(SelectedGraph))
                    Me.Refresh()
                Else
                    Throw New ApplicationException("Index Out of Range (UnselectGraph)")
                End If
            Catch ex As Exception
                ' Errors are turned into an event instead of being raised, so callers such as
                ' mouse handlers keep running.
                RaiseEvent RoChartException(ex.Message, ex.StackTrace)
            End Try
        End Sub

        ''' <summary>
        ''' Select and graph if there is one under coordinates
        ''' </summary>
        ''' <param name="X">mouse x coordinate</param>
        ''' <param name="Y">mouse y coordinate</param>
        ''' <returns>true if there is a graph under coordonates</returns>
        ''' <remarks>Also UnselectGraph</remarks>
        Private Function SelectGraph(ByVal X As Integer, ByVal Y As Integer) As Boolean
            ' PreviousGraph remembers which graph was selected before this click. Clicking that
            ' same graph again leaves it unselected, so the click acts as a toggle.
            Dim PreviousGraph As Integer = -1
            Dim group As Integer
            Dim seriesIndex As Integer
            Dim pointIndex As Integer
            Dim distance As Integer
            Dim iSeries As Integer
            Dim Ret As Boolean

            Try
                'Unselect previous selected graph
                If SelectedGraph >= 0 Then
                    ' Any current selection is always cleared first, using the same style restore
                    ' as UnselectGraph. If nothing new is hit, the method ends with nothing
                    ' selected and Ret False.
                    PreviousGraph = SelectedGraph
                    GraphSettings1(SelectedGraph).IsSelected = False
                    group = GraphSettings1(SelectedGraph).YAxis
                    seriesIndex = GraphSettings1(SelectedGraph).SeriesIndex

                    ChartGroups.ChartGroupsCollection(group).ChartData.SeriesList(seriesIndex).LineStyle.Thickness = Settings.GraphStyle(SelectedGraph Mod 24).Thickness
                    ChartGroups.ChartGroupsCollection(group).ChartData.SeriesList(seriesIndex).LineStyle.Color = Settings.GraphStyle((SelectedGraph + ColorOffset) Mod 24).Color
                    ChartGroups.ChartGroupsCollection(group).ChartData.SeriesList(seriesIndex).LineStyle.Pattern = Settings.GraphStyle(SelectedGraph Mod 24).LineStyle

                    SelectedGraph = -1
                    Ret = False
                    RaiseEvent ChartSelected(Me, New ChartSelectedEventArgs(SelectedGraph))
                End If

                'Find out if there is a graph under the coordinates
                If ChartGroups.Group0.CoordToDataIndex(X, Y, CoordinateFocusEnum.YCoord, seriesIndex, pointIndex, distance) Then
                    ' CoordToDataIndex has just looked up the nearest series and point in group 0
                    ' for the mouse position. The hit counts only if the returned distance is
                    ' below SELECT_GRAPH_DIST.
                    If distance < SELECT_GRAPH_DIST Then
                        For iSeries = 0 To GraphSettings1.Length - 1
                            If (GraphSettings1(iSeries).YAxis = 0 And GraphSettings1(iSeries).SeriesIndex = seriesIndex) Then
                                ' The matching graph is picked only if it was not the one just
                                ' cleared. Otherwise the loop goes on, and group 1 is checked
                                ' next.
                                If PreviousGraph <> iSeries Then

                                    SelectedGraph = iSeries
                                    Ret = True

                                    GraphSettings1(iSeries).IsSelected = True

                                    ' The highlight style from Settings.SelectedStyle is applied
                                    ' straight to the group 0 series found by the hit test.
                                    ChartGroups.Group0.ChartData.SeriesList(seriesIndex).LineStyle.Thickness = Settings.SelectedStyle.Width
                                    ChartGroups.Group0.ChartData.SeriesList(seriesIndex).LineStyle.Color = Settings.SelectedStyle.Color
                                    ChartGroups.Group0.ChartData.SeriesList(seriesIndex).LineStyle.Pattern = Settings.SelectedStyle.Style

                                    RaiseEvent ChartSelected(Me, New ChartSelectedEventArgs(SelectedGraph))

                                    ' A group 0 hit returns at once, so group 0 wins when lines on
                                    ' both axes are near the mouse.
                                    Return Ret
                                End If
                            End If
                        Next
                    End If
                End If

                ' Group 1 (the secondary Y axis) is tested only when group 0 gave no new
                ' selection, using the same distance rule.
                If ChartGroups.Group1.CoordToDataIndex(X, Y, CoordinateFocusEnum.YCoord, seriesIndex, pointIndex, distance) Then
                    If distance < SELECT_GRAPH_DIST Then
                        For iSeries = 0 To GraphSettings1.Length - 1
                            If (GraphSettings1(iSeries).YAxis = 1 And GraphSettings1(iSeries).SeriesIndex = seriesIndex) Then
                                If PreviousGraph <> iSeries Then

                                    SelectedGraph = iSeries
                                    Ret = True

                                    GraphSettings1(iSeries).IsSelected = True

                                    ChartGroups.Group1.ChartData.SeriesList(seriesIndex).LineStyle.Thickness = Settings.SelectedStyle.Width
                                    ChartGroups.Group1.ChartData.SeriesList(seriesIndex).LineStyle.Color = Settings.SelectedStyle.Color
                                    ChartGroups.Group1.ChartData.SeriesList(seriesIndex).LineStyle.Pattern = Settings.SelectedStyle.Style

                                    ' This branch does not return, so the loop keeps scanning
                                    ' GraphSettings1. A later entry with the same axis and series
                                    ' would take over the selection.
                                    RaiseEvent ChartSelected(Me, New ChartSelectedEventArgs(SelectedGraph))

                                End If
                            End If
                        Next
                    End If
                End If
            Catch ex As Exception
                RaiseEvent RoChartException(ex.Message, ex.StackTrace)
            End Try
            ' Ret is True only when a new graph was selected. It is False after a toggle-off, a
            ' miss, or an exception.
            Return Ret
        End Function

        ''' <summary>
        ''' Moves roller
        ''' </summary>
        ''' <param name="StepSize">Step with which roller will move</param>
        ''' <remarks>Step is in 1 second steps</remarks>
        Private Sub MoveRoller(ByVal StepSize As Integer)
            ' Moves the roller cursor by StepSize times the finest sample spacing found in the
            ' chart. It does nothing unless the roller tool is active.
            Try
                ' Steps above 1000 are rejected. Negative steps are accepted and move the roller
                ' left.
                If StepSize > 1000 Then Throw New ApplicationException("Step too Big (MoveRoller)")
                If CurrentUtil = eUtil.Roller Then
                    Dim TmpDouble As Double
                    Dim FirstPointDate As Date
                    ' The starting point is the date read from the text of the first chart label,
                    ' converted to an OLE Automation date (days as a Double).
                    FirstPointDate = ChartLabels(0).Text
                    TmpDouble = FirstPointDate.ToOADate()
                    ' Find the smallest sample rate for NON DC Data i.e. not the narrow series.
                    ' Move the Roller Object the minimum samplerate * Step			


                    Dim series, group As Integer
                    Dim dFirst As Double
                    Dim dDiff As Double
                    ' dMinDiff starts at 1, which is one day in OA-date units, so the step unit
                    ' never exceeds one day.
                    Dim dMinDiff As Double = 1
                    For group = 0 To 1
                        For series = 0 To ChartGroups.ChartGroupsCollection(group).ChartData.SeriesList.Count - 1
                            ' Spacing is judged only from the gap between the first two X values
                            ' of each series with at least two points, across both groups. Series
                            ' with zero or one point are skipped.
                            If ChartGroups.ChartGroupsCollection(group).ChartData.SeriesList(series).Length > 1 Then
                                dFirst = ChartGroups.ChartGroupsCollection(group).ChartData.SeriesList(series).X(0)
                                dDiff = ChartGroups.ChartGroupsCollection(group).ChartData.SeriesList(series).X(1) - dFirst
                                If dDiff < dMinDiff Then
                                    dMinDiff = dDiff
                                End If
                            End If
                        Next
                    Next
                    ' Example: the finest series sampled each second has dMinDiff = 1/86400, about
                    ' 1.157e-5. A StepSize of 5 then adds about 5.787e-5 days.
                    TmpDouble = TmpDouble + (StepSize * dMinDiff)

                    ' If the new position falls outside the visible X range, the view is scrolled
                    ' by a tenth in that direction before the cursor moves.
                    If TmpDouble > ChartArea.AxisX.Max Then
                        ScrollChart(eScrollDirection.RIGHT, 1.0 / 10.0)
                    End If
                    If TmpDouble < ChartArea.AxisX.Min Then
                        ScrollChart(eScrollDirection.LEFT, 1.0 / 10.0)
                    End If
                    ' The cursor move itself is handled by MoveCursorToXValue, which SetRollerPos
                    ' also uses.
                    MoveCursorToXValue(TmpDouble)
                End If
            Catch ex As Exception
                RaiseEvent RoChartException(ex.Message, ex.StackTrace)
            End Try
        End Sub

        ''' <summary>
        ''' Get minimum x value
        ''' </summary>
        ''' <returns>min x value</returns>
        ''' <remarks></remarks>
        Private Function GetXMin() As Double
            ' Starts at Double.MaxValue so that any real X value replaces it. Every point of every
            ' series in both groups is compared.
            Dim min As Double = Double.MaxValue
            Try
                If ChartGroups.Group0.ChartData.SeriesList.Count > 0 Then
                    For series As Integer = 0 To ChartGroups.Group0.ChartData.SeriesList.Count - 1
                        For point As Integer = 0 To ChartGroups.Group0.ChartData.SeriesList(series).X.Length - 1
                            If ChartGroups.Group0.ChartData.SeriesList(series).X(point) < min Then
                                min = ChartGroups.Group0.ChartData.SeriesList(series).X(point)
                            End If
                        Next
                    Next
                End If

                If ChartGroups.Group1.ChartData.SeriesList.Count > 0 Then
                    For series As Integer = 0 To ChartGroups.Group1.ChartData.SeriesList.Count - 1
                        For point As Integer = 0 To ChartGroups.Group1.ChartData.SeriesList(series).X.Length - 1
                            If ChartGroups.Group1.ChartData.SeriesList(series).X(point) < min Then
                                min = ChartGroups.Group1.ChartData.SeriesList(series).X(point)
                            End If
                        Next
                    Next
                End If

                ' When no series holds any point, the current time is used so callers still get a
                ' usable date.
                If min = Double.MaxValue Then
                    min = Now.ToOADate()
                End If
                ' If an exception occurs before this line, the event is raised and the function
                ' returns the Double default of 0.
                GetXMin = min
            Catch ex As Exception
                RaiseEvent RoChartException(ex.Message, ex.StackTrace)
            End Try

        End Function

        ''' <summary>
        ''' Get max x value
        ''' </summary>
        ''' <returns>max x value</returns>
        ''' <remarks></remarks>
        Private Function GetXMax() As Double
            ' This is the mirror of GetXMin, starting at Double.MinValue and keeping the largest X
            ' value in both groups.
            Dim max As Double = Double.MinValue
            Try
                If ChartGroups.Group0.ChartData.SeriesList.Count > 0 Then
                    For series As Integer = 0 To ChartGroups.Group0.ChartData.SeriesList.Count - 1
                        For point As Integer = 0 To ChartGroups.Group0.ChartData.SeriesList(series).X.Length - 1
                            If ChartGroups.Group0.ChartData.SeriesList(series).X(point) > max Then
                                max = ChartGroups.Group0.ChartData.SeriesList(series).X(point)
                            End If
                        Next
                    Next
                End If

                If ChartGroups.Group1.ChartData.SeriesList.Count > 0 Then
                    For series As Integer = 0 To ChartGroups.Group1.ChartData.SeriesList.Count - 1
                        For point As Integer = 0 To ChartGroups.Group1.ChartData.SeriesList(series).X.Length - 1
                            If ChartGroups.Group1.ChartData.SeriesList(series).X(point) > max Then
                                max = ChartGroups.Group1.ChartData.SeriesList(series).X(point)
                            End If
                        Next
                    Next
                End If
                ' With no data, the maximum is one minute after now. Paired with GetXMin's
                ' fallback of now, an empty chart spans about one minute.
                If max = Double.MinValue Then
                    max = Now.AddMinutes(1).ToOADate()
                End If
                GetXMax = max
            Catch ex As Exception
                RaiseEvent RoChartException(ex.Message, ex.StackTrace)
            End Try
        End Function

        ''' <summary>
        ''' Rescales AxisY from all shown series in group 0 and AxisY2 from those in group 1, using
        ''' each series' MinY and MaxY. It does nothing when manual scaling is on. With
        ''' OnlyIfDefaultView set, it also does nothing while the user is zoomed.
        ''' </summary>
        Public Sub FitGraphToYAxis(ByVal OnlyIfDefaultView As Boolean)
            Dim SeriesCount As Integer
            Dim max As Single = Single.MinValue
            Dim min As Single = Single.MaxValue
            If Me.Settings.ManualScale = True Then
                Return
            End If
            Try
                ' Leaves a zoomed view alone when the caller asked to refit only the default view.
                If Me.Zoom.DefaultView = False And OnlyIfDefaultView = True Then
                    Return
                End If
                ' The zoom data is reinitialised before new axis limits are written.
                Me.Zoom.InitZoomData()

                If Me.ChartGroups.Group0.ChartData.SeriesList.Count > 0 Then
                    For SeriesCount = 0 To Me.ChartGroups.Group0.ChartData.SeriesList.Count - 1
                        ' Hidden series are ignored, so a chart with every series hidden falls
                        ' back to the 0..100 range.
                        If Me.ChartGroups.Group0.ChartData.SeriesList(SeriesCount).Display = SeriesDisplayEnum.Show Then
                            If Me.ChartGroups.Group0.ChartData.SeriesList(SeriesCount).MinY < min Then
                                min = CType(Me.ChartGroups.Group0.ChartData.SeriesList(SeriesCount).MinY, Single)
                            End If
                            If Me.ChartGroups.Group0.ChartData.SeriesList(SeriesCount).MaxY > max Then
                                max = CType(Me.ChartGroups.Group0.ChartData.SeriesList(SeriesCount).MaxY, Single)
                            End If
                        End If
                    Next
                    ' Both sentinels unchanged means no shown series gave a value.
                    If (max = Single.MinValue And min = Single.MaxValue) Then
                        min = 0.0
                        max = 100.0
                    Else
                        ' Pads by 10% on each side, or by a fixed 0.1 when the span is 0.1 or
                        ' less. Max is padded using the already-lowered min. Example: data 10..20
                        ' gives min 9, then |20-9| = 11, so max is 21.1.
                        If Math.Abs(max - min) > 0.1 Then
                            min = min - Math.Abs(max - min) * 0.1
                            max = max + Math.Abs(max - min) * 0.1
                        Else
                            min = min - 0.1
                            max = max + 0.1
                        End If
                        ' A limit landing exactly on zero is pushed past it so the line is not
                        ' drawn on the axis edge. Example: data 1..11 pads to 0..12.1, then min
                        ' becomes -1.21. If both are zero, the range becomes -1..1.
                        If min = 0 And max = 0 Then
                            min = -1
                            max = 1
                        ElseIf min = 0 Then
                            min = min - (max - min) * 0.1
                        ElseIf max = 0 Then
                            max = max + (max - min) * 0.1
                        End If
                    End If
                Else
                    min = 0.0
                    max = 100.0
                End If
                'Ensure we are within limits of the alarm zones.
                Dim count2 As Integer

                ' When alarm zones are on, the range is stretched to include the highest-high and
                ' lowest-low zone values.
                If ((Me.AlarmZoneSettings.AlarmZonesEnabled = True) AndAlso (Me.AlarmZoneSettings.IsAnyEnabled())) Then
                    If max < Me.AlarmZoneSettings.HighestHighZoneValue() Then
                        max = Me.AlarmZoneSettings.HighestHighZoneValue()
                    End If
                    If min > Me.AlarmZoneSettings.LowestLowZoneValue() Then
                        min = Me.AlarmZoneSettings.LowestLowZoneValue()
                    End If
                    ' count2 is an Integer, so the span is rounded to a whole number before the 5%
                    ' margin is computed. Example: range -10..80 gives count2 90, so the limits
                    ' become -14.5 and 84.5.
                    count2 = max - min
                    If (max < (Me.AlarmZoneSettings.HighestHighZoneValue() + (count2 * 0.05))) Then
                        max = Me.AlarmZoneSettings.HighestHighZoneValue() + (count2 * 0.05)
                    End If
                    If (min > (Me.AlarmZoneSettings.LowestLowZoneValue() - (count2 * 0.05))) Then
                        min = Me.AlarmZoneSettings.LowestLowZoneValue() - (count2 * 0.05)
                    End If
                End If

                ' Min is written again after Max, so the last values written to the axis are the
                ' computed pair whatever its previous range was.
                Me.ChartArea.AxisY.Min = min
                Me.ChartArea.AxisY.Max = max
                Me.ChartArea.AxisY.Min = min

                ' The secondary axis gets the same treatment. Its small-range threshold and fixed
                ' padding are 0.01 instead of 0.1, and no alarm-zone adjustment is applied to it.
                If Me.ChartGroups.Group1.ChartData.SeriesList.Count > 0 Then
                    max = Single.MinValue
                    min = Single.MaxValue
                    For SeriesCount = 0 To Me.ChartGroups.Group1.ChartData.SeriesList.Count - 1
                        If Me.ChartGroups.Group1.ChartData.SeriesList(SeriesCount).Display = SeriesDisplayEnum.Show Then
                            If Me.ChartGroups.Group1.ChartData.SeriesList(SeriesCount).MinY < min Then
                                min = CType(Me.ChartGroups.Group1.ChartData.SeriesList(SeriesCount).MinY, Single)
                            End If
                            If Me.ChartGroups.Group1.ChartData.SeriesList(SeriesCount).MaxY > max Then
                                max = CType(Me.ChartGroups.Group1.ChartData.SeriesList(SeriesCount).MaxY, Single)
                            End If
                        End If
                    Next
                    If (max = Single.MinValue And min = Single.MaxValue) Then
                        min = 0.0
                        max = 100.0
                    Else
                        If Math.Abs(max - min) > 0.01 Then
                            min = min - Math.Abs(max - min) * 0.1
                            max = max + Math.Abs(max - min) * 0.1
                        Else
                            min = min - 0.01
                            max = max + 0.01
                        End If
                        If min = 0 And max = 0 Then
                            min = -1
                            max = 1
                        ElseIf min = 0 Then
                            min = min - (max - min) * 0.1
                        ElseIf max = 0 Then
                            max = max + (max - min) * 0.1
                        End If
                    End If
                Else
                    min = 0.0
                    max = 100.0
                End If
                Me.ChartArea.AxisY2.Min = min
                Me.ChartArea.AxisY2.Max = max
                Me.ChartArea.AxisY2.Min = min
            Catch ex As Exception
                RaiseEvent RoChartException(ex.Message, ex.StackTrace)
            End Try
        End Sub

        ''' <summary>
        ''' Rescales only the primary Y axis (group 0) to the shown points whose X lies within the
        ''' current X axis range. Manual scaling disables it.
        ''' </summary>
        Public Sub FixGraphToYAxisForVisibleXAxis()
            Dim max As Single = Single.MinValue
            Dim min As Single = Single.MaxValue
            Dim tmpX, tmpY As Double
            Dim xMin, xMax As Double
            Dim series As Integer
            Dim point As Integer

            If Me.Settings.ManualScale = True Then
                Return
            End If
            Try
                ' The visible window is read from the current X axis limits, so the result follows
                ' the present zoom or scroll position.
                xMin = Me.ChartArea.AxisX.Min
                xMax = Me.ChartArea.AxisX.Max

                For series = 0 To Me.ChartGroups.Group0.ChartData.SeriesList.Count - 1
                    If Me.ChartGroups.Group0.ChartData.SeriesList(series).Display = SeriesDisplayEnum.Show Then
                        For point = 0 To Me.ChartGroups.Group0.ChartData.SeriesList(series).X.Length - 1
                            tmpX = Me.ChartGroups.Group0.ChartData.SeriesList(series).X(point)
                            tmpY = Me.ChartGroups.Group0.ChartData.SeriesList(series).Y(point)
                            ' Points are skipped if they lie outside the window, or if Y is NaN,
                            ' infinite, or equal to Single.MaxValue or Single.MinValue. Those
                            ' values would otherwise stretch the axis.
                            If tmpX >= xMin AndAlso tmpX <= xMax AndAlso _
                                ((Not Single.IsNaN(tmpY)) And _
                                (Not Single.IsInfinity(tmpY)) And _
                                (tmpY <> Single.MaxValue) And _
                                (tmpY <> Single.MinValue)) Then
                                If tmpY < min Then min = tmpY
                                If tmpY > max Then max = tmpY
                            End If
                        Next
                    End If
                Next

                ' Unlike FitGraphToYAxis, either sentinel left unchanged sends the range to the
                ' 0..100 default. Padding, the 0.01 small-range rule and the zero-edge push then
                ' work as in the Y2 branch there.
                If Not (max = Single.MinValue Or min = Single.MaxValue) Then
                    If Math.Abs(max - min) > 0.01 Then
                        min = min - Math.Abs(max - min) * 0.1
                        max = max + Math.Abs(max - min) * 0.1
                    Else
                        min = min - 0.01
                        max = max + 0.01
                    End If
                    If min = 0 And max = 0 Then
                        min = -1
                        max = 1
                    ElseIf min = 0 Then
                        min = min - (max - min) * 0.1
                    ElseIf max = 0 Then
                        max = max + (max - min) * 0.1
                    End If
                Else
                    min = 0.0
                    max = 100.0
                End If


                'Ensure we are within limits of the alarm zones.
                Dim count2 As Single

                ' The alarm-zone widening is the same as in FitGraphToYAxis, except that count2 is
                ' a Single here and keeps the fractional span.
                If ((Me.AlarmZoneSettings.AlarmZonesEnabled = True) AndAlso (Me.AlarmZoneSettings.IsAnyEnabled())) Then
                    If max < Me.AlarmZoneSettings.HighestHighZoneValue() Then
                        max = Me.AlarmZoneSettings.HighestHighZoneValue()
                    End If
                    If min > Me.AlarmZoneSettings.LowestLowZoneValue() Then
                        min = Me.AlarmZoneSettings.LowestLowZoneValue()
                    End If
                    count2 = max - min
                    If (max < (Me.AlarmZoneSettings.HighestHighZoneValue() + (count2 * 0.05))) Then
                        max = Me.AlarmZoneSettings.HighestHighZoneValue() + (count2 * 0.05)
                    End If
                    If (min > (Me.AlarmZoneSettings.LowestLowZoneValue() - (count2 * 0.05))) Then
                        min = Me.AlarmZoneSettings.LowestLowZoneValue() - (count2 * 0.05)
                    End If
                End If

                ' Only AxisY is set here, and AxisY2 keeps its current limits.
                Me.ChartArea.AxisY.Min = min
                Me.ChartArea.AxisY.Max = max
                Me.ChartArea.AxisY.Min = min
            Catch ex As Exception
                RaiseEvent RoChartException(ex.Message, ex.StackTrace)
            End Try
        End Sub

#Region "SynchGraph"
        '''<summary>
        '''Sinchronize Graph
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SynchGraph(ByVal Mode As eSynchMode)
            ' oMin is the earliest X over all plotted points. Each series in sOriginalData is
            ' compared with it, using the same rounding rule the mode picks for both.
            Try
                Dim oMin As Double = GetXMin()
                Dim oNew As Double
                Dim series As Integer
                Dim point As Integer
                Dim iDiff As Integer
                Dim xMin As DateTime
                Dim xNew As DateTime

                ' Raw mode aligns exact start times. The offset is the series' first X value minus
                ' oMin, so every series is moved to begin where the earliest one does.
                If Mode = eSynchMode.Raw Then
                    For series = 0 To sOriginalData.Length - 1
                        ' XData(0) is taken as the series start, and GraphSettings1 is indexed by
                        ' the same series number as sOriginalData.
                        oNew = sOriginalData(series).XData(0) - oMin
                        GraphSettings1(series).XOffset = oNew
                        ' The offset is stored even when it is zero or negative, but the data is
                        ' shifted left only when it is positive. SynchReset adds back exactly what
                        ' was subtracted here.
                        If oNew > 0 Then
                            For point = 0 To sOriginalData(series).XData.Length - 1
                                sOriginalData(series).XData(point) -= oNew
                            Next
                        End If
                    Next
                ElseIf Mode = eSynchMode.Hour Then
                    ' Hour mode drops seconds and minutes from both the reference and each series
                    ' start. Shifts are then whole hours apart, and times inside the hour are
                    ' kept.
                    xMin = DateTime.FromOADate(oMin)
                    xMin = xMin.AddSeconds(-xMin.Second)
                    xMin = xMin.AddMinutes(-xMin.Minute)
                    For series = 0 To sOriginalData.Length - 1
                        xNew = DateTime.FromOADate(sOriginalData(series).XData(0))
                        xNew = xNew.AddSeconds(-xNew.Second)
                        xNew = xNew.AddMinutes(-xNew.Minute)
                        oNew = xNew.ToOADate() - xMin.ToOADate()
                        GraphSettings1(series).XOffset = oNew
                        If oNew > 0 Then
                            For point = 0 To sOriginalData(series).XData.Length - 1
                                sOriginalData(series).XData(point) -= oNew
                            Next
                        End If
                    Next
                ElseIf Mode = eSynchMode.Day Then
                    ' Day mode compares calendar dates only, so each series is moved by whole
                    ' days.
                    xMin = DateTime.FromOADate(oMin).Date
                    For series = 0 To sOriginalData.Length - 1
                        xNew = DateTime.FromOADate(sOriginalData(series).XData(0)).Date
                        oNew = xNew.ToOADate() - xMin.ToOADate()
                        GraphSettings1(series).XOffset = oNew
                        If oNew > 0 Then
                            For point = 0 To sOriginalData(series).XData.Length - 1
                                sOriginalData(series).XData(point) -= oNew
                            Next
                        End If
                    Next
                ElseIf Mode = eSynchMode.Week Then
                    ' Week mode rolls each date back to the Monday of its week. DayOfWeek is 0 for
                    ' Sunday, so the -1 result becomes 6. Example: a Wednesday (3) gives iDiff 2,
                    ' which lands on Monday.
                    xMin = DateTime.FromOADate(oMin).Date
                    iDiff = xMin.DayOfWeek - 1
                    If iDiff < 0 Then iDiff = 6
                    xMin = xMin.AddDays(-iDiff)
                    For series = 0 To sOriginalData.Length - 1
                        xNew = DateTime.FromOADate(sOriginalData(series).XData(0)).Date
                        iDiff = xNew.DayOfWeek - 1
                        If iDiff < 0 Then iDiff = 6
                        xNew = xNew.AddDays(-iDiff)
                        oNew = xNew.ToOADate() - xMin.ToOADate()
                        GraphSettings1(series).XOffset = oNew
                        If oNew > 0 Then
                            For point = 0 To sOriginalData(series).XData.Length - 1
                                sOriginalData(series).XData(point) -= oNew
                            Next
                        End If
                    Next
                ElseIf Mode = eSynchMode.Month Then
                    ' Month mode subtracts the day of the month, landing on the last day of the
                    ' previous month. Example: 15 March becomes the end of February. Both sides
                    ' use this rule, so shifts measure whole months in days.
                    xMin = DateTime.FromOADate(oMin)
                    xMin = xMin.Date.AddDays(-xMin.Day)
                    For series = 0 To sOriginalData.Length - 1
                        xNew = DateTime.FromOADate(sOriginalData(series).XData(0))
                        xNew = xNew.Date.AddDays(-xNew.Day)
                        oNew = xNew.ToOADate() - xMin.ToOADate()
                        GraphSettings1(series).XOffset = oNew
                        If oNew > 0 Then
                            For point = 0 To sOriginalData(series).XData.Length - 1
                                sOriginalData(series).XData(point) -= oNew
                            Next
                        End If
                    Next
                ElseIf Mode = eSynchMode.Year Then
                    ' Year mode subtracts DayOfYear, landing on 31 December of the previous year,
                    ' for both the reference and each series.
                    xMin = DateTime.FromOADate(oMin)
                    xMin = xMin.Date.AddDays(-xMin.DayOfYear)
                    For series = 0 To sOriginalData.Length - 1
                        xNew = DateTime.FromOADate(sOriginalData(series).XData(0))
                        xNew = xNew.Date.AddDays(-xNew.DayOfYear)
                        oNew = xNew.ToOADate() - xMin.ToOADate()
                        GraphSettings1(series).XOffset = oNew
                        If oNew > 0 Then
                            For point = 0 To sOriginalData(series).XData.Length - 1
                                sOriginalData(series).XData(point) -= oNew
                            Next
                        End If
                    Next
                End If

                ' ZoomInit runs after every mode, including an unrecognised one that shifts
                ' nothing.
                ZoomInit()
            Catch ex As Exception
                RaiseEvent RoChartException(ex.Message, ex.StackTrace)
            End Try
        End Sub

        ''' <summary>
        ''' Reset synchonization
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub SynchReset()
            ' Reverses SynchGraph by adding each positive XOffset back to that series' X data and
            ' zeroing the offset. Series that were not shifted are left as they are.
            Try
                Dim oOffset As Double
                Dim series As Integer
                Dim point As Integer

                For series = 0 To sOriginalData.Length - 1
                    oOffset = GraphSettings1(series).XOffset
                    ' Only positive offsets were applied by SynchGraph, so only those are undone.
                    ' Zero or negative values stay recorded.
                    If oOffset > 0 Then
                        GraphSettings1(series).XOffset = 0
                        For point = 0 To sOriginalData(series).XData.Length - 1
                            sOriginalData(series).XData(point) += oOffset
                        Next
                    End If
                Next

                ZoomInit()
            Catch ex As Exception
                RaiseEvent RoChartException(ex.Message, ex.StackTrace)
            End Try
        End Sub

#End Region

        ''' <summary>
        ''' Repositions the x axis automatically to view the zoomed area
        ''' </summary>
        ''' <remarks>The graph must be zoomed!!!!</remarks>
        Public Sub ScrollZoomedArea()
            ' Only acts while zoomed. The visible X window moves right by the spacing between the
            ' first two points of the first group 0 series, and its width stays the same.
            Try
                If Zoom.DefaultView = False Then
                    If ChartGroups.Group0.ChartData.SeriesList.Count > 0 Then
                        If ChartGroups.Group0.ChartData.SeriesList(0).Length > 1 Then
                            ' The step size is this one gap, so a series with fewer than two
                            ' points leaves the axis unchanged.
                            Dim xDiff As Double = ChartGroups.Group0.ChartData.SeriesList(0).X(1) - ChartGroups.Group0.ChartData.SeriesList(0).X(0)
                            ' Max is raised before Min, so Min never goes above Max during the
                            ' update, even when the step is wider than the window.
                            ChartArea.AxisX.Max = ChartArea.AxisX.Max + xDiff
                            ChartArea.AxisX.Min = ChartArea.AxisX.Min + xDiff
                        End If
                    End If
                End If
            Catch ex As Exception
                RaiseEvent RoChartException(ex.Message, ex.StackTrace)
            End Try
        End Sub

        ''' <summary>
        ''' Puts the roller at an X value given in OA-date units by handing it to
        ''' MoveCursorToXValue.
        ''' </summary>
        Public Sub SetRollerPos(ByVal xPos As Double)
            MoveCursorToXValue(xPos)
        End Sub

        ''' <summary>
        ''' Returns the value kept in RollerXPosDobule.
        ''' </summary>
        Public Function GetRollerPos() As Double
            Return RollerXPosDobule
        End Function
    End Class
End Namespace
