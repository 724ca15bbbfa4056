Imports C1.Win.C1Chart

Namespace RoChart

    Partial Public Class RoChart
        Inherits C1Chart

#Region "Properties"

#End Region

#Region "Events"
#End Region

#Region "Variables"


        'Labels

        'Style & Settings

#End Region

#Region "Auto Zoom functions"
        ''' <summary>
        ''' This sets the starting zoom: every series is thinned over its own full X range, then the
        ''' axes are scaled with ScaleReset as the source.
        ''' </summary>
        Public Sub ZoomInit()
            Try
                'This will find the min & max value for Y AXIS and initialise the zoom class to store "original" zoom level
                Dim CompressedXData() As Double
                Dim CompressedYData() As Single
                Dim Index As Integer
                Dim tsZoomData As clZoom.tsZoomData

                ' Compress the series data to min & max only per pixel
                For i As Integer = 0 To Me.ChartGroups.Group0.ChartData.SeriesList.Count - 1
                    Index = GetIndex(i, 0)

                    ' The first and last X values are taken as the full range, so XData must be
                    ' non-empty and in ascending order.
                    CompressedXData = sOriginalData(Index).XData
                    CompressedYData = sOriginalData(Index).YData
                    CompressData(CompressedXData, CompressedYData, sOriginalData(Index).XData(0), sOriginalData(Index).XData(sOriginalData(Index).XData.Length - 1))

                    Me.ChartGroups.Group0.ChartData.SeriesList(i).X.CopyDataIn(CompressedXData)
                    Me.ChartGroups.Group0.ChartData.SeriesList(i).Y.CopyDataIn(CompressedYData)
                Next

                For i As Integer = 0 To Me.ChartGroups.Group1.ChartData.SeriesList.Count - 1
                    Index = GetIndex(i, 1)

                    CompressedXData = sOriginalData(Index).XData
                    CompressedYData = sOriginalData(Index).YData
                    CompressData(CompressedXData, CompressedYData, sOriginalData(Index).XData(0), sOriginalData(Index).XData(sOriginalData(Index).XData.Length - 1))

                    Me.ChartGroups.Group1.ChartData.SeriesList(i).X.CopyDataIn(CompressedXData)
                    Me.ChartGroups.Group1.ChartData.SeriesList(i).Y.CopyDataIn(CompressedYData)
                Next


                tsZoomData.XMin = GetXMin()
                tsZoomData.XMax = GetXMax()

                ' Y AXIS 1
                If Settings.ManualScale Then
                    tsZoomData.Series0Min = Settings.Y1Min
                    tsZoomData.Series0Max = Settings.Y1Max
                    tsZoomData.Series1Min = Me.ChartArea.AxisY2.Min
                    tsZoomData.Series1Max = Me.ChartArea.AxisY2.Max
                    txtScaleY1Min.Text = Settings.Y1Min
                    txtScaleY1Max.Text = Settings.Y1Max
                Else
                    FitGraphToYAxis(False)
                    tsZoomData.Series0Min = Me.ChartArea.AxisY.Min
                    tsZoomData.Series0Max = Me.ChartArea.AxisY.Max
                    tsZoomData.Series1Min = Me.ChartArea.AxisY2.Min
                    tsZoomData.Series1Max = Me.ChartArea.AxisY2.Max

                    ' Only axis Y1 is adjusted here; axis Y2 keeps the range found by
                    ' FitGraphToYAxis.
                    If AlarmZoneSettings.AlarmZonesEnabled AndAlso AlarmZoneSettings.IsAnyEnabled Then
                        ' Widen axis Y1 so the highest high limit and the lowest low limit are in
                        ' view, then add 5% of the widened span on each side. Example: data 10 to
                        ' 50 with limits 0 and 60 gives 0 to 60, diff 60, so the range becomes -3
                        ' to 63.
                        If tsZoomData.Series0Max < (AlarmZoneSettings.HighestHighZoneValue) Then tsZoomData.Series0Max = (AlarmZoneSettings.HighestHighZoneValue)
                        If tsZoomData.Series0Min > (AlarmZoneSettings.LowestLowZoneValue) Then tsZoomData.Series0Min = (AlarmZoneSettings.LowestLowZoneValue)

                        Dim diff As Single = tsZoomData.Series0Max - tsZoomData.Series0Min
                        If tsZoomData.Series0Max < (AlarmZoneSettings.HighestHighZoneValue) + ((diff) * 0.05) Then tsZoomData.Series0Max = (AlarmZoneSettings.HighestHighZoneValue) + ((diff) * 0.05)
                        If tsZoomData.Series0Min > (AlarmZoneSettings.LowestLowZoneValue) - ((diff) * 0.05) Then tsZoomData.Series0Min = (AlarmZoneSettings.LowestLowZoneValue) - ((diff) * 0.05)
                    End If
                End If

                Zoom.InitZoomData()
                Me.ScaleAxes(tsZoomData, eZoomSource.ScaleReset)

            Catch ex As Exception
                RaiseEvent RoChartException(ex.Message, ex.StackTrace)
            End Try
        End Sub

        ''' <summary>
        ''' This zooms about the point X, Y, keeping the current level on the stack for zooming
        ''' back.
        ''' </summary>
        Private Sub ZoomInOut(ByVal X As Integer, ByVal Y As Integer, ByVal Quotient As Single)
            Try
                Const MaxQuotient As Single = 100.0
                Const MinQuotient As Double = 0.01
                ' A Quotient below 1 zooms in and one above 1 zooms out. Outside 0.01 to 100 it is
                ' rejected and reported through RoChartException.
                If Quotient < MinQuotient Or Quotient > MaxQuotient Then Throw New ApplicationException("Quotient invalid (ZoomInOut)")

                'This assumes X & Y fall within the co-ordinates of the actual chart but not 
                'necessarily on a point which is the problem...
                If X <= Me.ChartArea.PlotArea.Location.X Then Exit Sub
                If X >= Me.ChartArea.PlotArea.Location.X + Me.ChartArea.PlotArea.Size.Width Then Exit Sub
                If Y <= Me.ChartArea.PlotArea.Location.Y Then Exit Sub
                If Y >= Me.ChartArea.PlotArea.Location.Y + Me.ChartArea.PlotArea.Size.Height Then Exit Sub
                'This will zoom in/out by a factor between 0.01 and 100 - TO REMAIN AS ORIGINAL DATE/TIME!
                Dim dXMid As Double
                Dim dTemp, sTemp As Single
                Dim ZoomData As clZoom.tsZoomData

                'Push the current zoom level in case user wants to zoom back out
                ZoomData.XMin = Me.ChartArea.AxisX.Min
                ZoomData.XMax = Me.ChartArea.AxisX.Max
                ZoomData.Series0Min = Me.ChartArea.AxisY.Min
                ZoomData.Series0Max = Me.ChartArea.AxisY.Max
                ZoomData.Series1Min = Me.ChartArea.AxisY2.Min
                ZoomData.Series1Max = Me.ChartArea.AxisY2.Max
                Zoom.PushZoomData(ZoomData)

                'Ok, find the new x min and max
                ZoomData.XMin = Me.ChartArea.AxisX.Min
                ZoomData.XMax = Me.ChartArea.AxisX.Max
                ZoomData.Series0Min = Me.ChartArea.AxisY.Min
                ZoomData.Series0Max = Me.ChartArea.AxisY.Max
                ZoomData.Series1Min = Me.ChartArea.AxisY2.Min
                ZoomData.Series1Max = Me.ChartArea.AxisY2.Max

                dXMid = GetXData(X)
                ' The X value under the cursor stays fixed while each side scales by Quotient.
                ' Example: axis 0 to 10, cursor at 4 and Quotient 0.5 give 2 to 7; Quotient 2
                ' gives -4 to 16.
                ZoomData.XMin = dXMid - (dXMid - Me.ChartArea.AxisX.Min) * Quotient
                ZoomData.XMax = dXMid + (Me.ChartArea.AxisX.Max - dXMid) * Quotient

                'Ok, we need to do the same for Y Axis 1
                If Me.ChartGroups.Group0.CoordToDataCoord(X, Y, dTemp, sTemp) AndAlso Not Single.IsInfinity(sTemp) Then
                    ZoomData.Series0Min = sTemp - (sTemp - Me.ChartArea.AxisY.Min) * Quotient
                    ZoomData.Series0Max = sTemp + (Me.ChartArea.AxisY.Max - sTemp) * Quotient
                End If

                'Same again for the right axix
                If Me.ChartGroups.Group1.CoordToDataCoord(X, Y, dTemp, sTemp) AndAlso Not Single.IsInfinity(sTemp) Then
                    ZoomData.Series1Min = sTemp - (sTemp - Me.ChartArea.AxisY2.Min) * Quotient
                    ZoomData.Series1Max = sTemp + (Me.ChartArea.AxisY2.Max - sTemp) * Quotient
                End If

                Me.ScaleAxes(ZoomData, eZoomSource.ZoomInOut)

            Catch ex As Exception
                RaiseEvent RoChartException(ex.Message, ex.StackTrace)
            End Try
        End Sub


        Public Sub ZoomArea(ByVal Area As eZoomArea)
            Dim dtCurrent, dtStart, dtEnd As DateTime
            Try
                ' The period chosen is the one containing the X value from GetXMin, read as an OLE
                ' Automation date.
                dtCurrent = DateTime.FromOADate(GetXMin)

                If Area = eZoomArea.Hour Then
                    dtStart = dtCurrent.Date.AddHours(dtCurrent.Hour)
                    dtEnd = dtCurrent.Date.AddHours(dtCurrent.Hour + 1)

                ElseIf Area = eZoomArea.Day Then
                    dtStart = dtCurrent.Date
                    dtEnd = dtCurrent.Date.AddDays(1)

                ElseIf Area = eZoomArea.Week Then
                    ' Weeks start on Monday. DayOfWeek counts from Sunday = 0, so Sunday becomes
                    ' 6. Example: a Wednesday (3) steps back 2 days, and a Sunday steps back 6.
                    Dim IntDayOfWeek As Integer = dtCurrent.DayOfWeek - 1 '-DayOfWeek. is 0 for the 1st day of the week - Sunday
                    If IntDayOfWeek < 0 Then IntDayOfWeek = 6
                    dtStart = dtCurrent.Date.AddDays(IntDayOfWeek * -1)
                    dtEnd = dtStart.AddDays(7)

                ElseIf Area = eZoomArea.Month Then
                    ' Example: the 15th steps back 14 days to the 1st, and AddMonths then gives
                    ' the 1st of the next month.
                    dtStart = dtCurrent.Date.AddDays((dtCurrent.Day - 1) * -1)
                    dtEnd = dtStart.AddMonths(1)

                ElseIf Area = eZoomArea.Year Then
                    dtStart = dtCurrent.Date.AddDays((dtCurrent.DayOfYear - 1) * -1)
                    dtEnd = dtStart.AddYears(1)

                End If
                Dim ZoomData As clZoom.tsZoomData

                'Push the current zoom level in case user wants to zoom back out
                ZoomData.XMin = Me.ChartArea.AxisX.Min
                ZoomData.XMax = Me.ChartArea.AxisX.Max
                ZoomData.Series0Min = Me.ChartArea.AxisY.Min
                ZoomData.Series0Max = Me.ChartArea.AxisY.Max
                ZoomData.Series1Min = Me.ChartArea.AxisY2.Min
                ZoomData.Series1Max = Me.ChartArea.AxisY2.Max
                Zoom.PushZoomData(ZoomData)

                'Now change the zoom data to what the user wants
                ZoomData.XMin = dtStart.ToOADate
                ZoomData.XMax = dtEnd.ToOADate
                ' Only X changes; both Y ranges stay as they are.
                ZoomData.Series0Min = Me.ChartArea.AxisY.Min
                ZoomData.Series0Max = Me.ChartArea.AxisY.Max
                ZoomData.Series1Min = Me.ChartArea.AxisY2.Min
                ZoomData.Series1Max = Me.ChartArea.AxisY2.Max

                Me.ScaleAxes(ZoomData, eZoomSource.ZoomArea)

            Catch EX As Exception
                RaiseEvent RoChartException(EX.Message, EX.StackTrace)
            End Try
        End Sub

        Private Sub ZoomWindow()
            'This procedure deals with dragging a nice white box around and zooming into that specific area

            Dim dXPos1, dXPos2, dYPos1, dYPos2, dY2Pos1, dY2Pos2 As Single
            Dim dTemp As Integer
            Dim bZoomed As Boolean

            Try
                'First lets make sure the X2 & Y2 coords are greater than X1 & Y1
                If XPos2 < XPos1 Then
                    dTemp = XPos1
                    XPos1 = XPos2
                    XPos2 = dTemp
                End If
                If YPos2 < YPos1 Then
                    dTemp = YPos1
                    YPos1 = YPos2
                    YPos2 = dTemp
                End If

                ' This uses And rather than AndAlso, so both corners are always converted and all
                ' out values are filled even when the first call fails.
                If Me.ChartGroups.Group0.CoordToDataCoord(XPos1, YPos1, dXPos1, dYPos1) And _
                   Me.ChartGroups.Group0.CoordToDataCoord(XPos2, YPos2, dXPos2, dYPos2) Then
                    bZoomed = True
                End If

                If Me.ChartGroups.Group1.CoordToDataCoord(XPos1, YPos1, dXPos1, dY2Pos1) And _
                Me.ChartGroups.Group1.CoordToDataCoord(XPos2, YPos2, dXPos2, dY2Pos2) Then
                    bZoomed = True
                End If

                ' Either group converting the box is enough. The zoom level is pushed only when a
                ' zoom follows.
                If bZoomed Then
                    Dim ZoomData As clZoom.tsZoomData

                    'Push the current zoom level in case user wants to zoom back out
                    ZoomData.XMin = Me.ChartArea.AxisX.Min
                    ZoomData.XMax = Me.ChartArea.AxisX.Max
                    ZoomData.Series0Min = Me.ChartArea.AxisY.Min
                    ZoomData.Series0Max = Me.ChartArea.AxisY.Max
                    ZoomData.Series1Min = Me.ChartArea.AxisY2.Min
                    ZoomData.Series1Max = Me.ChartArea.AxisY2.Max
                    Zoom.PushZoomData(ZoomData)

                    ZoomData.XMin = GetXData(XPos1)
                    ZoomData.XMax = GetXData(XPos2)
                    ' Screen Y grows downward, so the top corner YPos1 maps to the larger data
                    ' value and becomes the maximum. The same holds for the right axis.
                    ZoomData.Series0Min = dYPos2
                    ZoomData.Series0Max = dYPos1
                    ZoomData.Series1Min = dY2Pos2
                    ZoomData.Series1Max = dY2Pos1

                    Me.ScaleAxes(ZoomData, eZoomSource.MouseZoom)
                End If

            Catch ex As Exception
                RaiseEvent RoChartException(ex.Message, ex.StackTrace)
            End Try
        End Sub

        ''' <summary>
        ''' Every zoom path ends here, so the series data, axis limits, zone labels and X format are
        ''' all updated together.
        ''' </summary>
        Public Sub ScaleAxes(ByVal Data As clZoom.tsZoomData, ByVal source As eZoomSource)
            'This will create a new compressed data set and apply it to the axes so that the max max / min points are
            'displayed - it is this procedure which scales the actual axes and is called by the various zoom functions
            Try
                Dim CompressedXData() As Double
                Dim CompressedYData() As Single
                Dim Index As Integer

                ' Each chart series is refilled from sOriginalData, thinned to the points between
                ' XMin and XMax. GetIndex gives the sOriginalData entry for position i in the
                ' group.
                For i As Integer = 0 To Me.ChartGroups.Group0.ChartData.SeriesList.Count - 1
                    Index = GetIndex(i, 0)

                    CompressedXData = sOriginalData(Index).XData
                    CompressedYData = sOriginalData(Index).YData
                    CompressData(CompressedXData, CompressedYData, Data.XMin, Data.XMax)

                    Me.ChartGroups.Group0.ChartData.SeriesList(i).X.CopyDataIn(CompressedXData)
                    Me.ChartGroups.Group0.ChartData.SeriesList(i).Y.CopyDataIn(CompressedYData)
                Next

                ' Compression of series belonging to Y-Axis 2 
                For i As Integer = 0 To Me.ChartGroups.Group1.ChartData.SeriesList.Count - 1
                    'For each series in the seriesList collection, get its correct index from the array.

                    Index = GetIndex(i, 1)

                    CompressedXData = sOriginalData(Index).XData
                    CompressedYData = sOriginalData(Index).YData
                    CompressData(CompressedXData, CompressedYData, Data.XMin, Data.XMax)

                    Me.ChartGroups.Group1.ChartData.SeriesList(i).X.CopyDataIn(CompressedXData)
                    Me.ChartGroups.Group1.ChartData.SeriesList(i).Y.CopyDataIn(CompressedYData)
                Next

                ' The series are recompressed from full-resolution data before the limits change,
                ' so zooming out after zooming in never works on already thinned points.
                Me.ChartArea.AxisX.Min = Data.XMin
                Me.ChartArea.AxisX.Max = Data.XMax

                ' The line below is just a fix to the C1 chart control... This 
                ' line must be invoked twice to get any effect...
                Me.ChartArea.AxisX.Min = Data.XMin

                'Scale the Y axis when no data exist in a series is impossible.
                If Me.ChartGroups.Group0.ChartData.SeriesList.Count > 0 Then
                    ' Infinite limits are skipped, so that axis keeps its previous limit.
                    If Not Single.IsInfinity(Data.Series0Min) Then Me.ChartArea.AxisY.Min = Data.Series0Min
                    If Not Single.IsInfinity(Data.Series0Max) Then Me.ChartArea.AxisY.Max = Data.Series0Max
                End If

                'Scale the Y axis when no data exist in a series is impossible...
                If Me.ChartGroups.Group1.ChartData.SeriesList.Count > 0 Then
                    If Not Single.IsInfinity(Data.Series1Min) Then Me.ChartArea.AxisY2.Min = Data.Series1Min
                    If Not Single.IsInfinity(Data.Series1Max) Then Me.ChartArea.AxisY2.Max = Data.Series1Max
                End If

                ' Zone labels follow the zoom to the right edge when the zones belong to axis Y2,
                ' otherwise to the left edge. ZoneLabels is filled by ShowAlarmZone, which must
                ' have run before this when alarm zones are enabled.
                If AlarmZoneSettings.AlarmZonesEnabled Then
                    For Each label As C1.Win.C1Chart.Label In ZoneLabels
                        If AlarmZoneSettings.AlarmZonesOnY2Axis Then
                            label.AttachMethodData.X = Me.ChartArea.AxisX.Max
                        Else
                            label.AttachMethodData.X = Me.ChartArea.AxisX.Min
                        End If
                    Next
                End If

                If Me.CurrentUtil = eUtil.Roller Then
                    ' ChartLabels(0) must hold date text. Otherwise CDate throws, and the rest of
                    ' the method, including the Zoomed event and Refresh, is skipped.
                    Dim dtPointStart As DateTime = CDate(ChartLabels(0).Text)
                    Dim dXDate As Double = dtPointStart.ToOADate

                    dXDate = GetXInterval(dXDate)
                    MoveCursorToXValue(dXDate)
                End If
                ' This runs after the limits are set because the format is chosen from the new X
                ' range.
                Me.UpdateXAxisFormat()

                ' This is raised before the repaint and carries the requested zoom data and its
                ' source.
                RaiseEvent Zoomed(Me, New ZoomEventArgs(Data, source))

                Me.Refresh()
            Catch ex As Exception
                RaiseEvent RoChartException(ex.Message, ex.StackTrace)
            End Try

        End Sub

#End Region

#Region "Axes Settings"

        ''' <summary>
        ''' This chooses the X annotation format from the visible X span.
        ''' </summary>
        Public Sub UpdateXAxisFormat()
            Try
                Dim MinDay, MaxDay As Integer
                Dim dblTimeSpan As Double

                ' Description values other than these two leave the annotation format as it is.
                If Me.Settings.XAxisDescription = eXAxisDescription.TimeAndDate Then
                    dblTimeSpan = Me.ChartArea.AxisX.Max - Me.ChartArea.AxisX.Min
                    ' Flooring an OLE Automation date gives its day, so equal floors mean both
                    ' ends fall on the same day.
                    MinDay = Math.Floor(Me.ChartArea.AxisX.Min)
                    MaxDay = Math.Floor(Me.ChartArea.AxisX.Max)

                    ' X values are OLE Automation dates in days, so 0.0138... is 1/72 day, which
                    ' is 20 minutes. This test comes first, so a span under 20 minutes that
                    ' crosses midnight still gets the short-span format.
                    If dblTimeSpan < 0.013888888888888888 Then '20 minutes
                        Me.ChartArea.AxisX.AnnoFormat = CType(18, FormatEnum)
                    ElseIf MinDay = MaxDay Then
                        'Same day...
                        Me.ChartArea.AxisX.AnnoFormat = CType(17, FormatEnum)
                    ElseIf dblTimeSpan < 20 Then
                        'Less than 20 days - day & month
                        Me.ChartArea.AxisX.AnnoFormat = CType(13, FormatEnum)
                    Else
                        'More than 20 days (want to include year)
                        Me.ChartArea.AxisX.AnnoFormat = CType(8, FormatEnum)
                    End If
                ElseIf Me.Settings.XAxisDescription = eXAxisDescription.DateOnly Then
                    'Lets work out whether we're showing X days...
                    MinDay = Math.Floor(Me.ChartArea.AxisX.Min)
                    MaxDay = Math.Floor(Me.ChartArea.AxisX.Max)
                    If MinDay = MaxDay Then
                        'Same day...
                        Me.ChartArea.AxisX.AnnoFormat = CType(12, FormatEnum)
                    Else
                        Me.ChartArea.AxisX.AnnoFormat = CType(8, FormatEnum)
                    End If
                End If
            Catch ex As Exception
                RaiseEvent RoChartException(ex.Message, ex.StackTrace)
            End Try
        End Sub
#End Region

#Region "Alarm Zone Functions"
        Public Sub ClearAlarmZone()
            ' The count is read before Clear, and the same number of labels is removed from the
            ' front. This holds because ShowAlarmZone inserts one label per zone at index 0. There
            ' is no Try here, so a failing removal reaches the caller.
            Dim Amount As Integer = Me.ChartArea.PlotArea.AlarmZones.Count
            Me.ChartArea.PlotArea.AlarmZones.Clear()
            If SelectedGraph >= 0 Then Me.UnselectGraph(SelectedGraph)

            For i As Integer = 0 To Amount - 1
                Me.ChartLabels.LabelsCollection.RemoveAt(0)
            Next
        End Sub

        ''' <summary>
        ''' This rebuilds the six alarm zones and their limit labels from AlarmZoneSettings,
        ''' replacing any shown before.
        ''' </summary>
        Public Sub ShowAlarmZone()
            Dim LowPrioZoneLow As New AlarmZone
            Dim LowPrioZoneHigh As New AlarmZone

            Dim MidPrioZoneLow As New AlarmZone
            Dim MidPrioZoneHigh As New AlarmZone

            Dim HighPrioZoneLow As New AlarmZone
            Dim HighPrioZoneHigh As New AlarmZone

            Try
                ' Calculate the near- and far extents
                Dim NearMin As Single = Single.MaxValue
                Dim FarMax As Single = Single.MinValue

                ' The X extent is taken from group 0 only, and each zone is padded by 2 X units
                ' beyond it on both sides.
                For Each csdsSeries As ChartDataSeries In Me.ChartGroups.ChartGroupsCollection(0).ChartData.SeriesList
                    NearMin = CType(Math.Min(csdsSeries.MinX, NearMin), Single)
                    FarMax = CType(Math.Max(csdsSeries.MaxX, FarMax), Single)
                Next

                ClearAlarmZone()

                With LowPrioZoneLow
                    .ForeColor = AlarmZoneSettings.LowPrioColor
                    .Name = "LowPrioAlertZoneLow"
                    .PatternStyle = Drawing2D.HatchStyle.BackwardDiagonal
                    .PatternVisible = True
                    .NearExtent = NearMin - 2.0F
                    .FarExtent = FarMax + 2.0F
                    ' Low zones run from -10000000 up to their limit and high zones from their
                    ' limit up to 10000000, covering everything beyond the limit within that
                    ' range.
                    .LowerExtent = -10000000.0
                    .UpperExtent = AlarmZoneSettings.LowPrioLowZoneLimit
                    .Visible = AlarmZoneSettings.LowPrioLowZoneEnabled
                End With

                With LowPrioZoneHigh
                    .ForeColor = AlarmZoneSettings.LowPrioColor
                    .Name = "LowPrioAlertZoneHigh"
                    .PatternStyle = Drawing2D.HatchStyle.BackwardDiagonal
                    .PatternVisible = True
                    .NearExtent = NearMin - 2.0F
                    .FarExtent = FarMax + 2.0F
                    .LowerExtent = AlarmZoneSettings.LowPrioHighZoneLimit
                    .UpperExtent = 10000000.0
                    .Visible = AlarmZoneSettings.LowPrioHighZoneEnabled
                End With

                With MidPrioZoneLow
                    .ForeColor = AlarmZoneSettings.MidPrioColor
                    .Name = "MidPrioAlertZoneLow"
                    .PatternStyle = Drawing2D.HatchStyle.BackwardDiagonal
                    .PatternVisible = True
                    .NearExtent = NearMin - 2.0F
                    .FarExtent = FarMax + 2.0F
                    .LowerExtent = -10000000.0
                    .UpperExtent = AlarmZoneSettings.MidPrioLowZoneLimit
                    .Visible = AlarmZoneSettings.MidPrioLowZoneEnabled
                End With

                With MidPrioZoneHigh
                    .ForeColor = AlarmZoneSettings.MidPrioColor
                    .Name = "MidPrioAlertZoneHigh"
                    .PatternStyle = Drawing2D.HatchStyle.BackwardDiagonal
                    .PatternVisible = True
                    .NearExtent = NearMin - 2.0F
                    .FarExtent = FarMax + 2.0F
                    .LowerExtent = AlarmZoneSettings.MidPrioHighZoneLimit
                    .UpperExtent = 10000000.0
                    .Visible = AlarmZoneSettings.MidPrioHighZoneEnabled
                End With

                With HighPrioZoneLow
                    .ForeColor = AlarmZoneSettings.HighPrioColor
                    .Name = "HighPrioAlertZoneLow"
                    .PatternStyle = Drawing2D.HatchStyle.BackwardDiagonal
                    .PatternVisible = True
                    .NearExtent = NearMin - 2.0F
                    .FarExtent = FarMax + 2.0F
                    .LowerExtent = -10000000.0
                    .UpperExtent = AlarmZoneSettings.HighPrioLowZoneLimit
                    .Visible = AlarmZoneSettings.HighPrioLowZoneEnabled
                End With

                With HighPrioZoneHigh
                    .ForeColor = AlarmZoneSettings.HighPrioColor
                    .Name = "HighPrioAlertZoneHigh"
                    .PatternStyle = Drawing2D.HatchStyle.BackwardDiagonal
                    .PatternVisible = True
                    .NearExtent = NearMin - 2.0F
                    .FarExtent = FarMax + 2.0F
                    .LowerExtent = AlarmZoneSettings.HighPrioHighZoneLimit
                    .UpperExtent = 10000000.0
                    .Visible = AlarmZoneSettings.HighPrioHighZoneEnabled
                End With


                Dim Labels As New List(Of KeyValuePair(Of Boolean, Single))
                Labels.Add(New KeyValuePair(Of Boolean, Single)(AlarmZoneSettings.LowPrioLowZoneEnabled, AlarmZoneSettings.LowPrioLowZoneLimit))
                Labels.Add(New KeyValuePair(Of Boolean, Single)(AlarmZoneSettings.LowPrioHighZoneEnabled, AlarmZoneSettings.LowPrioHighZoneLimit))

                Labels.Add(New KeyValuePair(Of Boolean, Single)(AlarmZoneSettings.MidPrioLowZoneEnabled, AlarmZoneSettings.MidPrioLowZoneLimit))
                Labels.Add(New KeyValuePair(Of Boolean, Single)(AlarmZoneSettings.MidPrioHighZoneEnabled, AlarmZoneSettings.MidPrioHighZoneLimit))

                Labels.Add(New KeyValuePair(Of Boolean, Single)(AlarmZoneSettings.HighPrioLowZoneEnabled, AlarmZoneSettings.HighPrioLowZoneLimit))
                Labels.Add(New KeyValuePair(Of Boolean, Single)(AlarmZoneSettings.HighPrioHighZoneEnabled, AlarmZoneSettings.HighPrioHighZoneLimit))

                ZoneLabels = New List(Of C1.Win.C1Chart.Label)
                Dim pos As Integer = 0
                For Each kvp As KeyValuePair(Of Boolean, Single) In Labels
                    ' Each label is inserted at index 0, so the collection holds them in reverse
                    ' order while ZoneLabels keeps the listed order. ClearAlarmZone relies on them
                    ' sitting at the front.
                    Me.ChartLabels.LabelsCollection.InsertNewLabel(0)
                    Me.ChartLabels(0).AttachMethod = AttachMethodEnum.DataCoordinate
                    Me.ChartLabels(0).Connected = True
                    Me.ChartLabels(0).Offset = 10
                    Me.ChartLabels(0).Style.BackColor = Color.LightGoldenrodYellow
                    Me.ChartLabels(0).AttachMethodData.GroupIndex = 0
                    Me.ChartLabels(0).AttachMethodData.Y = kvp.Value
                    Me.ChartLabels(0).Text = AutoFormat(kvp.Value)
                    Me.ChartLabels(0).Compass = LabelCompassEnum.West
                    ' Even positions are low limits, labelled to the North; high limits are
                    ' labelled to the West.
                    If pos Mod 2 = 0 Then Me.ChartLabels(0).Compass = LabelCompassEnum.North
                    Me.ChartLabels(0).AttachMethodData.X = Me.ChartArea.AxisX.Min
                    ' Disabled limits still get a hidden label, so there are always six labels for
                    ' the six zones.
                    Me.ChartLabels(0).Visible = kvp.Key

                    ZoneLabels.Add(Me.ChartLabels(0))
                    pos += 1
                Next

                'Create the collections with the limit as key ... 
                Dim prioZoneLowList As List(Of KeyValuePair(Of Double, AlarmZone)) = New List(Of KeyValuePair(Of Double, AlarmZone))
                ' High zones are keyed by the negated lower limit, so the same sorter orders them
                ' in the opposite sense to the low zones, which are keyed by upper limit.
                prioZoneLowList.Add(New KeyValuePair(Of Double, AlarmZone)(-LowPrioZoneHigh.LowerExtent, LowPrioZoneHigh))
                prioZoneLowList.Add(New KeyValuePair(Of Double, AlarmZone)(-MidPrioZoneHigh.LowerExtent, MidPrioZoneHigh))
                prioZoneLowList.Add(New KeyValuePair(Of Double, AlarmZone)(-HighPrioZoneHigh.LowerExtent, HighPrioZoneHigh))
                prioZoneLowList.Sort(New ZoneListSorter())

                Dim prioZoneHighList As List(Of KeyValuePair(Of Double, AlarmZone)) = New List(Of KeyValuePair(Of Double, AlarmZone))
                prioZoneHighList.Add(New KeyValuePair(Of Double, AlarmZone)(HighPrioZoneLow.UpperExtent, HighPrioZoneLow))
                prioZoneHighList.Add(New KeyValuePair(Of Double, AlarmZone)(MidPrioZoneLow.UpperExtent, MidPrioZoneLow))
                prioZoneHighList.Add(New KeyValuePair(Of Double, AlarmZone)(LowPrioZoneLow.UpperExtent, LowPrioZoneLow))
                prioZoneHighList.Sort(New ZoneListSorter())

                ZoneLimits = New Dictionary(Of AlarmZone, Single)

                ' Zones are added in sorted order. Disabled zones are added too, hidden, which
                ' keeps the zone count at six for ClearAlarmZone.
                For Each kvp As KeyValuePair(Of Double, AlarmZone) In prioZoneLowList
                    Me.ChartArea.PlotArea.AlarmZones.Add(kvp.Value)
                    ZoneLimits.Add(kvp.Value, kvp.Value.LowerExtent)
                Next

                For Each kvp As KeyValuePair(Of Double, AlarmZone) In prioZoneHighList
                    Me.ChartArea.PlotArea.AlarmZones.Add(kvp.Value)
                    ZoneLimits.Add(kvp.Value, kvp.Value.UpperExtent)
                Next

            Catch ex As Exception
                RaiseEvent RoChartException(ex.Message, ex.StackTrace)
            End Try
        End Sub

#End Region

#Region "Employed by all  Labels"
        ''' <summary>
        ''' This saves the edited text to a label, or deletes the label when the text is empty.
        ''' </summary>
        Private Sub SaveLabel(ByVal Index As Integer)
            Try
                If Index >= Me.ChartLabels.LabelsCollection.Count Then Throw New ApplicationException("Index Out of Range (SaveLabel)")

                'get the series and group index of the label we are saving
                Dim lbl As C1.Win.C1Chart.Label = Me.ChartLabels.LabelsCollection(Me.SelectedLabel)
                ' Series and group are read before a possible removal, so LabelChanged still
                ' reports them after a delete.
                Dim SeriesIndex As Integer = lbl.AttachMethodData.SeriesIndex
                Dim GroupIndex As Integer = lbl.AttachMethodData.GroupIndex

                ' An empty text deletes the label and lowers the user label count.
                If txtLabelEditor.TextLength > 0 Then
                    Me.ChartLabels(Index).Text = txtLabelEditor.Text
                Else
                    'User has deleted the label by deleting all the text
                    Me.ChartLabels.LabelsCollection.RemoveAt(SelectedLabel)
                    NumberOfUserLabels -= 1
                End If

                txtLabelEditor.Visible = False
                ' A value of -1 means nothing is selected; clearing both ends the edit.
                SelectedGraph = -1
                SelectedLabel = -1

                RaiseEvent LabelChanged(Me, New LabelChangedEventArgs(SeriesIndex, GroupIndex))
                Me.Focus()
            Catch ex As Exception
                RaiseEvent RoChartException(ex.Message, ex.StackTrace)
            End Try
        End Sub
#End Region

    End Class


End Namespace
