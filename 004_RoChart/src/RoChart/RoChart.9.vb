' Builds and drives a two-group XY line chart on top of C1Chart. The constructor and
' UpdateChartSettings apply a tsChartStyle to axes, grids and colours. AddGraph turns each graph
' into a series plus a GraphSettings entry, and ReadLabels rebuilds user labels from text lines.
' GraphSettings1 is indexed in the order graphs were added and maps each graph to a chart group
' (YAxis) and a series slot (SeriesIndex); the later methods go through that map to reach a
' series. NumberOfUserLabels tells ShowGraphExclusive and UndoShowExclusive how many labels at the
' end of the collection belong to graphs, and exceptions caught inside the methods are reported
' through the RoChartException event instead of being rethrown.
#Region "References"

Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.Runtime.InteropServices

Imports System.ComponentModel
Imports C1.Win.C1Chart
#End Region

Namespace RoChart
''' <summary>
''' The major C1Chart class
''' </summary>
Partial Public Class RoChart
    Inherits C1.Win.C1Chart.C1Chart

    ''Constructor
    Public Sub New(ByVal Mode As eWorkingMode, ByRef InitData As tsChartStyle, ByRef LanguageData As tsChartText)
        MyBase.New()
        ' The designer layout (PropBag) gives the X axis its date and time annotation, which the
        ' Automatic X axis description keeps.
        InitializeComponent()

        ' The helper controls, zoom history and context menu items are created before the Try, so
        ' a failure here propagates to the caller instead of going to RoChartException.
        Zoom = New clZoom()
        txtLabelEditor = New System.Windows.Forms.TextBox()
        ' GraphSettings1 starts with one empty slot. The loops that walk it skip Nothing entries,
        ' and AddGraph resizes it to the series count plus one.
        GraphSettings1 = New GraphSettings(0) {}
        txtScaleY1Min = New System.Windows.Forms.TextBox()
        txtScaleY1Max = New System.Windows.Forms.TextBox()
        tmrReScaleTimer = New System.Windows.Forms.Timer()
        ContextMenu1 = New System.Windows.Forms.ContextMenu()
        MenuItemHideGraph = New System.Windows.Forms.MenuItem()
        MenuItemShowExclusive = New System.Windows.Forms.MenuItem()
        MenuItemShowAll = New System.Windows.Forms.MenuItem()
        MenuItemShowRoller = New System.Windows.Forms.MenuItem()
        MenuItemDefaultView = New System.Windows.Forms.MenuItem()
        MenuItemShowAlarm = New System.Windows.Forms.MenuItem()
        MenuItemAddLabel = New System.Windows.Forms.MenuItem()
        MenuItemAttachLabel = New System.Windows.Forms.MenuItem()
        MenuItemEditLabel = New System.Windows.Forms.MenuItem()
        MenuItemDeleteLabel = New System.Windows.Forms.MenuItem()
        MenuItemLabelOrientation = New System.Windows.Forms.MenuItem()
        MenuItemLabelNorth = New System.Windows.Forms.MenuItem()
        MenuItemLabelNorthEast = New System.Windows.Forms.MenuItem()
        MenuItemLabelEast = New System.Windows.Forms.MenuItem()
        MenuItemLabelSouthEast = New System.Windows.Forms.MenuItem()
        MenuItemLabelSouth = New System.Windows.Forms.MenuItem()
        MenuItemLabelSouthWest = New System.Windows.Forms.MenuItem()
        MenuItemLabelWest = New System.Windows.Forms.MenuItem()
        MenuItemLabelNorthWest = New System.Windows.Forms.MenuItem()
        ZoomXOnly = False
        ContextMenuStripDisabled = False

        Try
            ' Double buffering with user paint and all painting in WM_PAINT draws the chart
            ' off-screen first, which avoids flicker while zooming and redrawing.
            MyBase.SetStyle(ControlStyles.DoubleBuffer, True)
            MyBase.SetStyle(ControlStyles.UserPaint, True)
            MyBase.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
            m_AlarmZoneSettings = New AlarmZoneSettings()
            Me.ContextMenu = Me.ContextMenu1
            MyBase.ChartArea.AxisY.AutoMajor = True
            MyBase.Header.Visible = False
            MyBase.Footer.Visible = False
            MyBase.ChartGroups.Group0.ChartType = C1.Win.C1Chart.Chart2DTypeEnum.XYPlot
            MyBase.ChartGroups.Group0.Stacked = False
            MyBase.ChartGroups.Group1.ChartType = C1.Win.C1Chart.Chart2DTypeEnum.XYPlot
            MyBase.ChartGroups.Group1.Stacked = False
            ' Both groups start empty, along with labels and alarm zones, so series indices
            ' recorded in GraphSettings1 begin at 0.
            MyBase.ChartGroups.Group0.ChartData.SeriesList.Clear()
            MyBase.ChartGroups.Group1.ChartData.SeriesList.Clear()
            MyBase.ChartLabels.LabelsCollection.Clear()
            MyBase.ChartArea.PlotArea.AlarmZones.Clear()
            ZoomStatus = eDrawRectangle.INACTIVE
            ClickEventMode = eClickEvent.SelectGraph
            SelectedGraph = -1
            SelectedLabel = -1
            txtLabelEditor.Visible = False
            txtScaleY1Max.Visible = False
            txtScaleY1Min.Visible = False
            txtScaleY1Min.Width = 30
            txtScaleY1Max.Width = 30
            Me.Controls.Add(txtLabelEditor)
            Me.Controls.Add(txtScaleY1Max)
            Me.Controls.Add(txtScaleY1Min)
            ' With Hole set to Single.MaxValue in both groups, that value marks a gap in the data
            ' rather than a plotted point.
            MyBase.ChartGroups.Group0.ChartData.Hole = System.Single.MaxValue
            MyBase.ChartGroups.Group1.ChartData.Hole = System.Single.MaxValue
            WorkingMode = Mode
            Settings = InitData
            ' Online mode starts with no mouse tool and any other mode starts with the selector;
            ' Clear makes the same choice through Util.
            If WorkingMode = eWorkingMode.OnlineMode Then
                CurrentUtil = eUtil.None
            Else
                CurrentUtil = eUtil.Selector
            End If
            MyBase.Legend.Visible = False
            ' Each of the four recognised descriptions selects a fixed AnnoFormat code, and
            ' UpdateChartSettings repeats exactly this mapping.
            If Settings.XAxisDescription = eXAxisDescription.HourMinuteSecond Then
                MyBase.ChartArea.AxisX.AnnoFormat = 18
            End If
            If Settings.XAxisDescription = eXAxisDescription.HourMinute Then
                MyBase.ChartArea.AxisX.AnnoFormat = 17
            End If
            If Settings.XAxisDescription = eXAxisDescription.DateHourMinute Then
                MyBase.ChartArea.AxisX.AnnoFormat = 12
            End If
            If Settings.XAxisDescription = eXAxisDescription.DateOnly Then
                MyBase.ChartArea.AxisX.AnnoFormat = 8
            End If
            MyBase.BackColor = Settings.ChartBackgroundColor
            MyBase.ChartArea.PlotArea.BackColor = Settings.PlotAreaBackgroundColor
            MyBase.ChartArea.AxisX.GridMajor.Color = Settings.GridColor
            MyBase.ChartArea.AxisY.GridMajor.Color = Settings.GridColor
            MyBase.ChartArea.AxisY2.GridMajor.Color = Settings.GridColor
            MyBase.ChartArea.AxisY.GridMajor.Visible = Settings.ShowHorizontalGrid
            MyBase.ChartArea.AxisX.GridMajor.Visible = Settings.ShowVerticalGrid
            MyBase.ChartArea.AxisX.GridMinor.Visible = False
            MyBase.ChartArea.AxisY.GridMinor.Visible = False
            MyBase.ChartArea.AxisY2.GridMinor.Visible = False
            ' The two Y axes get different compass values and both start autoscaled; ZoomBack
            ' later reads their Min and Max for the zoom history.
            MyBase.ChartArea.AxisY.Compass = 3
            MyBase.ChartArea.AxisY.ForeColor = Color.Black
            MyBase.ChartArea.AxisY.Visible = True
            MyBase.ChartArea.AxisY.AutoMin = True
            MyBase.ChartArea.AxisY.AutoMax = True
            MyBase.ChartArea.AxisY2.Compass = 2
            MyBase.ChartArea.AxisY2.ForeColor = Color.Black
            MyBase.ChartArea.AxisY2.Visible = True
            MyBase.ChartArea.AxisY2.AutoMin = True
            MyBase.ChartArea.AxisY2.AutoMax = True
            ' Txt is assigned last and inside the Try, so an earlier exception leaves the text
            ' table unset.
            Txt = LanguageData
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Only the text table is swapped; nothing on the chart is redrawn or relabelled here.
    ''' </summary>
    Public Sub UpdateLanguageData(ByVal LanguageData As tsChartText)
        Txt = LanguageData
    End Sub

    ''' <summary>
    ''' Reapplies a style to a chart that may already hold graphs, so unlike the constructor it also
    ''' restyles every existing series and refreshes the manual-scale boxes.
    ''' </summary>
    Public Sub UpdateChartSettings(ByRef InitData As tsChartStyle)
        Try
            MyBase.Legend.Visible = False
            MyBase.ChartArea.AxisY.ForeColor = Color.Black
            MyBase.ChartArea.AxisY2.ForeColor = Color.Black
            Settings = InitData

            ' The boxes are filled before ScaleManual so that they already show the new limits
            ' when it makes them visible.
            txtScaleY1Min.Text = Settings.Y1Min
            txtScaleY1Max.Text = Settings.Y1Max
            ScaleManual(Settings.ManualScale)

            If Settings.XAxisDescription = eXAxisDescription.HourMinuteSecond Then
                MyBase.ChartArea.AxisX.AnnoFormat = 18
            End If
            If Settings.XAxisDescription = eXAxisDescription.HourMinute Then
                MyBase.ChartArea.AxisX.AnnoFormat = 17
            End If
            If Settings.XAxisDescription = eXAxisDescription.DateHourMinute Then
                MyBase.ChartArea.AxisX.AnnoFormat = 12
            End If
            If Settings.XAxisDescription = eXAxisDescription.DateOnly Then
                MyBase.ChartArea.AxisX.AnnoFormat = 8
            End If
            MyBase.BackColor = Settings.ChartBackgroundColor
            MyBase.ChartArea.PlotArea.BackColor = Settings.PlotAreaBackgroundColor
            MyBase.ChartArea.AxisX.GridMajor.Color = Settings.GridColor
            MyBase.ChartArea.AxisY.GridMajor.Color = Settings.GridColor
            MyBase.ChartArea.AxisY2.GridMajor.Color = Settings.GridColor
            MyBase.ChartArea.AxisY.GridMajor.Visible = Settings.ShowHorizontalGrid
            MyBase.ChartArea.AxisX.GridMajor.Visible = Settings.ShowVerticalGrid
            MyBase.ChartArea.AxisX.GridMinor.Visible = False
            MyBase.ChartArea.AxisY.GridMinor.Visible = False
            MyBase.ChartArea.AxisY2.GridMinor.Visible = False

            Dim ii As Int32
            Dim sIdx As Int32
            Dim gIdx As Int32
            ' Style lookup matches AddGraph: thickness, symbol and pattern come from entry ii Mod
            ' 24, and colour comes from (ii + ColorOffset) Mod 24, so each graph keeps its look.
            ' Example: ii = 26 with ColorOffset = 5 gives style 2 and colour 7. Empty slots left
            ' by Clear are skipped.
            For ii = 0 To GraphSettings1.Length - 1
                If GraphSettings1(ii) IsNot Nothing Then
                    gIdx = GraphSettings1(ii).YAxis
                    sIdx = GraphSettings1(ii).SeriesIndex
                    MyBase.ChartGroups.ChartGroupsCollection(gIdx).ChartData.Item(sIdx).LineStyle.Thickness = Settings.GraphStyle(ii Mod 24).Thickness
                    MyBase.ChartGroups.ChartGroupsCollection(gIdx).ChartData.Item(sIdx).SymbolStyle.Shape = Settings.GraphStyle(ii Mod 24).Symbol
                    MyBase.ChartGroups.ChartGroupsCollection(gIdx).ChartData.Item(sIdx).LineStyle.Color = Settings.GraphStyle(((ii + ColorOffset)) Mod 24).Color
                    MyBase.ChartGroups.ChartGroupsCollection(gIdx).ChartData.Item(sIdx).LineStyle.Pattern = Settings.GraphStyle(ii Mod 24).LineStyle
                End If
            Next ii

        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Turning manual scale on records it in Settings and pins the min and max boxes at the left
    ''' edge. Turning it off hides them. Both paths end with ZoomInit.
    ''' </summary>
    Public Sub ScaleManual(ByVal OnOff As Boolean)
        Try
            If OnOff Then
                Settings.ManualScale = True
                txtScaleY1Min.Left = 5
                ' Each box is centred vertically on an edge of the plot area. Example: plot top
                ' 20, height 200 and box height 20 give min Top = 20 + 200 - 10 = 210, and below,
                ' max Top = 20 - 10 = 10.
                txtScaleY1Min.Top = CInt(MyBase.ChartArea.PlotArea.Location.Y + MyBase.ChartArea.PlotArea.Size.Height - txtScaleY1Min.Height / 2)
                txtScaleY1Min.Visible = True
                txtScaleY1Max.Left = 5
                txtScaleY1Max.Top = CInt(MyBase.ChartArea.PlotArea.Location.Y - txtScaleY1Min.Height / 2)
                txtScaleY1Max.Visible = True
            Else
                Settings.ManualScale = False
                txtScaleY1Min.Visible = False
                txtScaleY1Max.Visible = False
            End If
            ZoomInit()
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Reads user labels from a block of text lines that starts with a line beginning with [#L].
    ''' Each record is a line Index=n followed by four lines whose text after '=' gives, in order,
    ''' the compass, the label text, a date/time for X and the Y value. Reading stops at the next
    ''' line starting with [#, at the last line, or at a Nothing line.
    ''' </summary>
    Public Sub ReadLabels(ByRef Lines() As String)
        Try
            Dim st() As String
            Dim LineNo As Int32
            Dim XData As Double
            Dim YData As Double
            Dim XDateData As Date
            Dim GraphIndex As Int32
            Dim LabelIndex As Int32
            Dim GroupIndex As Int32
            Dim SeriesIndex As Int32
            Dim CompassIndex As Int32
            'Search for a label definition
            For LineNo = 0 To Lines.Length - 1
                ' A Nothing or empty line does not compare greater than "", so only non-empty
                ' lines are tested for the marker.
                If Lines(LineNo) > "" Then
                    If Lines(LineNo).StartsWith("[#L]") Then
                        Exit For
                    End If
                End If
                ' Reaching the last line without finding the marker returns with no labels added.
                If LineNo = Lines.Length - 1 Then
                    Exit Sub
                End If
            Next

            Do
                LineNo = LineNo + 1
                If Lines(LineNo) Is Nothing Then Exit Do
                ' Lines that do not split into exactly two parts on '=' are passed over, as are
                ' two-part lines whose key is not Index.
                st = Lines(LineNo).Split("=")
                If st.Length = 2 Then
                    If st(0) = "Index" Then
                        GraphIndex = CInt(st(1))
                        'Next Line is Compass
                        st = Lines(LineNo + 1).Split("=")
                        ' Val yields 0 for text that is not a number, while CInt on the index and
                        ' CDate on the time throw. A throw ends reading through the Catch, and the
                        ' labels added so far stay on the chart.
                        CompassIndex = CInt(Val(st(1)))
                        'Next Line is Label-Text
                        st = Lines(LineNo + 2).Split("=")
                        ' The label text is held in the control's own Text property until the
                        ' label exists, so that property keeps the last label's text afterwards.
                        MyBase.Text = st(1)
                        'Next Line is XDataTime
                        st = Lines(LineNo + 3).Split("=")
                        XDateData = CDate(st(1))
                        ' The time is converted to an OLE automation date so that the label's X
                        ' coordinate is a double on the same scale as the date-based X data.
                        XData = XDateData.ToOADate
                        'Next Line is YData
                        st = Lines(LineNo + 4).Split("=")
                        YData = Val(st(1))
                        'Get a new Label
                        LabelIndex = MyBase.ChartLabels.LabelsCollection.Count
                        MyBase.ChartLabels.LabelsCollection.AddNewLabel()
                        ' -2 attaches to group 1 without a series, and any other negative value to
                        ' group 0 without a series. 0 maps to series 0 of group 0, and a positive
                        ' n to series n of group 0. Unattached labels get no connector and offset
                        ' 0; attached ones get a connector with offset 10.
                        If GraphIndex < 0 Then
                            'Time Axis or No Graph attached
                            GroupIndex = 0
                            If GraphIndex = -2 Then 'Time-Axis
                                GroupIndex = 1
                            End If
                            SeriesIndex = -1 ' No Graph attached
                            MyBase.ChartLabels.LabelsCollection.Item(LabelIndex).Connected = False
                            MyBase.ChartLabels.LabelsCollection.Item(LabelIndex).Offset = 0
                        ElseIf GraphIndex = 0 Then
                            GroupIndex = 0
                            SeriesIndex = GraphIndex
                            MyBase.ChartLabels.LabelsCollection.Item(LabelIndex).Connected = True
                            MyBase.ChartLabels.LabelsCollection.Item(LabelIndex).Offset = 10
                        Else 'Graph Value
                            GroupIndex = 0
                            SeriesIndex = GraphIndex
                            MyBase.ChartLabels.LabelsCollection.Item(LabelIndex).Connected = True
                            MyBase.ChartLabels.LabelsCollection.Item(LabelIndex).Offset = 10
                        End If
                        ' Labels are attached in data coordinates, so they follow their X/Y values
                        ' when the axes are rescaled or zoomed.
                        MyBase.ChartLabels.LabelsCollection.Item(LabelIndex).AttachMethod = AttachMethodEnum.DataCoordinate
                        MyBase.ChartLabels.LabelsCollection.Item(LabelIndex).Compass = CompassIndex
                        MyBase.ChartLabels.LabelsCollection.Item(LabelIndex).Style.BackColor = Color.LightGoldenrodYellow
                        MyBase.ChartLabels.LabelsCollection.Item(LabelIndex).Visible = True
                        MyBase.ChartLabels.LabelsCollection.Item(LabelIndex).AttachMethodData.GroupIndex = GroupIndex
                        MyBase.ChartLabels.LabelsCollection.Item(LabelIndex).AttachMethodData.SeriesIndex = SeriesIndex
                        MyBase.ChartLabels.LabelsCollection.Item(LabelIndex).AttachMethodData.X = XData
                        MyBase.ChartLabels.LabelsCollection.Item(LabelIndex).AttachMethodData.Y = YData
                        MyBase.ChartLabels.LabelsCollection.Item(LabelIndex).Text = MyBase.Text
                        ' NumberOfUserLabels counts these appended labels; the exclusive-view
                        ' methods scan only that many labels from the end of the collection.
                        NumberOfUserLabels += 1
                        ' Skipping the four consumed lines leaves LineNo on the Y line, so the end
                        ' test runs on that line and the next pass starts just after the record.
                        LineNo = LineNo + 4
                    End If
                End If
            Loop Until Lines(LineNo).StartsWith("[#") And Lines(LineNo) > "" Or LineNo = Lines.Length - 1

        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' PrintDialogUsage is set before printing, and the chart is scaled to fit the page.
    ''' </summary>
    Public Sub Print()
        Try
            PrintDialogUsage = True
            MyBase.PrintChart(PrintScaleEnum.ScaleToFit)
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Stepping back hands the current X, Y and Y2 ranges to the zoom history and applies whatever
    ''' ranges it returns through ScaleAxes, tagged as ZoomBack.
    ''' </summary>
    Public Sub ZoomBack()
        Try
            Dim Current As clZoom.tsZoomData
            Dim Data As clZoom.tsZoomData
            Current.XMin = MyBase.ChartArea.AxisX.Min
            Current.XMax = MyBase.ChartArea.AxisX.Max
            Current.Series0Min = MyBase.ChartArea.AxisY.Min
            Current.Series0Max = MyBase.ChartArea.AxisY.Max
            Current.Series1Min = MyBase.ChartArea.AxisY2.Min
            Current.Series1Max = MyBase.ChartArea.AxisY2.Max
            Data = Zoom.PopZoomData(Current)
            ScaleAxes(Data, eZoomSource.ZoomBack)
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Moves forward only when the zoom history reports a next entry; otherwise the axes stay as
    ''' they are.
    ''' </summary>
    Public Sub ZoomNext()
        Dim Data As clZoom.tsZoomData
        Try
            If Zoom.GetNextZoomData(Data) Then
                ScaleAxes(Data, eZoomSource.ZoomNext)
            End If
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Ends an exclusive view. The exclusively shown graph goes back to Visible, then each stored
    ''' graph is shown or hidden by its VisibleState alone, so graphs set Unvisible stay hidden.
    ''' </summary>
    Private Sub UndoShowExclusive()
        Try
            Dim Index0 As Int32
            Dim Index1 As Int32
            Dim ii As Int32
            Dim iic As Int32

            If SelectedGraph > -1 Then GraphSettings1(SelectedGraph).VisibleState = GraphSettings.eVisibleState.Visible

            For ii = 0 To GraphSettings1.Length - 1
                If GraphSettings1(ii) Is Nothing Then Continue For
                Index0 = GraphSettings1(ii).YAxis
                Index1 = GraphSettings1(ii).SeriesIndex
                If GraphSettings1(ii).VisibleState = GraphSettings.eVisibleState.Visible Then
                    MyBase.ChartGroups.ChartGroupsCollection(Index0).ChartData.SeriesList(Index1).Display = SeriesDisplayEnum.Show
                    MyBase.ChartGroups.ChartGroupsCollection(Index0).ChartData.SeriesList(Index1).LegendEntry = True
                    ' Labels wieder anzeigen
                    For iic = MyBase.ChartLabels.LabelsCollection.Count - NumberOfUserLabels To MyBase.ChartLabels.LabelsCollection.Count - 1
                        ' Only the last NumberOfUserLabels labels are checked, and a label is
                        ' shown when its group and series match this graph. Example: 10 labels of
                        ' which 3 are user labels means items 7 to 9 are scanned.
                        If MyBase.ChartLabels.LabelsCollection.Item(iic).AttachMethodData.GroupIndex = Index0 Then
                            If MyBase.ChartLabels.LabelsCollection.Item(iic).AttachMethodData.SeriesIndex = Index1 Then
                                MyBase.ChartLabels.LabelsCollection.Item(iic).Visible = True
                            End If
                        End If
                    Next iic
                Else
                    MyBase.ChartGroups.ChartGroupsCollection(Index0).ChartData.SeriesList(Index1).Display = SeriesDisplayEnum.Hide
                End If
            Next ii
            ' Each Y axis comes back only if its group holds a series. Grid alignment returns to
            ' the configured value after ShowGraphExclusive pointed it at a single group.
            If MyBase.ChartGroups.Group0.ChartData.SeriesList.Count > 0 Then MyBase.ChartArea.AxisY.Visible = True
            If MyBase.ChartGroups.Group1.ChartData.SeriesList.Count > 0 Then MyBase.ChartArea.AxisY2.Visible = True
            GridAlign = Settings.GridAlign
            ' The manual-scale boxes hidden by ShowGraphExclusive return only when manual scaling
            ' is on and group 0 has series.
            If Settings.ManualScale = True Then
                If MyBase.ChartGroups.Group0.ChartData.SeriesList.Count > 0 Then
                    txtScaleY1Min.Visible = True
                    txtScaleY1Max.Visible = True
                End If
            End If
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Shows one graph alone by marking it ExclusiveVisible. Every other graph in the same chart
    ''' group is set to Exclude and those in the other group to Hide; all of them lose their legend
    ''' entry and have their user labels hidden. Only the chosen group's Y axis stays visible, and
    ''' the grid aligns to that group.
    ''' </summary>
    Private Sub ShowGraphExclusive(ByVal Index As Int32)
        Try
            Dim Index0 As Int32
            Dim Index1 As Int32
            Dim iic As Int32
            Dim ii As Int32
            ' Only indices past the end are rejected here, and the message reaches callers through
            ' RoChartException.
            If Index >= GraphSettings1.Length Then Throw New System.ApplicationException("Index out of Range (ShowGraphExclusive)")
            GraphSettings1(Index).VisibleState = GraphSettings.eVisibleState.ExclusiveVisible

            Dim YAxis As Int32
            YAxis = GraphSettings1(Index).YAxis

            For ii = 0 To GraphSettings1.Length - 1
                ' Graphs already marked ExclusiveVisible are left untouched, so the graph marked
                ' above keeps its display and its labels.
                If GraphSettings1(ii).VisibleState <> GraphSettings.eVisibleState.ExclusiveVisible Then
                    Index0 = GraphSettings1(ii).YAxis
                    Index1 = GraphSettings1(ii).SeriesIndex
                    If Index0 = YAxis Then
                        MyBase.ChartGroups.ChartGroupsCollection(Index0).ChartData.SeriesList(Index1).Display = SeriesDisplayEnum.Exclude
                    Else
                        MyBase.ChartGroups.ChartGroupsCollection(Index0).ChartData.SeriesList(Index1).Display = SeriesDisplayEnum.Hide
                    End If
                    MyBase.ChartGroups.ChartGroupsCollection(Index0).ChartData.SeriesList(Index1).LegendEntry = False
                    ' Labels ausblenden
                    For iic = MyBase.ChartLabels.LabelsCollection.Count - NumberOfUserLabels To MyBase.ChartLabels.LabelsCollection.Count - 1
                        If MyBase.ChartLabels.LabelsCollection.Item(iic).AttachMethodData.GroupIndex = Index0 Then
                            If MyBase.ChartLabels.LabelsCollection.Item(iic).AttachMethodData.SeriesIndex = Index1 Then
                                MyBase.ChartLabels.LabelsCollection.Item(iic).Visible = False
                            End If
                        End If
                    Next iic
                End If
            Next ii

            ' Group 1 is drawn against AxisY2 and group 0 against AxisY, so exactly one Y axis
            ' remains visible.
            If YAxis = 1 Then
                MyBase.ChartArea.AxisY2.Visible = True
                MyBase.ChartArea.AxisY.Visible = False
            Else
                MyBase.ChartArea.AxisY.Visible = True
                MyBase.ChartArea.AxisY2.Visible = False
            End If
            GridAlign = YAxis
            ' The manual-scale boxes are hidden for the exclusive view; UndoShowExclusive restores
            ' them only when manual scaling is on and group 0 has series.
            txtScaleY1Min.Visible = False
            txtScaleY1Max.Visible = False
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the chart for a new set of graphs. The tool mode follows the working mode as in the
    ''' constructor, all series, labels and alarm zones are removed, selection and zoom drawing are
    ''' reset, and the user label count is zeroed.
    ''' </summary>
    Public Sub Clear()
        Try
            If WorkingMode = eWorkingMode.OnlineMode Then
                Util = eUtil.None
            Else
                Util = eUtil.Selector
            End If

            Dim OriginalNoOfGraphs As Int32
            ' The series count is taken before clearing because it equals the number of
            ' GraphSettings1 slots in use. Those slots are set to Nothing, but the array keeps its
            ' length until the next AddGraph resizes it to a single entry.
            OriginalNoOfGraphs = MyBase.ChartGroups.Group0.ChartData.SeriesList.Count + MyBase.ChartGroups.Group1.ChartData.SeriesList.Count

            MyBase.ChartGroups.Group0.ChartData.SeriesList.Clear()
            MyBase.ChartGroups.Group1.ChartData.SeriesList.Clear()

            Dim ii As Int32
            For ii = 0 To OriginalNoOfGraphs - 1
                GraphSettings1(ii) = Nothing
            Next ii

            MyBase.ChartLabels.LabelsCollection.Clear()
            MyBase.ChartArea.PlotArea.AlarmZones.Clear()
            ZoomStatus = eDrawRectangle.INACTIVE
            ClickEventMode = eClickEvent.SelectGraph
            SelectedGraph = -1
            SelectedLabel = -1
            NumberOfUserLabels = 0
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one graph and returns True on success. The graph's position is the total series count
    ''' of both groups, which sizes GraphSettings1 and sOriginalData and picks its style. A YAxis
    ''' above 1 returns False at once, before the Try, so no exception event is raised.
    ''' </summary>
    Public Function AddGraph(ByVal NewSettings As GraphSettings, ByVal XData() As System.Double, ByVal YData() As System.Single) As Boolean
        Dim Result As Boolean
        Result = False
        If NewSettings.YAxis > 1 Then
            Exit Function 'Fatal error Y-Axis can only selected from (0) and (1).
        End If
        Try
            Dim ChartData As C1.Win.C1Chart.ChartDataSeries
            Dim Index As Int32
            Index = MyBase.ChartGroups.Group0.ChartData.SeriesList.Count + MyBase.ChartGroups.Group1.ChartData.SeriesList.Count

            'self-defined Arrays
            ReDim Preserve GraphSettings1(Index)
            GraphSettings1(Index) = New GraphSettings()
            GraphSettings1(Index).YAxis = NewSettings.YAxis
            GraphSettings1(Index).YAxisIsSwitched = False
            ' A graph requested on YAxis 1 is placed in group 0 with YAxisIsSwitched set, so every
            ' series added successfully ends up in group 0. GraphSettings is a class, so resetting
            ' NewSettings.YAxis also changes the caller's object.
            If NewSettings.YAxis = 1 Then
                NewSettings.YAxis = 0
                GraphSettings1(Index).YAxis = 0
                GraphSettings1(Index).YAxisIsSwitched = True
            End If
            GraphSettings1(Index).VisibleState = NewSettings.VisibleState
            GraphSettings1(Index).Name = NewSettings.Name
            GraphSettings1(Index).Unit = NewSettings.Unit
            GraphSettings1(Index).Description = NewSettings.Description
            ' SeriesIndex is the slot the series will take, which is the group's series count
            ' before the Add below.
            GraphSettings1(Index).SeriesIndex = MyBase.ChartGroups.ChartGroupsCollection(NewSettings.YAxis).ChartData.SeriesList.Count
            GraphSettings1(Index).IsSelected = False

            ' The first graph switches the X axis to value annotation with automatic major ticks
            ' and clears the axis title.
            If Index = 0 Then
                MyBase.ChartArea.AxisX.AnnoMethod = AnnotationMethodEnum.Values
                MyBase.ChartArea.AxisX.ForeColor = Color.Black
                MyBase.ChartArea.AxisX.Text = ""
                MyBase.ChartArea.AxisX.AutoMajor = True
            End If

            If Settings.ManualScale Then
                txtScaleY1Max.Visible = True
                txtScaleY1Min.Visible = True
            End If

            'Add a new Data-Serie to the ChartDataCollection of the specified Axis
            ChartData = New C1.Win.C1Chart.ChartDataSeries()
            MyBase.ChartGroups.ChartGroupsCollection(NewSettings.YAxis).ChartData.SeriesList.Add(ChartData)

            'Set Initial Format
            ChartData.Label = String.Format("{0} [{1}]", NewSettings.Name, NewSettings.Unit)
            ' Style entries repeat every 24 graphs and colour is shifted by ColorOffset. Example:
            ' Index 25 with ColorOffset 2 uses style 1 and colour 3.
            ChartData.LineStyle.Thickness = Settings.GraphStyle(Index Mod 24).Thickness
            ChartData.FitType = FitTypeEnum.Line
            ChartData.SymbolStyle.Shape = Settings.GraphStyle(Index Mod 24).Symbol
            ChartData.LineStyle.Color = Settings.GraphStyle(((Index + ColorOffset)) Mod 24).Color
            ChartData.LineStyle.Pattern = Settings.GraphStyle(Index Mod 24).LineStyle

            ' Visible shows the series with a legend entry, and Unvisible hides it without one.
            ' For ExclusiveVisible the new series keeps its defaults, and ShowGraphExclusive hides
            ' the others.
            If NewSettings.VisibleState = GraphSettings.eVisibleState.Visible Then
                ChartData.Display = SeriesDisplayEnum.Show
                ChartData.LegendEntry = True
            End If
            If NewSettings.VisibleState = GraphSettings.eVisibleState.Unvisible Then
                ChartData.Display = SeriesDisplayEnum.Hide
                ChartData.LegendEntry = False
            End If

            If NewSettings.VisibleState = GraphSettings.eVisibleState.ExclusiveVisible Then
                ShowGraphExclusive(Index)
            End If

            ' The data as passed in is stored in sOriginalData under the graph's index before
            ' CompressData is applied.
            ReDim Preserve sOriginalData(Index)
            sOriginalData(Index).XData = XData
            sOriginalData(Index).YData = YData

            ' The range given to CompressData runs from the first to the last X value. An empty
            ' XData throws here, and the function returns False.
            CompressData(XData, YData, XData(0), XData(XData.Length - 1))
            ChartData.X.CopyDataIn(XData)
            ChartData.Y.CopyDataIn(YData)

            Result = True
        Catch ex As Exception
            RaiseEvent RoChartException(ex.Message, ex.StackTrace)
            Result = False
        End Try
        AddGraph = Result
    End Function

End Class
End Namespace
