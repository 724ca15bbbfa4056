' A user control that lists the measurement points of a device controller, lets the user add, edit
' and delete them, and starts or stops runs and reports. Controllers sit in a shared dictionary
' keyed by device index, so every instance of the control and the shared entry points reach the
' same objects. Init must run first: it picks the controller through GetController, subscribes to
' MeasurementUpdated and fills the grid through UpdateView. Until then, every button handler
' returns early. The host calls the shared UpdateMeasurement to drive every controller's Update,
' and calls DeviceDeleted to keep the keys in line with device indices.
Imports System.IO
Public Class uCtrlAwAwTherm
    ''' <summary>
    ''' Shared by all instances and keyed by device index, so a controller and its points outlive
    ''' any single control. It is created lazily in GetController and stays Nothing until a
    ''' supported device is first initialised.
    ''' </summary>
    Private Shared AwThermControllers As Dictionary(Of Integer, AWThermController)
    ''' <summary>
    ''' The controller currently shown. It stays Nothing when Init finds an unsupported unit, and
    ''' every handler then returns without doing anything.
    ''' </summary>
    Private _Controller As AWThermController
    Private m_ReadOnlyMode As Boolean
    Public Property ReadOnlyMode() As Boolean
        Get
            Return m_ReadOnlyMode
        End Get
        Set(ByVal value As Boolean)
            ' Enabled is written only when the value actually changes, so setting the same value
            ' again leaves Enabled untouched even if other code has changed it.
            If Not value = m_ReadOnlyMode Then
                m_ReadOnlyMode = value
                Me.Enabled = Not value
            End If
        End Set
    End Property
    Public Sub New()
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.SetStyle(ControlStyles.UserPaint, True)
        ' UserPaint, all painting in WM_PAINT and double buffering together reduce flicker while
        ' the grid and labels repaint on every measurement update.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
    End Sub
    Private Sub uCtrlAwAwTherm_Load(sender As System.Object, _
                                    e As System.EventArgs) Handles Me.Load
        ' Translates the texts of this control and all nested child controls once, after the
        ' designer has created them.
        InitLanguage(Me)
    End Sub
    Private Sub uCtrlAwAwTherm_Disposed(sender As Object, _
                                        e As System.EventArgs) Handles Me.Disposed
        ' The controller lives on in the shared dictionary after this control is gone, so the
        ' handler must be removed or later updates would still call into a disposed control.
        If Not _Controller Is Nothing Then
            RemoveHandler _Controller.MeasurementUpdated, AddressOf ControllerUpdated
        End If
    End Sub
    ''' <summary>
    ''' Init control.
    ''' </summary>
    ''' <param name="deviceIndex">Index of the device inside IniFile.StrUnit.</param>
    ''' <param name="devices">Array with the basic settings of all initialized devices.</param>
    ''' <param name="measurement">Array with the actual measurement values of all initialized devices.</param>
    Public Sub Init(ByVal deviceIndex As Integer, _
                    ByVal devices() As DeviceSettings, _
                    ByVal measurement() As Var.StrUnitDB)
        Try
            ' Init may be called again for another device, so the old subscription is dropped
            ' first. This keeps the previous controller's updates out of this view and prevents a
            ' double subscription.
            If Not _Controller Is Nothing Then
                RemoveHandler _Controller.MeasurementUpdated, AddressOf ControllerUpdated
            End If
            _Controller = GetController(deviceIndex)
            ' Unsupported unit: the control keeps no controller and stays inert.
            If _Controller Is Nothing Then
                Return
            End If
            ' A newly created controller gets one default point so Start is usable at once. A
            ' controller that already has points, for example one reused from the shared
            ' dictionary, keeps them.
            If _Controller.Points.Count = 0 Then
                Dim p As New AWThermPoint
                p.TempSetpoint = 23
                p.GuardTime = TimeSpan.FromMinutes(4)
                p.MinHumiStability = 0.0001
                p.MinTempStability = 0.04
                p.AwMode = AwThermAWMode.AWQ
                _Controller.Points.Add(p)
            End If
            ' The view is filled before subscribing, and the checkbox handler is then run directly
            ' so the report controls match the current check state; this also clears cbSendMail.
            UpdateView()
            AddHandler _Controller.MeasurementUpdated, AddressOf ControllerUpdated
            cbEnableAutoReport_CheckedChanged(cbEnableAutoReport, Nothing)
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub ' Init
    Private Sub ControllerUpdated(ByVal sender As Object, ByVal e As System.EventArgs)
        ' MeasurementUpdated may be raised off the UI thread. BeginInvoke re-enters this method on
        ' the UI thread without blocking the thread that raised the event.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New MethodInvoker(Sub() ControllerUpdated(sender, e)))
            Return
        End If
        UpdateView()
    End Sub
    Private Sub UpdateView()
        Try
            If _Controller Is Nothing Then
                Return
            End If
            'update points
            Dim newPoints As New List(Of AWThermPointViewModel)
            ' A fresh view model is built per point in list order, so grid row i always matches
            ' Points(i). Index is one-based for display, so point 0 shows as #1.
            For i As Integer = 0 To _Controller.Points.Count - 1 Step 1
                Dim pt As AWThermPoint = _Controller.Points(i)
                Dim v As New AWThermPointViewModel()
                v.Index = i + 1
                v.Status = pt.Status
                v.Start = pt.Start
                v.End = pt.End
                v.Duration = pt.Duration
                v.TempSetpoint = pt.TempSetpoint
                ' Temperature strings use the first probe's Value2Unit, while humidity and the
                ' result use its Value1Unit through FormatHumiOrAwForViewModel.
                v.TempSetpointString = String.Format("{0:0.00}{1}", pt.TempSetpoint, Var.StrMyUnitDB(_Controller.IniIndex).MyData.Probe(0).Value2Unit)
                v.GuardTime = pt.GuardTime
                v.AwMode = pt.AwMode
                v.MinTempStability = pt.MinTempStability
                v.MinHumiStability = pt.MinHumiStability
                v.Humi = pt.Humi
                v.HumiString = FormatHumiOrAwForViewModel(pt.Humi, Var.StrMyUnitDB(_Controller.IniIndex).MyData.Probe(0).Value1Unit)
                v.HumiTrend = pt.HumiTrend
                v.Temp = pt.Temp
                v.TempString = String.Format("{0:0.00}{1}", pt.Temp, Var.StrMyUnitDB(_Controller.IniIndex).MyData.Probe(0).Value2Unit)
                v.TempTrend = pt.TempTrend
                v.AWResult = pt.AWResult
                v.AWResultString = FormatHumiOrAwForViewModel(pt.AWResult, Var.StrMyUnitDB(_Controller.IniIndex).MyData.Probe(0).Value1Unit)
                ' The result text stays blank until the point is Done.
                If Not pt.Status = AwThermPointStatus.Done Then
                    v.AWResultString = ""
                End If
                ' Points that have not started show blank readings and no trends. Done points keep
                ' their last readings but lose their trend arrows.
                If pt.Status = AwThermPointStatus.Standby Or pt.Status = AwThermPointStatus.Waiting Then
                    v.TempString = ""
                    v.HumiString = ""
                    v.HumiTrend = AWE.Trend.None
                    v.TempTrend = AWE.Trend.None
                End If
                If pt.Status = AwThermPointStatus.Done Then
                    v.HumiTrend = AWE.Trend.None
                    v.TempTrend = AWE.Trend.None
                End If
                newPoints.Add(v)
            Next
            ' Only a change in row count forces a new data source. Otherwise the values are copied
            ' into the already-bound objects, which keeps the user's selection and scroll
            ' position.
            If Not newPoints.Count = AWThermPointViewModelBindingSource.Count Then
                'data source of grid has to be updated (scrollbar, ...)
                AWThermPointViewModelBindingSource.DataSource = newPoints
                AWThermPointViewModelBindingSource.ResetBindings(False)
            Else
                'update items, current editing is not disturbed
                For i As Integer = 0 To newPoints.Count - 1 Step 1
                    ' Each bound item is overwritten field by field with its freshly built
                    ' counterpart at the same position.
                    Dim source As AWThermPointViewModel = DirectCast(AWThermPointViewModelBindingSource(i), AWThermPointViewModel)
                    Dim target As AWThermPointViewModel = newPoints(i)
                    source.Index = target.Index
                    source.Status = target.Status
                    source.Start = target.Start
                    source.End = target.End
                    source.Duration = target.Duration
                    source.TempSetpoint = target.TempSetpoint
                    source.TempSetpointString = target.TempSetpointString
                    source.GuardTime = target.GuardTime
                    source.AwMode = target.AwMode
                    source.MinTempStability = target.MinTempStability
                    source.MinTempStabilityString = target.MinTempStabilityString
                    source.MinHumiStability = target.MinHumiStability
                    source.MinHumiStabilityString = target.MinHumiStabilityString
                    source.Humi = target.Humi
                    source.HumiString = target.HumiString
                    source.HumiTrend = target.HumiTrend
                    source.Temp = target.Temp
                    source.TempString = target.TempString
                    source.TempTrend = target.TempTrend
                    source.AWResult = target.AWResult
                    source.AWResultString = target.AWResultString
                Next
            End If
            ' The values were copied into existing objects, so the grid is repainted explicitly
            ' and immediately to show them.
            dgvProc.Refresh()
            dgvProc.Update()

            ' While running, points cannot be changed. Start needs at least one point, and a
            ' report can only be made once the controller reports IsDone.
            btStart.Enabled = (Not _Controller.IsRunning) AndAlso _Controller.Points.Count > 0
            btStop.Enabled = _Controller.IsRunning
            btAddPoint.Enabled = Not _Controller.IsRunning
            btEditPoint.Enabled = (Not _Controller.IsRunning) AndAlso dgvProc.SelectedRows.Count > 0
            btDelPoint.Enabled = (Not _Controller.IsRunning) AndAlso dgvProc.SelectedRows.Count > 0
            btCreateReport.Enabled = (Not _Controller.IsRunning) AndAlso _Controller.IsDone
            tlpReport.Enabled = Not _Controller.IsRunning
            ' The detail labels always follow the first selected row, or reset when nothing is
            ' selected.
            If dgvProc.SelectedRows.Count > 0 Then
                UpdatePointTextes(TryCast(dgvProc.SelectedRows(0).DataBoundItem, AWThermPointViewModel))
            Else
                UpdatePointTextes(Nothing)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub
    Private Sub UpdatePointTextes(ByVal vm As AWThermPointViewModel)
        Try
            If Not vm Is Nothing Then
                lblPtNr.Text = String.Format("#{0}", vm.Index)
                lblPtGuardTime.Text = vm.GuardTime.ToString()
                ' LNG supplies the translated mode name, falling back to the given text.
                lblPtMode.Text = If(vm.AwMode = AwThermAWMode.AWQ, LNG(2010, "AWQ"), LNG(2011, "AWE"))
                lblPtTempStab.Text = vm.MinTempStability.ToString()
                ' Humidity stability is only shown for AWE points; AWQ points show "-".
                If vm.AwMode = AwThermAWMode.AWE Then
                    lblPtHumiStab.Text = vm.MinHumiStability.ToString()
                Else
                    lblPtHumiStab.Text = "-"
                End If
                ' Date.MinValue means the time is not set yet, so it is shown as blank.
                lblPtStart.Text = If(Not vm.Start = Date.MinValue, vm.Start.ToString, "")
                lblPtEnd.Text = If(Not vm.End = Date.MinValue, vm.End.ToString, "")
            Else
                lblPtNr.Text = "#"
                lblPtGuardTime.Text = "-"
                lblPtMode.Text = "-"
                lblPtHumiStab.Text = "-"
                lblPtTempStab.Text = "-"
                lblPtStart.Text = "-"
                lblPtEnd.Text = "-"
            End If
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub
    Private Function FormatHumiOrAwForViewModel(ByVal value As Single, ByVal unit As String) As String
        ' `unit > ""` is true only for a non-empty unit. Units containing "%" get two decimals and
        ' others get four, using the current culture's separator: 45.678 with "%rh" gives
        ' 45.68%rh, and 0.61234 with "aw" gives 0.6123aw.
        If unit > "" AndAlso unit.IndexOf("%"c) > -1 Then
            Return String.Format("{0:0.00}{1}", value, unit)
        Else
            Return String.Format("{0:0.0000}{1}", value, unit)
        End If
    End Function
    Private Function CheckReportStartSettings() As Boolean
        ' With auto report enabled, the check shows a message box and returns False on the first
        ' failure: the save path must exist, the batch must not be empty, and the batch must not
        ' contain any character that is invalid in a file name.
        If Not cbEnableAutoReport.Checked Then
            'no autoreport -> always start
            Return True
        End If
        If Not Directory.Exists(tbAutoSavePath.Text) Then
            MsgBox(LNG(200, "Invalid save path"), MsgBoxStyle.Exclamation)
            Return False
        End If
        If String.IsNullOrEmpty(tbBatch.Text) Then
            MsgBox(LNG(201, "Empty batch text"), MsgBoxStyle.Exclamation)
            Return False
        End If
        Dim invalidChars As Char() = Path.GetInvalidFileNameChars
        For Each c As Char In tbBatch.Text
            If Array.IndexOf(invalidChars, c) >= 0 Then
                MsgBox(LNG(202, "Invalid batch chars"), MsgBoxStyle.Exclamation)
                Return False
            End If
        Next
        Return True
    End Function
    Private Sub btStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btStart.Click
        Try
            If _Controller Is Nothing Then
                Return
            End If
            If Not CheckReportStartSettings() Then
                Return
            End If
            ' The report settings are taken from the form once, at start. Later edits to the boxes
            ' do not change them.
            Dim settings As New AWThermController.AutoReportSettings
            settings.Enabled = cbEnableAutoReport.Checked
            settings.Batch = tbBatch.Text
            settings.Product = tbProd.Text
            settings.Comment = tbComments.Text
            settings.Path = tbAutoSavePath.Text
            settings.SendMail = cbSendMail.Checked
            ' Addresses are split on ";" and empty entries are dropped, so "a;;b;" gives two
            ' entries. Entries are not trimmed, so "a; b" keeps the leading space.
            settings.MailAddresses = New List(Of String)(tbMailAddresses.Text.Split(New String() {";"}, StringSplitOptions.RemoveEmptyEntries))
            _Controller.Start(settings)
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub
    Private Sub btStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btStop.Click
        Try
            If _Controller Is Nothing Then
                Return
            End If
            _Controller.Stop()
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub
    Private Sub btAddPoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAddPoint.Click
        Try
            If _Controller Is Nothing Then
                Return
            End If
            ' The dialog receives the temperature unit of the first probe for display. A point is
            ' added only when the dialog ends with OK.
            Using frm As New frmAwThermSetPoint(Var.StrMyUnitDB(_Controller.IniIndex).MyData.Probe(0).Value2Unit)
                Dim res As DialogResult = frm.ShowDialog()
                If res = DialogResult.OK Then
                    _Controller.AddPoint(frm.SetPoint)
                End If
            End Using
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub
    Private Sub btEditPoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEditPoint.Click
        Try
            If _Controller Is Nothing Then
                Return
            End If
            ' Exactly one row must be selected. Its row index is used directly as the point index,
            ' which works because UpdateView builds rows in the same order as Points.
            If dgvProc.SelectedRows.Count = 1 Then
                Using frm As New frmAwThermSetPoint(Var.StrMyUnitDB(_Controller.IniIndex).MyData.Probe(0).Value2Unit)
                    ' The dialog receives the controller's own point object. After OK only
                    ' UpdateView runs, with no controller call, so the grid shows whatever state
                    ' that object now holds.
                    frm.SetPoint = _Controller.Points(dgvProc.SelectedRows(0).Index)
                    Dim res As DialogResult = frm.ShowDialog()
                    If res = DialogResult.OK Then
                        UpdateView()
                    End If
                End Using
            End If
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub
    Private Sub btDelPoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDelPoint.Click
        Try
            If _Controller Is Nothing Then
                Return
            End If
            If dgvProc.SelectedRows.Count = 1 Then
                ' The row index doubles as the point index here as well.
                _Controller.DeletePoint(dgvProc.SelectedRows(0).Index)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub
    Private Sub btCreateReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btCreateReport.Click
        Try
            If _Controller Is Nothing Then
                Return
            End If
            ' The report uses the current batch, product and comment texts, not the ones captured
            ' when the run started.
            _Controller.CreateReport(tbBatch.Text, tbProd.Text, tbComments.Text)
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub
    Private Sub dgvProc_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvProc.SelectionChanged
        Try
            If _Controller Is Nothing Then
                Return
            End If
            ' Repeats UpdateView's edit and delete enabling, because selection changes do not
            ' trigger a full view update.
            btEditPoint.Enabled = (Not _Controller.IsRunning) AndAlso dgvProc.SelectedRows.Count > 0
            btDelPoint.Enabled = (Not _Controller.IsRunning) AndAlso dgvProc.SelectedRows.Count > 0
            If dgvProc.SelectedRows.Count > 0 Then
                UpdatePointTextes(TryCast(dgvProc.SelectedRows(0).DataBoundItem, AWThermPointViewModel))
            Else
                UpdatePointTextes(Nothing)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub
    Private Sub tbMailReceivers_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbMailAddresses.Enter
        ' Clearing ActiveControl pulls focus away so the box cannot be typed into. Addresses are
        ' edited only through the dialog opened on Click.
        ActiveControl = Nothing
    End Sub
    Private Sub tbMailReceivers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbMailAddresses.Click
        Try
            Using dia As New frm5MailEdit
                dia.SetAddresses(tbMailAddresses.Text)
                If dia.ShowDialog() = DialogResult.OK Then
                    ' Joined with ";", the same separator btStart splits on. The tooltip lists one
                    ' address per line.
                    tbMailAddresses.Text = String.Join(";", dia.GetAddresses().ToArray())
                    ToolTip1.SetToolTip(tbMailAddresses, tbMailAddresses.Text.Replace(";", vbCrLf))
                End If
            End Using
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub
    Private Sub cbEnableAutoReport_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbEnableAutoReport.CheckedChanged
        ' Any toggle unchecks mail sending, so it must be re-checked after re-enabling auto
        ' report. The batch, product and comment boxes stay enabled because CreateReport also
        ' reads them.
        cbSendMail.Checked = False
        cbSendMail.Enabled = cbEnableAutoReport.Checked
        btSelAutoSavePath.Enabled = cbEnableAutoReport.Checked
        tbMailAddresses.Enabled = cbEnableAutoReport.Checked
        tbAutoSavePath.Enabled = cbEnableAutoReport.Checked
    End Sub
    Private Sub btSelAutoSavePath_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btSelAutoSavePath.Click
        Dim dialog As New FolderBrowserDialog
        ' The folder dialog starts at the current path only if that path exists.
        If Not String.IsNullOrEmpty(tbAutoSavePath.Text) AndAlso Directory.Exists(tbAutoSavePath.Text) Then
            dialog.SelectedPath = tbAutoSavePath.Text
        End If
        Dim res As DialogResult = dialog.ShowDialog()
        If res = DialogResult.OK Then
            ' The chosen path is stored lower-cased.
            tbAutoSavePath.Text = dialog.SelectedPath.ToLower()
        End If
    End Sub
    Public Shared Sub UpdateMeasurement()
        Try
            If AwThermControllers Is Nothing Then
                Return
            End If
            ' The keys are copied first so the dictionary itself is not being enumerated while
            ' each controller's Update runs. Every stored controller is updated, whether or not a
            ' control currently shows it.
            Dim keys As List(Of Integer) = New List(Of Integer)(AwThermControllers.Keys)
            For Each deviceIndex As Integer In keys
                AwThermControllers(deviceIndex).Update()
            Next
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub ' UpdateMeasurement
    ''' <summary>
    ''' Rebuilds the dictionary after a device is removed. With keys 3, 4 and 5 and index 4: 3 is
    ''' kept, 4 is dropped, and 5 has its IniIndex lowered to 4 and is stored under key 4.
    ''' </summary>
    Public Shared Sub DeviceDeleted(ByVal index As Integer)
        Try
            If AwThermControllers Is Nothing Then
                Return
            End If
            ' Entries are snapshotted before Clear, because the keys are re-added afterwards.
            Dim allitems As New List(Of KeyValuePair(Of Integer, AWThermController))(AwThermControllers)
            AwThermControllers.Clear()
            For Each p As KeyValuePair(Of Integer, AWThermController) In allitems
                '700 701 702, delete 701 -> 700 && 701->700
                If p.Key = index Then
                    '701
                    Continue For
                ElseIf p.Key < index Then
                    '700
                    AwThermControllers.Add(p.Value.IniIndex, p.Value)
                ElseIf p.Key > index Then
                    '702
                    p.Value.IniIndex -= 1
                    ' IniIndex is decremented before Add, so the new key and the controller's own
                    ' index stay equal.
                    AwThermControllers.Add(p.Value.IniIndex, p.Value)
                End If
            Next
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub
    Private Function GetController(ByVal deviceIndex As Integer) As AWThermController
        ' Only a unit whose ID and type match both of these strings gets a controller. Any other
        ' unit returns Nothing, and Init then leaves the control inert.
        If IniFile.StrUnit(deviceIndex).sUnitID = "F" AndAlso _
           IniFile.StrUnit(deviceIndex).sUnitType = "110" Then
            'water activity meter
            If AwThermControllers Is Nothing Then
                AwThermControllers = New Dictionary(Of Integer, AWThermController)
            End If
            Dim controller As AWThermController = Nothing
            ' An existing controller is reused so its points and running state survive
            ' re-initialisation and are shared between control instances.
            If Not AwThermControllers.TryGetValue(deviceIndex, controller) Then
                controller = New AWThermController(deviceIndex)
                AwThermControllers.Add(deviceIndex, controller)
            End If
            Return controller
        Else
            'unsupported
            Return Nothing
        End If
    End Function
    '
    'language
    '
    Private Sub InitLanguage(ByVal Contr As Control)
        Dim tmp As String = ""
        Try
            ' Only controls with a numeric Tag above zero are translated. The key is six digits,
            ' so Tag "12" reads entry 000012. An empty lookup keeps the designer text.
            If Val(Contr.Tag) > 0 Then
                tmp = Var.INI.ReadLanguageFile("[uctrlAwAwTherm]", Format(Val(Contr.Tag), "000000"))
                If tmp > "" Then Contr.Text = tmp
            End If

            ' Recurses into every nested container so that deeply placed labels and buttons are
            ' covered.
            If Contr.Controls.Count > 0 Then
                For Each c As Control In Contr.Controls
                    Call InitLanguage(c)
                Next
            End If
            ' Grid columns are not controls in the Controls tree, so their headers are set
            ' explicitly.
            TempSetpointDataGridViewTextBoxColumn.HeaderText = LNG(36, "TempSp")
            HumiDataGridViewTextBoxColumn.HeaderText = LNG(32, "Humi")
            TempDataGridViewTextBoxColumn.HeaderText = LNG(33, "Temp")
            DurationDataGridViewTextBoxColumn.HeaderText = LNG(34, "Duration")
            AWResultDataGridViewTextBoxColumn.HeaderText = LNG(35, "WaterActivity")
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Missing translations return the default wrapped in exclamation marks, for example "!Humi!",
    ''' so untranslated text stands out. A negative index or an exception returns "???".
    ''' </summary>
    Private Function LNG(ByVal index As Integer, ByVal defString As String) As String
        Try
            If index >= 0 Then
                ' Trimmed so that an entry of only whitespace counts as missing.
                Dim tmp As String = Var.INI.ReadLanguageFile("[uctrlAwAwTherm]", String.Format("{0:000000}", index)).Trim()
                If tmp = "" Then
                    Return String.Format("!{0}!", defString)
                Else
                    Return tmp
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
        Return "???"
    End Function
End Class
