''' <summary>
''' Shows one or more log files as a stack of linked charts, with one chart per unit name, or a
''' single shared chart when CombinedMode is set. SetLogFiles drives each rebuild. It discards the
''' old charts, creates charts and graphs for every file through AddLogFile and AddLabeledChart,
''' loads stored labels through AddLabels, and fills each chart's legend in UpdateTitleItems. All
''' charts live in _Charts, keyed by trimmed lower-case unit name or COMBINEDKey, and each one is
''' also a row of tlp. Event handlers copy scale changes and roller position from the chart that
''' raised them to the others. LabelsToLogfile writes labels back using the same negative-index
''' encoding that AddLabels reads.
''' </summary>
Public Class MultiChartControlLogFile
    Public Event LabelsChanged As EventHandler(Of EventArgs)
    ''' <summary>
    ''' Read when charts are built: true puts every unit of every file into one chart under
    ''' COMBINEDKey. Changing it after SetLogFiles does not regroup existing charts.
    ''' </summary>
    Public Property CombinedMode As Boolean
    ''' <summary>
    ''' When true, new charts may zoom on Y as well as X. Combined mode has the same effect.
    ''' </summary>
    Public Property ScaleManual As Boolean

    ''' <summary>
    ''' Keyed by unit name trimmed and lower-cased, so the same unit in several files shares one
    ''' chart. Iteration order is insertion order, which LabelsToLogfile relies on for chart
    ''' positions.
    ''' </summary>
    Private _Charts As Dictionary(Of String, LabeledChart)
    ''' <summary>
    ''' Menu and label texts built once in InitCharts and handed to every LabeledChart created
    ''' afterwards.
    ''' </summary>
    Private LngData As RoChart.RoChart.tsChartText
    Private Shared ReadOnly COMBINEDKey As Object = "COMBINED"


    Public Sub New()
        InitializeComponent()
        _Charts = New Dictionary(Of String, LabeledChart)
    End Sub

    Public Function GetXAxisMinDate() As DateTime
        ' Starts at the largest date so that any chart's minimum wins. With no charts,
        ' DateTime.MaxValue comes back.
        Dim res = DateTime.MaxValue.ToOADate

        For Each ch In _Charts.Values
            res = Math.Min(res, ch.Chart.ChartArea.AxisX.Min)
        Next
        Return Date.FromOADate(res)
    End Function

    Public Function GetXAxisMaxDate() As DateTime
        ' Mirror of GetXAxisMinDate: with no charts, DateTime.MinValue is returned.
        Dim res = DateTime.MinValue.ToOADate

        For Each ch In _Charts.Values
            res = Math.Max(res, ch.Chart.ChartArea.AxisX.Max)
        Next
        Return Date.FromOADate(res)
    End Function

    Public Sub SetXAxisScale(ByVal newMin As DateTime, ByVal newMax As DateTime)
        For Each ch In _Charts.Values
            ' The new X range is combined with the chart's current Y range, so only the time axis
            ' changes.
            Dim z As New RoChart.RoChart.clZoom.tsZoomData
            z.XMin = newMin.ToOADate
            z.XMax = newMax.ToOADate
            z.Series0Min = ch.Chart.ChartArea.AxisY.Min
            z.Series0Max = ch.Chart.ChartArea.AxisY.Max

            ' eZoomSource.Other is one of the sources Chart_Zoomed forwards to the other charts,
            ' if the chart raises Zoomed from ScaleAxes.
            ch.Chart.ScaleAxes(z, RoChart.RoChart.eZoomSource.Other)
            ' Leaves after the first chart in dictionary order.
            Exit Sub
        Next
    End Sub

    Public Sub ResetScales()
        For Each ch In _Charts.Values
            ch.Chart.ZoomInit()
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds everything from scratch. Passing no files leaves an empty panel.
    ''' </summary>
    Public Sub SetLogFiles(ByVal ParamArray files() As frmViewData2.LogFile)
        ' Hidden during the rebuild so the table does not re-layout for each added chart.
        tlp.Visible = False
        tlp.Controls.Clear()
        tlp.RowStyles.Clear()
        ' Old charts are disposed after being removed from tlp, and the dictionary is then emptied
        ' so AddLogFile recreates charts by key.
        For Each lch In _Charts.Values
            lch.Dispose()
        Next
        _Charts.Clear()

        ' All graphs are added before any labels, so every unit key that AddLabels looks up
        ' already has a chart.
        For Each file In files
            AddLogFile(file)
        Next

        For Each file In files
            AddLabels(file)
        Next

        For Each kvp In _Charts
            ' The chart context menu is offered only when exactly one file is shown.
            kvp.Value.Chart.ContextMenuStripDisabled = files.Length <> 1
            AddHandler kvp.Value.Chart.ChartSelected, AddressOf ChartSelected

        Next

        ' Needs the charts created above, since it looks each legend key up in _Charts.
        UpdateTitleItems(files)

        tlp.Visible = True
    End Sub

    Public Sub SetUtil(ByVal util As RoChart.RoChart.eUtil)
        For Each ch In _Charts.Values
            ch.Chart.Util = util
        Next
    End Sub

    ''' <summary>
    ''' The first chart's mode stands for all charts. None is returned when there are none.
    ''' </summary>
    Public Function GetUtil() As RoChart.RoChart.eUtil
        ' Returns on the first iteration, so the first chart's mode stands for all.
        For Each ch In _Charts.Values
            Return ch.Chart.Util
        Next
        Return RoChart.RoChart.eUtil.None
    End Function

    Public Function GetRollerXPosition() As DateTime

        ' Returns the position of the first chart whose tool is the roller. Roller moves are
        ' mirrored across charts by Chart_RollerMoved.
        For Each ch In _Charts.Values
            If ch.Chart.Util = RoChart.RoChart.eUtil.Roller Then
                Return Date.FromOADate(ch.Chart.GetRollerPos())
            End If
        Next

        ' Sentinel meaning no chart has the roller active.
        Return DateTime.MinValue
    End Function

    Public Sub ShowAlarmZones()
        For Each ch In _Charts.Values
            ch.Chart.AlarmZoneSettings.AlarmZonesEnabled = True
            ch.Chart.ShowAlarmZone()
            ' Refits Y to the visible X range after the zones change.
            ch.Chart.FixGraphToYAxisForVisibleXAxis()
        Next
    End Sub

    Public Sub HideAlarmZones()
        For Each ch In _Charts.Values
            ch.Chart.AlarmZoneSettings.AlarmZonesEnabled = False
            ch.Chart.ClearAlarmZone()
            ch.Chart.FixGraphToYAxisForVisibleXAxis()
        Next
    End Sub

    Public Sub LabelsToLogfile(ByVal lf As frmViewData2.LogFile)
        ' Rebuilt from scratch, so every stored label is replaced by what the charts currently
        ' hold.
        lf.Labels.Clear()

        ' Copies the values into an array so each chart's position i can be used as its graph
        ' index.
        Dim charts(_Charts.Count - 1) As LabeledChart
        _Charts.Values.CopyTo(charts, 0)

        For i = 0 To charts.Length - 1

            With charts(i).Chart
                If .ChartLabels.LabelsCollection.Count > 0 Then
                    For j = 0 To .ChartLabels.LabelsCollection.Count - 1
                        ' In roller mode the first two labels are skipped; they are not written
                        ' back.
                        If (j = 0 And .Util = RoChart.RoChart.eUtil.Roller) OrElse (j = 1 And .Util = RoChart.RoChart.eUtil.Roller) Then Continue For

                        Dim SeriesIndex As Integer = .ChartLabels.LabelsCollection(j).AttachMethodData.SeriesIndex
                        ' In combined mode the label's series index is stored as is. Otherwise the
                        ' chart position is stored.
                        Dim graphIndex As Integer = If(Me.CombinedMode, SeriesIndex, i)

                        ' A negative series index is encoded as -(i)-1. For example, chart 2 gives
                        ' -3, and AddLabels decodes -3 back to unit 2 with Index=-1.
                        If SeriesIndex < 0 And Not CombinedMode Then
                            graphIndex *= -1
                            graphIndex -= 1
                        End If

                        ' One LabelInfo per label, holding the attach point as a date and a Single
                        ' Y value.
                        Dim newLI As New frmViewData2.LogFile.LabelInfo()

                        newLI.Index = graphIndex
                        newLI.Orientation = CInt(.ChartLabels.LabelsCollection(j).Compass)
                        newLI.Text = .ChartLabels.LabelsCollection(j).Text
                        newLI.XPos = DateTime.FromOADate(.ChartLabels.LabelsCollection(j).AttachMethodData.X)
                        newLI.YPos = CSng(.ChartLabels.LabelsCollection(j).AttachMethodData.Y)

                        lf.Labels.Add(newLI)
                    Next
                End If
            End With
        Next
    End Sub

#Region "Bitmap"
    ''' <summary>
    ''' Stacks the charts vertically into one bitmap. Each block has the title and the legend side
    ''' by side above the chart.
    ''' </summary>
    Public Function GetImage() As Bitmap
        'First get the size of the image
        Dim width As Integer = 0
        Dim height As Integer = 0
        ' The width is the widest chart and the height is the sum of all chart heights. For
        ' example, two 400x200 charts give 400x400.
        For Each ch In _Charts.Values
            width = Math.Max(width, ch.Width)
            height += ch.Height
        Next

        Dim res As New Bitmap(width, height)
        Dim g = Graphics.FromImage(res)
        ' Silver fills any area that a chart does not draw over.
        g.FillRectangle(Brushes.Silver, New Rectangle(0, 0, width, height))
        g.Flush()
        g.Dispose()

        Dim y = 0
        For Each lch In _Charts.Values
            ' The legend panel is drawn to the right of the title, on the same row.
            lch.lblTitle.DrawToBitmap(res, New Rectangle(0, y, lch.lblTitle.Width, y + lch.lblTitle.Height))
            lch.flpNameItems.DrawToBitmap(res, New Rectangle(lch.lblTitle.Width, y, lch.flpNameItems.Width, y + lch.flpNameItems.Height))
            ' The chart goes below the title row, and y then advances past the chart to the next
            ' block.
            y += lch.lblTitle.Height
            lch.Chart.DrawToBitmap(res, New Rectangle(0, y, width, y + lch.Chart.Height))
            y += lch.Chart.Height
        Next


        ' Rotating by 270 degrees swaps width and height, so the stacked charts end up side by
        ' side.
        res.RotateFlip(RotateFlipType.Rotate270FlipNone)

        Return res
    End Function
#End Region

#Region "Aggregated Data Functions"
    ''' <summary>
    ''' Column i of every data row belongs to UnitInfos(i). Each unit becomes one graph named after
    ''' the file.
    ''' </summary>
    Private Sub AddLogFile(ByVal file As frmViewData2.LogFile)
        For i = 0 To file.UnitInfos.Count - 1
            Dim unitInfo = file.UnitInfos(i)
            ' Trimming and lower-casing makes names such as "Temp " and "temp" share a chart.
            Dim key = unitInfo.Name.Trim.ToLower
            If CombinedMode Then
                key = COMBINEDKey
            End If
            ' The chart is created on first use of a key, so the first unit info with that key
            ' sets its title.
            If Not _Charts.ContainsKey(key) Then
                Call AddLabeledChart(key, unitInfo)
            End If

            Dim ch = _Charts(key).Chart

            'Now we can add the graph safely

            Dim gsett As New RoChart.GraphSettings
            gsett.Name = String.Format("{0}", file.FileName)
            gsett.Unit = unitInfo.Unit
            gsett.VisibleState = RoChart.GraphSettings.eVisibleState.Visible
            gsett.YAxis = 0

            ' Timestamps are converted to OLE dates because the chart X axis works in OA date
            ' doubles.
            Dim xVals(0 To file.Data.Count - 1) As Double
            Dim yVals(0 To file.Data.Count - 1) As Single

            For j = 0 To file.Data.Count - 1
                xVals(j) = file.Data.Item(j).TimeStamp.ToOADate
                yVals(j) = file.Data.Item(j).Values(i)
            Next
            ' A file with no rows gets a single NaN point at the current time, so the graph still
            ' exists with nothing plotted.
            If xVals.Length = 0 Then
                ReDim xVals(0)
                ReDim yVals(0)
                xVals(0) = DateTime.Now.ToOADate
                yVals(0) = Single.NaN
            End If

            'Add alarm zones
            UpateAlarmZoneSettings(ch, unitInfo.Alarms)

            ' Alarm settings are applied before the graph is added. Axis text and zoom are then
            ' refreshed for the new data.
            ch.AddGraph(gsett, xVals, yVals)
            ch.UpdateAxisDescription()
            ch.UpdateXAxisFormat()
            ch.ZoomInit()
        Next
    End Sub

    ''' <summary>
    ''' Turns the file's labels into the "[#L]" text block that the chart's ReadLabels parses, with
    ''' one block per chart.
    ''' </summary>
    Private Sub AddLabels(ByVal file As frmViewData2.LogFile)
        If Not CombinedMode Then
            ' Collects one text block per unit key, so labels from one file reach the matching
            ' unit charts.
            Dim d As New Dictionary(Of String, List(Of String))

            For Each li In file.Labels
                Dim isNormal = True
                Dim idx As Integer = li.Index
                Dim unitIdx As Integer = idx

                ' A negative index marks a label attached differently and is decoded with -idx-1.
                ' For example, -1 gives unit 0 and -3 gives unit 2.
                If idx < 0 Then
                    unitIdx = idx * -1 - 1
                    isNormal = False
                End If
                ' unitIdx must be within file.UnitInfos, otherwise the lookup throws.
                Dim unitKey = file.UnitInfos(unitIdx).Name.Trim.ToLower
                If Not d.ContainsKey(unitKey) Then
                    ' Each block starts with the "[#L]" header that ReadLabels expects.
                    d.Add(unitKey, New List(Of String)({"[#L]"}))
                End If

                With d(unitKey)
                    ' Only 0 or -1 is passed on. The unit is already chosen by which chart
                    ' receives the block.
                    .Add(String.Format("Index={0}", IIf(isNormal, 0, -1)))

                    .Add(String.Format("Orientation={0}", li.Orientation))
                    .Add(String.Format("Text={0}", li.Text))
                    .Add(String.Format("XPos={0}", li.XPos.ToString))
                    .Add(String.Format("YPos={0}", li.YPos.ToString))
                End With
            Next

            For Each kvp In d

                ' The key exists because AddLogFile created a chart for every unit of this file.
                With _Charts(kvp.Key).Chart
                    .ReadLabels(kvp.Value.ToArray)
                End With
            Next
        End If

        If CombinedMode Then
            ' In combined mode all labels of the file go into one block for the shared chart.
            Dim d As New List(Of String)
            For Each li In file.Labels
                Dim isNormal = True
                Dim idx As Integer = li.Index
                Dim unitIdx As Integer = idx

                If idx < 0 Then
                    unitIdx = idx * -1 - 1
                    isNormal = False
                End If

                ' The header is added only before the first label. A file without labels leaves d
                ' empty, and nothing is read.
                If d.Count = 0 Then
                    d = New List(Of String)({"[#L]"})
                End If
                ' As above, only the normal/negative flag survives into the block.
                d.Add(String.Format("Index={0}", IIf(isNormal, 0, -1)))

                d.Add(String.Format("Orientation={0}", li.Orientation))
                d.Add(String.Format("Text={0}", li.Text))
                d.Add(String.Format("XPos={0}", li.XPos.ToString))
                d.Add(String.Format("YPos={0}", li.YPos.ToString))
            Next

            If d.Count > 0 Then
                With _Charts(COMBINEDKey).Chart
                    .ReadLabels(d.ToArray)
                End With
            End If
        End If
    End Sub

    Private Sub InitCharts()
        ' Skipped in the designer, where the INI and language files are not read.
        If DesignMode Then Exit Sub
        tlp.Controls.Clear()
        tlp.RowStyles.Clear()
        ' Each menu text comes from the language file section for the view-data form.
        LngData = New RoChart.RoChart.tsChartText

        LngData.txtAddLabel = Var.INI.ReadLanguageFile("[form.frmViewData]", "001000")
        LngData.txtAttachLabel = Var.INI.ReadLanguageFile("[form.frmViewData]", "001001")
        LngData.txtDefaultView = Var.INI.ReadLanguageFile("[form.frmViewData]", "001002")
        LngData.txtDeleteLabel = Var.INI.ReadLanguageFile("[form.frmViewData]", "001003")
        LngData.txtEditLabel = Var.INI.ReadLanguageFile("[form.frmViewData]", "001004")
        LngData.txtLabelDefaultText = Var.INI.ReadLanguageFile("[form.frmViewData]", "001005")
        LngData.txtShowAlarmZone = Var.INI.ReadLanguageFile("[form.frmViewData]", "001006")
        LngData.txtShowAll = Var.INI.ReadLanguageFile("[form.frmViewData]", "001007")
        LngData.txtShowExclusive = Var.INI.ReadLanguageFile("[form.frmViewData]", "001008")
        LngData.txtShowGraph = Var.INI.ReadLanguageFile("[form.frmViewData]", "001009")
        LngData.txtShowRoller = Var.INI.ReadLanguageFile("[form.frmViewData]", "001010")
        LngData.txtLabelOrientation = Var.INI.ReadLanguageFile("[form.frmViewData]", "001011")

    End Sub

    ''' <summary>
    ''' Creates one chart with shared defaults, wires its events, and appends it as a new row of
    ''' tlp.
    ''' </summary>
    Private Sub AddLabeledChart(ByVal key As String, ByVal unitInfo As frmViewData2.LogFile.UnitInfo)
        ' _Charts.Count is the number of charts created so far, so it differs for each new chart.
        Dim lch As New LabeledChart(LngData, _Charts.Count)
        lch.Chart.WorkingMode = RoChart.RoChart.eWorkingMode.LogFileMode
        lch.Chart.Util = RoChart.RoChart.eUtil.Selector
        ' The shared combined chart has no title; its legend names carry the units instead.
        lch.lblTitle.Text = If(CombinedMode, "", unitInfo.Name)
        lch.Dock = DockStyle.Fill
        With lch.Chart
            ' Charts zoom X only unless combined or manual scaling is on.
            .ZoomXOnly = Not (CombinedMode Or ScaleManual)
            AddHandler .Zoomed, AddressOf Chart_Zoomed
            AddHandler .RollerMoved, AddressOf Chart_RollerMoved
            AddHandler .LabelChanged, AddressOf Chart_LabelChanged

            Dim chartStyle = .Settings

            ' With a background image, all chart layers are made transparent so the image shows
            ' through.
            If IniFile.StrViewData.ShowBackgroundImage Then
                .BackColor = Color.Transparent
                lch.BackColor = Color.Transparent
                chartStyle.ChartBackgroundColor = Color.Transparent
                chartStyle.PlotAreaBackgroundColor = Color.Transparent
                .UpdateChartSettings(chartStyle)
            End If
            ' Y1 starts at a 0..100 range, and settings are applied again so this holds in both
            ' branches.
            chartStyle.Y1Min = 0
            chartStyle.Y1Max = 100
            .UpdateChartSettings(chartStyle)
        End With

        ' The row is added with 100 percent, so all charts share the panel height equally.
        _Charts.Add(key, lch)
        tlp.Controls.Add(lch)
        tlp.RowStyles.Add(New RowStyle(SizeType.Percent, 100))
    End Sub

    ''' <summary>
    ''' Language texts must exist before SetLogFiles creates charts, and this handler loads them.
    ''' </summary>
    Private Sub MultiChartcontrol_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Call InitCharts()
    End Sub

#Region "Chart Events"
    ''' <summary>
    ''' Keeps all charts on the same scale as the chart that was zoomed.
    ''' </summary>
    Private Sub Chart_Zoomed(ByVal sender As Object, ByVal e As RoChart.RoChart.ZoomEventArgs)
        Dim sourceCh = DirectCast(sender, RoChart.RoChart)
        ' The handler is detached around calls that may zoom, so a Zoomed raised from inside them
        ' does not re-enter this method.
        RemoveHandler sourceCh.Zoomed, AddressOf Chart_Zoomed
        sourceCh.FixGraphToYAxisForVisibleXAxis()
        AddHandler sourceCh.Zoomed, AddressOf Chart_Zoomed
        For Each lch In _Charts.Values
            If lch.Chart IsNot sourceCh Then
                RemoveHandler lch.Chart.Zoomed, AddressOf Chart_Zoomed

                Select Case e.Source
                    ' Only scale sets and resets are copied to the other charts. Zoom-in/out and
                    ' area zooms stay local, but each chart still refits Y below.
                    Case RoChart.RoChart.eZoomSource.Other, RoChart.RoChart.eZoomSource.ScaleReset
                        lch.Chart.ScaleAxes(e.ZoomData, e.Source)
                    Case RoChart.RoChart.eZoomSource.ZoomInOut

                    Case RoChart.RoChart.eZoomSource.ZoomArea

                End Select

                lch.Chart.FixGraphToYAxisForVisibleXAxis()
                AddHandler lch.Chart.Zoomed, AddressOf Chart_Zoomed
            End If
        Next
    End Sub

    Private Sub Chart_RollerMoved(ByVal sender As Object, ByVal e As RoChart.RoChart.RollerMovedEventArgs)
        Dim ch = DirectCast(sender, RoChart.RoChart)

        For Each lch In _Charts.Values
            ' Moves every other chart's roller to the same X. The handler is detached so
            ' SetRollerPos does not bounce the event back.
            If lch.Chart IsNot ch Then
                RemoveHandler lch.Chart.RollerMoved, AddressOf Chart_RollerMoved
                lch.Chart.SetRollerPos(e.XPos)
                AddHandler lch.Chart.RollerMoved, AddressOf Chart_RollerMoved
            End If
        Next
    End Sub

    ''' <summary>
    ''' Forwards any label edit so the owner can save labels, for example through LabelsToLogfile.
    ''' </summary>
    Private Sub Chart_LabelChanged(ByVal sender As Object, ByVal e As RoChart.RoChart.LabelChangedEventArgs)
        RaiseEvent LabelsChanged(Me, New EventArgs)
    End Sub

    ''' <summary>
    ''' SelectedIndex is used as the legend position to highlight in the sending chart.
    ''' </summary>
    Private Sub ChartSelected(ByVal sender As Object, ByVal e As RoChart.RoChart.ChartSelectedEventArgs)
        Call UpdateSelectedTitle(DirectCast(sender, RoChart.RoChart), e.SelectedIndex)
    End Sub

#End Region


    ''' <summary>
    ''' Zone colors come from the INI file. Each zone limit is merged with this unit's limits, since
    ''' several files can share one chart.
    ''' </summary>
    Private Sub UpateAlarmZoneSettings(ByVal chart As RoChart.RoChart, ByVal alarmSettings As frmViewData2.LogFile.AlarmSettings)
        With chart.AlarmZoneSettings
            .LowPrioColor = Color.FromArgb(Var.INI.AlarmSettings.LowPriorityColor)
            .MidPrioColor = Color.FromArgb(Var.INI.AlarmSettings.MidPriorityColor)
            .HighPrioColor = Color.FromArgb(Var.INI.AlarmSettings.HighPriorityColor)

            ' The properties are passed ByRef, so VB copies the updated values back into
            ' AlarmZoneSettings after each call.
            UpdateSingleZoneSetting(.LowPrioLowZoneEnabled, .LowPrioLowZoneLimit, alarmSettings.LowAlarmLowPriorty)
            UpdateSingleZoneSetting(.LowPrioHighZoneEnabled, .LowPrioHighZoneLimit, alarmSettings.HighAlarmLowPriorty)

            UpdateSingleZoneSetting(.MidPrioLowZoneEnabled, .MidPrioLowZoneLimit, alarmSettings.LowAlarmMidPriorty)
            UpdateSingleZoneSetting(.MidPrioHighZoneEnabled, .MidPrioHighZoneLimit, alarmSettings.HighAlarmMidPriorty)

            UpdateSingleZoneSetting(.HighPrioLowZoneEnabled, .HighPrioLowZoneLimit, alarmSettings.LowAlarmHighPriorty)
            UpdateSingleZoneSetting(.HighPrioHighZoneEnabled, .HighPrioHighZoneLimit, alarmSettings.HighAlarmHighPriorty)
        End With
    End Sub

    ''' <summary>
    ''' Merges one alarm limit into a chart zone that several files may feed. The zone stays enabled
    ''' only while every file agrees on the limit.
    ''' </summary>
    Private Sub UpdateSingleZoneSetting(ByRef enabled As Boolean, ByRef value As Single, ByRef newValue As Single)
        Dim wasset = False
        ' A disabled zone with limit 0 is unset. A real newValue enables it, for example with
        ' limit 50.
        If Not enabled And value = 0 Then
            If Not Single.IsNaN(newValue) Then
                enabled = True
                value = newValue
                wasset = True
            End If
        End If

        ' Per-unit charts disable a zone when a file's limit differs, including NaN. For example,
        ' 50 then 60 disables it, and the limit becomes NaN. A NaN limit never matches 0, so the
        ' zone cannot be enabled again.
        If Not CombinedMode Then
            If enabled Then
                If value <> newValue Then
                    enabled = False
                    value = Single.NaN
                End If
            End If
        ElseIf enabled Then
            ' In combined mode a NaN limit is ignored. Only a different real limit disables the
            ' zone, unless this call just set it.
            If Not Single.IsNaN(newValue) Then

                If newValue <> value Then
                    If Not wasset Then 'If was set make sure it is not reseted
                        enabled = False
                        value = Single.NaN
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds each chart's legend from file names: one entry per distinct name per chart key.
    ''' </summary>
    Private Sub UpdateTitleItems(ByVal files() As frmViewData2.LogFile)
        Dim d As New Dictionary(Of String, List(Of String))
        For Each lf In files
            For Each ui In lf.UnitInfos
                Dim key = ui.Name.Trim.ToLower
                Dim filename = lf.FileName

                ' In combined mode all units share one legend, so each entry also carries the unit
                ' name, for example "a.log [Temp]".
                If CombinedMode Then
                    key = COMBINEDKey
                End If
                If CombinedMode Then
                    filename = String.Format("{0} [{1}]", filename, ui.Name)
                End If
                If Not d.ContainsKey(key) Then
                    d.Add(key, New List(Of String))
                End If
                ' Duplicates are dropped, so a file listed twice gets one entry.
                If Not d(key).Contains(filename) Then
                    d(key).Add(filename)
                End If

            Next
        Next

        For Each kvp In d.Keys
            Dim tmpKey = kvp
            ' Maps each key to its chart, which is the shared chart in combined mode.
            If CombinedMode Then
                tmpKey = COMBINEDKey
            End If
            With _Charts(tmpKey)
                Dim flp = .flpNameItems
                ' Old entries are removed before the list is rebuilt.
                flp.Controls.Clear()
                For j = 0 To d(kvp).Count - 1
                    Dim item = d(kvp)(j)

                    ' Entry j uses graph style (j + ColorOffset) Mod 24. For example, j=3 with
                    ' offset 22 uses style 1.
                    Dim bulletColor As Color = .Chart.Settings.GraphStyle(((j + .Chart.ColorOffset) Mod 24)).Color


                    ' The bullet shows the color and the label shows the name. Both sit in a
                    ' two-column auto-sized table.
                    Dim bullet As New Label
                    bullet.Font = New Font("Arial", 8, FontStyle.Bold)
                    bullet.AutoSize = True
                    bullet.Text = "•"
                    bullet.ForeColor = bulletColor
                    bullet.Margin = New Padding(0)
                    bullet.TextAlign = ContentAlignment.MiddleLeft

                    Dim lbl As New Label
                    lbl.Font = bullet.Font
                    lbl.AutoSize = True
                    lbl.Text = item
                    lbl.Margin = New Padding(0)
                    lbl.TextAlign = ContentAlignment.MiddleLeft
                    Dim tlp1 As New TableLayoutPanel
                    tlp1.Margin = New Padding(0)
                    tlp1.Anchor = AnchorStyles.Left
                    tlp1.AutoSize = True
                    tlp1.AutoSizeMode = AutoSizeMode.GrowAndShrink
                    tlp1.ColumnCount = 2
                    tlp1.RowCount = 1
                    tlp1.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
                    tlp1.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
                    tlp1.RowStyles.Add(New RowStyle(SizeType.AutoSize))

                    tlp1.Controls.Add(bullet, 0, 0)
                    tlp1.Controls.Add(lbl, 1, 0)
                    ' Each legend entry is one table, so entry i is flpNameItems.Controls(i).
                    flp.Controls.Add(tlp1)
                Next
            End With
        Next
    End Sub

    ''' <summary>
    ''' Highlights the legend entry at idx in yellow and sets every other entry to black, only in
    ''' the chart that was selected.
    ''' </summary>
    Private Sub UpdateSelectedTitle(ByVal sourceChart As RoChart.RoChart, ByVal idx As Integer)
        For Each lch In _Charts.Values
            If lch.Chart Is sourceChart Then
                For i = 0 To lch.flpNameItems.Controls.Count - 1
                    ' Controls(1) is the name label, because it was added second to each entry
                    ' table.
                    Dim lbl = lch.flpNameItems.Controls(i).Controls(1)
                    ' The color is set only when it differs, which avoids needless repaints.
                    If i = -1 And lbl.ForeColor <> Color.Black Then
                        lbl.ForeColor = Color.Black
                    ElseIf i <> idx And lbl.ForeColor <> Color.Black Then
                        lbl.ForeColor = Color.Black
                    ElseIf i = idx And lbl.ForeColor <> Color.Yellow Then
                        lbl.ForeColor = Color.Yellow
                    End If
                Next
            End If
        Next
    End Sub
#End Region

    ''' <summary>
    ''' TableLayoutPanel subclass whose constructor sets the DoubleBuffered property.
    ''' </summary>
    Public Class DoubleBufferedTableLayoutPanel
        Inherits TableLayoutPanel
        Sub New()
            Me.DoubleBuffered = False
        End Sub
    End Class

End Class
