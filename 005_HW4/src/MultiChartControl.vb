' A user control that stacks one chart per ChartType in the table panel tlp, shows only the charts
' whose selection holds curves (or, in combined mode, one chart carrying every selected curve),
' and fills each chart's 24 graph slots from per-device data lists. The charts are built on Load
' by InitCharts. UpdateSelection, UpdateChartSettings and ClearData then run some or all of
' InitGraphs, UpdateControlsVisiblity, UpdateCurveVisiblity and UpdateChartData, in that order.
' All of these read the shared Selection dictionary and the CombinedMode and ManualScale flags.
' Alarm zones, colour legends and mouse-zoom sync between the charts are layered on the same
' state, and each chart's Y range is stored in the IniFile YScales string as "min;max" segments
' joined by "|".
Partial Public Class MultiChartControl

    ''' <summary>
    ''' One LabeledChart per ChartType value, the CombinedMode chart included. It stays empty until
    ''' Load runs InitCharts, so public methods called earlier loop over nothing.
    ''' </summary>
    Private _Charts As Dictionary(Of ChartType, LabeledChart)
    ''' <summary>
    ''' Selected curves per chart type. Slot i of a chart and legend entry i both belong to element
    ''' i of the list that GetSelection returns for that type.
    ''' </summary>
    Private Selection As Dictionary(Of ChartType, List(Of SingleSelection))
    ''' <summary>
    ''' One settings object shared by every AddGraph and UpdateGraph call. InitGraphs replaces it,
    ''' and UpdateChartData overwrites Name and VisibleState before each curve, so the filler slots
    ''' reuse the name of the last real curve.
    ''' </summary>
    Private GraphSettings As RoChart.GraphSettings
    ''' <summary>
    ''' When True, only the CombinedMode chart is laid out, and it carries the selections of all
    ''' types together.
    ''' </summary>
    Private CombinedMode As Boolean
    ''' <summary>
    ''' Together with CombinedMode, this decides whether charts zoom X only, whether mouse zooms
    ''' spread to the other charts and whether Y limits are written back to the INI data.
    ''' </summary>
    Private ManualScale As Boolean


    ''' <summary>
    ''' Both dictionaries start empty, so calls made before Load find no charts and no selection.
    ''' </summary>
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        _Charts = New Dictionary(Of ChartType, LabeledChart)
        Selection = New Dictionary(Of ChartType, List(Of SingleSelection))
        GraphSettings = New RoChart.GraphSettings
    End Sub

    ''' <summary>
    ''' Applies one style to every chart, but first gives each chart its own stored Y range. The old
    ''' flag values are compared before they are overwritten, because the layout only has to be
    ''' rebuilt when combined mode flips. Before Load, _Charts is empty, so only the flags are
    ''' stored.
    ''' </summary>
    Public Sub UpdateChartSettings(ByVal cs As RoChart.RoChart.tsChartStyle)
        Dim cmchanged As Boolean = Not CombinedMode = cs.CombinedMode
        Dim msschanged As Boolean = Not ManualScale = cs.ManualScale
        CombinedMode = cs.CombinedMode
        ManualScale = cs.ManualScale

        For Each key As ChartType In _Charts.Keys
            Dim ch As RoChart.RoChart = _Charts(key).Chart
            cs.Y1Min = GetYMinScale(key)
            cs.Y1Max = GetYMaxScale(key)
            ch.UpdateChartSettings(cs)

            ' Y zooming is allowed only in per-type automatic mode. For example, CombinedMode
            ' False and ManualScale False give ZoomXOnly False, and any True flag gives ZoomXOnly
            ' True.
            ch.ZoomXOnly = Not (CombinedMode Or ManualScale)
        Next
        ' Switching combined mode moves between one merged chart and several per-type charts, so
        ' the slots, panels, visibility and data are rebuilt in the same order UpdateSelection
        ' uses.
        If cmchanged And _Charts.Count > 0 Then
            InitGraphs()
            UpdateControlsVisiblity()
            UpdateCurveVisiblity()
            UpdateChartData()
        End If
    End Sub

    ''' <summary>
    ''' Takes the caller's per-type selection and rebuilds everything. InitGraphs resets all 24
    ''' slots, UpdateControlsVisiblity picks the panels and legends, UpdateCurveVisiblity shows the
    ''' first n slots, and UpdateChartData fills them. The order matters because the data step
    ''' expects slots that are already reset and shown.
    ''' </summary>
    Public Sub UpdateSelection(ByVal cs As ChartSelection)
        Selection = cs.Selection
        InitGraphs()
        UpdateControlsVisiblity()
        UpdateCurveVisiblity()
        UpdateChartData()
    End Sub

    ''' <summary>
    ''' Refreshes the curve data and renames the existing legend labels by position. No panel or
    ''' legend control is added or removed, so it fits calls made while the selection is unchanged.
    ''' </summary>
    Public Sub UpdateCharts()
        UpdateChartData()
        UpdateChartTitlesText()
    End Sub

    Public Sub ZoomInit()
        For Each ch As LabeledChart In _Charts.Values
            ch.Chart.ZoomInit()
        Next
    End Sub

    ''' <summary>
    ''' Switches every chart between the Roller and Selector tools. InitGraphs keeps whichever tool
    ''' is set here.
    ''' </summary>
    Public Sub SetRoller(ByVal enabled As Boolean)
        Dim util As RoChart.RoChart.eUtil
        If enabled Then
            util = RoChart.RoChart.eUtil.Roller
        Else
            util = RoChart.RoChart.eUtil.Selector
        End If

        For Each ch As LabeledChart In _Charts.Values
            ch.Chart.Util = util
        Next
    End Sub

    ''' <summary>
    ''' Resets the graph slots and reloads the data without touching the panel layout or the
    ''' legends.
    ''' </summary>
    Public Sub ClearData()
        InitGraphs()
        UpdateCurveVisiblity()
        UpdateChartData()
    End Sub

    Public Sub ShowAlarmZones()
        CalcAndShowAlarmZones()
        UpdateChartData()
    End Sub

    ''' <summary>
    ''' Turns zones off on every chart. CalcAndShowAlarmZones also calls this when one chart mixes
    ''' curves of several types.
    ''' </summary>
    Public Sub HideAlarmZone()
        For Each ch As LabeledChart In _Charts.Values
            ch.Chart.AlarmZoneSettings.AlarmZonesEnabled = False
            ch.Chart.ClearAlarmZone()
            ch.Chart.AlarmZoneSettings.HideAll()
        Next
    End Sub

    ''' <summary>
    ''' The charts are built on Load rather than in the constructor, so the designer and the
    ''' language file are not involved while the control is only being created.
    ''' </summary>
    Private Sub MultiChartcontrol_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        InitCharts()
    End Sub

#Region "Chart functions"

    Private Sub InitCharts()
        ' In the designer, nothing is built, since building reads the language file and the INI
        ' data.
        If Me.DesignMode Then Exit Sub

        ' Empties the panel. UpdateControlsVisiblity later adds only the charts that are wanted.
        tlp.Controls.Clear()
        tlp.RowStyles.Clear()

        ' The context-menu texts come from the language file once and are handed to every chart.
        Dim txt As New RoChart.RoChart.tsChartText

        With txt
            .txtAddLabel = Var.INI.ReadLanguageFile("[form.frmViewData]", "001000")
            .txtAttachLabel = Var.INI.ReadLanguageFile("[form.frmViewData]", "001001")
            .txtDefaultView = Var.INI.ReadLanguageFile("[form.frmViewData]", "001002")
            .txtDeleteLabel = Var.INI.ReadLanguageFile("[form.frmViewData]", "001003")
            .txtEditLabel = Var.INI.ReadLanguageFile("[form.frmViewData]", "001004")
            .txtLabelDefaultText = Var.INI.ReadLanguageFile("[form.frmViewData]", "001005")
            .txtShowAlarmZone = Var.INI.ReadLanguageFile("[form.frmViewData]", "001006")
            .txtShowAll = Var.INI.ReadLanguageFile("[form.frmViewData]", "001007")
            .txtShowExclusive = Var.INI.ReadLanguageFile("[form.frmViewData]", "001008")
            .txtShowGraph = Var.INI.ReadLanguageFile("[form.frmViewData]", "001009")
            .txtShowRoller = Var.INI.ReadLanguageFile("[form.frmViewData]", "001010")
            .txtLabelOrientation = Var.INI.ReadLanguageFile("[form.frmViewData]", "001011")
        End With

        _Charts = New Dictionary(Of ChartType, LabeledChart)
        ' One chart per enum value, the CombinedMode entry included. The enum value is also passed
        ' to LabeledChart as an integer.
        For Each t As ChartType In CType([Enum].GetValues(GetType(ChartType)), ChartType())
            Dim lc = New LabeledChart(txt, CInt(t))
            lc.lblTitle.Text = TToString(t)
            lc.Dock = DockStyle.Fill

            Dim ch As RoChart.RoChart = lc.Chart
            ch.ZoomXOnly = Not (CombinedMode Or ManualScale)

            'Set Chart style
            Dim cs = ch.Settings
            ' With a background image enabled, the chart, its frame and both chart areas are made
            ' transparent so the image shows through.
            If IniFile.StrViewData.ShowBackgroundImage = True Then
                ch.BackColor = Color.Transparent
                lc.BackColor = Color.Transparent
                cs.ChartBackgroundColor = Color.Transparent
                cs.PlotAreaBackgroundColor = Color.Transparent
                ch.UpdateChartSettings(cs)
            End If

            ' The stored Y range for this type is applied. With no stored range it is 0 to 100.
            cs.Y1Min = GetYMinScale(t)
            cs.Y1Max = GetYMaxScale(t)
            ch.UpdateChartSettings(cs)

            ' Zoomed keeps the other charts' zoom in step. ManualScaleChanged writes a changed Y
            ' range back to the INI data.
            AddHandler ch.Zoomed, AddressOf Chart_Zoomed
            AddHandler ch.ManualScaleChanged, AddressOf Chart_ManualScaleChanged
            _Charts.Add(t, lc)
        Next
        InitGraphs()
    End Sub

    ''' <summary>
    ''' Clears every chart and adds 24 hidden placeholder graphs, each holding the single point
    ''' (now, 1.0). The tool mode is read before Clear and written back afterwards so the chart
    ''' keeps the tool it had. The 24 slots match the 0 to 23 loops and the Mod 24 colour lookup
    ''' used elsewhere.
    ''' </summary>
    Private Sub InitGraphs()
        For Each ch As LabeledChart In _Charts.Values
            With ch.Chart
                Dim util = .Util
                .Clear()

                Dim xdat() As Double = {Now.ToOADate}
                Dim ydat() As Single = {1.0F}

                GraphSettings = New RoChart.GraphSettings
                With GraphSettings
                    .Description = ""
                    .Name = ""
                    .Unit = ""
                    .VisibleState = RoChart.GraphSettings.eVisibleState.Visible
                    .YAxis = 0
                End With

                ' Slots 0 to 23 are created hidden. UpdateCurveVisiblity later shows the first
                ' sel.Count of them.
                For i As Integer = 0 To 23
                    .AddGraph(GraphSettings, xdat, ydat)
                    .UpdateVisibleState(i, False)
                Next

                .UpdateAxisDescription()
                .UpdateXAxisFormat()
                .Util = util
            End With
        Next
    End Sub


    ''' <summary>
    ''' Works out which charts are in tlp now and rebuilds the panel only if that set differs from
    ''' the wanted one. The colour legends are rebuilt in either case.
    ''' </summary>
    Private Sub UpdateControlsVisiblity()
        Dim SelectedCharts As New List(Of ChartType)

        ' Integer i is cast to ChartType, which relies on the enum values running 0 to Count-1, as
        ' they do from Humi = 0 to CombinedMode = 13.
        For i = 0 To _Charts.Count - 1
            Dim t As ChartType = i
            If tlp.Controls.Contains(_Charts(t)) Then
                SelectedCharts.Add(t)
            End If
        Next

        Dim rebuildneeded As Boolean = False
        ' Per-type mode wants exactly the charts whose list is non-empty. For example, if Humi has
        ' 2 curves but only the Temp chart is in the panel, Humi is missing and the panel is
        ' rebuilt. Only the types present as keys in Selection are checked.
        If CombinedMode = False Then
            For Each kvp In Selection
                If kvp.Value.Count > 0 Then
                    If Not SelectedCharts.Contains(kvp.Key) Then
                        rebuildneeded = True
                        Exit For
                    End If
                Else
                    If SelectedCharts.Contains(kvp.Key) Then
                        rebuildneeded = True
                        Exit For
                    End If
                End If
            Next
        Else
            ' Combined mode wants exactly one chart, the CombinedMode one. Anything else, such as
            ' two per-type charts, forces a rebuild.
            If SelectedCharts.Count <> 1 OrElse Not SelectedCharts.Contains(ChartType.CombinedMode) Then
                rebuildneeded = True
            End If
        End If

        If rebuildneeded Then
            tlp.Controls.Clear()
            tlp.RowStyles.Clear()

            If CombinedMode = False Then
                'Add charts
                For i = 0 To _Charts.Count - 1
                    Dim t As ChartType = i
                    If Selection.ContainsKey(t) AndAlso Selection(t).Count > 0 Then
                        tlp.Controls.Add(_Charts(t))
                        tlp.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0!))
                    End If
                Next
            Else
                tlp.Controls.Add(_Charts(ChartType.CombinedMode))
                tlp.RowStyles.Add(New RowStyle(SizeType.Percent, 100.0!))
            End If
        End If

        '--- update chart titles and color legends
        InitChartTitlesColorLegends()
    End Sub

    ''' <summary>
    ''' Rebuilds each chart's legend: a bullet and a name for every selected curve. The bullet
    ''' colour is the GraphStyle colour of the slot the curve occupies. In combined mode only the
    ''' combined chart is handled. An exception is logged through Var.Event_Logg and ends the loop,
    ''' so later charts keep their old legends.
    ''' </summary>
    Private Sub InitChartTitlesColorLegends()
        Try
            For i = 0 To _Charts.Count - 1
                Dim t As ChartType = i
                ' In combined mode every pass is redirected to the combined chart, and the Exit
                ' For at the end stops after that one pass.
                If CombinedMode Then t = ChartType.CombinedMode
                Dim lc = _Charts(t)
                Dim fp = lc.flpNameItems
                Dim tit = TToString(t)
                If lc.lblTitle.Text <> tit Then lc.lblTitle.Text = tit
                fp.Controls.Clear()

                'add color legend labels
                Dim sel = GetSelection(t)

                For Each s In sel
                    Dim gn = ""
                    ' Probes 0 to 8 use the probe description. Indexes 9 to 14 are relays, named
                    ' "Relay n" with n = ProbeIdx - 8 unless the Relais array holds a name for
                    ' them; for example, 11 gives "Relay 3" or Relais(2).Name. Indexes 100 and 110
                    ' use probe 0's description.
                    If s.ProbeIdx <= 8 Then
                        gn = Var.StrMyUnitDB(s.DeviceIdx).MyData.Probe(s.ProbeIdx).Description
                    ElseIf s.ProbeIdx >= 9 And s.ProbeIdx <= 14 Then
                        gn = String.Format("Relay {0}", s.ProbeIdx - 8)
                        If Var.StrMyUnitDB(s.DeviceIdx).MyData.Relais IsNot Nothing AndAlso Var.StrMyUnitDB(s.DeviceIdx).MyData.Relais.Length > s.ProbeIdx - 9 Then
                            gn = Var.StrMyUnitDB(s.DeviceIdx).MyData.Relais(s.ProbeIdx - 9).Name
                        End If
                    ElseIf s.ProbeIdx = 100 Or s.ProbeIdx = 110 Then
                        gn = Var.StrMyUnitDB(s.DeviceIdx).MyData.Probe(0).Description
                    End If

                    ' A Nothing description becomes an empty string, so the label text and the
                    ' later comparison in UpdateChartTitlesText handle a string value.
                    If String.IsNullOrEmpty(gn) Then
                        gn = ""
                    End If

                    If CombinedMode Then
                        ' In the combined chart, curves of different types share one legend, so
                        ' each name gets its type title in brackets, as in "description [title]".
                        gn = String.Format("{0} [{1}]", gn, TToString(s.Type))
                    End If

                    ' The position in sel equals the graph slot that UpdateChartData fills for
                    ' this curve.
                    Dim idx = sel.IndexOf(s)

                    ' Adding the chart's colour offset and wrapping at 24 keeps the index inside
                    ' the style table. For example, idx 3 with offset 22 gives 25 Mod 24 = 1.
                    Dim col = lc.Chart.Settings.GraphStyle((idx + lc.Chart.ColorOffset) Mod 24).Color

                    Dim bullet As New Label
                    bullet.Font = New Font("Arial", 8, FontStyle.Bold)
                    bullet.AutoSize = True
                    bullet.Text = "•"
                    bullet.ForeColor = col
                    bullet.Margin = New Padding(0)
                    bullet.TextAlign = ContentAlignment.MiddleLeft
                    Dim lb As New Label
                    lb.Font = bullet.Font
                    lb.AutoSize = True
                    lb.Text = gn
                    lb.Margin = New Padding(0)
                    lb.TextAlign = ContentAlignment.MiddleLeft
                    ' A local panel named like the field tlp. It holds the bullet in column 0 and
                    ' the name in column 1, and UpdateChartTitlesText relies on the name being
                    ' child 1.
                    Dim tlp As New TableLayoutPanel
                    tlp.Margin = New Padding(0)
                    tlp.Anchor = AnchorStyles.Left
                    tlp.AutoSize = True
                    tlp.AutoSizeMode = Windows.Forms.AutoSizeMode.GrowAndShrink
                    tlp.ColumnCount = 2
                    tlp.RowCount = 1
                    tlp.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
                    tlp.ColumnStyles.Add(New ColumnStyle(SizeType.AutoSize))
                    tlp.RowStyles.Add(New RowStyle(SizeType.AutoSize))
                    tlp.Controls.Add(bullet, 0, 0)
                    tlp.Controls.Add(lb, 1, 0)

                    fp.Controls.Add(tlp)
                Next
                If CombinedMode = True Then
                    Exit For
                End If
            Next

        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same naming as InitChartTitlesColorLegends, but only rewrites the text of existing
    ''' legend entries by position. Entries beyond the current legend count are skipped, and no
    ''' control is added or removed. Errors are logged and end the loop.
    ''' </summary>
    Private Sub UpdateChartTitlesText()
        Try
            For i = 0 To _Charts.Count - 1
                Dim t As ChartType = i
                If CombinedMode Then t = ChartType.CombinedMode
                Dim lc = _Charts(t)
                Dim fp = lc.flpNameItems
                Dim tit = TToString(t)
                If lc.lblTitle.Text <> tit Then lc.lblTitle.Text = tit

                Dim sel = GetSelection(t)
                Dim idx As Integer = 0
                For Each s In sel
                    Dim gn = ""
                    If s.ProbeIdx <= 8 Then
                        gn = Var.StrMyUnitDB(s.DeviceIdx).MyData.Probe(s.ProbeIdx).Description
                    ElseIf s.ProbeIdx >= 9 And s.ProbeIdx <= 14 Then
                        gn = String.Format("Relay {0}", s.ProbeIdx - 8)
                        If Var.StrMyUnitDB(s.DeviceIdx).MyData.Relais IsNot Nothing AndAlso Var.StrMyUnitDB(s.DeviceIdx).MyData.Relais.Length > s.ProbeIdx - 9 Then
                            gn = Var.StrMyUnitDB(s.DeviceIdx).MyData.Relais(s.ProbeIdx - 9).Name
                        End If
                    ElseIf s.ProbeIdx = 100 Or s.ProbeIdx = 110 Then
                        gn = Var.StrMyUnitDB(s.DeviceIdx).MyData.Probe(0).Description
                    End If

                    If String.IsNullOrEmpty(gn) Then gn = ""

                    If CombinedMode Then gn = String.Format("{0} [{1}]", gn, TToString(s.Type))

                    If fp.Controls.Count > idx Then
                        ' Child 1 of each legend cell is the name label. Its text is assigned only
                        ' when it differs.
                        If fp.Controls.Item(idx).Controls.Item(1).Text <> gn Then
                            fp.Controls.Item(idx).Controls.Item(1).Text = gn
                        End If
                    End If
                    idx += 1
                Next
                If CombinedMode = True Then
                    Exit For
                End If
            Next

        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub

    ''' <summary>
    ''' For every chart type that has a chart, shows the first sel.Count slots and hides the rest up
    ''' to slot 23. In combined mode the first key is redirected to the combined chart and the loop
    ''' stops after it.
    ''' </summary>
    Private Sub UpdateCurveVisiblity()
        For Each t In Selection.Keys
            If CombinedMode Then t = ChartType.CombinedMode
            If _Charts.ContainsKey(t) Then
                Dim ch = _Charts(t).Chart
                Dim sel = GetSelection(t)
                For i = 0 To sel.Count - 1
                    ch.UpdateVisibleState(i, True)
                Next
                For i = sel.Count To 23
                    ch.UpdateVisibleState(i, False)
                Next
                If CombinedMode Then
                    Exit For
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Collects alarm limits per alarm level from every selected probe (indexes up to 8) and merges
    ''' them with the AlarmPairValue Combine call. It then shows low, medium and high zones on the
    ''' chart in the colours from the INI settings. Levels with no limits are disabled, and if no
    ''' level has limits all zones are hidden.
    ''' </summary>
    Private Sub CalcAndShowAlarmZones()
        Dim a As Alarm = CType(frmMain.GetMainRef(), frmMain).Alarm

        For Each t In Selection.Keys
            If CombinedMode Then t = ChartType.CombinedMode
            ' In per-type mode the combined chart's own key is skipped.
            If Not CombinedMode And t = ChartType.CombinedMode Then Continue For
            Dim sel = GetSelection(t)
            If sel.Count > 0 Then

                Dim alarmVal = New Dictionary(Of Alarm.eAlarmLevel, AlarmPairValue)

                'Has selection
                Dim Types As New List(Of ChartType)
                For Each s In sel
                    Dim cT As ChartType
                    If s.ProbeIdx <= 8 Then

                        cT = s.Type
                        If Types.Contains(cT) = False Then Types.Add(cT)

                        Dim iSetting As DeviceSettings = IniFile.StrUnit(s.DeviceIdx)
                        Dim ud As Var.StrUnitDB = Var.StrMyUnitDB(s.DeviceIdx)
                        Dim prbType = ud.MyData.Probe(s.ProbeIdx).Type
                        ' A device with schema 0 adds no limits. Any other schema gives one alarm
                        ' level for the device, under which the probe's own limits are filed.
                        Select Case iSetting.AlarmSchema
                            Case 0
                            Case Else

                                Dim deviceAlarmLevel As Alarm.eAlarmLevel = a.GetDeviceMeasureAlarm(iSetting.AlarmSchema)

                                Dim probeAlarmvals = New Dictionary(Of Alarm.eAlarmLevel, AlarmPairValue)

                                Dim rangesAlarmVals As Dictionary(Of Alarm.eAlarmLevel, AlarmPairValue) = Nothing

                                'check for deviations
                                If Not ud.AlarmSettings Is Nothing AndAlso ud.AlarmSettings.Length > s.ProbeIdx Then
                                    ' The limit set used depends on chart type and probe type.
                                    ' Humi, DewPoint, Pressure, Analog, digital and CO2 use set 1,
                                    ' Temp uses set 2 (set 1 for AZTL), and Calc uses set 3. The
                                    ' last argument to GetUserAlarmLevels is 0, 1 or 2 to match,
                                    ' except that Temp with AZTL still passes 1.
                                    If cT = ChartType.Humi Then
                                        If prbType = Command.eProbeType.NO_PROBE_CONNECTED Or prbType = Command.eProbeType.HYGROCLIP Or prbType = Command.eProbeType.SENSIRION Or prbType = Command.eProbeType.ANALOG_HUMI_TEMP Or prbType = Command.eProbeType.AZHL Then
                                            If ud.AlarmSettings(s.ProbeIdx).Enable1 = True Then
                                                probeAlarmvals(deviceAlarmLevel) = New AlarmPairValue(ud.AlarmSettings(s.ProbeIdx).Low1, ud.AlarmSettings(s.ProbeIdx).High1)
                                            End If
                                            rangesAlarmVals = a.GetUserAlarmLevels(iSetting.AlarmSchema, s.ProbeIdx, 0)
                                        End If
                                    End If

                                    If cT = ChartType.Temp Then
                                        If prbType = Command.eProbeType.NO_PROBE_CONNECTED Or prbType = Command.eProbeType.HYGROCLIP Or prbType = Command.eProbeType.LOWDP Or prbType = Command.eProbeType.SENSIRION Or prbType = Command.eProbeType.ANALOG_HUMI_TEMP Or prbType = Command.eProbeType.PT100 Or prbType = Command.eProbeType.AZHL Then
                                            If ud.AlarmSettings(s.ProbeIdx).Enable2 = True Then
                                                probeAlarmvals(deviceAlarmLevel) = New AlarmPairValue(ud.AlarmSettings(s.ProbeIdx).Low2, ud.AlarmSettings(s.ProbeIdx).High2)
                                            End If
                                            rangesAlarmVals = a.GetUserAlarmLevels(iSetting.AlarmSchema, s.ProbeIdx, 1)
                                        ElseIf prbType = Command.eProbeType.AZTL Then
                                            If ud.AlarmSettings(s.ProbeIdx).Enable1 = True Then
                                                probeAlarmvals(deviceAlarmLevel) = New AlarmPairValue(ud.AlarmSettings(s.ProbeIdx).Low1, ud.AlarmSettings(s.ProbeIdx).High1)
                                            End If
                                            rangesAlarmVals = a.GetUserAlarmLevels(iSetting.AlarmSchema, s.ProbeIdx, 1)
                                        End If
                                    End If

                                    If cT = ChartType.DewPoint Then
                                        If prbType = Command.eProbeType.LOWDP Then
                                            If ud.AlarmSettings(s.ProbeIdx).Enable1 = True Then
                                                probeAlarmvals(deviceAlarmLevel) = New AlarmPairValue(ud.AlarmSettings(s.ProbeIdx).Low1, ud.AlarmSettings(s.ProbeIdx).High1)
                                            End If
                                            rangesAlarmVals = a.GetUserAlarmLevels(iSetting.AlarmSchema, s.ProbeIdx, 0)
                                        End If
                                    End If

                                    If cT = ChartType.Pressure Then
                                        If prbType = Command.eProbeType.PRESSURE Then
                                            If ud.AlarmSettings(s.ProbeIdx).Enable1 = True Then
                                                probeAlarmvals(deviceAlarmLevel) = New AlarmPairValue(ud.AlarmSettings(s.ProbeIdx).Low1, ud.AlarmSettings(s.ProbeIdx).High1)
                                            End If
                                            rangesAlarmVals = a.GetUserAlarmLevels(iSetting.AlarmSchema, s.ProbeIdx, 0)
                                        End If
                                    End If

                                    If cT = ChartType.Calc Then
                                        If prbType = Command.eProbeType.HYGROCLIP Or prbType = Command.eProbeType.SENSIRION Or prbType = Command.eProbeType.ANALOG_HUMI_TEMP Then
                                            If ud.AlarmSettings(s.ProbeIdx).Enable3 = True Then
                                                probeAlarmvals(deviceAlarmLevel) = New AlarmPairValue(ud.AlarmSettings(s.ProbeIdx).Low3, ud.AlarmSettings(s.ProbeIdx).High3)
                                            End If
                                            rangesAlarmVals = a.GetUserAlarmLevels(iSetting.AlarmSchema, s.ProbeIdx, 2)
                                        End If
                                    End If

                                    If cT = ChartType.Analog Then
                                        ' And binds tighter than Or here, so this reads: ANALOG,
                                        ' or PRESSURE on a device whose ID is not "E", or
                                        ' THIRDPARTY.
                                        If prbType = Command.eProbeType.ANALOG Or prbType = Command.eProbeType.PRESSURE And ud.MyData.DeviceID <> "E"c Or prbType = Command.eProbeType.THIRDPARTY Then
                                            If ud.AlarmSettings(s.ProbeIdx).Enable1 = True Then
                                                probeAlarmvals(deviceAlarmLevel) = New AlarmPairValue(ud.AlarmSettings(s.ProbeIdx).Low1, ud.AlarmSettings(s.ProbeIdx).High1)
                                            End If
                                            rangesAlarmVals = a.GetUserAlarmLevels(iSetting.AlarmSchema, s.ProbeIdx, 0)
                                        End If
                                    End If

                                    If (cT = ChartType.Dig1 Or cT = ChartType.Dig2) AndAlso prbType = Command.eProbeType.DIGITAL_INPUT Then
                                        If ud.AlarmSettings(s.ProbeIdx).Enable1 = True Then
                                            probeAlarmvals(deviceAlarmLevel) = New AlarmPairValue(ud.AlarmSettings(s.ProbeIdx).Low1, ud.AlarmSettings(s.ProbeIdx).High1)
                                        End If
                                        rangesAlarmVals = a.GetUserAlarmLevels(iSetting.AlarmSchema, s.ProbeIdx, 0)
                                    End If

                                    If cT = ChartType.CO2 AndAlso (prbType = Command.eProbeType.GPFG2_CO2 Or prbType = Command.eProbeType.GP_CO2) Then
                                        If ud.AlarmSettings(s.ProbeIdx).Enable1 = True Then
                                            probeAlarmvals(deviceAlarmLevel) = New AlarmPairValue(ud.AlarmSettings(s.ProbeIdx).Low1, ud.AlarmSettings(s.ProbeIdx).High1)
                                        End If
                                        rangesAlarmVals = a.GetUserAlarmLevels(iSetting.AlarmSchema, s.ProbeIdx, 0)
                                    End If

                                    ' For each level, the probe's own pair is merged first and the
                                    ' user range second. The first pair seen for a level is stored
                                    ' as it is, and later ones are folded into it with Combine.
                                    For Each al As Alarm.eAlarmLevel In [Enum].GetValues(GetType(Alarm.eAlarmLevel))
                                        If probeAlarmvals.ContainsKey(al) Then
                                            If alarmVal.ContainsKey(al) Then
                                                alarmVal(al).Combine(probeAlarmvals(al).LowAlert, probeAlarmvals(al).HighAlert)
                                            Else
                                                alarmVal.Add(al, probeAlarmvals(al))
                                            End If
                                        End If

                                        If Not rangesAlarmVals Is Nothing Then
                                            If rangesAlarmVals.ContainsKey(al) Then
                                                If alarmVal.ContainsKey(al) Then
                                                    alarmVal(al).Combine(rangesAlarmVals(al).LowAlert, rangesAlarmVals(al).HighAlert)
                                                Else
                                                    alarmVal.Add(al, rangesAlarmVals(al))
                                                End If
                                            End If
                                        End If
                                    Next
                                End If
                        End Select
                    End If
                Next

                ' If the curves on one chart come from more than one type, as can happen in
                ' combined mode, no zone set fits them all. Zones are then hidden on every chart
                ' and the method returns.
                If Types.Count > 1 Then
                    HideAlarmZone()
                    Exit Sub
                End If

                If _Charts.ContainsKey(t) Then
                    With _Charts(t).Chart
                        With .AlarmZoneSettings
                            .AlarmZonesEnabled = True
                            If alarmVal.Keys.Count > 0 Then
                                If alarmVal.ContainsKey(Alarm.eAlarmLevel.LOW) Then
                                    Dim val = alarmVal(Alarm.eAlarmLevel.LOW)

                                    ' A level with limits enables both its lower and upper zone,
                                    ' bounded by LowAlert and HighAlert.
                                    .LowPrioLowZoneEnabled = True
                                    .LowPrioHighZoneEnabled = True
                                    .LowPrioLowZoneLimit = val.LowAlert
                                    .LowPrioHighZoneLimit = val.HighAlert
                                    .LowPrioColor = Color.FromArgb(Var.INI.AlarmSettings.LowPriorityColor)
                                Else
                                    .LowPrioLowZoneEnabled = False
                                    .LowPrioHighZoneEnabled = False
                                End If

                                If alarmVal.ContainsKey(Alarm.eAlarmLevel.MEDIUM) Then
                                    Dim val = alarmVal(Alarm.eAlarmLevel.MEDIUM)
                                    .MidPrioLowZoneEnabled = True
                                    .MidPrioHighZoneEnabled = True
                                    .MidPrioLowZoneLimit = val.LowAlert
                                    .MidPrioHighZoneLimit = val.HighAlert
                                    .MidPrioColor = Color.FromArgb(Var.INI.AlarmSettings.MidPriorityColor)
                                Else
                                    .MidPrioLowZoneEnabled = False
                                    .MidPrioHighZoneEnabled = False
                                End If

                                If alarmVal.ContainsKey(Alarm.eAlarmLevel.HIGH) Then
                                    Dim val = alarmVal(Alarm.eAlarmLevel.HIGH)
                                    .HighPrioLowZoneEnabled = True
                                    .HighPrioHighZoneEnabled = True
                                    .HighPrioLowZoneLimit = val.LowAlert
                                    .HighPrioHighZoneLimit = val.HighAlert
                                    .HighPrioColor = Color.FromArgb(Var.INI.AlarmSettings.HighPriorityColor)
                                Else
                                    .HighPrioLowZoneEnabled = False
                                    .HighPrioHighZoneEnabled = False
                                End If
                            Else
                                .HideAll()
                            End If
                        End With
                        .ShowAlarmZone()
                    End With
                End If
            End If

            If CombinedMode Then
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' For each chart, reads every selected curve's data from its device record by property name,
    ''' converts it to Single values and writes it into slot i. Slots from sel.Count to 23 get flat
    ''' filler data. The axes are then refreshed, the chart is zoomed to fit unless the user has
    ''' zoomed, and a zoomed chart's Y axis is fitted to the visible X range.
    ''' </summary>
    Private Sub UpdateChartData()
        For Each t In Selection.Keys
            If CombinedMode Then t = ChartType.CombinedMode
            If _Charts.ContainsKey(t) Then
                Dim ch = _Charts(t).Chart
                Dim sel = GetSelection(t)
                For i = 0 To sel.Count - 1
                    Dim s = sel(i)
                    ' A device index outside StrMyUnitDB leaves slot i with whatever data it held
                    ' before.
                    If Var.StrMyUnitDB.Length > s.DeviceIdx Then
                        Dim d = Var.StrMyUnitDB(s.DeviceIdx)
#Region "Alte Art"
                        ' Builds the device property name. For example, probe 2 with value 1 gives
                        ' "MyF3MW2", probe 7 with value 0 gives "MyF8D1", probe 8 gives
                        ' "MyF9Formula", probe 10 gives "Relais2", and 100 and 110 give "Battery"
                        ' and "Signal". A probe below 7 with a value outside 0 to 2 keeps just
                        ' "MyF{n}".
                        Dim name As String = String.Format("MyF{0}", s.ProbeIdx + 1)

                        If s.ProbeIdx < 7 Then
                            Select Case s.ValueIdx
                                Case 0
                                    name &= "MW1"
                                Case 1
                                    name &= "MW2"
                                Case 2
                                    name &= "Calc"
                            End Select
                        ElseIf s.ProbeIdx = 7 Then
                            Select Case s.ValueIdx
                                Case 0
                                    name &= "D1"
                                Case 1
                                    name &= "D2"
                            End Select
                        ElseIf s.ProbeIdx = 8 Then
                            name &= "Formula"
                        ElseIf s.ProbeIdx >= 9 And s.ProbeIdx <= 14 Then
                            name = String.Format("Relais{0}", s.ProbeIdx - 8)
                        ElseIf s.ProbeIdx = 100 Then
                            name = "Battery"
                        ElseIf s.ProbeIdx = 110 Then
                            name = "Signal"
                        End If

                        ' CallByName reads the property late-bound. A name the record does not
                        ' have raises a run-time error, so the naming scheme above must match the
                        ' record's properties.
                        Dim dat As Object = CallByName(d, name, Microsoft.VisualBasic.CallType.Get)
#End Region
                        If dat IsNot Nothing Then

                            Dim ydatS As New List(Of Single)
                            ' Relay data is a list of SByte. Entries of -1 become Single.MaxValue
                            ' and every other value is converted as it is, so 0 becomes 0.0 and 1
                            ' becomes 1.0.
                            If name.Contains("Relais") Then
                                Dim rbd As List(Of SByte) = dat
                                For j = 0 To rbd.Count - 1
                                    Dim val As Single = Convert.ToSingle(rbd(j))
                                    If val = -1.0F Then val = Single.MaxValue
                                    ydatS.Add(val)
                                Next
                            Else
                                ' All other series are assigned late-bound, which needs the
                                ' property to hold a List(Of Single).
                                ydatS = dat
                            End If

                            ' Every series of a device uses the device's MyDatumZeit list as its X
                            ' values.
                            Dim xdatD = d.MyDatumZeit


                            Dim grname As String = ""
                            ' Probe curves are named by description plus unit, where the unit
                            ' property is "Value{n}Unit" with n = ValueIdx + 1, or "CalcUnit" for
                            ' ValueIdx 2. For example, ValueIdx 0 reads Value1Unit, giving
                            ' "description [unit]" when the unit is not empty.
                            If s.ProbeIdx <= 8 Then
                                grname = Var.StrMyUnitDB(s.DeviceIdx).MyData.Probe(s.ProbeIdx).Description
                                name = String.Format("Value{0}Unit", s.ValueIdx + 1)
                                If s.ValueIdx = 2 Then
                                    name = String.Format("CalcUnit", s.ValueIdx + 1)
                                End If
                                Dim prbunit = CallByName(Var.StrMyUnitDB(s.DeviceIdx).MyData.Probe(s.ProbeIdx), name, Microsoft.VisualBasic.CallType.Get)
                                If prbunit IsNot Nothing AndAlso Not String.IsNullOrEmpty(prbunit) Then
                                    grname &= String.Format(" [{0}]", prbunit)
                                End If
                            ElseIf s.ProbeIdx >= 9 And s.ProbeIdx <= 14 Then
                                grname = String.Format("Relay {0}", s.ProbeIdx - 8)
                                If Var.StrMyUnitDB(s.DeviceIdx).MyData.Relais IsNot Nothing AndAlso Var.StrMyUnitDB(s.DeviceIdx).MyData.Relais.Length > s.ProbeIdx - 9 Then
                                    grname = Var.StrMyUnitDB(s.DeviceIdx).MyData.Relais(s.ProbeIdx - 9).Name
                                End If
                            ElseIf s.ProbeIdx >= 100 Then
                                grname = Var.StrMyUnitDB(s.DeviceIdx).MyData.InstrumentName
                            End If
                            GraphSettings.Name = grname
                            GraphSettings.VisibleState = RoChart.GraphSettings.eVisibleState.Visible
                            ch.UpdateGraph(i, GraphSettings, xdatD.ToArray, ydatS.ToArray)
                        End If
                    End If

                Next
                ' Unused slots get three points at now, now + 5 s and now + 10 s, all with value
                ' 1, so they hold valid data while UpdateCurveVisiblity keeps them hidden.
                For j = sel.Count To 23
                    Dim xdat As Double() = {Now.ToOADate, Now.AddSeconds(5).ToOADate, Now.AddSeconds(10).ToOADate}
                    Dim ydat As Single() = {1.0F, 1.0F, 1.0F}
                    ch.UpdateGraph(j, GraphSettings, xdat, ydat)
                Next

                ch.UpdateAxisDescription()
                ch.UpdateXAxisFormat()

                ' A chart the user has not zoomed is refitted to the new data. A zoomed chart
                ' keeps its X window, scrolls, and refits Y to what is visible.
                If Not ch.IsZoomed Then
                    ch.ZoomInit()
                End If
                ch.ScrollZoomedArea()
                If ch.IsZoomed Then
                    ch.FixGraphToYAxisForVisibleXAxis()
                End If

                If CombinedMode Then
                    Exit For
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Flattens every per-type list into a new ChartSelection and applies it through
    ''' UpdateSelection. ChartSelection.Add drops repeats of the same device, probe and value within
    ''' a type.
    ''' </summary>
    Private Sub RebuildSelection()
        Dim _Selection As New List(Of SingleSelection)

        For Each lst In Selection.Values
            _Selection.AddRange(lst)
        Next

        Dim cs = New ChartSelection
        For Each ss In _Selection
            cs.Add(ss.Type, ss.DeviceIdx, ss.ProbeIdx, ss.ValueIdx)
        Next
        UpdateSelection(cs)
    End Sub

#End Region

#Region "Dim title"
    ''' <summary>
    ''' Looks up the chart title in the frmSingleField section of the language file, with the key
    ''' zero-padded to six digits (5 becomes "000005"). CombinedMode has an empty title and any
    ''' other value gives "?".
    ''' </summary>
    Private Shared Function TToString(ByVal typ As ChartType) As String
        Select Case typ
            Case ChartType.Humi
                Return Var.INI.ReadLanguageFile("[form.frmSingleField]", Format(5, "000000"))
            Case ChartType.Temp
                Return Var.INI.ReadLanguageFile("[form.frmSingleField]", Format(6, "000000"))
            Case ChartType.DewPoint
                Return Var.INI.ReadLanguageFile("[form.frmSingleField]", Format(16, "000000"))
            Case ChartType.Pressure
                Return Var.INI.ReadLanguageFile("[form.frmSingleField]", Format(15, "000000"))
            Case ChartType.Calc
                Return Var.INI.ReadLanguageFile("[form.frmSingleField]", Format(4, "000000"))
            Case ChartType.Dig1
                Return Var.INI.ReadLanguageFile("[form.frmSingleField]", Format(8, "000000"))
            Case ChartType.Dig2
                Return Var.INI.ReadLanguageFile("[form.frmSingleField]", Format(9, "000000"))
            Case ChartType.Relais
                Return Var.INI.ReadLanguageFile("[form.frmSingleField]", Format(10, "000000"))
            Case ChartType.Formula
                Return Var.INI.ReadLanguageFile("[form.frmSingleField]", Format(12, "000000"))
            Case ChartType.Analog
                Return Var.INI.ReadLanguageFile("[form.frmSingleField]", Format(7, "000000"))
            Case ChartType.CO2
                Return Var.INI.ReadLanguageFile("[form.frmSingleField]", Format(17, "000000"))
            Case ChartType.Battery
                Return Var.INI.ReadLanguageFile("[form.frmSingleField]", Format(18, "000000"))
            Case ChartType.Signal
                Return Var.INI.ReadLanguageFile("[form.frmSingleField]", Format(19, "000000"))
            Case ChartType.CombinedMode
                Return ""
            Case Else
                Return "?"
        End Select
    End Function
#End Region

#Region "Scale functions"
    ''' <summary>
    ''' Builds a selection for UpdateSelection. The constructor creates an empty list for every
    ''' ChartType, so lookups never miss, and UpdateControlsVisiblity sees every type as a key when
    ''' it checks which charts to remove.
    ''' </summary>
    Public Class ChartSelection
        Public Selection As Dictionary(Of ChartType, List(Of SingleSelection))

        Public Sub New()
            Selection = New Dictionary(Of ChartType, List(Of SingleSelection))
            For Each t As ChartType In CType([Enum].GetValues(GetType(ChartType)), ChartType())
                Selection.Add(t, New List(Of SingleSelection))
            Next
        End Sub

        ''' <summary>
        ''' Adds a curve unless the same device, probe and value is already listed for this type.
        ''' The same probe may still appear under different types.
        ''' </summary>
        Public Sub Add(ByVal type As ChartType, ByVal dev As Integer, ByVal probe As Integer, Optional ByVal value As Integer = 0)
            Dim lst As List(Of SingleSelection) = Selection(type)
            For Each ss In lst
                If ss.DeviceIdx = dev And ss.ProbeIdx = probe And ss.ValueIdx = value Then Exit Sub
            Next
            lst.Add(New SingleSelection(type, dev, probe, value))
        End Sub
    End Class

    ''' <summary>
    ''' Returns a new list, so later changes to it leave Selection untouched. CombinedMode gets all
    ''' lists joined in the order Selection.Keys yields them, and that order sets the slot and
    ''' colour of each curve in the combined chart. A type without a key gives an empty list.
    ''' </summary>
    Private Function GetSelection(ByVal typ As ChartType) As List(Of SingleSelection)
        Dim sel As New List(Of SingleSelection)

        If typ <> ChartType.CombinedMode Then
            If Selection.ContainsKey(typ) Then sel.AddRange(Selection(typ))
        Else
            For Each t In Selection.Keys
                sel.AddRange(Selection(t))
            Next
        End If

        Return sel
    End Function

    ''' <summary>
    ''' YScales holds "min;max" segments joined by "|", indexed by ChartType value. For example,
    ''' "0;100|-20;60" with key 1 gives -20. Empty segments are dropped before indexing, which
    ''' shifts later types down. With no segment, fewer than two parts or an error, the result is 0.
    ''' </summary>
    Public Shared Function GetYMinScale(ByVal key As ChartType) As Single
        Try
            If Not String.IsNullOrEmpty(IniFile.StrViewData.ChartData.YScales) Then
                Dim vals = IniFile.StrViewData.ChartData.YScales.Split(New String() {"|"}, StringSplitOptions.RemoveEmptyEntries)
                If vals.Length > key Then
                    Dim wvd = vals(key).Split(New String() {";"}, StringSplitOptions.RemoveEmptyEntries)
                    If wvd.Length > 1 Then Return Val(wvd(0))
                End If
            End If
        Catch ex As Exception
        End Try
        Return 0
    End Function

    ''' <summary>
    ''' Reads the second part of the type's segment in the same way, for example 60 for key 1 of
    ''' "0;100|-20;60". The default is 100.
    ''' </summary>
    Public Shared Function GetYMaxScale(ByVal key As ChartType) As Single
        Try
            If Not String.IsNullOrEmpty(IniFile.StrViewData.ChartData.YScales) Then
                Dim vals = IniFile.StrViewData.ChartData.YScales.Split(New String() {"|"}, StringSplitOptions.RemoveEmptyEntries)
                If vals.Length > key Then
                    Dim wvd = vals(key).Split(New String() {";"}, StringSplitOptions.RemoveEmptyEntries)
                    If wvd.Length > 1 Then Return Val(wvd(1))
                End If
            End If
        Catch ex As Exception
        End Try
        Return 100
    End Function

    ''' <summary>
    ''' Rewrites the whole YScales string. The given type gets y1Min and y1Max, and every other type
    ''' is re-read, with missing ones filled in as 0;100. For example, setting Temp (2) to -10 and
    ''' 50 yields "0;100|0;100|-10;50|..." with 14 segments. The numbers are written with the
    ''' invariant culture, so Val can read them back, and errors are swallowed.
    ''' </summary>
    Public Shared Sub SetManualChartScalings(ByVal chType As ChartType, ByVal y1Min As Single, ByVal y1Max As Single)

        Try

            ' One segment per enum value, indexes 0 to 13.
            Dim chS(System.Enum.GetValues(GetType(ChartType)).Length - 1) As String
            For i = 0 To chS.Length - 1
                If i = chType Then
                    chS(i) = String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0};{1}", y1Min, y1Max)
                Else
                    Dim wmin = GetYMinScale(i)
                    Dim wmax = GetYMaxScale(i)
                    chS(i) = String.Format(System.Globalization.CultureInfo.InvariantCulture, "{0};{1}", wmin, wmax)
                End If
            Next

            Dim sAll As String = String.Join("|", chS)
            IniFile.StrViewData.ChartData.YScales = sAll

        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Events"
    ''' <summary>
    ''' In per-type automatic mode, a mouse zoom on one chart fits that chart's Y axis to the
    ''' visible range and applies the same zoom data to every other chart as a non-mouse zoom,
    ''' followed by the same Y fit. The handler is detached around each call so the Zoomed events
    ''' these calls raise do not come back in here.
    ''' </summary>
    Private Sub Chart_Zoomed(ByVal sender As Object, ByVal e As RoChart.RoChart.ZoomEventArgs)
        If CombinedMode = False AndAlso ManualScale = False AndAlso e.Source = RoChart.RoChart.eZoomSource.MouseZoom Then
            Dim ch As RoChart.RoChart = sender
            RemoveHandler ch.Zoomed, AddressOf Chart_Zoomed
            ch.FixGraphToYAxisForVisibleXAxis()
            AddHandler ch.Zoomed, AddressOf Chart_Zoomed

            'update all charts zoom
            For Each lc In _Charts.Values
                If lc.Chart IsNot ch Then
                    RemoveHandler lc.Chart.Zoomed, AddressOf Chart_Zoomed
                    lc.Chart.ManualPushCurrentZoomData()
                    lc.Chart.ScaleAxes(e.ZoomData, RoChart.RoChart.eZoomSource.Other)
                    lc.Chart.FixGraphToYAxisForVisibleXAxis()
                    AddHandler lc.Chart.Zoomed, AddressOf Chart_Zoomed
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' In manual scale mode, finds the chart that raised the event by reference and stores its
    ''' current Y1 range under that chart's type.
    ''' </summary>
    Private Sub Chart_ManualScaleChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ch As RoChart.RoChart = Nothing
        If ManualScale Then
            Dim key As ChartType = ChartType.Analog

            For Each kvp In _Charts
                If kvp.Value.Chart Is sender Then
                    key = kvp.Key
                    ch = kvp.Value.Chart
                    Exit For
                End If
            Next

            SetManualChartScalings(key, ch.Settings.Y1Min, ch.Settings.Y1Max)
        End If
    End Sub

#End Region

#Region "Classes"
    ''' <summary>
    ''' One selected curve: its chart type, an index into Var.StrMyUnitDB, a probe index (0 to 8
    ''' probes, 9 to 14 relays, 100 and 110 as read in UpdateChartData) and a value index for the
    ''' property name.
    ''' </summary>
    Public Class SingleSelection
        Public Type As ChartType
        Public DeviceIdx As Integer
        Public ProbeIdx As Integer
        Public ValueIdx As Integer

        Public Sub New(ByVal typ As ChartType, ByVal dev As Integer, ByVal probe As Integer, ByVal value As Integer)
            Type = typ
            DeviceIdx = dev
            ProbeIdx = probe
            ValueIdx = value
        End Sub
    End Class

    ''' <summary>
    ''' A table layout panel that turns on the protected DoubleBuffered property when it is created.
    ''' </summary>
    Public Class DoubleBufferedTableLayoutPanel
        Inherits TableLayoutPanel
        Public Sub New()
            DoubleBuffered = True
        End Sub
    End Class
#End Region

#Region "Enums"
    ''' <summary>
    ''' The values run 0 to 13 with no gaps. The code casts loop counters to this enum, keys _Charts
    ''' by it and indexes YScales segments by value, so new values must keep the sequence unbroken.
    ''' </summary>
    Public Enum ChartType
        Humi = 0
        DewPoint = 1
        Temp = 2
        Pressure = 3
        Calc = 4
        Analog = 5
        Dig1 = 6
        Dig2 = 7
        Relais = 8
        Formula = 9
        CO2 = 10
        Battery = 11
        Signal = 12
        CombinedMode = 13
    End Enum
#End Region

End Class
