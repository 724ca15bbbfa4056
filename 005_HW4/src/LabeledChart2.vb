' Plots the measured values of selected device channels over time in a ZedGraph pane. It can also
' shade alarm zones and show a vertical marker (the roller) that labels each curve's value at a
' clicked time. UpdateSelection rebuilds one curve per selected item from data fetched by
' GetItemData, and UpdateData later extends those curves through the same fetch; both keep _Charts
' in step with the pane's curve list. CreateAlarmZones turns the selected items' alarm limits into
' pairs of boxes in _AlarmBoxes. CheckAlarmZonesZoom runs after every rezoom and stretches the Y
' axis and the boxes so that limits and data both stay visible while the user has not zoomed in.
' The pane exists only after the Load event, and every public method except UpdateSelection and
' UpdateData checks for it.
Imports ZedGraph
Imports System.Drawing.Drawing2D

Partial Public Class LabeledChart2

#Region " Loacal variables "

  ''' <summary>
  ''' Holds one fetch result: the curve label, the sample times as X values and the matching
  ''' readings. Both arrays stay Nothing when the unit returns no values.
  ''' </summary>
  Private Class DataObj
    Public Property Name As String
    Public Property XData As Double()
    Public Property YData As Single()
  End Class

  ''' <summary>
  ''' Chart kind. CreateAlarmZones combines it with each probe's type to pick which of the unit's
  ''' limit sets applies.
  ''' </summary>
  Private _Type As MultiChartControl.ChartType
  Private _Pane As GraphPane
  Private _Selection As List(Of MultiChartControl.SingleSelection)
  ''' <summary>
  ''' Maps each selected item to its curve, so UpdateData can extend existing curves and add curves
  ''' only for items that have none yet.
  ''' </summary>
  Private _Charts As Dictionary(Of MultiChartControl.SingleSelection, CurveItem)
  ''' <summary>
  ''' Filled by CreateAlarmZones with two entries per alarm level, one for the low limit and one for
  ''' the high limit. CheckAlarmZonesZoom later resizes these boxes.
  ''' </summary>
  Private _AlarmBoxes As List(Of AlarmObj)
  ''' <summary>
  ''' Nothing while the roller is hidden; ShowRoller and HideRoller use that as the visibility flag.
  ''' </summary>
  Private _Roller As LineObj
  Private _RollerLabels As List(Of TextObj)
  Private Class AlarmObj
    Public Property Box As BoxObj
    Public Property Limit As Single
    Public Property IsLowerLimit As Boolean
  End Class
  ''' <summary>
  ''' Twenty-four curve colours. AddCurve picks one from the current curve count plus _ColorOffset
  ''' and wraps around past the end of the list.
  ''' </summary>
  Private Shared ColorList() As Color = {Color.Blue, Color.Red, Color.Green, Color.DarkBlue, Color.DarkRed, Color.DarkGreen, Color.Black, _
                                        Color.BlueViolet, Color.Aqua, Color.Brown, Color.Chocolate, Color.Coral, Color.DarkCyan, Color.DarkKhaki, _
                                        Color.DarkGoldenrod, Color.DarkMagenta, Color.DarkOliveGreen, Color.DarkOrange, Color.DarkSalmon, Color.DarkSlateGray, _
                                        Color.DarkViolet, Color.DeepPink, Color.Olive, Color.Tomato}
  ''' <summary>
  ''' Set on press by zgc_MouseDownEvent and compared with the release point in zgc_MouseClick.
  ''' </summary>
  Private _MouseDownLocation As Point
  Private _ColorOffset As Integer

#End Region

#Region " Initialization "

  ''' <summary>
  ''' The pane is not available yet, so _Pane stays Nothing until the Load handler takes it from the
  ''' graph control.
  ''' </summary>
  Public Sub New(ByVal ct As MultiChartControl.ChartType, ByVal colorOffs As Integer)
    ' This call is required by the Windows Form Designer.
    InitializeComponent()
    ' Add any initialization after the InitializeComponent() call.
    _Type = ct
    _Selection = New List(Of MultiChartControl.SingleSelection)
    _Charts = New Dictionary(Of MultiChartControl.SingleSelection, CurveItem)
    _AlarmBoxes = New List(Of AlarmObj)
    _ColorOffset = colorOffs

    _RollerLabels = New List(Of TextObj)
  End Sub

  Private Sub Control_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    ' The guarded public methods do nothing until this assignment has run.
    _Pane = Me.zgc.GraphPane
    InitChart()
  End Sub

#End Region

#Region " Public interface "

  ''' <summary>
  ''' Uses _Pane without a Nothing check, so it must only be called after Load.
  ''' </summary>
  Public Sub UpdateSelection(ByVal sel As List(Of MultiChartControl.SingleSelection))
    _Selection = sel
    ' Clears the pane's curves and the map together so the two stay in step. Items whose name
    ' comes back empty get no curve here, but UpdateData adds one for them later because they are
    ' missing from _Charts.
    _Pane.CurveList.Clear()
    _Charts.Clear()
    For Each si As MultiChartControl.SingleSelection In _Selection
      Dim dta As DataObj = GetItemData(si)
      If Not String.IsNullOrEmpty(dta.Name) Then
        AddCurve(si, dta)
      End If
    Next
    CalcMinX()
    _Pane.Legend.IsVisible = _Selection.Count > 1
    ' ZoomOutAll discards any user zoom, which empties the zoom stack. CheckAlarmZonesZoom acts
    ' only on an empty stack, so it must follow, and AxisChange comes after it so the Y range it
    ' fixed is applied.
    Me.zgc.ZoomOutAll(Me.zgc.GraphPane)
    CheckAlarmZonesZoom()
    Me.zgc.AxisChange()
    Me.zgc.Refresh()
  End Sub

  ''' <summary>
  ''' Same precondition as UpdateSelection, since _Pane is used unchecked.
  ''' </summary>
  Public Sub UpdateData()
    For Each si As MultiChartControl.SingleSelection In _Selection
      Dim dta As DataObj = GetItemData(si)
      If Not _Charts.ContainsKey(si) Then
        AddCurve(si, dta)
        CalcMinX()
        Me.zgc.ZoomOutAll(Me.zgc.GraphPane)
      Else
        Dim crv As CurveItem = _Charts(si)
        Dim le As IPointList = crv.Points
        If dta.XData Is Nothing OrElse dta.YData Is Nothing Then
          ' The unit returned no data, so the curve is left as it is.
        ElseIf le.Count = 0 Then
          ' An empty curve, as ClearData leaves it, is refilled with the whole history, and the X
          ' minimum is recomputed.
          For i As Integer = 0 To dta.XData.Length - 1
            crv.AddPoint(dta.XData(i), MinMaxToNan(dta.YData(i)))
          Next
          CalcMinX()
        ElseIf dta.XData(dta.XData.Length - 1) > le(le.Count - 1).X Then
          crv.AddPoint(dta.XData(dta.XData.Length - 1), MinMaxToNan(dta.YData(dta.YData.Length - 1)))
        End If
      End If
    Next
    CheckAlarmZonesZoom()
    Me.zgc.AxisChange()
    Me.zgc.Refresh()
  End Sub

  ''' <summary>
  ''' Returns to the full data extent, then reapplies the alarm-zone fit of the Y axis.
  ''' </summary>
  Public Sub ZoomInit()
    If _Pane Is Nothing Then Exit Sub
    Me.zgc.ZoomOutAll(_Pane)
    CheckAlarmZonesZoom()
    Me.zgc.AxisChange()
    Me.zgc.Refresh()
  End Sub

  ''' <summary>
  ''' Removes the points but keeps the curves and their _Charts entries, so the next UpdateData
  ''' refills each one through its empty-curve branch.
  ''' </summary>
  Public Sub ClearData()
    If _Pane Is Nothing Then Exit Sub
    For Each cx As CurveItem In _Pane.CurveList
      cx.Clear()
    Next
    ZoomInit()
  End Sub

  ''' <summary>
  ''' Boxes are created with a provisional height, so ZoomInit must follow to let
  ''' CheckAlarmZonesZoom size them.
  ''' </summary>
  Public Sub ShowAlarmZones()
    If _Pane Is Nothing Then Exit Sub
    CreateAlarmZones()
    ZoomInit()
  End Sub

  ''' <summary>
  ''' Once _AlarmBoxes is empty, CheckAlarmZonesZoom switches the Y scale back to automatic, unless
  ''' the user is zoomed in.
  ''' </summary>
  Public Sub HideAlarmZones()
    If _Pane Is Nothing Then Exit Sub
    For Each ao As AlarmObj In _AlarmBoxes
      _Pane.GraphObjList.Remove(ao.Box)
    Next
    _AlarmBoxes.Clear()
    CheckAlarmZonesZoom()
    Me.zgc.AxisChange()
    Me.zgc.Refresh()
  End Sub

  Public Sub ShowRoller()
    If _Pane Is Nothing Then Exit Sub
    If _Roller IsNot Nothing Then Exit Sub
    ' Starts in the middle of the visible X range; for example, a scale from 100 to 200 gives 150.
    ' No labels appear until the first click moves it.
    Dim xVal As Double = _Pane.XAxis.Scale.Min + (_Pane.XAxis.Scale.Max - _Pane.XAxis.Scale.Min) / 2
    _Roller = New LineObj(xVal, 0.0, xVal, 1.0)
    ' X is in axis units and Y is a fraction of the chart from 0 to 1, so the line spans the full
    ' plot height whatever the Y scale.
    _Roller.Location.CoordinateFrame = CoordType.XScaleYChartFraction
    _Roller.ZOrder = ZOrder.C_BehindChartBorder
    _Roller.IsClippedToChartRect = True
    _Roller.Line.Color = Color.Black
    _Roller.Line.Width = 2
    _Pane.GraphObjList.Add(_Roller)
    Me.zgc.AxisChange()
    Me.zgc.Refresh()
  End Sub

  Public Sub HideRoller()
    If _Pane Is Nothing Then Exit Sub
    If _Roller Is Nothing Then Exit Sub
    _Pane.GraphObjList.Remove(_Roller)
    For Each txo As TextObj In _RollerLabels
      _Pane.GraphObjList.Remove(txo)
    Next
    ' Setting _Roller to Nothing lets a later ShowRoller create a fresh line.
    _Roller = Nothing
    _RollerLabels.Clear()
    Me.zgc.AxisChange()
    Me.zgc.Refresh()
  End Sub

  ''' <summary>
  ''' Puts the roller at x and labels each curve with its value there (the last point at or before
  ''' x), replacing the labels of the previous position.
  ''' </summary>
  Private Sub MoveRoller(ByVal x As Double)
    _Roller.Location.X = x
    For Each txo As TextObj In _RollerLabels
      _Pane.GraphObjList.Remove(txo)
    Next
    _RollerLabels.Clear()
    For Each crv As CurveItem In _Pane.CurveList
      ' The scan assumes points in ascending X. idx ends at the last point not past x, or stays -1
      ' when the first point is already later, and that curve then gets no label.
      Dim idx As Integer = -1
      For i As Integer = 0 To crv.Points.Count - 1
        If crv.Points(i).X > x Then Exit For
        idx = i
      Next
      ' Gaps produced by MinMaxToNan get no label.
      If idx >= 0 AndAlso Not Double.IsNaN(crv.Points(idx).Y) Then
        ' For example, 23.456 becomes "23.46". Left and bottom alignment place the text up and to
        ' the right of the point.
        Dim txo As New TextObj(Format(crv.Points(idx).Y, "0.00"), x, crv.Points(idx).Y, CoordType.AxisXYScale, AlignH.Left, AlignV.Bottom)
        txo.FontSpec.FontColor = crv.Color
        txo.FontSpec.Border.IsVisible = False
        txo.FontSpec.Fill.IsVisible = False
        _RollerLabels.Add(txo)
        _Pane.GraphObjList.Add(txo)
      End If
    Next
    Me.zgc.Refresh()
  End Sub

#End Region

#Region " Private functions "

  Private Sub InitChart()
    ' With the context menu, wheel zoom and panning off, dragging a zoom box is the way to change
    ' the view. zgc_MouseClick tells such drags apart from clicks.
    Me.zgc.IsShowContextMenu = False
    Me.zgc.IsEnableWheelZoom = False
    Me.zgc.IsEnableHPan = False
    Me.zgc.IsEnableVPan = False
    _Pane.Title.IsVisible = False
    _Pane.Border.IsVisible = False
    _Pane.IsFontsScaled = False
    _Pane.Legend.Position = LegendPos.Right
    _Pane.XAxis.Title.IsVisible = False
    _Pane.XAxis.MajorGrid.IsVisible = False
    ' X values are treated as dates. The "T" format shows the time of day on the ticks.
    _Pane.XAxis.Type = AxisType.Date
    _Pane.XAxis.Scale.FormatAuto = False
    _Pane.XAxis.Scale.Format = "T"
    _Pane.YAxis.Title.IsVisible = False
    _Pane.YAxis.MajorGrid.IsVisible = True
    _Pane.YAxis.MinorTic.IsAllTics = False
  End Sub

  ''' <summary>
  ''' Adds and maps a curve even when the item has no data yet, so UpdateData can fill it later.
  ''' Color example: with an offset of 3 and two curves already present, (2 + 3) Mod 24 = 5 gives
  ''' DarkGreen.
  ''' </summary>
  Private Sub AddCurve(ByVal item As MultiChartControl.SingleSelection, ByVal data As DataObj)
    Dim lst As New PointPairList
    If Not data.XData Is Nothing AndAlso Not data.YData Is Nothing Then
      For i As Integer = 0 To data.XData.Length - 1
        lst.Add(data.XData(i), MinMaxToNan(data.YData(i)))
      Next
    End If
    Dim crv As LineItem = _Pane.AddCurve(data.Name, lst, ColorList((_Pane.CurveList.Count + _ColorOffset) Mod ColorList.Length), SymbolType.None)
    crv.Line.Width = 1.5
    _Charts.Add(item, crv)
  End Sub

  ''' <summary>
  ''' Reads values late-bound by building a property name of the unit record and fetching it with
  ''' CallByName. The built names must therefore match properties of Var.StrUnitDB.
  ''' </summary>
  Private Function GetItemData(ByVal item As MultiChartControl.SingleSelection) As DataObj
    Dim o As New DataObj
    Dim r As Var.StrUnitDB = Var.StrMyUnitDB(item.DeviceIdx)
    ' Examples: ProbeIdx 2 with ValueIdx 1 gives "MyF3MW2"; ProbeIdx 7 with ValueIdx 0 gives
    ' "MyF8D1"; ProbeIdx 8 gives "MyF9Formula"; ProbeIdx 10 replaces the whole name with
    ' "Relais2".
    Dim strVariable As String = String.Format("MyF{0}", item.ProbeIdx + 1)
    If item.ProbeIdx < 7 Then
      Select Case item.ValueIdx
        Case 0 : strVariable &= "MW1"
        Case 1 : strVariable &= "MW2"
        Case 2 : strVariable &= "Calc"
      End Select
    ElseIf item.ProbeIdx = 7 Then
      Select Case item.ValueIdx
        Case 0 : strVariable &= "D1"
        Case 1 : strVariable &= "D2"
      End Select
    ElseIf item.ProbeIdx = 8 Then
      strVariable &= "Formula"
    ElseIf item.ProbeIdx >= 9 And item.ProbeIdx <= 12 Then
      strVariable = String.Format("Relais{0}", item.ProbeIdx - 8)
    End If

    Dim strName As String = ""
    Dim strProp As String = ""
    ' A probe's label is its description plus a bracketed unit. The unit is read from
    ' "Value{n}Unit", or from "CalcUnit" for ValueIdx 2; for example, ValueIdx 0 reads Value1Unit.
    If item.ProbeIdx <= 8 Then
      strName = Var.StrMyUnitDB(item.DeviceIdx).MyData.Probe(item.ProbeIdx).Description
      strProp = String.Format("Value{0}Unit", item.ValueIdx + 1)
      If item.ValueIdx = 2 Then strProp = String.Format("CalcUnit", item.ValueIdx + 1)
      Dim strUnit = CallByName(Var.StrMyUnitDB(item.DeviceIdx).MyData.Probe(item.ProbeIdx), strProp, CallType.Get)
      If Not strUnit Is Nothing AndAlso Not String.IsNullOrEmpty(strUnit) Then strName &= String.Format(" [{0}]", strUnit)
    ElseIf item.ProbeIdx >= 9 And item.ProbeIdx <= 12 Then
      strName = String.Format("Relay {0}", item.ProbeIdx - 8)
      ' A relay keeps the default "Relay n" unless the relay array has an entry at ProbeIdx - 9,
      ' whose configured name then replaces it.
      If Not Var.StrMyUnitDB(item.DeviceIdx).MyData.Relais Is Nothing AndAlso Var.StrMyUnitDB(item.DeviceIdx).MyData.Relais.Length > item.ProbeIdx - 9 Then
        strName = Var.StrMyUnitDB(item.DeviceIdx).MyData.Relais(item.ProbeIdx - 9).Name
      End If
    End If
    o.Name = strName

    ' A Nothing result leaves both arrays Nothing, which AddCurve and UpdateData treat as no data.
    Dim v As Object = CallByName(r, strVariable, CallType.Get)
    If v IsNot Nothing Then
      ' Relay histories arrive as an ArrayList and are converted element by element to Single.
      ' Other values are cast directly to a Single array.
      If strVariable.Contains("Relais") Then
        Dim objL As ArrayList = CType(v, ArrayList)
        ReDim o.YData(objL.Count - 1)
        For i As Integer = 0 To objL.Count - 1
          o.YData(i) = CType(objL(i), Single)
        Next
      Else
        o.YData = CType(v, Single())
      End If
      ' AddCurve and UpdateData index YData by XData positions, so YData must be at least as long
      ' as the unit's time list.
      o.XData = r.MyDatumZeit.ToArray()
    End If
    Return o
  End Function

  Private Sub CreateAlarmZones()
    'Delete obsolete alarmboxes
    For Each ao As AlarmObj In _AlarmBoxes
      _Pane.GraphObjList.Remove(ao.Box)
    Next
    _AlarmBoxes.Clear()

    'Get alarmlevels
    Dim a As Alarm = CType(frmMain.GetMainRef, frmMain).Alarm
    If Not _Selection Is Nothing AndAlso _Selection.Count > 0 Then
      Dim aLevels As New Dictionary(Of Alarm.eAlarmLevel, AlarmPairValue)
      For Each item As MultiChartControl.SingleSelection In _Selection
        Dim ids As DeviceSettings = IniFile.StrUnit(item.DeviceIdx)
        Dim r As Var.StrUnitDB = Var.StrMyUnitDB(item.DeviceIdx)
        Dim pt As Command.eProbeType = r.MyData.Probe(item.ProbeIdx).Type
        Dim ias As Integer = ids.AlarmSchema
        ' Units whose alarm schema is 0 contribute no limits.
        If Not ias = 0 Then
          ' The device's own enabled limit pair is filed under the level that the schema maps to.
          Dim dalarms As Alarm.eAlarmLevel = a.GetDeviceMeasureAlarm(ids.AlarmSchema)
          Dim dat As New Dictionary(Of Alarm.eAlarmLevel, AlarmPairValue)
          Dim userAlarms As Dictionary(Of Alarm.eAlarmLevel, AlarmPairValue) = Nothing
          If Not r.AlarmSettings Is Nothing AndAlso r.AlarmSettings.Length > item.ProbeIdx Then
            ' Chart type and probe type together choose one of the three limit sets and the value
            ' index used for user levels. For example, a Temp chart with a PT100 probe uses
            ' Low2/High2 and user levels for value index 1.
            If _Type = MultiChartControl.ChartType.Humi AndAlso (pt = Command.eProbeType.NO_PROBE_CONNECTED Or pt = Command.eProbeType.HYGROCLIP Or pt = Command.eProbeType.SENSIRION Or pt = Command.eProbeType.ANALOG_HUMI_TEMP Or pt = Command.eProbeType.AZHL) Then
              If r.AlarmSettings(item.ProbeIdx).Enable1 Then dat(dalarms) = New AlarmPairValue(r.AlarmSettings(item.ProbeIdx).Low1, r.AlarmSettings(item.ProbeIdx).High1)
              userAlarms = a.GetUserAlarmLevels(ias, item.ProbeIdx, 0)
            End If
            If _Type = MultiChartControl.ChartType.Temp Then
              If pt = Command.eProbeType.NO_PROBE_CONNECTED Or pt = Command.eProbeType.HYGROCLIP Or pt = Command.eProbeType.LOWDP Or pt = Command.eProbeType.SENSIRION Or pt = Command.eProbeType.ANALOG_HUMI_TEMP Or pt = Command.eProbeType.PT100 Or pt = Command.eProbeType.AZHL Then
                If r.AlarmSettings(item.ProbeIdx).Enable2 Then dat(dalarms) = New AlarmPairValue(r.AlarmSettings(item.ProbeIdx).Low2, r.AlarmSettings(item.ProbeIdx).High2)
                userAlarms = a.GetUserAlarmLevels(ias, item.ProbeIdx, 1)
              ElseIf pt = Command.eProbeType.AZTL Then
                If r.AlarmSettings(item.ProbeIdx).Enable1 Then dat(dalarms) = New AlarmPairValue(r.AlarmSettings(item.ProbeIdx).Low1, r.AlarmSettings(item.ProbeIdx).High1)
                userAlarms = a.GetUserAlarmLevels(ias, item.ProbeIdx, 1)
              End If
            End If
            If _Type = MultiChartControl.ChartType.DewPoint Then
              If pt = Command.eProbeType.LOWDP Then
                If r.AlarmSettings(item.ProbeIdx).Enable1 Then dat(dalarms) = New AlarmPairValue(r.AlarmSettings(item.ProbeIdx).Low1, r.AlarmSettings(item.ProbeIdx).High1)
                userAlarms = a.GetUserAlarmLevels(ias, item.ProbeIdx, 0)
              End If
            End If
            If _Type = MultiChartControl.ChartType.Pressure Then
              If pt = Command.eProbeType.PRESSURE Then
                If r.AlarmSettings(item.ProbeIdx).Enable1 Then dat(dalarms) = New AlarmPairValue(r.AlarmSettings(item.ProbeIdx).Low1, r.AlarmSettings(item.ProbeIdx).High1)
                userAlarms = a.GetUserAlarmLevels(ias, item.ProbeIdx, 0)
              End If
            End If
            If _Type = MultiChartControl.ChartType.Calc Then
              If pt = Command.eProbeType.HYGROCLIP Or pt = Command.eProbeType.SENSIRION Or pt = Command.eProbeType.ANALOG_HUMI_TEMP Then
                If r.AlarmSettings(item.ProbeIdx).Enable3 Then dat(dalarms) = New AlarmPairValue(r.AlarmSettings(item.ProbeIdx).Low3, r.AlarmSettings(item.ProbeIdx).High3)
                userAlarms = a.GetUserAlarmLevels(ias, item.ProbeIdx, 2)
              End If
            End If
            If _Type = MultiChartControl.ChartType.Analog Then
              If pt = Command.eProbeType.ANALOG Or (pt = Command.eProbeType.PRESSURE And Not r.MyData.DeviceID = "E"c) Or pt = Command.eProbeType.THIRDPARTY Then
                If r.AlarmSettings(item.ProbeIdx).Enable1 Then dat(dalarms) = New AlarmPairValue(r.AlarmSettings(item.ProbeIdx).Low1, r.AlarmSettings(item.ProbeIdx).High1)
                userAlarms = a.GetUserAlarmLevels(ias, item.ProbeIdx, 0)
              End If
            End If
            ' Merges across all selected items level by level. The first pair found for a level is
            ' stored, and later pairs for that level are passed to its Combine.
            For Each v As Alarm.eAlarmLevel In [Enum].GetValues(GetType(Alarm.eAlarmLevel))
              If dat.ContainsKey(v) Then
                If aLevels.ContainsKey(v) Then
                  aLevels(v).Combine(dat(v).LowAlert, dat(v).HighAlert)
                Else
                  aLevels.Add(v, dat(v))
                End If
              End If
              If userAlarms IsNot Nothing AndAlso userAlarms.ContainsKey(v) Then
                If aLevels.ContainsKey(v) Then
                  aLevels(v).Combine(userAlarms(v).LowAlert, userAlarms(v).HighAlert)
                Else
                  aLevels.Add(v, userAlarms(v))
                End If
              End If
            Next
          End If
        End If
      Next
      If aLevels.Count > 0 Then
        ' Drains the levels in priority order HIGH, MEDIUM, LOW, each giving a low box and a high
        ' box in its configured colour, lightened. NO_LEVEL entries are dropped without drawing.
        While aLevels.Count > 0

          Dim p As AlarmPairValue = Nothing
          Dim c As Color = Color.Transparent
          If aLevels.ContainsKey(Alarm.eAlarmLevel.HIGH) Then
            p = aLevels(Alarm.eAlarmLevel.HIGH)
            aLevels.Remove(Alarm.eAlarmLevel.HIGH)
            c = Color.FromArgb(Var.INI.AlarmSettings.HighPriorityColor)
          ElseIf aLevels.ContainsKey(Alarm.eAlarmLevel.MEDIUM) Then
            p = aLevels(Alarm.eAlarmLevel.MEDIUM)
            aLevels.Remove(Alarm.eAlarmLevel.MEDIUM)
            c = Color.FromArgb(Var.INI.AlarmSettings.MidPriorityColor)
          ElseIf aLevels.ContainsKey(Alarm.eAlarmLevel.LOW) Then
            p = aLevels(Alarm.eAlarmLevel.LOW)
            aLevels.Remove(Alarm.eAlarmLevel.LOW)
            c = Color.FromArgb(Var.INI.AlarmSettings.LowPriorityColor)
          ElseIf aLevels.ContainsKey(Alarm.eAlarmLevel.NO_LEVEL) Then
            aLevels.Remove(Alarm.eAlarmLevel.NO_LEVEL)
            Continue While
          End If

          ' X spans the full chart width as fractions 0 to 1, and Y is in axis units. The height
          ' of 100 is provisional until CheckAlarmZonesZoom recomputes it.
          Dim b As New BoxObj(0, p.LowAlert, 1, 100)
          b.Fill = New Fill(ControlPaint.LightLight(c))
          b.Border.IsVisible = False
          b.Location.CoordinateFrame = CoordType.XChartFractionYScale
          b.ZOrder = ZOrder.E_BehindCurves
          b.IsClippedToChartRect = True
          Dim ao As New AlarmObj
          ao.Box = b
          ao.Limit = p.LowAlert
          ao.IsLowerLimit = True
          _Pane.GraphObjList.Add(b)
          _AlarmBoxes.Add(ao)

          Dim b2 As New BoxObj(0, p.HighAlert, 1, 100)
          b2.Fill = New Fill(ControlPaint.LightLight(c))
          b2.Border.IsVisible = False
          b2.Location.CoordinateFrame = CoordType.XChartFractionYScale
          b2.ZOrder = ZOrder.E_BehindCurves
          b2.IsClippedToChartRect = True
          Dim ao2 As New AlarmObj
          ao2.Box = b2
          ao2.Limit = p.HighAlert
          ao2.IsLowerLimit = False
          _Pane.GraphObjList.Add(b2)
          _AlarmBoxes.Add(ao2)

        End While
      End If

    End If
  End Sub

  Private Sub CheckAlarmZonesZoom()
    ' Acts only at full view. While the user is zoomed in, the axis and boxes are left as they
    ' are.
    If _Pane.ZoomStack.Count = 0 Then
      If _AlarmBoxes.Count > 0 Then

        Dim lMaxVal As Double = Double.MinValue
        Dim lMinVal As Double = Double.MaxValue
        Dim lCenter As Double = _Pane.YAxis.Scale.Min
        Dim lRange As Double = _Pane.YAxis.Scale.Max
        ' Finds the lowest low limit and the highest high limit over all boxes.
        For Each a As AlarmObj In _AlarmBoxes
          If a.IsLowerLimit Then
            lMinVal = Math.Min(lMinVal, a.Limit)
          Else
            lMaxVal = Math.Max(lMaxVal, a.Limit)
          End If
        Next

        ' Through GetRange's Y outputs, lDataMax ends as the smallest Y minimum of the curves and
        ' lDataMin as the largest Y maximum. With no points, both keep their start values and the
        ' limits alone set the range.
        Dim lDataMin As Single = Single.MinValue
        Dim lDataMax As Single = Single.MaxValue
        For Each cu As CurveItem In _Pane.CurveList
          If cu.Points.Count > 0 Then
            Dim lWrongWay As Single = Single.MinValue
            Dim lNHigh As Single = Single.NaN
            Dim lNLow As Single = Single.NaN
            cu.GetRange(lNLow, lNLow, lWrongWay, lNHigh, True, False, _Pane)
            lDataMax = Math.Min(lDataMax, lWrongWay)
            lDataMin = Math.Max(lDataMin, lNHigh)
          End If
        Next

        ' Example: limits 10 and 30 with data from 12 to 40 give lMax 40, lMin 10 and delta 30, so
        ' the axis runs from 8.5 to 41.5.
        Dim lMax As Double = Math.Max(lMaxVal, lDataMin)
        Dim lMin As Double = Math.Min(lMinVal, lDataMax)
        Dim lDelta As Double = lMax - lMin
        lRange = lMax + lDelta * 0.05
        lCenter = lMin - lDelta * 0.05

        _Pane.YAxis.Scale.MinAuto = False
        _Pane.YAxis.Scale.MaxAuto = False

        _Pane.YAxis.Scale.Min = lCenter
        _Pane.YAxis.Scale.Max = lRange

        ' Each box gets twice the distance from its limit to the nearer axis end, so it fills the
        ' band beyond the limit, with the overflow clipped. The upper box's top sits lAddH above
        ' the limit, so its bottom edge is the limit. Continuing the example: the low box runs
        ' from 10 down to 7, and the high box from 53 down to 30.
        For Each a As AlarmObj In _AlarmBoxes
          If a.IsLowerLimit Then
            a.Box.Location.Y1 = a.Limit
            a.Box.Location.Height = (a.Limit - lCenter) * 2
          Else
            Dim lAddH = (lRange - a.Limit) * 2
            a.Box.Location.Y1 = a.Limit + lAddH
            a.Box.Location.Height = lAddH
          End If
        Next

      Else
        ' With no boxes, the Y axis returns to automatic scaling.
        _Pane.YAxis.Scale.MinAuto = True
        _Pane.YAxis.Scale.MaxAuto = True
      End If
    End If
  End Sub

  ''' <summary>
  ''' Takes each curve's first point as its earliest, which relies on ascending times. It pins the X
  ''' minimum so a zoom-out starts at the oldest sample, and leaves the axis unchanged when no curve
  ''' has points.
  ''' </summary>
  Private Sub CalcMinX()
    Dim dt As Double = Double.MaxValue
    For Each cx As CurveItem In _Pane.CurveList
      If cx.Points.Count > 0 Then
        dt = Math.Min(dt, cx.Points(0).X)
      End If
    Next
    If dt <> Double.MaxValue Then
      _Pane.XAxis.Scale.MinAuto = False
      _Pane.XAxis.Scale.Min = dt
    End If
  End Sub

  Private Function MinMaxToNan(ByVal s As Single) As Double
    ' NaN and the extreme Single values mark missing readings. ZedGraph treats NaN points as
    ' invalid and does not draw them, and MoveRoller skips labelling them.
    If Single.IsNaN(s) Or s = Single.MaxValue Or s = Single.MinValue Then
      Return Double.NaN
    Else
      Return CDbl(s)
    End If
  End Function

  Private Function zgc_MouseDownEvent(ByVal sender As ZedGraph.ZedGraphControl, ByVal e As System.Windows.Forms.MouseEventArgs) As Boolean Handles zgc.MouseDownEvent
    _MouseDownLocation = e.Location
    ' Returning False lets ZedGraph continue its default press handling, such as starting a zoom
    ' drag.
    Return False
  End Function

  Private Sub zgc_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles zgc.MouseClick
    If e.Button = Windows.Forms.MouseButtons.Left Then
      Dim p As Point = _MouseDownLocation - e.Location
      ' The roller moves only on a left click whose press and release points are the same, so
      ' drags used for zooming leave it alone.
      If p.X = 0 And p.Y = 0 And _Roller IsNot Nothing Then
        Dim cx As CurveItem = Nothing
        Dim cxIdx As Integer = -1
        ' Searches all curves for the point nearest the click, and the roller snaps to that
        ' point's X. cxIdx stays -1 when nothing is found.
        _Pane.FindNearestPoint(e.Location, cx, cxIdx)
        If cxIdx <> -1 Then
          Dim p2 As PointPair = cx.Points(cxIdx)
          MoveRoller(p2.X)
        End If
      End If
    End If
  End Sub

#End Region

End Class
