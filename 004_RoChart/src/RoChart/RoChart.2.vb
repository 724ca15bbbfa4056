' Part of a chart control built on C1Chart: it thins series data, loads new data into series, sets
' series visibility and axis captions, and handles the mouse, keyboard and timer events that drive
' zooming, scrolling, the roller and label placement. UpdateGraph keeps the full arrays in
' sOriginalData and gives the chart a thinned copy made by CompressData. The mouse handlers work
' as a small state machine. MouseMove picks ClickEventMode and the cursor from where the pointer
' is, MouseDown records the start point and arms the zoom rectangle, and MouseUp acts on the
' chosen mode and then resets it to SelectGraph. The two Y1 scale text boxes restart a one-second
' timer, and its Tick applies the typed bounds.
Namespace RoChart
Partial Public Class RoChart
    Inherits C1.Win.C1Chart.C1Chart

#Region " Declare Functions for self-made Optionset "

#End Region

#Region " Declare variables and events "

    ''' <summary>
    ''' Cursors loaded from embedded resources, cached per instance by GetResCursor; each stays
    ''' Nothing until the pointer first needs it.
    ''' </summary>
    Private mCurRollerLeft As System.Windows.Forms.Cursor
    Private mCurRollerRight As System.Windows.Forms.Cursor
    Private mCurLupeIn As System.Windows.Forms.Cursor

    ''' <summary>
    ''' Loads the cursor resource named ResName, found next to this type, the first time it is asked
    ''' for. Cached is ByRef, so the new cursor is written back into the caller's field and later
    ''' calls return that same object without loading it again.
    ''' </summary>
    Private Function GetResCursor(ByRef Cached As System.Windows.Forms.Cursor, ByVal ResName As String) As System.Windows.Forms.Cursor
        If Cached Is Nothing Then Cached = New System.Windows.Forms.Cursor(Me.GetType(), ResName)
        Return Cached
    End Function

#End Region

#Region " Compress Data "

    ''' <summary>
    ''' Thins a series to roughly MAX_ARRAY_SIZE points within XMin..XMax, replacing the ByRef
    ''' arrays in place. Both arrays stay unchanged when data reduction is off, when there are fewer
    ''' than 1000 points, when X is not in ascending order, or when an exception is raised and
    ''' reported. XData must be sorted ascending and YData must be at least as long as XData.
    ''' </summary>
    Private Sub CompressData(ByRef XData() As Double, ByRef YData() As Single, ByVal XMin As Double, ByVal XMax As Double)

        ' Threshold for thinning and target size for the thinned output.
        Const MAX_ARRAY_SIZE As Integer = 1000

        Dim i As Integer 'Counter
        Dim j As Integer 'Counter
        Dim l As Integer 'Iteration Steps
        Dim DataDif As Integer 'Difference between min and max Xindex
        Dim XMinIndex As Integer 'Index in X-Data-Array

        Dim XMaxIndex As Integer 'Index in X-Data-Array
        Dim NewXData() As Double
        Dim NewYData() As Single

        Try

            ' Abort if datareduction is off
            If Not Settings.DataReduction Then Exit Sub
            ' Abort if Datflength is < MAX_ARRAY_SIZE
            If XData.Length < MAX_ARRAY_SIZE Then Exit Sub

            ' Check if Xmin or Xmax exeeds Xdata and adjust
            If XMin < XData(0) Then XMin = XData(0)
            ' Clamping only pulls the bounds toward the data range, so a window lying entirely
            ' outside the data is still caught by the next test.
            If XMax > XData(XData.Length - 1) Then XMax = XData(XData.Length - 1)

            ' If data off screen then vanish data and exit
            If (XMax < XData(0)) Or (XMin > XData(XData.Length - 1)) Then
                ' Both arrays become Nothing, so the caller receives no data for a window that
                ' shows none of it.
                XData = Nothing
                YData = Nothing
                Exit Sub
            End If

            ' Checks that X never decreases, because the index searches below rely on sorted data.
            ' Equal neighbours are allowed.
            Dim PrevVal As Double = Double.MinValue

            ' Any drop in X ends the method with the arrays untouched, so such data is drawn
            ' unthinned.
            For i = 0 To XData.Length - 1
                If XData(i) < PrevVal Then Exit Sub
                PrevVal = XData(i)
            Next i

            ' Searching for XMinIndex
            For i = 0 To XData.Length - 1
                ' Takes the first point at or after XMin. XMin was clamped to XData(0), so a point
                ' is always found.
                If XData(i) >= XMin Then
                    XMinIndex = i
                    Exit For
                End If
            Next

            ' Searching for XMaxIndex
            For i = i To XData.Length - 1
                If XData(i) >= XMax Then
                    XMaxIndex = i
                    Exit For
                End If
            Next

            ' Calculate necessary Iterration steps
            DataDif = XMaxIndex - XMinIndex + 1
            j = XMinIndex
            ' l is the stride. Integer division gives 0 when the window holds fewer than 1000
            ' points, and 1 up to 1999 points.
            l = DataDif \ MAX_ARRAY_SIZE
            If l = 0 Then
                ' Window below 1000 points: the slice is copied as it is, which only trims the
                ' data outside the window.
                ReDim NewXData(DataDif - 1)
                ReDim NewYData(DataDif - 1)
                ' If Difference pf MinMax < 1000 then dont compress, but cut off unneeded data
                For i = 0 To DataDif - 1
                    NewXData(i) = XData(j + i)
                    NewYData(i) = YData(j + i)
                Next i
            Else
                ' Else redim new arrays with 1000 values and paste data
                ReDim NewXData(CInt(DataDif / l - 1))
                ReDim NewYData(CInt(DataDif / l - 1))
                For i = 0 To NewXData.Length - 1
                    NewXData(i) = XData(j + i * l)
                    NewYData(i) = YData(j + i * l)
                Next i
            End If

            ' Add Max-Values to end of array to follow zoom
            If NewXData(NewXData.Length - 1) <= XMax Then
                ' ReDim Preserve to the current Length adds exactly one slot while keeping the
                ' existing values.
                ReDim Preserve NewXData(NewXData.Length)
                ReDim Preserve NewYData(NewYData.Length)
                NewXData(NewXData.Length - 1) = XData(XData.Length - 1)
                NewYData(NewXData.Length - 1) = YData(YData.Length - 1)
            End If

            ' Hands the new arrays back through ByRef. Up to here the caller's arrays were only
            ' read.
            XData = NewXData
            YData = NewYData

        Catch ex As Exception
            ' Errors are reported through the control's event instead of being thrown, so a
            ' failure leaves the series data as it was passed in.
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

#Region " Update Graph "

    ''' <summary>
    ''' Loads new data and style into the series linked to graph slot Index and returns True on
    ''' success. It returns False and changes nothing when Index is past the last slot or when XData
    ''' is Nothing or has fewer than 2 points. NewSettings is only read, even though it is passed
    ''' ByRef.
    ''' </summary>
    Function UpdateGraph(ByVal Index As Integer, ByRef NewSettings As GraphSettings, ByVal XData() As Double, ByVal YData() As Single) As Boolean
        '//////////////////////////////////////////////////////////
        ' Purpose   : update graphsettings
        ' Accepts   : 
        '           : ByVal Index As Integer
        '           : ByRef NewSettings As GraphSettings
        '           : ByVal XData() As Double,
        '           : ByVal YData() As single
        ' Returns   : Boolean
        ' Remarks   : none
        '//////////////////////////////////////////////////////////

        Dim YAx As Integer
        Dim SerieIndex As Integer

        ' False is the result for every early exit, including Exit Try.
        UpdateGraph = False

        Try
            If Index <= GraphSettings1.Length - 1 Then

                ' Checks if data shall be visualized
                If (XData Is Nothing) OrElse XData.Length < 2 Then Exit Try
                ' Copy settings into GraphSettings
                GraphSettings1(Index).YAxis = NewSettings.YAxis
                ' Only YAxis, Name and Description are taken from NewSettings. SeriesIndex and the
                ' other fields keep the values already held in GraphSettings1.
                GraphSettings1(Index).Name = NewSettings.Name
                GraphSettings1(Index).Description = NewSettings.Description
                ' Get graph settings
                YAx = GraphSettings1(Index).YAxis
                ' YAxis selects the chart group, 0 or 1, and SeriesIndex selects the series inside
                ' that group.
                SerieIndex = GraphSettings1(Index).SeriesIndex
                ' Modify serie settings
                With Me.ChartGroups.ChartGroupsCollection(YAx).ChartData(SerieIndex)
                    .Label = NewSettings.Name
                    ' Styles repeat every 24 graphs, so Index 25 uses style 1. The colour is
                    ' shifted by ColorOffset, so graphs can change colour without changing line
                    ' pattern or symbol.
                    .LineStyle.Thickness = Settings.GraphStyle(Index Mod 24).Thickness
                    .FitType = C1.Win.C1Chart.FitTypeEnum.Line
                    .SymbolStyle.Shape = Settings.GraphStyle(Index Mod 24).Symbol
                    .LineStyle.Color = Settings.GraphStyle((Index + ColorOffset) Mod 24).Color
                    .LineStyle.Pattern = Settings.GraphStyle(Index Mod 24).LineStyle

                    ' Save Originaldata
                    sOriginalData(Index).XData = XData
                    sOriginalData(Index).YData = YData
                    ' In default view thinning uses the full X range set below, else the current X axis range.
                    CompressData(XData, YData, If(Zoom.DefaultView, XData(0), Me.ChartArea.AxisX.Min), If(Zoom.DefaultView, XData(XData.Length - 1), Me.ChartArea.AxisX.Max))
                    ' Copy data to serie
                    .X.CopyDataIn(XData)
                    .Y.CopyDataIn(YData)

                End With
                If Zoom.DefaultView Then
                    ' In default view the X axis is stretched to the full span of the new data.
                    ' This is done after the copy, and it uses the stored original arrays because
                    ' the thinned ones may be shorter.
                    Me.ChartArea.AxisX.Max = sOriginalData(Index).XData(sOriginalData(Index).XData.Length - 1)
                    Me.ChartArea.AxisX.Min = sOriginalData(Index).XData(0)
                End If
                UpdateGraph = True
            End If

        Catch ex As Exception
            UpdateGraph = False
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try

    End Function

#End Region

#Region " SetVisibleState "

    ''' <summary>
    ''' Shows or hides one graph's series and its legend entry, and records the new state in
    ''' GraphSettings1. Call UpdateAxisDescription afterwards, because the axis captions depend on
    ''' the VisibleState values set here. An Index past the last slot returns False and changes
    ''' nothing.
    ''' </summary>
    Public Function UpdateVisibleState(ByVal Index As Integer, ByVal VisibleState As Boolean) As Boolean
        '//////////////////////////////////////////////////////////
        ' Purpose   : sets the visiblility state for 
        '           : one graph
        '           : but does not update the axis description
        ' Accepts   : Index as Integer, visiblestate
        ' Returns   : Boolean
        ' Remarks   : none
        '//////////////////////////////////////////////////////////
        Dim YAx As Integer
        Dim SerieIndex As Integer

        UpdateVisibleState = False
        ' Check if visibstate shall be changed
        If Index <= GraphSettings1.Length - 1 Then
            Try
                YAx = GraphSettings1(Index).YAxis
                SerieIndex = GraphSettings1(Index).SeriesIndex
                If VisibleState Then
                    ' VisibleState in GraphSettings1 has to follow the series Display, because
                    ' UpdateAxisDescription counts visible graphs from GraphSettings1 and not from
                    ' the chart.
                    GraphSettings1(Index).VisibleState = GraphSettings.eVisibleState.Visible
                    Me.ChartGroups.ChartGroupsCollection(YAx).ChartData.SeriesList(SerieIndex).Display = C1.Win.C1Chart.SeriesDisplayEnum.Show
                    Me.ChartGroups.ChartGroupsCollection(YAx).ChartData.SeriesList(SerieIndex).LegendEntry = True
                Else
                    GraphSettings1(Index).VisibleState = GraphSettings.eVisibleState.Unvisible
                    Me.ChartGroups.ChartGroupsCollection(YAx).ChartData.SeriesList(SerieIndex).Display = C1.Win.C1Chart.SeriesDisplayEnum.Hide
                    Me.ChartGroups.ChartGroupsCollection(YAx).ChartData.SeriesList(SerieIndex).LegendEntry = False
                End If
                UpdateVisibleState = True
            Catch ex As Exception
                UpdateVisibleState = False
                RaiseEvent RoChartException(ex.Message, ex.StackTrace)
            End Try
        End If
    End Function

#End Region

#Region " Change axis description "

    ''' <summary>
    ''' Sets each Y axis caption from the visible graphs assigned to it. For example, two visible
    ''' graphs on axis 0 and one on axis 1 leave AxisY blank and put the single graph's name on
    ''' AxisY2. It also hides the legend. In roller mode it moves label 0 to the bottom of whichever
    ''' Y axis is shown.
    ''' </summary>
    Sub UpdateAxisDescription()
        '//////////////////////////////////////////////////////////
        ' Purpose   : changes the description of
        '           : both y-axis depending on the number
        '           : of active y-axis's
        ' Accepts   : Nothing
        ' Returns   : Nothing
        ' Remarks   : none
        '//////////////////////////////////////////////////////////
        Dim Y1Active As Integer
        Dim Y2Active As Integer
        Dim Y1Last As Integer
        Dim Y2Last As Integer

        Try
            ' Count active Axes and check which one is active last
            For i As Integer = 0 To GraphSettings1.Length - 1
                ' Group 0 is the left Y axis and group 1 the right one. The last matching index is
                ' kept so its name can be shown when it is the only visible graph on that axis.
                If (GraphSettings1(i).YAxis = 0) And (GraphSettings1(i).VisibleState = GraphSettings.eVisibleState.Visible) Then
                    Y1Active += 1
                    Y1Last = i
                End If
                If (GraphSettings1(i).YAxis = 1) And (GraphSettings1(i).VisibleState = GraphSettings.eVisibleState.Visible) Then
                    Y2Active += 1
                    Y2Last = i
                End If
            Next
            ' if only one active axis then show description
            If (Y1Active = 1) And (Not HideYAxisText) Then
                Me.ChartArea.AxisY.Text = GraphSettings1(Y1Last).Name
            Else
                Me.ChartArea.AxisY.Text = ""
            End If
            If (Y2Active = 1) And (Not HideYAxisText) Then
                Me.ChartArea.AxisY2.Text = GraphSettings1(Y2Last).Name
            Else
                Me.ChartArea.AxisY2.Text = ""
            End If
            ' Hide legend
            Me.Legend.Visible = False
            ' If Utiltiy "Roller" is selected then user wants precise alignment to value and not a redraw
            If CurrentUtil = eUtil.Roller Then
                ' Refresh comes first so the axis Min values read below reflect the layout just
                ' changed.
                Me.Refresh()
                If Me.ChartArea.AxisY.Visible Then
                    ' Puts label 0 on the bottom edge of the left Y axis. The right axis is used
                    ' only when the left one is hidden.
                    Me.ChartLabels(0).AttachMethodData.Y = ChartArea.AxisY.Min
                    Me.ChartLabels(0).AttachMethodData.GroupIndex = 0
                Else
                    If Me.ChartArea.AxisY2.Visible Then
                        Me.ChartLabels(0).AttachMethodData.Y = ChartArea.AxisY2.Min
                        Me.ChartLabels(0).AttachMethodData.GroupIndex = 1
                    End If
                End If
            End If
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

#Region " Manual Push CurrentZoomData "

    ''' <summary>
    ''' Pushes the current X, Y1 and Y2 axis ranges onto the zoom history, so the present view can
    ''' be returned to later. The Y bounds are narrowed to Single to fit tsZoomData.
    ''' </summary>
    Sub ManualPushCurrentZoomData()

        Dim sCZoom As clZoom.tsZoomData

        sCZoom.XMin = Me.ChartArea.AxisX.Min
        sCZoom.XMax = Me.ChartArea.AxisX.Max
        sCZoom.Series0Min = CSng(Me.ChartArea.AxisY.Min)
        sCZoom.Series0Max = CSng(Me.ChartArea.AxisY.Max)
        sCZoom.Series1Min = CSng(Me.ChartArea.AxisY2.Min)
        sCZoom.Series1Max = CSng(Me.ChartArea.AxisY2.Max)
        Zoom.PushZoomData(sCZoom)

    End Sub

#End Region

#Region " Events "

#Region " Events Chart "

    ''' <summary>
    ''' DoubleClick carries no mouse position, so this uses the point saved by MouseDown. Edits the
    ''' label under that point unless the context menu is disabled.
    ''' </summary>
    Private Sub Chart_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick

        Dim Index As Integer

        Try
            ' Searching Label to change on Position of Mouse
            Index = SearchLabel(XPos1, YPos1)
            If (Index > -1) And Not ContextMenuStripDisabled Then
                EditLabel(Index)
            End If

        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Records the press point as both corners of the zoom rectangle, so it starts with zero size.
    ''' MouseMove then updates the second corner and MouseUp acts on it.
    ''' </summary>
    Private Sub Chart_MouseDown(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown

        Try

            XPos1 = e.X
            YPos1 = e.Y
            XPos2 = e.X
            YPos2 = e.Y

            ' A label still being edited is saved before the new click is handled.
            If txtLabelEditor.Visible Then
                SaveLabel(SelectedLabel)
            End If

            If e.Button = Windows.Forms.MouseButtons.Left Then
                If (e.X >= Me.ChartArea.PlotArea.Location.X) And (e.X <= Me.ChartArea.PlotArea.Location.X + Me.ChartArea.PlotArea.Size.Width) Then
                    If (e.Y >= Me.ChartArea.PlotArea.Location.Y) And (e.Y <= Me.ChartArea.PlotArea.Location.Y + Me.ChartArea.PlotArea.Size.Height) Then
                        ' A left press arms rectangle zooming only inside the plot area. Presses
                        ' elsewhere keep the previous ZoomStatus, which MouseUp always resets.
                        ZoomStatus = eDrawRectangle.MOUSE_DOWN
                    End If
                End If
            ElseIf e.Button = Windows.Forms.MouseButtons.Right And SelectedGraph = -1 And CurrentUtil = eUtil.Selector Then 'set selected label
                ' Right click in selector mode with no graph selected: a label hit comes first,
                ' and a graph is selected only when no label lies under the pointer.
                SelectedLabel = SearchLabel(e.X, e.Y)
                If SelectedLabel = -1 Then 'and selected graph
                    If SelectGraph(e.X, e.Y) Then
                        Me.Refresh()
                    End If
                End If
            End If

        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Carries out the action that MouseMove chose through ClickEventMode or CurrentUtil, then
    ''' resets both ZoomStatus and ClickEventMode. Every mode therefore lasts for one click until
    ''' MouseMove sets it again.
    ''' </summary>
    Private Sub Chart_MouseUp(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp

        Dim Index As Integer
        Dim XData As Double
        Dim YData As Double
        Dim YAxIndex As Integer
        Dim SeriesIndex As Integer
        Dim PointIndex As Integer

        Try

            If e.Button = Windows.Forms.MouseButtons.Left Then
                'Zoom 'in' if left button is pressed
                If (ClickEventMode = eClickEvent.ZoomWindow) Then
                    If ZoomStatus = eDrawRectangle.MOUSE_MOVE Then
                        ZoomStatus = eDrawRectangle.INACTIVE
                        ' A drag under 10 pixels in either direction only redraws to remove the
                        ' rectangle. For example, a drag from (100,100) to (105,200) has an X span
                        ' of 5 and does not zoom.
                        If (XPos2 - XPos1 < 10 And XPos2 - XPos1 > -10) Or (YPos2 - YPos1 < 10 And YPos2 - YPos1 > -10) Then
                            Me.Refresh()
                        Else
                            ZoomWindow()                        ' Calc x-y-Value
                        End If
                    End If
                ElseIf ClickEventMode = eClickEvent.ScrollLeft Then
                    ScrollChart(eScrollDirection.LEFT, Settings.ScrollFactor)
                ElseIf ClickEventMode = eClickEvent.ScrollRight Then
                    ScrollChart(eScrollDirection.RIGHT, Settings.ScrollFactor)
                ElseIf ClickEventMode = eClickEvent.ScrollUp Then
                    ScrollChart(eScrollDirection.UP, Settings.ScrollFactor)
                ElseIf ClickEventMode = eClickEvent.ScrollDown Then
                    ScrollChart(eScrollDirection.DOWN, Settings.ScrollFactor)
                ElseIf ClickEventMode = eClickEvent.RollerRight Then
                    MoveRoller(1)
                ElseIf ClickEventMode = eClickEvent.RollerLeft Then
                    MoveRoller(-1)
                ElseIf ClickEventMode = eClickEvent.AddLabel Then
                    ' Label placement always works on the most recently added label.
                    Index = Me.ChartLabels.LabelsCollection.Count - 1
                    Me.ChartLabels(Index).AttachMethod = C1.Win.C1Chart.AttachMethodEnum.DataCoordinate
                    ' Converts the pixel point to data values on group 0. When group 0 gives an
                    ' infinite Y, the point is converted again on group 1 and the label is tied to
                    ' that group.
                    If Me.ChartGroups.Group0.CoordToDataCoord(e.X, e.Y, XData, YData) Then
                        Me.ChartLabels(Index).AttachMethodData.GroupIndex = 0
                        ' SeriesIndex -1 ties the label to a free data point and not to a series.
                        Me.ChartLabels(Index).AttachMethodData.SeriesIndex = -1
                        'if there is no original value for Y (e.g. external grid) check other group
                        If Single.IsInfinity(CSng(YData)) Then
                            Me.ChartGroups.Group1.CoordToDataCoord(e.X, e.Y, XData, YData)
                            Me.ChartLabels(Index).AttachMethodData.GroupIndex = 1
                        End If
                        Me.ChartLabels(Index).AttachMethodData.X = XData
                        Me.ChartLabels(Index).AttachMethodData.Y = YData
                    End If
                    EditLabel(Index)
                ElseIf ClickEventMode = eClickEvent.AttachLabel Then
                    ' Attaching needs a selected graph: SelectedGraph is used as an index into
                    ' GraphSettings1.
                    Index = Me.ChartLabels.LabelsCollection.Count - 1
                    ' Compute XValue of Mouse
                    XData = GetXData(e.X)
                    YAxIndex = GraphSettings1(SelectedGraph).YAxis
                    SeriesIndex = GraphSettings1(SelectedGraph).SeriesIndex
                    ' Compute YValue of Mouse
                    If GetSeriesIndex(SeriesIndex, YAxIndex, XData, PointIndex) Then
                        ' Store Values in label.Attachmethoddata and set this position                       
                        YData = Me.ChartGroups.ChartGroupsCollection(YAxIndex).ChartData.SeriesList(SeriesIndex).Y.Item(PointIndex)
                        Me.ChartLabels(Index).AttachMethod = C1.Win.C1Chart.AttachMethodEnum.DataCoordinate
                        Me.ChartLabels(Index).AttachMethodData.GroupIndex = YAxIndex
                        Me.ChartLabels(Index).AttachMethodData.SeriesIndex = SeriesIndex
                        Me.ChartLabels(Index).AttachMethodData.X = XData
                        Me.ChartLabels(Index).AttachMethodData.Y = YData
                        EditLabel(Index)
                    End If
                ElseIf CurrentUtil = eUtil.Selector Then ' Select graph in selector mode
                    ' Uses the press point from MouseDown, not the release point.
                    SelectGraph(XPos1, YPos1)
                ElseIf CurrentUtil = eUtil.Magnifier Then 'Zoom in w/ magnifier
                    ' Zoom in divides the range by ZoomFactor. A right click below uses the factor
                    ' itself, so it zooms back out by the same amount.
                    ZoomInOut(e.X, e.Y, 1 / Settings.ZoomFactor)
                ElseIf CurrentUtil = eUtil.Roller Then
                    ' In roller mode a click first tries to rotate a label. Only when none is hit,
                    ' and the click lies inside the plot area, does the roller cursor jump to the
                    ' mouse X.
                    If Not RotateLabels(e.X, e.Y) Then 'try to rotate label first
                        If (e.X >= Me.ChartArea.PlotArea.Location.X) And (e.X <= Me.ChartArea.PlotArea.Location.X + Me.ChartArea.PlotArea.Size.Width) Then
                            If (e.Y >= Me.ChartArea.PlotArea.Location.Y) And (e.Y <= Me.ChartArea.PlotArea.Location.Y + Me.ChartArea.PlotArea.Size.Height) Then
                                MoveCursorToCoord(e.X) 'if not rotated then move roller
                            End If
                        End If
                    End If
                End If
            ElseIf e.Button = Windows.Forms.MouseButtons.Right Then
                'Zoom 'out' if right button is pressed
                If CurrentUtil = eUtil.Magnifier Then 'Zoom out w/ magnifier
                    ZoomInOut(e.X, e.Y, Settings.ZoomFactor)
                End If
            End If

            ZoomStatus = eDrawRectangle.INACTIVE
            ClickEventMode = eClickEvent.SelectGraph

        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' While the left button is held it stretches the zoom rectangle. With no button pressed it
    ''' updates the preview of the label being placed, or sets the cursor and ClickEventMode from
    ''' the pointer's region, and MouseUp later acts on that choice.
    ''' </summary>
    Private Sub Chart_MouseMove(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

        Dim Index As Integer
        Dim YIndex As Integer
        Dim SeriesIndex As Integer
        Dim XValue As Double
        Dim YValue As Single
        Dim sUnit As String
        Dim GraphIndex As Integer
        Dim PointIndex As Integer
        Dim MoveXOnly As Boolean

        Try
            ' Call this Procedure if left Mous Button is pressed down for Zoom-In
            If ((e.Button = Windows.Forms.MouseButtons.Left) And (ZoomStatus >= eDrawRectangle.MOUSE_DOWN)) Then

                XPos2 = e.X
                YPos2 = e.Y
                ' The rectangle appears only after the pointer has moved more than 10 pixels from
                ' the press point. This matches the threshold MouseUp uses before zooming.
                If ((XPos2 - XPos1 > 10) Or (XPos2 - XPos1 < -10)) Or ((YPos2 - YPos1 > 10) Or (YPos2 - YPos1 < -10)) Then

                    ZoomStatus = eDrawRectangle.MOUSE_MOVE
                    ClickEventMode = eClickEvent.ZoomWindow

                    ' Ctrl, or the ZoomXOnly setting, limits the zoom to X by stretching the
                    ' rectangle over the full plot height.
                    MoveXOnly = (ModifierKeys = Keys.Control) Or ZoomXOnly

                    ' Clamps the moving corner to the plot area so the zoom never reaches past the
                    ' axes.
                    If e.X < Me.ChartArea.PlotArea.Location.X Then XPos2 = Me.ChartArea.PlotArea.Location.X
                    If e.X > Me.ChartArea.PlotArea.Location.X + Me.ChartArea.PlotArea.Size.Width Then XPos2 = Me.ChartArea.PlotArea.Location.X + Me.ChartArea.PlotArea.Size.Width
                    If e.Y < Me.ChartArea.PlotArea.Location.Y Then YPos2 = Me.ChartArea.PlotArea.Location.Y
                    If e.Y > Me.ChartArea.PlotArea.Location.Y + Me.ChartArea.PlotArea.Size.Height Then YPos2 = Me.ChartArea.PlotArea.Location.Y + Me.ChartArea.PlotArea.Size.Height

                    ' Shift spans the full plot width, so only Y is zoomed. ZoomXOnly turns this
                    ' off and makes the X-only branch apply instead.
                    If (ModifierKeys = Keys.Shift) And Not ZoomXOnly Then
                        XPos1 = Me.ChartArea.PlotArea.Location.X
                        XPos2 = Me.ChartArea.PlotArea.Location.X + Me.ChartArea.PlotArea.Size.Width
                    ElseIf MoveXOnly Then
                        YPos1 = Me.ChartArea.PlotArea.Location.Y
                        YPos2 = Me.ChartArea.PlotArea.Location.Y + Me.ChartArea.PlotArea.Size.Height
                    End If

                    ' Redraw to show the new Rectangle
                    Me.Refresh()
                End If
            ElseIf (e.Button = Windows.Forms.MouseButtons.None) Then
                If ClickEventMode = eClickEvent.AddLabel Then
                    Index = Me.ChartLabels.LabelsCollection.Count - 1
                    ' Until the click, the new label follows the pointer in pixel coordinates.
                    ' MouseUp then replaces these with data coordinates.
                    Me.ChartLabels(Index).AttachMethodData.X = e.X
                    Me.ChartLabels(Index).AttachMethodData.Y = e.Y
                ElseIf ClickEventMode = eClickEvent.AttachLabel Then
                    ' Compute XValue of Mouse
                    XValue = GetXData(e.X)
                    Index = Me.ChartLabels.LabelsCollection.Count - 1
                    YIndex = GraphSettings1(SelectedGraph).YAxis
                    SeriesIndex = GraphSettings1(SelectedGraph).SeriesIndex
                    ' Compute YValue of Mouse
                    If GetSeriesIndex(SeriesIndex, YIndex, XValue, PointIndex) Then
                        Me.ChartLabels(Index).AttachMethodData.PointIndex = PointIndex
                        YValue = Me.ChartGroups.ChartGroupsCollection(YIndex).ChartData.SeriesList(SeriesIndex).Y.Item(PointIndex)
                        ' The unit is left empty when no graph slot maps to this series and axis.
                        GraphIndex = GetIndex(SeriesIndex, YIndex)
                        If GraphIndex >= 0 Then
                            sUnit = GraphSettings1(GraphIndex).Unit
                        Else
                            sUnit = ""
                        End If
                        Me.ChartLabels(Index).Text = AutoFormat(YValue) & sUnit & " / " & Format(Date.FromOADate(XValue), "")
                        Me.ChartLabels(Index).Visible = True
                    End If
                ElseIf CurrentUtil = eUtil.Roller Then
                    ' Above or below the plot, the roller arrow points toward the side of the
                    ' mouse relative to the roller position. In the left and right margins the
                    ' side is fixed, and inside the plot a cross cursor marks the place to put the
                    ' roller.
                    If (e.Y > Me.ChartArea.PlotArea.Location.Y + Me.ChartArea.PlotArea.Size.Height) Or (e.Y < Me.ChartArea.PlotArea.Location.Y) Then
                        If e.X < RollerXPos Then
                            Me.Cursor = GetResCursor(mCurRollerLeft, "CursorLeft.cur")
                            ClickEventMode = eClickEvent.RollerLeft
                        Else
                            Me.Cursor = GetResCursor(mCurRollerRight, "CursorRight.cur")
                            ClickEventMode = eClickEvent.RollerRight
                        End If
                    ElseIf e.X < Me.ChartArea.PlotArea.Location.X Then
                        Me.Cursor = GetResCursor(mCurRollerLeft, "CursorLeft.cur")
                        ClickEventMode = eClickEvent.RollerLeft
                    ElseIf e.X > Me.ChartArea.PlotArea.Location.X + Me.ChartArea.PlotArea.Size.Width Then
                        Me.Cursor = GetResCursor(mCurRollerRight, "CursorRight.cur")
                        ClickEventMode = eClickEvent.RollerRight
                    Else
                        Me.Cursor = Cursors.Cross
                        ClickEventMode = eClickEvent.RollerPlace
                    End If
                    ' Roller handling ends here so the scroll and selector branches below do not
                    ' override the cursor.
                    Exit Sub
                ElseIf WorkingMode <> eWorkingMode.OnlineMode Then
                    ' In Online mode there is no navigation(dont scroll)
                    If Not Zoom.DefaultView Then
                        ' Allow scrolling only if not all data are visible
                        If (e.Y < Me.ChartArea.PlotArea.Location.Y) And WorkingMode <> eWorkingMode.LogFileMode Then
                            ' Scrolling from the margins is offered only when zoomed in. Vertical
                            ' scrolling is also turned off in log file mode.
                            Me.Cursor = Cursors.PanNorth
                            ClickEventMode = eClickEvent.ScrollUp
                        ElseIf (e.Y > Me.ChartArea.PlotArea.Location.Y + Me.ChartArea.PlotArea.Size.Height) And WorkingMode <> eWorkingMode.LogFileMode Then
                            Me.Cursor = Cursors.PanSouth
                            ClickEventMode = eClickEvent.ScrollDown
                        ElseIf e.X < Me.ChartArea.PlotArea.Location.X Then
                            Me.Cursor = Cursors.PanWest
                            ClickEventMode = eClickEvent.ScrollLeft
                        ElseIf e.X > Me.ChartArea.PlotArea.Location.X + Me.ChartArea.PlotArea.Size.Width Then
                            Me.Cursor = Cursors.PanEast
                            ClickEventMode = eClickEvent.ScrollRight
                        ElseIf CurrentUtil = eUtil.Selector Then
                            ClickEventMode = eClickEvent.SelectGraph
                            ' A hand cursor is shown over a label or a graph; a label hit is
                            ' checked first.
                            If SearchLabel(e.X, e.Y) >= 0 Then Me.Cursor = Cursors.Hand Else _
                                If SearchGraph(e.X, e.Y) Then Me.Cursor = Cursors.Hand Else Me.Cursor = Cursors.Default
                        ElseIf CurrentUtil = eUtil.Magnifier Then
                            Me.Cursor = GetResCursor(mCurLupeIn, "LupeIn.cur")
                            ClickEventMode = eClickEvent.ZoomMagnifier
                        ElseIf CurrentUtil = eUtil.None Then
                            Me.Cursor = Cursors.Default
                        End If
                    Else
                        ' Allow movement of labels only if all data are visible
                        If CurrentUtil = eUtil.Selector Then
                            ClickEventMode = eClickEvent.SelectGraph
                            If SearchLabel(e.X, e.Y) >= 0 Then Me.Cursor = Cursors.Hand Else _
                                If SearchGraph(e.X, e.Y) Then Me.Cursor = Cursors.Hand Else Me.Cursor = Cursors.Default
                        ElseIf CurrentUtil = eUtil.Magnifier Then
                            Me.Cursor = GetResCursor(mCurLupeIn, "LupeIn.cur")
                            ClickEventMode = eClickEvent.ZoomMagnifier
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

#Region " Events textbox editable "

    ''' <summary>
    ''' Enter saves the label being edited. Escape hides the editor without saving and clears both
    ''' selections. Both then return focus to the chart.
    ''' </summary>
    Private Sub txtLabelEditor_KeyDown(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLabelEditor.KeyDown

        Try
            If e.KeyCode = Keys.Enter Then
                SaveLabel(SelectedLabel)
                Me.Focus()
            ElseIf e.KeyCode = Keys.Escape Then
                txtLabelEditor.Visible = False
                SelectedGraph = -1
                SelectedLabel = -1
                Me.Focus()
            End If
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Each edit restarts the one-second timer, so the Y1 rescale runs once, one second after the
    ''' last keystroke on either box.
    ''' </summary>
    Private Sub txtScaleY1Min_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtScaleY1Min.TextChanged
        Try
            tmrReScaleTimer.Stop()
            tmrReScaleTimer.Interval = 1000
            tmrReScaleTimer.Start()
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub txtScaleY1Max_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtScaleY1Max.TextChanged
        Try
            tmrReScaleTimer.Stop()
            tmrReScaleTimer.Interval = 1000
            tmrReScaleTimer.Start()
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

#Region " Events tmrReScaleTimer_Tick "

    ''' <summary>
    ''' Applies the Y1 bounds typed in the text boxes when manual scaling is on and the left Y axis
    ''' is shown, then stops the timer. Val reads the leading number, so text that does not start
    ''' with a number is read as 0.
    ''' </summary>
    Private Sub tmrReScaleTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrReScaleTimer.Tick
        '//////////////////////////////////////////////////////////
        ' Purpose   : tmrReScaleTimer
        ' Accepts   : Sender as object, e as eventarguments
        ' Returns   : Nothing
        ' Remarks   : none
        '//////////////////////////////////////////////////////////
        Try
            If (Settings.ManualScale = True) AndAlso Me.ChartArea.AxisY.Visible Then
                ' Only changed bounds are written. ManualScaleChanged is raised once for each
                ' bound that changed, so editing both raises it twice.
                If Me.ChartArea.AxisY.Min <> Val(txtScaleY1Min.Text) Then
                    Me.ChartArea.AxisY.Min = Val(txtScaleY1Min.Text)
                    Settings.Y1Min = Val(txtScaleY1Min.Text)
                    RaiseEvent ManualScaleChanged(Me, Nothing)
                End If
                If Me.ChartArea.AxisY.Max <> Val(txtScaleY1Max.Text) Then
                    Me.ChartArea.AxisY.Max = Val(txtScaleY1Max.Text)
                    Settings.Y1Max = Val(txtScaleY1Max.Text)
                    RaiseEvent ManualScaleChanged(Me, Nothing)
                End If
            End If
            ' Stopping here makes the timer fire once per burst of edits; the TextChanged handlers
            ' start it again.
            tmrReScaleTimer.Stop()
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

#End Region

End Class
End Namespace
