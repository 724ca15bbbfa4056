' Shows a data grid of the probes on one device or on a network group, and runs one AwController
' per selected probe. Measurement values reach the controllers through the shared
' UpdateMeasurement, keyed by serial number plus probe index. UpdateView then copies live values,
' elapsed time, trends and results from those controllers into the grid rows. Start and Stop
' create or remove controllers for the checked rows. A finished controller raises an alarm once
' and, if enabled, writes its own PDF report once. Call Init before UpdateView so that the rows
' exist.
Imports System.IO

Public Class uCtrlAw
    ''' <summary>
    ''' Rows bound to DataGridView1. Each Init call replaces the list, and the grid's DataSource is
    ''' pointed at the new list.
    ''' </summary>
    Private _ViewData As List(Of AwGridViewModel)
    ''' <summary>
    ''' These collections are Shared and created once by the first constructor, so all instances of
    ''' this control share the running controllers and unselected-probe marks.
    ''' </summary>
    Private Shared _AwData As Dictionary(Of String, AwController)
    ''' <summary>
    ''' Holds serial numbers, not controller keys, so an unchecked mark follows the probe's serial
    ''' across every Init call and every instance.
    ''' </summary>
    Private Shared _UnselectedProbes As List(Of String)

    ''' <summary>
    ''' Chooses which font size setting UpdateView applies: the group size when True, the
    ''' single-device size when False.
    ''' </summary>
    Private _GroupMode As Boolean

    Private m_ReadOnlyMode As Boolean
    ''' <summary>
    ''' Disables the whole control while read-only. The check for a changed value avoids setting
    ''' Enabled again when nothing changed.
    ''' </summary>
    Public Property ReadOnlyMode() As Boolean
        Get
            Return m_ReadOnlyMode
        End Get
        Set(ByVal blnValue As Boolean)
            If blnValue <> m_ReadOnlyMode Then
                m_ReadOnlyMode = blnValue
                Me.Enabled = Not blnValue
            End If
        End Set
    End Property

    ''' <summary>
    ''' Initial
    ''' </summary>
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.SetStyle(ControlStyles.UserPaint, True)
        ' User painting together with optimized double buffering lets the grid redraw on every
        ' update without flicker.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)

        _ViewData = New List(Of AwGridViewModel)
        ' The shared collections are created only when still Nothing, so a second instance keeps
        ' the running controllers and marks of the first.
        If _AwData Is Nothing Then _AwData = New Dictionary(Of String, AwController)
        If _UnselectedProbes Is Nothing Then _UnselectedProbes = New List(Of String)
    End Sub

    ''' <summary>
    ''' Initial grid view
    ''' </summary>
    ''' <param name="netSetting">Network Group</param>
    ''' <param name="devices">Device setting</param>
    ''' <param name="measurement">Measurement data</param>
    Friend Sub Init(ByVal netSetting As IniFile.StrNetzGroupHW4, ByVal devices() As DeviceSettings, ByVal measurement() As Var.StrUnitDB)
        ' Any exception while the rows are built is logged, and the grid keeps whatever state it
        ' had reached.
        Try
            _GroupMode = True
            _ViewData = New List(Of AwGridViewModel)

            Dim deviceIndexList As List(Of Integer) = New List(Of Integer)
            ' Fills deviceIndexList with the device indexes for this network group. Rows are added
            ' in the order of that list.
            uCtrlNet.GetTreeSortedDevices(netSetting.iNetzGroup, deviceIndexList)

            For Each deviceIndex In deviceIndexList
                For probeIndex = 0 To devices(deviceIndex).DeviceMaxProbeCount - 1
                    ' Stops this device's probe scan when the device has no probe array, or has
                    ' fewer probe entries than its maximum count, so the index never runs past the
                    ' array.
                    If measurement(deviceIndex).MyData.Probe Is Nothing OrElse probeIndex >= measurement(deviceIndex).MyData.Probe.Length Then
                        Exit For
                    End If
                    If devices(deviceIndex).ProbeVisible(probeIndex) Then
                        AddProbe(measurement(deviceIndex).MyData.Probe(probeIndex), deviceIndex, probeIndex)
                    End If
                Next
            Next

            ' A plain List raises no change notifications, which is why the later methods call
            ' DataGridView1.Refresh after they change rows.
            DataGridView1.DataSource = _ViewData

            ' With no eligible probe, Start, Stop and Report are all disabled.
            Dim HasProbe As Boolean = _ViewData.Count > 0
            btnStart.Enabled = HasProbe
            btnStop.Enabled = HasProbe
            btnReport.Enabled = HasProbe

            ' Replaces the placeholder values that AddProbe wrote with formatted live values, and
            ' fills in controller state right away.
            UpdateView()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Single-device form of Init. It scans only the probes of deviceIndex and selects the
    ''' single-device font size.
    ''' </summary>
    Friend Sub Init(ByVal deviceIndex As Integer, ByVal devices() As DeviceSettings, ByVal measurement() As Var.StrUnitDB)
        Try
            _GroupMode = False
            _ViewData = New List(Of AwGridViewModel)

            For probeIndex = 0 To devices(deviceIndex).DeviceMaxProbeCount - 1
                If measurement(deviceIndex).MyData.Probe Is Nothing OrElse probeIndex >= measurement(deviceIndex).MyData.Probe.Length Then
                    Exit For
                End If
                If devices(deviceIndex).ProbeVisible(probeIndex) Then
                    AddProbe(measurement(deviceIndex).MyData.Probe(probeIndex), deviceIndex, probeIndex)
                End If
            Next

            DataGridView1.DataSource = _ViewData

            Dim HasProbe As Boolean = _ViewData.Count > 0
            btnStart.Enabled = HasProbe
            btnStop.Enabled = HasProbe
            btnReport.Enabled = HasProbe

            UpdateView()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Only valid Aw, Aw% probes can be added to the grid view
    ''' </summary>
    ''' <param name="measureData"></param>
    ''' <param name="deviceIndex"></param>
    ''' <param name="probeIndex"></param>
    Private Sub AddProbe(ByVal measureData As Command.tsProbeMeasurementValues, ByVal deviceIndex As Integer, ByVal probeIndex As Integer)
        ' Probe types that measure neither humidity nor Aw get no row. UpdateView later drops rows
        ' whose probe has turned into one of the first four of these types.
        If measureData.Type = Command.eProbeType.LOWDP OrElse
            measureData.Type = Command.eProbeType.PRESSURE OrElse
            measureData.Type = Command.eProbeType.PT100 OrElse
            measureData.Type = Command.eProbeType.AZTL OrElse
            measureData.Type = Command.eProbeType.DIGITAL_INPUT OrElse
            measureData.Type = Command.eProbeType.ANALOG OrElse
            measureData.Type = Command.eProbeType.GPFG2_CO2 OrElse
            measureData.Type = Command.eProbeType.GP_CO2 Then
            Exit Sub

        End If

        ' Every row's handler adds its serial to _UnselectedProbes or removes it, which keeps the
        ' shared marks in step with the checkboxes.
        Dim item = New AwGridViewModel()

        AddHandler item.SelectedChaged, AddressOf SelectedChangedEventHandler

        ' A probe that was unchecked earlier, in any instance, starts unchecked again.
        item.Selected = Not _UnselectedProbes.Contains(measureData.SerialNumber)
        item.Name = measureData.Description
        item.Serial = measureData.SerialNumber
        ' These formats are only first values. UpdateView overwrites Humi and Temp using
        ' AutoFormat and the value status.
        item.Humi = Format(measureData.Value1, "0.000") & measureData.Value1Unit
        item.Temp = Format(measureData.Value2, "0.00") & measureData.Value2Unit
        item.DeviceIndex = deviceIndex
        item.ProbeIndex = probeIndex

        _ViewData.Add(item)
    End Sub

    ''' <summary>
    ''' Keeps at most one entry per serial. Checking a row removes its serial from the list,
    ''' unchecking adds it, and an entry already in the matching state is left alone.
    ''' </summary>
    Private Sub SelectedChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
        Dim aw As AwGridViewModel = CType(sender, AwGridViewModel)
        If _UnselectedProbes.Contains(aw.Serial) And aw.Selected Then
            _UnselectedProbes.Remove(aw.Serial)
            Return
        End If
        If Not _UnselectedProbes.Contains(aw.Serial) And Not aw.Selected Then
            _UnselectedProbes.Add(aw.Serial)
        End If
    End Sub

    ''' <summary>
    ''' Update monitor module data
    ''' </summary>
    Public Shared Sub UpdateMeasurement()
        ' Shared, so a single call feeds every controller, whichever instance started it.
        Try
            ' Device index 0 is skipped. Devices without a probe array are skipped, and the scan
            ' continues with the next device.
            For deviceIndex = 1 To Var.StrMyUnitDB.Length - 1
                If Var.StrMyUnitDB(deviceIndex).MyData.Probe Is Nothing Then
                    Continue For
                End If

                Dim key As String

                For probeIndex = 0 To Var.StrMyUnitDB(deviceIndex).MyData.Probe.Length - 1
                    ' Builds the same key form used everywhere in this class. For example, serial
                    ' A123 at probe index 2 gives "A123-2". Start, Stop, UpdateView and
                    ' GenerateReport must build keys the same way or lookups fail.
                    key = Var.StrMyUnitDB(deviceIndex).MyData.Probe(probeIndex).SerialNumber & "-" & probeIndex

                    If key > "" AndAlso _AwData.ContainsKey(key) Then
                        ' GetValue turns readings with an invalid status into NaN, so the
                        ' controller receives NaN rather than a stale number.
                        Dim humi = GetValue(Var.StrMyUnitDB(deviceIndex).MyData.Probe(probeIndex).Value1, Var.StrMyUnitDB(deviceIndex).MyData.Probe(probeIndex).Value1Status.Value)
                        Dim temp = GetValue(Var.StrMyUnitDB(deviceIndex).MyData.Probe(probeIndex).Value2, Var.StrMyUnitDB(deviceIndex).MyData.Probe(probeIndex).Value2Status.Value)
                        Dim hu = Var.StrMyUnitDB(deviceIndex).MyData.Probe(probeIndex).Value1Unit
                        Dim tu = Var.StrMyUnitDB(deviceIndex).MyData.Probe(probeIndex).Value2Unit

                        ' Passes humidity, its unit, temperature and its unit to the controller,
                        ' in that order.
                        _AwData(key).Update(humi, hu, temp, tu)
                    End If
                Next
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Updating datagridview
    ''' </summary>
    Public Sub UpdateView()
        Try
            ' The grid's TabIndex holds the last applied font size, so a new Font is created only
            ' when the size setting changes. For example, a setting of 12 against a TabIndex of 10
            ' rebuilds the font once and stores 12.
            Dim tabidx As Integer = IIf(_GroupMode, IniFile.StrHW4Set.iGroupFont, IniFile.StrHW4Set.iSingleFont)

            If DataGridView1.TabIndex <> tabidx Then
                DataGridView1.Font = New Font(DataGridView1.Font.FontFamily, tabidx)
                DataGridView1.TabIndex = tabidx
            End If

            ' Rows to drop are only collected here. Removing them inside this For Each would break
            ' the enumeration of _ViewData.
            Dim invalidList As List(Of AwGridViewModel) = New List(Of AwGridViewModel)
            For Each item In _ViewData
                If item.DeviceIndex >= Var.StrMyUnitDB.Length Then
                    ' A row whose device index is past the end of the device table ends the scan,
                    ' so the rows after it are not updated on this pass.
                    Exit For
                Else
                    ' A row is refreshed only when its probe has a description and a serial
                    ' number. Otherwise the row keeps its earlier values.
                    If Var.StrMyUnitDB(item.DeviceIndex).MyData.Probe IsNot Nothing AndAlso
                        Var.StrMyUnitDB(item.DeviceIndex).MyData.Probe(item.ProbeIndex).Description IsNot Nothing AndAlso
                        Var.StrMyUnitDB(item.DeviceIndex).MyData.Probe(item.ProbeIndex).SerialNumber IsNot Nothing Then

                        item.Name = Var.StrMyUnitDB(item.DeviceIndex).MyData.Probe(item.ProbeIndex).Description
                        item.Serial = Var.StrMyUnitDB(item.DeviceIndex).MyData.Probe(item.ProbeIndex).SerialNumber
                        If Var.StrMyUnitDB(item.DeviceIndex).MyData.Probe(item.ProbeIndex).Type = Command.eProbeType.LOWDP Then
                            invalidList.Add(item)
                        ElseIf Var.StrMyUnitDB(item.DeviceIndex).MyData.Probe(item.ProbeIndex).Type = Command.eProbeType.PRESSURE Then
                            invalidList.Add(item)
                        ElseIf Var.StrMyUnitDB(item.DeviceIndex).MyData.Probe(item.ProbeIndex).Type = Command.eProbeType.PT100 Then
                            invalidList.Add(item)
                        ElseIf Var.StrMyUnitDB(item.DeviceIndex).MyData.Probe(item.ProbeIndex).Type = Command.eProbeType.AZTL Then
                            invalidList.Add(item)
                        Else
                            Dim measureData = Var.StrMyUnitDB(item.DeviceIndex).MyData.Probe(item.ProbeIndex)

                            item.Humi = AutoFormat(measureData.Value1, measureData.Value1Status.Value, measureData.Value1Unit)
                            item.Temp = AutoFormat(measureData.Value2, measureData.Value2Status.Value, measureData.Value2Unit)

                            Dim key As String = item.Serial & "-" & item.ProbeIndex

                            ' Three cases. With a started controller, the row shows live or final
                            ' data. With no controller, the row is reset to Stopped. With a
                            ' controller that has not started yet, the row keeps what btnStart
                            ' set: Running and "00:00:00".
                            If key > "" AndAlso _AwData.ContainsKey(key) Then
                                If _AwData(key).IsStarted Then
                                    If Not _AwData(key).HasEnded Then
                                        ' Elapsed whole seconds from the start to now, shown as a
                                        ' TimeSpan. For example, 3725 seconds becomes "01:02:05".
                                        item.Time = TimeSpan.FromSeconds(DateDiff(DateInterval.Second, _AwData(key).StartTime, Now)).ToString
                                        item.HumiTrend = _AwData(key).HumiTrend
                                        item.TempTrend = _AwData(key).TempTrend
                                        If _AwData(key).InDwellPeriod Then
                                            item.Status = AwGridViewModel.AwStatus.DwellPeriod
                                        Else
                                            item.Status = AwGridViewModel.AwStatus.Running
                                        End If
                                    Else
                                        ' Once the controller has ended, the time is frozen at
                                        ' StopTime. The humidity result uses AutoFormat with a
                                        ' forced VALID status, while temperature always gets two
                                        ' decimals.
                                        item.Time = TimeSpan.FromSeconds(DateDiff(DateInterval.Second, _AwData(key).StartTime, _AwData(key).StopTime)).ToString
                                        item.HumiResult = AutoFormat(_AwData(key).HumiResult,
                                            Command.eValueStatus.VALID, measureData.Value1Unit)
                                        item.TempResult = Format(_AwData(key).TempResult, "0.00") & measureData.Value2Unit
                                        item.HumiTrend = AWE.Trend.None
                                        item.TempTrend = AWE.Trend.None
                                        item.Status = AwGridViewModel.AwStatus.Completed
                                    End If
                                End If
                            Else
                                item.Time = ""
                                item.HumiResult = ""
                                item.TempResult = ""
                                item.Status = AwGridViewModel.AwStatus.Stopped
                            End If
                        End If
                    End If
                End If
            Next

            ' Runs over every shared controller, not only this grid's rows, so any instance's
            ' update can produce reports for probes shown elsewhere. The Created flag limits each
            ' controller to one attempt.
            For Each entry In _AwData.Values
                If entry.HasEnded AndAlso entry.AutoReportSettings.AutoCreate AndAlso Not entry.AutoReportSettings.Created Then
                    GenerateAutoReport(entry)
                    ' GenerateAutoReport logs its own errors, so Created is set after an attempt
                    ' whether or not a file was written.
                    entry.AutoReportSettings.Created = True
                End If
            Next

            ' This loop must stay after the auto-report loop. It also sets Created, so running it
            ' first would stop any auto report from being written.
            For Each entry In _AwData.Values
                If entry.HasEnded AndAlso Not entry.AlarmThrown Then
                    ' Raises the end alarm once per controller through the main form, using the
                    ' device and probe index saved when the run started.
                    CType(frmMain.GetMainRef(), frmMain).Alarm.AWEnded(entry.AutoReportSettings.DeviceIndex, entry.AutoReportSettings.ProbeIndex)
                    entry.AlarmThrown = True
                    entry.AutoReportSettings.Created = True
                End If
            Next

            For Each invalidItem In invalidList
                ' DataSource is the same list as _ViewData, so this removes the row from the bound
                ' data as well.
                DataGridView1.DataSource.Remove(invalidItem)
            Next

            DataGridView1.Refresh()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Either quickmode or awe mode can be used
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        Try
            ' The mode and parameters are stored in the settings before validation, so they are
            ' kept even when the start is refused below.
            IniFile.StrHW4Set.AWQuick.QuickMode = rbModeAwQuick.Checked
            IniFile.StrHW4Set.AWQuick.Dwell = Tools.GetIntegerFromString(txbDwell.Text, IniFile.StrHW4Set.AWQuick.Dwell)
            IniFile.StrHW4Set.AWQuick.DeltaTQuick = Tools.GetSingleFromString(txbDeltaTQuick.Text, IniFile.StrHW4Set.AWQuick.DeltaTQuick)
            IniFile.StrHW4Set.AWQuick.DeltaHAwe = Tools.GetSingleFromString(txbDeltaHAwe.Text, IniFile.StrHW4Set.AWQuick.DeltaHAwe)
            IniFile.StrHW4Set.AWQuick.DeltaTAwe = Tools.GetSingleFromString(txbDeltaTAwe.Text, IniFile.StrHW4Set.AWQuick.DeltaTAwe)

            ' Writes the stored values back, so the boxes show exactly the values the controllers
            ' will use.
            txbDwell.Text = IniFile.StrHW4Set.AWQuick.Dwell
            txbDeltaTQuick.Text = IniFile.StrHW4Set.AWQuick.DeltaTQuick
            txbDeltaHAwe.Text = IniFile.StrHW4Set.AWQuick.DeltaHAwe
            txbDeltaTAwe.Text = IniFile.StrHW4Set.AWQuick.DeltaTAwe

            ' Validation comes before any controller is created, so a refusal leaves every row and
            ' controller unchanged.
            If Not CheckAutoStartSettings() Then
                Exit Sub
            End If

            Dim key As String

            For Each item In _ViewData
                ' The Running and DwellPeriod statuses are skipped. Selected rows in Completed or
                ' Stopped get a fresh controller, and their previous result is discarded.
                If item.Selected And item.Status <> AwGridViewModel.AwStatus.Running And item.Status <> AwGridViewModel.AwStatus.DwellPeriod Then
                    key = item.Serial & "-" & item.ProbeIndex

                    ' Any old controller for this key is dropped first, because Dictionary.Add
                    ' would throw on a duplicate key.
                    If key > "" AndAlso _AwData.ContainsKey(key) Then
                        _AwData.Remove(key)
                    End If

                    ' Each controller gets its own copy of the report fields as they are at start,
                    ' so later edits to the boxes do not change runs that are already going.
                    Dim autoReportSettings As AutoReportSettings = New AutoReportSettings()

                    autoReportSettings.AutoCreate = cbEnableAutoReport.Checked
                    autoReportSettings.Batch = txtBatch.Text
                    autoReportSettings.Product = txtProduct.Text
                    autoReportSettings.Comments = txtComments.Text
                    autoReportSettings.Path = tbAutoSavePath.Text
                    autoReportSettings.DeviceIndex = item.DeviceIndex
                    autoReportSettings.ProbeIndex = item.ProbeIndex

                    ' Quick mode passes the dwell time, the humidity delta and the quick
                    ' temperature delta. AWE mode passes the humidity and temperature deltas only.
                    ' Both modes share the DeltaHAwe setting.
                    If IniFile.StrHW4Set.AWQuick.QuickMode Then
                        _AwData.Add(key, New AwController(IniFile.StrHW4Set.AWQuick.Dwell,
                            IniFile.StrHW4Set.AWQuick.DeltaHAwe, IniFile.StrHW4Set.AWQuick.DeltaTQuick, autoReportSettings, True, False))
                    Else
                        _AwData.Add(key, New AwController(IniFile.StrHW4Set.AWQuick.DeltaHAwe, IniFile.StrHW4Set.AWQuick.DeltaTAwe, autoReportSettings))
                    End If

                    ' The row shows Running at once. Its time then stays at "00:00:00" until
                    ' UpdateView finds the controller started.
                    item.Status = AwGridViewModel.AwStatus.Running
                    item.Time = "00:00:00"
                End If
            Next

            DataGridView1.Refresh()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Stopping measurement and clear result and time
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        Try
            Dim key As String

            For Each item In _ViewData
                ' Every checked row is marked Stopped. Time, results and trends are cleared only
                ' when a controller existed and was removed.
                If item.Selected Then
                    item.Status = AwGridViewModel.AwStatus.Stopped

                    key = item.Serial & "-" & item.ProbeIndex

                    If key > "" AndAlso _AwData.ContainsKey(key) Then
                        _AwData.Remove(key)

                        item.Time = ""
                        item.HumiResult = ""
                        item.TempResult = ""
                        item.HumiTrend = AWE.Trend.None
                        item.TempTrend = AWE.Trend.None
                    End If
                End If
            Next

            DataGridView1.Refresh()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Generating report
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub btnReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReport.Click
        Try
            ' Completed rows are counted first, so that an empty report never opens the save
            ' dialog.
            Dim CompletedCount As Integer
            For Each item In _ViewData
                If item.Status = AwGridViewModel.AwStatus.Completed Then
                    CompletedCount += 1
                End If
            Next

            If CompletedCount = 0 Then
                MsgBox(Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000624"), MsgBoxStyle.Information)
            Else
                GenerateReport()
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#Region "Static Methods"


    ''' <summary>
    ''' Returns NaN when the NOT_VALID flag bits are all set in status, or when masking status with
    ''' NOT_VALID leaves exactly NOT_VISIBLE. Otherwise the raw value is returned unchanged.
    ''' </summary>
    Private Shared Function GetValue(ByVal Value As Single, ByVal status As Command.eValueStatus) As Single
        If (status And Command.eValueStatus.NOT_VALID) = Command.eValueStatus.NOT_VALID _
            Or (status And Command.eValueStatus.NOT_VALID) = Command.eValueStatus.NOT_VISIBLE Then
            Return Single.NaN
        Else
            Return Value
        End If
    End Function

    ''' <summary>
    ''' Returns "" for NaN and "--.--" for a NOT_VALID status. Otherwise the number of decimals
    ''' depends on magnitude, and the unit is appended. Any formatting exception yields "?".
    ''' </summary>
    Private Function AutoFormat(ByVal Value As Single, ByVal status As Command.eValueStatus, ByVal unit As String) As String
        Try
            AutoFormat = ""

            If Single.IsNaN(Value) Then
                Exit Function
            End If

            If (status And Command.eValueStatus.NOT_VALID) = Command.eValueStatus.NOT_VALID Then
                AutoFormat = "--.--"
                Exit Function
            End If

            ' The limits sit just below each rounding edge, so a value that would round up into a
            ' longer number moves to the coarser format. Examples: 123456.7 gives "123457",
            ' 9999.96 gives "10000.0", 12.345 gives two decimals, 0.5 gives "0.5000" and 0.0005
            ' gives "0.00050".
            If Math.Abs(Value) > 99999.94999 Then
                AutoFormat = Format(Value, "0")
            ElseIf Math.Abs(Value) <= 99999.94999 And Math.Abs(Value) > 9999.94999 Then
                AutoFormat = Format(Value, "0.0")
            ElseIf Math.Abs(Value) <= 9999.94999 And Math.Abs(Value) > 0.999499 Then
                AutoFormat = Format(Value, "0.00")
            ElseIf Math.Abs(Value) <= 0.999499 And Math.Abs(Value) > 0.0009499 Then
                AutoFormat = Format(Value, "0.0000")
            Else
                AutoFormat = Format(Value, "0.00000")
            End If

            AutoFormat &= unit
        Catch ex As Exception
            AutoFormat = "?"
        End Try
    End Function

#End Region

    Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles DataGridView1.SelectionChanged
        ' Highlighted rows are cleared at once. Rows are chosen only through each row's Selected
        ' value.
        DataGridView1.ClearSelection()
    End Sub

    ''' <summary>
    ''' Handling DataError, even with no code, stops the DataGridView from showing its default error
    ''' dialog for bad cell values.
    ''' </summary>
    Private Sub DataGridView1_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
    End Sub


    ''' <summary>
    ''' Builds one PDF containing every Completed row, taking time and results from the row and
    ''' batch, product, comment and mode data from the row's controller.
    ''' </summary>
    Private Sub GenerateReport()
        Try
            Dim fd = New SaveFileDialog()
            fd.Filter = "*.pdf|*.pdf"
            fd.DefaultExt = "pdf"
            fd.FileName = "AwReport.pdf"
            fd.OverwritePrompt = True

            If fd.ShowDialog() = DialogResult.OK Then
                Dim path = fd.FileName

                Dim entries As List(Of PDFAWReport.ReportEntry) = New List(Of PDFAWReport.ReportEntry)

                Dim key As String

                For Each item In _ViewData
                    If item.Status = AwGridViewModel.AwStatus.Completed Then
                        key = item.Serial & "-" & item.ProbeIndex

                        ' The indexer throws when no controller exists for the key. The outer
                        ' Catch then logs the error and no report is written.
                        Dim entry = _AwData(key)

                        Dim reportEntry As PDFAWReport.ReportEntry = New PDFAWReport.ReportEntry()
                        reportEntry.Name = item.Name
                        reportEntry.Serial = item.Serial
                        reportEntry.Batch = entry.AutoReportSettings.Batch
                        reportEntry.Product = entry.AutoReportSettings.Product
                        reportEntry.Comment = entry.AutoReportSettings.Comments
                        reportEntry.Time = item.Time
                        reportEntry.HumiResult = item.HumiResult
                        reportEntry.TempResult = item.TempResult
                        reportEntry.AwQuick = entry.QuickMode

                        ' Quick runs report the dwell time and temperature stability. AWE runs
                        ' report humidity and temperature stability.
                        If reportEntry.AwQuick Then
                            reportEntry.Dwell = entry.QuickHandler.DwellTime
                            reportEntry.TempStabi = entry.TempHandler.Stabi
                        Else
                            reportEntry.HumiStabi = entry.HumiHandler.Stabi
                            reportEntry.TempStabi = entry.TempHandler.Stabi
                        End If

                        entries.Add(reportEntry)
                    End If
                Next

                Dim report = New PDFAWReport(entries)

                report.CreateTo(path)

                ' Opens the created file right after it is written.
                Process.Start(path)

                Var.INI.WriteUserEvt(Now, 264, path)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#Region "multilanguage"

    ''' <summary>
    ''' Fills every caption from the language file. Both temperature-delta labels use the same text
    ''' entry, and the unit is added in code.
    ''' </summary>
    Private Sub InitLanguage()
        NameDataGridViewTextBoxColumn.HeaderText = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000602")
        SerialDataGridViewTextBoxColumn.HeaderText = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000603")
        HumiDataGridViewTextBoxColumn.HeaderText = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000604")
        TempDataGridViewTextBoxColumn.HeaderText = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000605")
        TimeDataGridViewTextBoxColumn.HeaderText = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000606")
        HumiResult.HeaderText = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000607")

        btnStart.Text = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000630")
        btnStop.Text = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000631")
        btnReport.Text = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000611")

        Label1.Text = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000625")
        Label2.Text = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000626")
        Label3.Text = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000627")

        gbAutoReport.Text = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000640")
        lblEnableAutoReport.Text = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000641")
        lblSavePath.Text = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000642")

        gpAwSettings.Text = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000654")
        rbModeAwQuick.Text = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000655")
        rbModeAWE.Text = Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000656")

        lblDwell.Text = String.Format("{0} [min]", Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000657"))
        lblDeltaTQuick.Text = String.Format("{0} [°C/min]", Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000658"))
        lblDeltaTAwe.Text = String.Format("{0} [°C/min]", Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000658"))
        lblDeltaHAwe.Text = String.Format("{0} [Aw/min]", Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000659"))
    End Sub

#End Region

    Private Sub uCtrlAw_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' The language file is read only at run time, not while the form designer hosts the
        ' control.
        If Not Me.DesignMode Then
            InitLanguage()
        End If

        tbAutoSavePath.Text = IniFile.StrHW4Set.AwReportDefaultPath
        cbEnableAutoReport.Checked = IniFile.StrHW4Set.AwReportAutoEnable

        ' These handlers are attached after the initial values are loaded, so loading does not
        ' write the settings back.
        AddHandler tbAutoSavePath.TextChanged, Sub()
                                                   IniFile.StrHW4Set.AwReportDefaultPath = tbAutoSavePath.Text
                                               End Sub

        AddHandler cbEnableAutoReport.CheckedChanged, Sub()
                                                          IniFile.StrHW4Set.AwReportAutoEnable = cbEnableAutoReport.Checked
                                                      End Sub

        If Not String.IsNullOrEmpty(IniFile.StrHW4Set.AwColumnWidths) Then
            Dim itemWidths As String() = IniFile.StrHW4Set.AwColumnWidths.Split(New String() {";"}, StringSplitOptions.RemoveEmptyEntries)

            ' Saved widths are applied only when exactly 10 entries are present. Each width is at
            ' least 20, and Val reads the leading number of the entry.
            If itemWidths.Length = 10 Then
                For index = 0 To Math.Min(DataGridView1.ColumnCount - 1, 9)
                    DataGridView1.Columns(index).Width = Math.Max(20, Val(itemWidths(index)))
                Next
            End If
        End If


        rbModeAwQuick.Checked = IniFile.StrHW4Set.AWQuick.QuickMode
        rbModeAWE.Checked = Not rbModeAwQuick.Checked
        txbDwell.Text = IniFile.StrHW4Set.AWQuick.Dwell
        txbDeltaTQuick.Text = IniFile.StrHW4Set.AWQuick.DeltaTQuick
        txbDeltaHAwe.Text = IniFile.StrHW4Set.AWQuick.DeltaHAwe
        txbDeltaTAwe.Text = IniFile.StrHW4Set.AWQuick.DeltaTAwe

        ' Attached after the saved widths are restored, so restoring them does not trigger a save.
        ' The handler stores every column width except the last one, joined by ";".
        AddHandler DataGridView1.ColumnWidthChanged, Sub()
                                                         Dim itemWidths As List(Of String) = New List(Of String)

                                                         For index = 0 To DataGridView1.ColumnCount - 2
                                                             itemWidths.Add(DataGridView1.Columns(index).Width)
                                                         Next

                                                         IniFile.StrHW4Set.AwColumnWidths = String.Join(";", itemWidths.ToArray)
                                                     End Sub

    End Sub

    ''' <summary>
    ''' One handler serves both radio buttons and shows only the settings panel for the checked
    ''' mode.
    ''' </summary>
    Private Sub rbModeAwQuick_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbModeAWE.CheckedChanged, rbModeAwQuick.CheckedChanged
        If rbModeAwQuick.Checked Then
            pnlQuickSettings.Visible = True
            pnlAWESettings.Visible = False
        Else
            pnlAWESettings.Visible = True
            pnlQuickSettings.Visible = False
        End If
    End Sub

    Private Sub btSelAutoSavePath_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btSelAutoSavePath.Click
        Dim fb = New FolderBrowserDialog()

        ' The dialog starts at the current path only when that folder exists.
        If IO.Directory.Exists(tbAutoSavePath.Text) Then
            fb.SelectedPath = tbAutoSavePath.Text
        End If

        If fb.ShowDialog() = DialogResult.OK Then
            IniFile.StrHW4Set.AwReportDefaultPath = fb.SelectedPath
            tbAutoSavePath.Text = fb.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' A click on the path box opens the same folder dialog as the browse button.
    ''' </summary>
    Private Sub tbAutoSavePath_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbAutoSavePath.Click
        btSelAutoSavePath.Focus()
        btSelAutoSavePath.PerformClick()
    End Sub

    ''' <summary>
    ''' Checks are made only when auto report is enabled. The folder must exist, and the batch text
    ''' must be non-empty with no invalid file name characters, because GenerateAutoReport uses the
    ''' batch text as the file name.
    ''' </summary>
    Private Function CheckAutoStartSettings() As Boolean
        If Not cbEnableAutoReport.Checked Then
            Return True
        End If

        If Not IO.Directory.Exists(tbAutoSavePath.Text) Then
            MsgBox(Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "00650"), MsgBoxStyle.Exclamation)
            Return False
        End If

        If String.IsNullOrEmpty(txtBatch.Text) Then
            MsgBox(Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "00651"), MsgBoxStyle.Exclamation)
            Return False
        End If

        Dim invalidFileChars() As Char = Path.GetInvalidFileNameChars
        For Each chr As Char In txtBatch.Text
            If Array.IndexOf(invalidFileChars, chr) >= 0 Then
                MsgBox(Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "00652"), MsgBoxStyle.Exclamation)
                Return False
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Writes a one-entry PDF for a single ended controller. The probe's name, serial and units
    ''' come from the current device table at the indexes saved at start.
    ''' </summary>
    Private Sub GenerateAutoReport(ByVal entry As AwController)
        Try
            Dim reportEntry As PDFAWReport.ReportEntry = New PDFAWReport.ReportEntry()
            reportEntry.Name = Var.StrMyUnitDB(entry.AutoReportSettings.DeviceIndex).MyData.Probe(entry.AutoReportSettings.ProbeIndex).Description
            reportEntry.Serial = Var.StrMyUnitDB(entry.AutoReportSettings.DeviceIndex).MyData.Probe(entry.AutoReportSettings.ProbeIndex).SerialNumber
            reportEntry.Batch = entry.AutoReportSettings.Batch
            reportEntry.Product = entry.AutoReportSettings.Product
            reportEntry.Comment = entry.AutoReportSettings.Comments
            reportEntry.Time = TimeSpan.FromSeconds(DateDiff(DateInterval.Second, entry.StartTime, entry.StopTime)).ToString
            reportEntry.HumiResult = AutoFormat(entry.HumiResult,
                Command.eValueStatus.VALID, Var.StrMyUnitDB(entry.AutoReportSettings.DeviceIndex).MyData.Probe(entry.AutoReportSettings.ProbeIndex).Value1Unit)
            reportEntry.TempResult = String.Format("{0:0.00}{1}", entry.TempResult, Var.StrMyUnitDB(entry.AutoReportSettings.DeviceIndex).MyData.Probe(entry.AutoReportSettings.ProbeIndex).Value2Unit)
            reportEntry.AwQuick = entry.QuickMode

            If reportEntry.AwQuick Then
                reportEntry.Dwell = entry.QuickHandler.DwellTime
                reportEntry.TempStabi = entry.TempHandler.Stabi
            Else
                reportEntry.HumiStabi = entry.HumiHandler.Stabi
                reportEntry.TempStabi = entry.TempHandler.Stabi
            End If

            ' The file name is the batch text in the chosen folder. If "B1.pdf" exists, the loop
            ' tries "B1#2.pdf", then "B1#3.pdf", so an existing report is never overwritten.
            Dim path As String = System.IO.Path.Combine(entry.AutoReportSettings.Path, entry.AutoReportSettings.Batch)
            path += ".pdf"

            Dim idx As Integer = 1
            While IO.File.Exists(path)
                idx += 1
                path = System.IO.Path.Combine(entry.AutoReportSettings.Path, entry.AutoReportSettings.Batch)
                path += String.Format("#{0}.pdf", idx)
            End While

            Dim report = New PDFAWReport(New List(Of PDFAWReport.ReportEntry)(New PDFAWReport.ReportEntry() {reportEntry}))
            report.CreateTo(path)

            Var.INI.WriteUserEvt(Now, 264, path)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
End Class
