Imports C1.Win.C1Chart

Namespace RoChart
Partial Public Class RoChart
    Inherits C1.Win.C1Chart.C1Chart

    'Current util button (or implicit wait state)

    'Variables to store the properties of all the user defined labels and (by) all the previously defined

    'Property to set graph settings

    'This function initializes a textbox control over the text label allowing the text in the label to be
    'edited. This sub-routine is called from the MouseDown event.
    Private Sub EditLabel(ByVal Index As Integer)
        Try
            ' A failing check raises RoChartException and leaves SelectedLabel and the textbox
            ' unchanged.
            If Index >= Me.ChartLabels.LabelsCollection.Count Then _
            Throw New ApplicationException("Index Out of Range (EditLabel)")

            SelectedLabel = Index

            'Set the text box control top left corner to match the labels
            txtLabelEditor.Text = ""
            txtLabelEditor.Left = Me.ChartLabels(Index).Location.X
            txtLabelEditor.Top = Me.ChartLabels(Index).Location.Y

            'Add 20 to the width of the label to give enough text space, and also get the current text
            txtLabelEditor.Width = Me.ChartLabels(Index).Size.Width + 20
            txtLabelEditor.Text = Me.ChartLabels(Index).Text

            'Make the textbox appear exactly over the label
            txtLabelEditor.BackColor = Color.LightGoldenrodYellow
            txtLabelEditor.BorderStyle = BorderStyle.None
            txtLabelEditor.ReadOnly = False

            'Show the textbox and set other properties
            txtLabelEditor.Visible = True
            ' MaxLength limits only what the user types; label text longer than 50 characters
            ' assigned above is kept in full.
            txtLabelEditor.MaxLength = 50

            'Focus on the textbox and select the full contents for user editing
            txtLabelEditor.Focus()
            txtLabelEditor.SelectAll()
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

    'CONTROL FUNCTIONALITY ROUTINES
    'SearchLabel: This routine returns the index number of the label at the specified coordinates. It is
    'called from the MouseDown event that detects when the user clicks on a visible label.
    '-1 is returned if no label exists at the given coordinates.
    Private Function SearchLabel(ByVal X As Integer, _
                                          ByVal Y As Integer) As Integer
        Try
            Dim i As Integer

            ' Setting -1 first means any exception inside the loop still returns -1.
            SearchLabel = -1
            If NumberOfUserLabels > 0 Then
                ' Only the last NumberOfUserLabels labels are searched, so the roller labels at
                ' the front are never hit. Edges are excluded, and where labels overlap the first
                ' in collection order wins.
                For i = Me.ChartLabels.LabelsCollection.Count - NumberOfUserLabels To _
                                                          Me.ChartLabels.LabelsCollection.Count - 1
                    If X > Me.ChartLabels(i).Location.X Then
                        If X < Me.ChartLabels(i).Location.X + _
                               Me.ChartLabels(i).Size.Width Then
                            If Y > Me.ChartLabels(i).Location.Y Then
                                If Y < Me.ChartLabels(i).Location.Y + _
                                       Me.ChartLabels(i).Size.Height Then
                                    SearchLabel = i
                                    Exit For
                                End If
                            End If
                        End If
                    End If

                Next
            End If
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Function

    'EXTERNAL UTILITIES
    'ScrollArea: This is the public caller for a routine that will scroll the chart in one of the four
    'cardinal directions. The distance scrolled is equal to distance between the minimum and maximum
    'current divisions displayed.
    Public Sub ScrollArea(ByVal Direction As eScrollDirection)

        ' Only LEFT and RIGHT are passed on, each by one full visible width; UP and DOWN do
        ' nothing through this entry point.
        If Direction = eScrollDirection.LEFT Then
            ScrollChart(eScrollDirection.LEFT, 1)
        End If

        If Direction = eScrollDirection.RIGHT Then
            ScrollChart(eScrollDirection.RIGHT, 1)
        End If
    End Sub

    'ScrollChart: This routine will scroll the current chart by the given direction. If Quotient = 1, the 3
    'real axes will be moved by a distance equal to the separation between the maximum and minimum values.
    'Every point will shift to the previous maximum minimum separation.
    Private Sub ScrollChart(ByVal Direction As eScrollDirection, ByVal Quotient As Single)
        Try
            Dim Interval As Double
            Dim dbData As Double
            Dim s0, s1 As clZoom.tsZoomData

            ' A Quotient outside 0.01 to 10 ends in RoChartException before anything is pushed or
            ' scaled.
            If Quotient < 0.01 Or Quotient > 10 Then _
            Throw New ApplicationException("Quotient invalid (ScrollChart)")

            'Store existing min/max
            s0.XMin = Me.ChartArea.AxisX.Min
            s0.XMax = Me.ChartArea.AxisX.Max
            s0.Series0Min = Me.ChartArea.AxisY.Min
            s0.Series0Max = Me.ChartArea.AxisY.Max
            s0.Series1Min = Me.ChartArea.AxisY2.Min
            s0.Series1Max = Me.ChartArea.AxisY2.Max
            ' The unscrolled ranges are pushed before ScaleAxes changes anything.
            Zoom.PushZoomData(s0)

            ' s1 starts as a copy of the current ranges, so hidden or unscrolled axes keep their
            ' range.
            s1.XMin = Me.ChartArea.AxisX.Min
            s1.XMax = Me.ChartArea.AxisX.Max
            s1.Series0Min = Me.ChartArea.AxisY.Min
            s1.Series0Max = Me.ChartArea.AxisY.Max
            s1.Series1Min = Me.ChartArea.AxisY2.Min
            s1.Series1Max = Me.ChartArea.AxisY2.Max

            If Direction = eScrollDirection.UP Then
                'Scroll the left axis up a range of values centered around the Normal value.
                'Only those visible can be scrolled
                If Me.ChartArea.AxisY.Visible Then
                    ' The shift is the visible span times Quotient: an axis from 20 to 80 with
                    ' Quotient 1 moves by 60, to 80 to 140 when scrolling UP.
                    Interval = (Me.ChartArea.AxisY.Max - Me.ChartArea.AxisY.Min) * Quotient
                    s1.Series0Min = Me.ChartArea.AxisY.Min + Interval
                    s1.Series0Max = Me.ChartArea.AxisY.Max + Interval
                End If

                If Me.ChartArea.AxisY2.Visible Then
                    Interval = (Me.ChartArea.AxisY2.Max - Me.ChartArea.AxisY2.Min) * Quotient
                    s1.Series1Min = Me.ChartArea.AxisY2.Min + Interval
                    s1.Series1Max = Me.ChartArea.AxisY2.Max + Interval
                End If

            ElseIf Direction = eScrollDirection.DOWN Then
                'Scroll the left axis down a range of values centered around the Normal value.
                'Only those visible can be scrolled
                If Me.ChartArea.AxisY.Visible Then
                    Interval = (Me.ChartArea.AxisY.Max - Me.ChartArea.AxisY.Min) * Quotient
                    s1.Series0Min = Me.ChartArea.AxisY.Min - Interval
                    s1.Series0Max = Me.ChartArea.AxisY.Max - Interval
                End If

                If Me.ChartArea.AxisY2.Visible Then
                    Interval = (Me.ChartArea.AxisY2.Max - Me.ChartArea.AxisY2.Min) * Quotient
                    s1.Series1Min = Me.ChartArea.AxisY2.Min - Interval
                    s1.Series1Max = Me.ChartArea.AxisY2.Max - Interval
                End If

            ElseIf Direction = eScrollDirection.LEFT Then
                If Me.ChartArea.AxisX.Visible Then
                    ' LEFT moves toward lower X: with X from 100 to 110 and Quotient 1 the new
                    ' range is 90 to 100, and RIGHT gives 110 to 120.
                    Interval = (Me.ChartArea.AxisX.Max - Me.ChartArea.AxisX.Min) * Quotient
                    s1.XMin = Me.ChartArea.AxisX.Min - Interval
                    s1.XMax = Me.ChartArea.AxisX.Max - Interval
                End If


            ElseIf Direction = eScrollDirection.RIGHT Then
                'The straight scaling method only works if the axis is visible
                If Me.ChartArea.AxisX.Visible Then
                    Interval = (Me.ChartArea.AxisX.Max - Me.ChartArea.AxisX.Min) * Quotient
                    s1.XMin = Me.ChartArea.AxisX.Min + Interval
                    s1.XMax = Me.ChartArea.AxisX.Max + Interval
                End If
            End If

            'Scale to the new ranges.
            ScaleAxes(s1, eZoomSource.Scroll)

            'DISPLAY ROLLER
            'Check if roller is currently shown and re-calculate all the label values and positions
            If CurrentUtil = eUtil.Roller Then

                'Move the cursor to the new value and update the labels

                'Just take the x value of the first label to save recalculating it
                Dim DateValue As DateTime
                ' The date is read back from the text written with Format(..., "G"). That text and
                ' this implicit String to Date conversion both use the current culture, and the
                ' position comes back to whole seconds only. ToOADate below turns it back into the
                ' same scale DoubleToDate reads.
                DateValue = Me.ChartLabels(0).Text

                'Convert it from a DateTime to a Double for the function call
                dbData = DateValue.ToOADate

                ' This runs after ScaleAxes, so MoveCursorToXValue clamps the old date against
                ' whatever range the axes hold then. If they took s1 after a full-width RIGHT
                ' scroll, the roller lands on the new minimum; after LEFT, on the new maximum.
                MoveCursorToXValue(dbData)
            End If

        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

    'ShowRoller: This routine displays the information roller which treks across the screen, showing all
    'the dependent axes (both primary and secondary) values on a floating text-box. It is showed when
    'the ROLLER button is clicked (the first time). Hitting the same button again will make the iRoller
    'disappear; this is handled by the calling routine.
    '.
    'This is achieved by setting up a group of labels, one for each possible displayed axis, plus one for
    'date. The mouse move event is modified to move all the functions floating labels to move to a similar
    'place floating on top of the chart. It contains no values prior to it's display.
    Private Sub ShowRoller()
        ' CurrentUtil must already be eUtil.Roller, or the closing MoveCursorToCoord call does
        ' nothing and the series labels stay on point 0 until the next move.
        Try
            Dim i As Integer

            ' Every label here is inserted at index 0, so the date label, added last, ends at
            ' index 0. Group 1 series labels follow it in reverse order, then Group 0 series
            ' labels, and user labels stay at the end. With 2 series in Group 0 and 1 in Group 1,
            ' indices 0 to 3 hold date, G1 S0, G0 S1, G0 S0.
            For i = 0 To Me.ChartGroups.Group0.ChartData.SeriesList.Count - 1
                Me.ChartLabels.LabelsCollection.InsertNewLabel(0)
                ' Series labels use DataIndex so they attach to an actual data point; PointIndex 0
                ' is a placeholder until the roller first moves.
                Me.ChartLabels.Item(0).AttachMethod = AttachMethodEnum.DataIndex
                'The following line will be changed on the first label in the
                'LabelMove routine
                Me.ChartLabels.Item(0).Compass = LabelCompassEnum.NorthEast
                Me.ChartLabels.Item(0).Connected = True
                Me.ChartLabels.Item(0).Offset = 10
                Me.ChartLabels.Item(0).Style.BackColor = Color.LightGoldenrodYellow
                Me.ChartLabels.Item(0).AttachMethodData.GroupIndex = 0
                Me.ChartLabels.Item(0).AttachMethodData.SeriesIndex = i
                Me.ChartLabels.Item(0).AttachMethodData.PointIndex = 0
            Next i

            'Label Group 1
            For i = 0 To Me.ChartGroups.Group1.ChartData.SeriesList.Count - 1
                Me.ChartLabels.LabelsCollection.InsertNewLabel(0)
                Me.ChartLabels.Item(0).AttachMethod = AttachMethodEnum.DataIndex
                'The following line will be changed on the first label in the
                'LabelMove routine
                Me.ChartLabels.Item(0).Compass = LabelCompassEnum.NorthEast
                Me.ChartLabels.Item(0).Connected = True
                Me.ChartLabels.Item(0).Offset = 10
                Me.ChartLabels.Item(0).Style.BackColor = Color.LightGoldenrodYellow
                Me.ChartLabels.Item(0).AttachMethodData.GroupIndex = 1
                Me.ChartLabels.Item(0).AttachMethodData.SeriesIndex = i
                Me.ChartLabels.Item(0).AttachMethodData.PointIndex = 0
            Next i

            ' The date label uses DataCoordinate so it can sit at any X, including between data
            ' points.
            Me.ChartLabels.LabelsCollection.InsertNewLabel(0)
            Me.ChartLabels.Item(0).AttachMethod = AttachMethodEnum.DataCoordinate
            Me.ChartLabels.Item(0).Compass = LabelCompassEnum.NorthEast
            Me.ChartLabels.Item(0).Connected = True
            Me.ChartLabels.Item(0).Offset = 10
            Me.ChartLabels.Item(0).Style.BackColor = Color.LightGoldenrodYellow

            'Move the cursor to the mid-point of the plot area
            MoveCursorToCoord(CInt(Me.ChartArea.PlotArea.Location.X + Me.ChartArea.PlotArea.Size.Width / 2))
            Me.Cursor = Cursors.Cross
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

    'HideRoller: This routine removes the displayed roller-coaster, and removes the cross-hairs,
    'restoring the original mouse cursor.
    Private Sub HideRoller()
        Try
            Dim i As Integer
            i = Me.ChartLabels.LabelsCollection.Count

            ' The loop runs from 0 to the series total inclusive, so it removes one label per
            ' series plus the date label, always from the front. This matches ShowRoller only
            ' while the series counts are unchanged and no other label has been inserted at the
            ' front since.
            For i = 0 To Me.ChartGroups.Group0.ChartData.SeriesList.Count + _
                         Me.ChartGroups.Group1.ChartData.SeriesList.Count
                Me.ChartLabels.LabelsCollection.RemoveAt(0)
            Next i

            Me.Refresh()
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub


    'GetXInterval: This routine returns a valid x-value (to deal with variable data intervals between
    'groups) given the passed approximate x-value. It uses the minimum interval present on all data to
    'calculate the x-value, and converts to seconds to write x-labels nicer.
    Private Function GetXInterval(ByVal XValue As Double) As Double
        Dim SeriesIndex, GroupIndex As Integer
        Dim MinGroupIndex, MinSeriesIndex As Integer
        Try
            Dim SeriesCount As Integer
            Dim XStart, XStop, Interval As Double
            Dim MinInterval As Double

            'Firstly, find the minimum x-interval present within the active series (maximum
            'of two groups and 12 axes.)
            MinInterval = Double.MaxValue
            ' Only groups 0 and 1 are scanned. A series with a single point never changes
            ' MinInterval.
            For GroupIndex = 0 To 1
                'Set the index to the next active series is incremented each time
                For SeriesIndex = 0 To Me.ChartGroups.ChartGroupsCollection(GroupIndex).ChartData.SeriesList.Count - 1

                    'Count the number of active series (designated by not MaxValue values)
                    SeriesCount = Me.ChartGroups.ChartGroupsCollection(GroupIndex).ChartData.SeriesList(SeriesIndex).Length

                    If SeriesCount > 1 Then
                        'Store the first and last values
                        XStart = Me.ChartGroups.ChartGroupsCollection(GroupIndex).ChartData.SeriesList(SeriesIndex).X(0)
                        XStop = Me.ChartGroups.ChartGroupsCollection(GroupIndex).ChartData.SeriesList(SeriesIndex).X(Me.ChartGroups.ChartGroupsCollection(GroupIndex).ChartData.SeriesList(SeriesIndex).Length - 1)

                        'Calculate the interval only if this XValue is within range, and
                        'retain the lowest
                        If XStart <= XValue And XStop >= XValue Then
                            ' Only the gap between the first two points is used, so the step is
                            ' right only for evenly spaced series. A series counts only when its
                            ' first and last X enclose XValue.
                            Interval = Me.ChartGroups.ChartGroupsCollection(GroupIndex).ChartData.SeriesList(SeriesIndex).X(1) - XStart
                            If Interval < MinInterval Then
                                MinInterval = Interval
                                ' MinGroupIndex receives the series index and MinSeriesIndex the
                                ' group index. The lookup after the loops reads them in that same
                                ' crossed order, so both places must change together.
                                MinGroupIndex = SeriesIndex
                                MinSeriesIndex = GroupIndex
                            End If
                        End If
                    ElseIf SeriesCount = 1 Then
                        'If only 1 value exists, the interval is the minimum anyway so set
                        'the minimum interval to 1
                        Interval = 1
                    End If
                Next SeriesIndex
            Next GroupIndex

            ' If no series with two or more points spans XValue, or the smallest gap is zero or
            ' negative, XValue is returned unsnapped.
            If MinInterval < Double.MaxValue And MinInterval > 0 Then
                'Define the start point for this XValue
                XStart = Me.ChartGroups.ChartGroupsCollection(MinSeriesIndex).ChartData.SeriesList(MinGroupIndex).X(0)
                ' XValue snaps to the grid of the series with the smallest first step. With X(0) =
                ' 100, MinInterval = 0.5 and XValue = 101.3, 1.3 / 0.5 = 2.6 rounds to 3, giving
                ' 101.5. CInt rounds halves to even, so 2.5 steps becomes 2.
                GetXInterval = CInt((XValue - XStart) / MinInterval) * MinInterval + XStart
            Else
                GetXInterval = XValue
            End If

            'May return interval that crosses two series - but seems to always return
            'the interval of the data in the group (not the associated data range necessarily).

        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Function

    'GetXData: This function returns the bottom axis double value given a x-coordinate (in pixels), and maps
    'the value to the nearest x-value.
    Private Function GetXData(ByVal XCoord As Integer) As Double
        Try
            'Return zero if the x axis has no range
            If Me.ChartArea.AxisX.Max = Me.ChartArea.AxisX.Min Then
                ' A zero-width axis returns 0, the Double default, because no function value is
                ' assigned before Exit Function. The catch also returns 0.
                XCoord = 0
                Exit Function
            End If

            'Standardize the X coordinate to sit on the plot area
            XCoord = XCoord - Me.ChartArea.PlotArea.Location.X
            ' VB's / always divides as Double, so the pixel offset is not truncated before
            ' scaling. With PlotArea at X 50, width 400, and an axis of 0 to 100, XCoord 250 gives
            ' 200 / 400 * 100 = 50 before snapping. Pixels left of the plot area give values below
            ' the axis minimum.
            Dim AreaWidth As Integer = Me.ChartArea.PlotArea.Size.Width
            Dim AxisRange As Double = Me.ChartArea.AxisX.Max - Me.ChartArea.AxisX.Min

            'Transform the x coordinate in to a x value, taking account for the minimum
            'x value which marks minimum plot area x coordinate
            Dim Fraction As Double = XCoord / AreaWidth * AxisRange + Me.ChartArea.AxisX.Min

            'Return the x-value
            GetXData = GetXInterval(Fraction)
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Function

    'GetSeriesIndex: This function returns false if the x value does not exist on that series. If it does
    'exits, true is returned, and the index of this x-value is returned via the Offset variable.
    Private Function GetSeriesIndex(ByVal Series As Integer, _
                                                     ByVal Group As Integer, _
                                                     ByVal XValue As Double, _
                                                     ByRef Offset As Integer) As Boolean
        ' Offset is meaningful only when True is returned. Group must be 0 or 1 and the series
        ' must exist; otherwise the throw is caught, RoChartException is raised and False is
        ' returned. A series with fewer than two points always gives False.
        Try
            If Group > 1 Then
                GetSeriesIndex = False
                Throw New ApplicationException("Group invalid (GetSeriesIndex)")
            End If
            If Me.ChartGroups.ChartGroupsCollection(Group).ChartData.SeriesList.Count <= Series Then
                GetSeriesIndex = False
                Throw New ApplicationException("Series invalid (GetSeriesIndex)")
            End If
            If Me.ChartGroups.ChartGroupsCollection(Group).ChartData.SeriesList(Series).Length < 2 Then
                GetSeriesIndex = False
                Exit Function
            End If

            'The aim of this sub-routine is to find the index of the x-data of a series that is closest
            'but less than or equal to the given XValue.
            'It firstly checks to see if the x-value is not less or more than the last one. If it is
            'the whole routine is bypassed and the index is set to the start or end of all the data.
            Dim SeriesCount As Integer

            'Find the range by which values are separated on this series
            SeriesCount = Me.ChartGroups.ChartGroupsCollection(Group).ChartData.SeriesList(Series).Length
            Dim XStart As Double = Me.ChartGroups.ChartGroupsCollection(Group).ChartData.SeriesList(Series).X(0)
            ' A value within 0.00001 of either end still matches despite floating-point rounding.
            ' Anything farther returns False and leaves Offset as the caller passed it.
            If XValue < XStart - 0.00001 Then
                GetSeriesIndex = False
                Exit Function
            End If

            Dim XStop As Double = Me.ChartGroups.ChartGroupsCollection(Group).ChartData.SeriesList(Series).X(SeriesCount - 1)
            If XValue > XStop + 0.00001 Then
                GetSeriesIndex = False
                Exit Function
            End If
            ' Interval is the average spacing, so the estimated Offset is exact for evenly spaced
            ' data, and the two walks below correct it otherwise. The walks assume X ascends. If
            ' all X are equal, Interval is 0, CInt fails on the quotient, and the catch raises
            ' RoChartException and returns False.
            Dim Interval As Double = (XStop - XStart) / (SeriesCount - 1)

            'The point is not at the start or end of the data. Now estimate the index.
            Offset = CInt((XValue - XStart) / Interval)

            'Now search for a point smaller than or equal to the current value where the data
            'is icnreased positively from the start of the array.
            If Offset > 0 Then
                ' This walk runs only when the estimate is above 0 and never goes below index 0.
                Do While XValue < Me.ChartGroups.ChartGroupsCollection(Group).ChartData.SeriesList(Series).X(Offset)
                    Offset = Offset - 1
                    If Offset = 0 Then
                        Exit Do
                    End If
                Loop
            End If

            'Now search for a point smaller than or equal to the current value where the data
            'is icnreased positively from the end of the array.
            If Offset < Me.ChartGroups.ChartGroupsCollection(Group).ChartData.SeriesList(Series).Length - 1 Then
                ' This walk never goes past the last index.
                Do While XValue > Me.ChartGroups.ChartGroupsCollection(Group).ChartData.SeriesList(Series).X(Offset + 1)
                    Offset = Offset + 1
                    If Offset = Me.ChartGroups.ChartGroupsCollection(Group).ChartData.SeriesList(Series).Length - 1 Then
                        Exit Do
                    End If
                Loop
            End If

            GetSeriesIndex = True
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Function

    'MoveCursorToCoord: This routine first obtains the x-value from the coordinate of the mouse cursor
    'and then moves the roller to the found x-value. It is called from the MouseMove routine and when
    'the chart is scrolled, both of which pass the x-coord of the mouse or where the mouse should return
    'to when scrollign is completed.
    'It updates all the visible c1labels positions to be on the midpoint of the plot area. These fonts
    'then move to the right value when the X-value is found (when the cursor moves past half way).
    Private Sub MoveCursorToCoord(ByVal Xpos As Integer)
        ' This does nothing unless CurrentUtil is eUtil.Roller, and it expects the label layout
        ' ShowRoller builds. An exception part-way leaves the labels partly updated.
        Dim XValue As Double
        Dim Value As Single
        Dim SeriesCount As Integer
        Dim UnitIndex, PointIndex As Integer
        Try
            If CurrentUtil = eUtil.Roller Then
                XValue = GetXData(Xpos)
                ' The date label is attached by data coordinate at the minimum of the first
                ' visible Y axis, and GroupIndex names that axis's group, so the label runs along
                ' the bottom of the plot at the roller's X. If neither Y axis is visible, Y and
                ' GroupIndex keep their last values.
                Me.ChartLabels(0).AttachMethodData.X = XValue

                If Me.ChartArea.AxisY.Visible Then
                    Me.ChartLabels(0).AttachMethodData.Y = Me.ChartArea.AxisY.Min
                    Me.ChartLabels(0).AttachMethodData.GroupIndex = 0
                ElseIf Me.ChartArea.AxisY2.Visible Then
                    Me.ChartLabels(0).AttachMethodData.Y = Me.ChartArea.AxisY2.Min
                    Me.ChartLabels(0).AttachMethodData.GroupIndex = 1
                End If

                'Change the x-date and re-format it
                Me.ChartLabels(0).Text = Format(DoubleToDate(XValue), "G")

                Dim GroupIndex, SeriesIndex As Integer
                Dim Units As String

                'Determine if the X of the roller is over to the extreme right. If
                'so the label should be put to the left of the roller
                If Xpos + Me.ChartLabels(0).Size.Width > Me.ChartArea.Size.Width Then
                    Me.ChartLabels(0).Compass = LabelCompassEnum.NorthWest
                Else
                    Me.ChartLabels(0).Compass = LabelCompassEnum.NorthEast
                End If

                Me.ChartLabels(0).Visible = True

                'Move each of the dependent axes to their correct coordinates
                For SeriesCount = 1 To _
                                Me.ChartGroups.Group0.ChartData.SeriesList.Count + _
                                Me.ChartGroups.Group1.ChartData.SeriesList.Count
                    'Search the collection for each of the series and groups, and check that
                    'it is suitable for displaying (a SeriesList which was used
                    GroupIndex = Me.ChartLabels(SeriesCount).AttachMethodData.GroupIndex
                    ' Each label carries its own GroupIndex and SeriesIndex from ShowRoller, so
                    ' the reversed order does not matter. The loop only requires labels 1 to the
                    ' series total to be the roller's series labels.
                    SeriesIndex = Me.ChartLabels(SeriesCount).AttachMethodData.SeriesIndex
                    If GetSeriesIndex(SeriesIndex, GroupIndex, XValue, PointIndex) Then

                        'If a suitable SeriesIndex is found, retrieve the value on this data point
                        'and set the label so that it is connected to the current x (GroupMap and
                        'series) and y coordinate (value). Must reconnect the label.
                        Me.ChartLabels(SeriesCount).AttachMethodData.PointIndex = PointIndex
                        ' A Y of Single.MaxValue prints as "-.--" through AutoFormat. A unit is
                        ' appended only when a GraphSettings1 entry matches this group and series.
                        Value = Me.ChartGroups.ChartGroupsCollection(GroupIndex).ChartData.SeriesList(SeriesIndex).Y(PointIndex)
                        UnitIndex = GetIndex(SeriesIndex, GroupIndex)
                        If UnitIndex >= 0 Then
                            Units = GraphSettings1(UnitIndex).Unit
                        Else
                            Units = ""
                        End If
                        Me.ChartLabels(SeriesCount).Text = AutoFormat(Value) & Units

                        Me.ChartLabels(SeriesCount).Visible = True
                    Else
                        Me.ChartLabels(SeriesCount).Visible = False
                    End If
                Next SeriesCount
                ' RollerXPos keeps the pixel passed in, not one recomputed from the snapped X.
                RollerXPos = Xpos
                RollerXPosDobule = XValue
                ' RollerMoved carries the snapped X as a Double on the OLE Automation date scale.
                ' It is raised after every label is updated and before the repaint.
                RaiseEvent RollerMoved(Me, New RollerMovedEventArgs(XValue))
                Me.Refresh()
            End If
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

    'MoveCursorToXValue: This routine just moves to the given xValue as opposed to converting the
    'x-Coordinate to the x-value as done by the MoveCursorToCoord routine.
    'It is used by the ScrollChart routine to move back into the correct place.
    Private Sub MoveCursorToXValue(ByVal xValue As Double)
        ' Unlike MoveCursorToCoord, xValue is clamped to the current axis range and not snapped to
        ' a data step. The date label can therefore show a time between points while the series
        ' labels show the point GetSeriesIndex finds.
        Dim XCoord As Integer
        Dim Value As Single
        Dim SeriesCount As Integer
        Dim UnitIndex, PointIndex As Integer
        Try
            If CurrentUtil = eUtil.Roller Then
                'Please note: the roller XLabel cannot ever be displyed past the maximum
                'xValue of the plot area.

                'Instead of calling get x-interval, interpolate the xcoord manually to whatever present
                'value is passed in

                If xValue < Me.ChartArea.AxisX.Min Then
                    xValue = Me.ChartArea.AxisX.Min
                End If
                If xValue > Me.ChartArea.AxisX.Max Then
                    xValue = Me.ChartArea.AxisX.Max
                End If

                Dim GroupIndex, SeriesIndex As Integer
                Dim Units As String

                'Interpolate
                Dim Fraction As Double = (xValue - Me.ChartArea.AxisX.Min) / (Me.ChartArea.AxisX.Max - Me.ChartArea.AxisX.Min)
                ' This is the inverse of the GetXData mapping, without snapping. With PlotArea at
                ' X 50, 400 wide, and an axis of 0 to 100, xValue 25 maps to 50 + 0.25 * 400 =
                ' 150. A zero-width axis makes Fraction NaN, and CInt fails into the catch.
                XCoord = CInt(Me.ChartArea.PlotArea.Location.X + Fraction * Me.ChartArea.PlotArea.Size.Width)

                Me.ChartLabels(0).AttachMethodData.X = xValue

                If Me.ChartArea.AxisY.Visible Then
                    Me.ChartLabels(0).AttachMethodData.Y = Me.ChartArea.AxisY.Min
                    Me.ChartLabels(0).AttachMethodData.GroupIndex = 0
                ElseIf Me.ChartArea.AxisY2.Visible Then
                    Me.ChartLabels(0).AttachMethodData.Y = Me.ChartArea.AxisY2.Min
                    Me.ChartLabels(0).AttachMethodData.GroupIndex = 1
                End If

                Me.ChartLabels(0).Text = Format(DoubleToDate(xValue), "G")

                'Determine if the X of the roller is over to the extreme right. If
                'so the label should be put to the left of the roller
                If XCoord + Me.ChartLabels(0).Size.Width > Me.ChartArea.Size.Width Then
                    Me.ChartLabels(0).Compass = LabelCompassEnum.NorthWest
                Else
                    Me.ChartLabels(0).Compass = LabelCompassEnum.NorthEast
                End If

                Me.ChartLabels(0).Visible = True

                'Move each of the dependent axes to their correct coordinates
                For SeriesCount = 1 To _
                                Me.ChartGroups.Group0.ChartData.SeriesList.Count + _
                                Me.ChartGroups.Group1.ChartData.SeriesList.Count
                    'Search the collection for each of the series and groups, and check that
                    'it is suitable for displaying (a SeriesList which was used
                    GroupIndex = Me.ChartLabels(SeriesCount).AttachMethodData.GroupIndex
                    SeriesIndex = Me.ChartLabels(SeriesCount).AttachMethodData.SeriesIndex
                    If GetSeriesIndex(SeriesIndex, GroupIndex, xValue, PointIndex) Then

                        'If a suitable SeriesIndex is found, retrieve the value on this data point
                        'and set the label so that it is connected to the current x (GroupMap and
                        'series) and y coordinate (value). Must reconnect the label.
                        Me.ChartLabels(SeriesCount).AttachMethodData.PointIndex = PointIndex
                        Value = Me.ChartGroups.ChartGroupsCollection(GroupIndex).ChartData.SeriesList(SeriesIndex).Y(PointIndex)
                        UnitIndex = GetIndex(SeriesIndex, GroupIndex)
                        If UnitIndex >= 0 Then
                            Units = GraphSettings1(UnitIndex).Unit
                        Else
                            Units = ""
                        End If
                        Me.ChartLabels(SeriesCount).Text = AutoFormat(Value) & Units
                        Me.ChartLabels(SeriesCount).Compass = LabelCompassEnum.NorthEast
                        Me.ChartLabels(SeriesCount).Visible = True
                    Else
                        Me.ChartLabels(SeriesCount).Visible = False
                    End If
                Next SeriesCount
                RollerXPos = XCoord
                RollerXPosDobule = xValue
                RaiseEvent RollerMoved(Me, New RollerMovedEventArgs(xValue))
                Me.Refresh()
            End If
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

    'GetIndex: This function returns the index of the passed series/group combination in the settings
    'array which contains all the active series.
    'If the right GraphSetting is not found, it returns -1
    Private Function GetIndex(ByVal Series As Integer, ByVal Group As Integer) As Integer
        Dim Count As Integer = -1
        GetIndex = -1
        Try
            For Count = 0 To GraphSettings1.Length - 1
                ' YAxis is compared with the group number, and the first match wins. If
                ' GraphSettings1 is Nothing, the catch runs and -1 still comes back.
                If GraphSettings1(Count).YAxis = Group And GraphSettings1(Count).SeriesIndex = Series Then
                    GetIndex = Count
                    Exit For
                End If
            Next

        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Function

    'DoubleToDate: This routine converts a value corresponding to a date held as DateDiff(s) from the
    'reference date.
    Private Function DoubleToDate(ByVal DoubleValue As Double) As DateTime
        Try

            ' CInt rounds rather than truncates, and Seconds then goes negative to compensate.
            ' 45000.75 gives Days = 45001 and Seconds = -21600, which is 45001 days after the base
            ' minus 6 hours: 18:00 on day 45000. The base is the OLE Automation origin, so for
            ' positive values this agrees with ToOADate to the nearest second. On an exception the
            ' DateTime default is returned.
            Dim Days As Integer = CInt(DoubleValue)
            Dim Seconds As Integer = CInt((DoubleValue - Days) * 86400)
            DoubleToDate = DateAdd(DateInterval.Day, Days, New DateTime(1899, 12, 30))
            DoubleToDate = DateAdd(DateInterval.Second, Seconds, DoubleToDate)

        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Function


    'AutoFormat: This function returns the formatting of a value to the current label. It's purpose
    'is to provide a more convenient method of formatting the number. The value 90 will format
    'as 90.00, 5 will format as 5.000 and 0.5 as 0.5000.
    Private Function AutoFormat(ByVal SingleValue As Single) As String
        Try
            If SingleValue = Single.MaxValue Then
                ' Single.MaxValue marks a missing value. The thresholds use the absolute value, so
                ' -12.3 gives "-12.30" and -0.25 gives "-0.2500".
                AutoFormat = "-.--"
            ElseIf Math.Abs(SingleValue) >= 10 Then
                AutoFormat = Format(SingleValue, "0.00")
            ElseIf Math.Abs(SingleValue) >= 1 Then
                AutoFormat = Format(SingleValue, "0.000")
            Else
                AutoFormat = Format(SingleValue, "0.0000")
            End If

        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
            ' A formatting error returns "?" after RoChartException is raised.
            AutoFormat = "?"
        End Try
    End Function
End Class
End Namespace
