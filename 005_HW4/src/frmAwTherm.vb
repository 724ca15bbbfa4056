''' <summary>
''' Shows and edits the settings of one AwTherm unit, read live from the device or loaded from an
''' XML file. The index constructor reads the device on a BackgroundWorker. On success,
''' ProgressChanged snapshots _DeviceInfo into _DeviceInfoCopy, and RunWorkerCompleted binds
''' _DeviceInfo to AwThermInfoBindingSource and the combo boxes. Edits flow through the bindings
''' into _DeviceInfo, and SettingsChanged compares six of its properties with the snapshot to enable
''' the write buttons. StartWriteData sends only the differing properties, re-reads the device,
''' refreshes the snapshot and can produce a protocol file through GenerateReport, while setpoint,
''' device clock and power-off are written directly by their own buttons.
''' </summary>
Public Class frmAwTherm


#Region "Fields"

    ''' <summary>
    ''' Created anew for each read, in the index constructor and in DoRetry. The file constructor
    ''' never creates one, and UpdateUnboundDeviceData uses that Nothing to tell file mode from
    ''' device mode.
    ''' </summary>
    Private WithEvents _ThreadWorker As System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' Connection to the unit; its port type and address are set by SetAwThermPortSettings inside
    ''' DoWork before the first Read.
    ''' </summary>
    Private WithEvents _Device As IxlaVia.AwTherm.AwTherm
    ''' <summary>
    ''' Live settings, filled by Read or LoadFromXML and changed through the data bindings and the
    ''' setpoint and time buttons.
    ''' </summary>
    Private _DeviceInfo As IxlaVia.AwTherm.AwThermInfo
    ''' <summary>
    ''' Snapshot of the settings last read from the device; StartWriteData writes a property only
    ''' where _DeviceInfo differs from it.
    ''' </summary>
    Private _DeviceInfoCopy As IxlaVia.AwTherm.AwThermInfo

    'Settings from ini-file
    Private _IniIdx As Int32

#End Region 'Fields


#Region "Constructor"

    Public Sub New(ByVal iniIndex As Integer)

        InitializeComponent()

        InitForm()

        _IniIdx = iniIndex

        _Device = New IxlaVia.AwTherm.AwTherm()
        _DeviceInfo = New IxlaVia.AwTherm.AwThermInfo()
        _DeviceInfoCopy = New IxlaVia.AwTherm.AwThermInfo()

        ' Registered only after both info objects exist, because the handler ends in
        ' SettingsChanged, which reads both of them.
        AddEventHandlers()

        'Start reading the data needed for overview
        _ThreadWorker = New System.ComponentModel.BackgroundWorker()
        _ThreadWorker.WorkerSupportsCancellation = True
        _ThreadWorker.WorkerReportsProgress = True
        ' Assigning the WithEvents field hooks the DoWork, ProgressChanged and RunWorkerCompleted
        ' handlers before RunWorkerAsync starts, so the constructor returns while the device is
        ' still being read.
        _ThreadWorker.RunWorkerAsync()

    End Sub

    Public Overrides Sub DoRetry()
        MyBase.DoRetry()

        'Start reading the data needed for overview
        CommunicationStatus = MyBaseForm.eStatus.InProgress
        ' Each retry gets a fresh worker; reassigning the WithEvents field detaches the handlers
        ' from the previous worker and attaches them to the new one.
        _ThreadWorker = New System.ComponentModel.BackgroundWorker()
        _ThreadWorker.WorkerSupportsCancellation = True
        _ThreadWorker.WorkerReportsProgress = True
        _ThreadWorker.RunWorkerAsync()
    End Sub

    Public Sub New()
        Me.New(Var.StrTrv_.iMem)
    End Sub

    ''' <summary>
    ''' Opens a saved settings file without a device: no worker is started, and the device-writing
    ''' buttons, the Extras menu and the first navigation node are removed.
    ''' </summary>
    Public Sub New(ByVal file As String)

        InitializeComponent()

        InitForm()

        _Device = New IxlaVia.AwTherm.AwTherm()
        _DeviceInfo = New IxlaVia.AwTherm.AwThermInfo()
        _DeviceInfoCopy = New IxlaVia.AwTherm.AwThermInfo()

        AddEventHandlers()

        btOK.Visible = False
        btAdpot.Visible = False
        btSetSetpoint.Visible = False
        MainMenuStrip.Items.Remove(ExtrasToolStripMenuItem)
        tvNavigation.Nodes(0).Remove()

        If IxlaVia.DeviceBase.LoadFromXML(file, _DeviceInfo) Then
            tslblStatus.Text = ""
            Me.Text = String.Concat(Me.Text, " - ", IO.Path.GetFileName(file))
            ' After this assignment both fields refer to the same loaded object; the write buttons
            ' that compare them are hidden in this mode.
            _DeviceInfoCopy = _DeviceInfo
        Else
            ' On a failed load, _DeviceInfo keeps its newly constructed values and is still bound
            ' below, so the form shows those next to the error text.
            tslblStatus.Text = LNG(18, "Fehler in der Datei")
        End If

        AwThermInfoBindingSource.DataSource = _DeviceInfo

        UpdateUnboundDeviceData()
        BindManualProperties()

    End Sub

#End Region 'Constructor

#Region "Events"

    Private Sub ThreadWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles _ThreadWorker.DoWork

        'Thread-Method
        'Do all the time consuming jobs here
        'This happens in a Background thread
        'No access to UI allowed here! (=Form etc)

        Try

            CommunicationStatus = MyBaseForm.eStatus.InProgress

            ' Port type and address come from the unit entry at _IniIdx and must be set before the
            ' first Read.
            SetAwThermPortSettings(_IniIdx, _Device)

            Dim idx As Integer = 0
            Dim retry As Integer = 0
            Dim state As IxlaVia.AsciiProtocol.eCODE

            'Things that are needed for the overview tab
            While idx = 0
                state = _Device.Read(_DeviceInfo)
                If state = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                    ' ReportProgress(0) passes control to ProgressChanged on the UI thread, which
                    ' snapshots the values just read.
                    _ThreadWorker.ReportProgress(idx)
                    idx = idx + 1
                    retry = 0
                Else
                    retry = retry + 1
                    Threading.Thread.Sleep(500)
                End If
                If retry > 3 Then Exit While
            End While

            e.Result = state

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            ' Any exception becomes DATA_ERROR, so Completed finds an eCODE in e.Result and
            ' reports a communication failure.
            e.Result = IxlaVia.AsciiProtocol.eCODE.DATA_ERROR
        End Try

    End Sub

    Private Sub ThreadWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles _ThreadWorker.ProgressChanged


        'This method may be invoked in the foreground thread
        'e.ProgressPercentage holds the object you reported 
        'on while you were in the background thread (Me)

        If e.ProgressPercentage = 0 Then
            ' The snapshot is made by serializing _DeviceInfo to compressed XML and deserializing
            ' it; SettingsChanged and StartWriteData later measure edits against it.
            _DeviceInfoCopy = Tools.DeSerializeFromCompressedXML(Of IxlaVia.AwTherm.AwThermInfo)(Tools.SerializeToCompressedXML(_DeviceInfo), _DeviceInfoCopy)
            AwThermInfoBindingSource.DataSource = _DeviceInfo
        End If

    End Sub

    Private Sub ThreadWorker_Completed(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles _ThreadWorker.RunWorkerCompleted

        'This method is signalled as soon as the work is finished - either normal 
        'or if the work is cancelled. e.Cancelled indicates cancellation, while 
        'e.Error indicates an exception. e.Result returns the result of the work
        'together with e.cancelled and e.error. A good habit would be to cure
        'e.Result on cancel - so no sneaky errors appear...
        'Allways executes on foreground thread

        If CType(e.Result, IxlaVia.AsciiProtocol.eCODE) = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
            ' Binding and combo setup happen only after a successful read; a failed read only sets
            ' the status and the error text.
            CommunicationStatus = MyBaseForm.eStatus.Success
            tslblStatus.Text = LNG(15, "OK")
            AwThermInfoBindingSource.DataSource = _DeviceInfo
            UpdateUnboundDeviceData()
            BindManualProperties()
        Else
            CommunicationStatus = MyBaseForm.eStatus.Failed
            tslblStatus.Text = LNG(16, "Kommunikationsfehler")
        End If

    End Sub

    Private Sub UpdateUnboundDeviceData()
        ' Both placeholders use argument 0, giving the short date and then the short time of
        ' DeviceDateTime.
        lblDeviceDateTime.Text = String.Format("{0:d} {0:t}", _DeviceInfo.DeviceDateTime, _DeviceInfo.DeviceDateTime)

        ' The box is filled only while empty, so a value the user typed, or one just written by
        ' btSetSetpoint, is not overwritten on later refreshes.
        If String.IsNullOrEmpty(tbSetpoint.Text) Then
            tbSetpoint.Text = _DeviceInfo.TempSetpoint.ToString()
        End If
        ' The unit label comes from the unit database entry at _IniIdx, not from the device data;
        ' a file (no worker) has no entry and shows the unit of its settings.
        If _ThreadWorker Is Nothing Then
            lblTempUnit.Text = IIf(_DeviceInfo.TempUnit = IxlaVia.AwTherm.AwThermInfo.eTempUnit.Celcius, "°C", "°F")
        Else
            lblTempUnit.Text = Var.StrMyUnitDB(_IniIdx).MyData.Probe(0).Value2Unit
        End If

    End Sub

    Private Sub TakeUnboundProperties()
        ' not implemented
    End Sub

    Private Sub frmAwTherm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Gives the navigation tree the focus when the form opens.
        tvNavigation.Select()
    End Sub

    'Show the corrrect panel when another node is selected
    Private Sub tvNavigation_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvNavigation.AfterSelect
        Try
            ' Each panel in scMain.Panel2 carries the same Name as its tree node. Every control
            ' there is cast to Panel, so a control of another type throws and is logged below.
            For Each pnl As Panel In scMain.Panel2.Controls
                If pnl.Name = e.Node.Name Then
                    If e.Node.Nodes.Count > 0 Then e.Node.Expand()
                    pnl.BringToFront()
                    Exit Sub
                End If
            Next

            ' A node without its own panel passes the selection to its first child, which raises
            ' AfterSelect again; this repeats down the tree until a node with a panel or without
            ' children is reached.
            If e.Node.Nodes.Count > 0 Then tvNavigation.SelectedNode = e.Node.Nodes(0)

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btOK.Click
        ' Writes the changes and closes the form after a successful write.
        StartWriteData(True)
    End Sub

    Private Sub btAdpot_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btAdpot.Click
        ' Writes the changes and keeps the form open.
        StartWriteData(False)
    End Sub

    Private Sub btPowerOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPowerOff.Click

        If MessageBox.Show(LNG(107, "Jetzt?"),
                           LNG(105, "Aus"),
                           MessageBoxButtons.YesNo,
                           MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Dim Cmd As New IxlaVia.AwTherm.AwThermPowerOff()

            ' After a successful power-off command, the port driver for this port is deleted and
            ' the UI thread blocks for 5 seconds under a wait cursor before the form closes.
            If _Device.Write(Cmd) = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                Me.Cursor = Cursors.WaitCursor
                IxlaVia.Communication.DeletePortDriver(_Device.PortType, _Device.PortAddress)
                Threading.Thread.Sleep(5000)
                Me.Close()
            Else
                tslblStatus.Text = LNG(16, "Fehler")
            End If
        End If
    End Sub

    Private Sub btSetSetpoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSetSetpoint.Click

        Dim val As Single = Single.NaN

        'Validation
        If Not Single.TryParse(tbSetpoint.Text, val) Then
            ShowToolTip(LNG(312, "Referenzwert ungültig"), tbSetpoint)
            Exit Sub
        Else
            ' The limits are 0..60 for Celsius. For a unit text containing F they become 0*1.8+32
            ' = 32 and 60*1.8+32 = 140, stored back as Integer, so the valid range is 32..140.
            Dim min As Integer = 0
            Dim max As Integer = 60
            Dim unit As String = Var.StrMyUnitDB(_IniIdx).MyData.Probe(0).Value2Unit
            ' unit > "" is False for both an empty string and Nothing under VB string comparison,
            ' so Contains is called only on a non-empty unit.
            If unit > "" AndAlso unit.Contains("F") Then
                min = min * 1.8 + 32
                max = max * 1.8 + 32
            End If

            ' Both limits are inclusive: with Celsius, 60 passes and 60.1 fails, and the tooltip
            ' then shows the range, e.g. [0..60] followed by the unit text.
            If val < min Or val > max Then
                Dim txt As String = String.Format("{0} [{1}..{2}{3}]",
                                                  LNG(312, "Referenzwert ungültig"),
                                                  min,
                                                  max,
                                                  unit)
                ShowToolTip(txt, tbSetpoint)
                Exit Sub
            End If
        End If


        'All checks passed, write data
        Me.Cursor = Cursors.WaitCursor

        Try
            Dim ts As New IxlaVia.AwTherm.AwThermSetpoint()
            ' The command takes its unit from the device data, not from the unit text used for the
            ' range check.
            ts.TempUnit = _DeviceInfo.TempUnit
            ts.TempSetpoint = val

            If _Device.Write(ts) = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                ' Only the local setpoint is updated on success; the device is not re-read.
                _DeviceInfo.TempSetpoint = val
                UpdateUnboundDeviceData()
            Else
                tslblStatus.Text = LNG(16, "Fehler")
            End If
        Catch ex As Exception
            Var.Event_Logg(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub


    Private Sub btUpdateDevTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btUpdateDevTime.Click

        Dim dn As New IxlaVia.AwTherm.AwThermTime()
        dn.DeviceTime = Date.Now

        ' Time is written first, and the date only if that succeeded; st ends as the result of the
        ' last write attempted.
        Dim st As IxlaVia.AsciiProtocol.eCODE = _Device.Write(dn)
        If st = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
            Dim dd As New IxlaVia.AwTherm.AwThermDate()
            dd.DeviceDate = Date.Now
            st = _Device.Write(dd)
        End If

        If st = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
            ' DeviceDateTime takes the moment captured for the time command, without re-reading
            ' the device.
            _DeviceInfo.DeviceDateTime = dn.DeviceTime

            UpdateUnboundDeviceData()
        Else
            tslblStatus.Text = LNG(16, "Fehler")
        End If

    End Sub


#Region "Menu"

    Private Sub SchliessenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SchliessenToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub ProtokollErstellenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProtokollErstellenToolStripMenuItem.Click
        Try
            ' False: a report made from the menu writes no user events.
            Dim file As String = GenerateReport(False)
            ' GenerateReport returns Nothing on failure, which this comparison treats like an
            ' empty string, so no viewer opens.
            If file > "" Then
                Dim frmShowText As New frmShowTextFile(file)
                frmShowText.Show()
                frmShowText.Owner = frmMain.GetMainRef
            End If
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub


    Private Sub HilfeToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HilfeToolStripMenuItem1.Click
        Hw4Help.ShowDocument(Hw4Help.Category.Properties_AwTherm)
    End Sub

    Private Sub ÜberHW4ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ÜberHW4ToolStripMenuItem.Click
        Dim frmAbout As New frmabout()
        ' A form shown with ShowDialog is not disposed on close, so it is disposed here.
        frmAbout.ShowDialog()
        frmAbout.Dispose()
    End Sub

#End Region 'Menu

#End Region 'Events


#Region "Private Functions and Sub's"

    Private Sub InitLanguage(ByVal Contr As Control)
        Try
            ' A positive numeric Tag is the language key, and the current Text is passed as the
            ' fallback.
            If Val(Contr.Tag) > 0 Then
                Dim tmp As String = LNG(Val(Contr.Tag), Contr.Text)
                If tmp > "" Then
                    Contr.Text = tmp
                End If
            End If

            'Startet rekursiv für alle Controls innerhalb
            If Contr.Controls.Count > 0 Then
                For Each ctl As Control In Contr.Controls
                    InitLanguage(ctl)
                Next
            End If

            ' Menu items and tree nodes are not part of Controls, so MenuStrip and TreeView are
            ' walked separately.
            If Contr.GetType() Is GetType(System.Windows.Forms.MenuStrip) Then
                Dim mnu As MenuStrip = CType(Contr, MenuStrip)
                For Each itm As ToolStripMenuItem In mnu.Items
                    InitMenu(itm)
                Next
            End If

            If Contr.GetType() Is GetType(System.Windows.Forms.TreeView) Then
                Dim tv As TreeView = CType(Contr, TreeView)
                For Each Node As TreeNode In tv.Nodes
                    InitTreeNode(Node)
                Next
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub InitTreeNode(ByVal Node As TreeNode)
        Try
            ' Node Tags follow the same numeric-key rule as control Tags, and child nodes are
            ' handled recursively.
            If Val(Node.Tag) > 0 Then
                Dim tmp As String = LNG(Val(Node.Tag), Node.Text)
                If tmp > "" Then
                    Node.Text = tmp
                End If
            End If

            For Each itm As TreeNode In Node.Nodes
                InitTreeNode(itm)
            Next

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub InitMenu(ByVal Menu As ToolStripMenuItem)
        Try
            If Val(Menu.Tag) > 0 Then
                Dim tmp As String = LNG(Val(Menu.Tag), Menu.Text)
                If tmp > "" Then
                    Menu.Text = tmp
                End If
            End If

            For Each itm As ToolStripItem In Menu.DropDownItems
                ' Only items of exactly the type ToolStripMenuItem are recursed; separators and
                ' other item types keep their text.
                If itm.GetType = GetType(System.Windows.Forms.ToolStripMenuItem) Then
                    InitMenu(CType(itm, ToolStripMenuItem))
                End If
            Next

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the index, padded to six digits, in section [form.AwTherm]: index 18 reads key
    ''' 000018. A blank entry returns the default wrapped in exclamation marks ("OK" gives "!OK!"),
    ''' and a negative index or an exception returns "???". It never returns an empty string, so the
    ''' tmp &gt; "" checks in the Init methods always pass.
    ''' </summary>
    Private Function LNG(ByVal index As Integer, ByVal defString As String) As String
        Try
            If index >= 0 Then
                Dim strBack As String = INI.ReadLanguageFile("[form.AwTherm]", String.Format("{0:000000}", index)).Trim()
                If strBack = "" Then
                    Return String.Format("!{0}!", defString)
                Else
                    Return strBack
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
        Return "???"
    End Function

    'Init and prepare form
    Private Sub InitForm()
        ' One 510x300 bitmap is drawn from the picture file once and shared by all panels. Only
        ' the Graphics is disposed, because the panels keep using the bitmap.
        If StrHW4Set.bShowBackgroundImageHW4 Then
            Dim bmp As New Bitmap(510, 300, Imaging.PixelFormat.Format32bppPArgb)
            Dim g As Graphics = Graphics.FromImage(bmp)
            g.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
            Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1a0.bmp")
                g.DrawImage(Img, New Rectangle(0, 0, 510, 300))
            End Using


            'Set background image to all Panels
            For Each obj In scMain.Panel2.Controls
                If TypeOf obj Is Panel Then
                    Dim pnl As Panel = obj
                    pnl.BackgroundImage = bmp
                    pnl.BackgroundImageLayout = ImageLayout.Stretch
                End If
            Next
            g.Dispose()
        End If

        'Language
        InitLanguage(Me)
    End Sub

    Private Sub AddEventHandlers()

        ' The handler calls DataSourceCurrentItemChanged, which re-evaluates the write buttons.
        AddCurrentItemChangedHandler(AwThermInfoBindingSource,
                    Sub()
                        DataSourceCurrentItemChanged()
                    End Sub)

    End Sub

    Private Sub DataSourceCurrentItemChanged()
        Dim hasChanged = SettingsChanged()
        ' Both buttons need a difference from the snapshot together with the WriteToDevice user
        ' right.
        btAdpot.Enabled = hasChanged And Var.meRight(Var.eUserRights.WriteToDevice)
        btOK.Enabled = hasChanged And Var.meRight(Var.eUserRights.WriteToDevice)
    End Sub

    ''' <summary>
    ''' Each combo gets a fresh list of name/value pairs, and its SelectedValue is bound to one
    ''' AwThermInfo property with OnPropertyChanged. A selection therefore reaches _DeviceInfo at
    ''' once, where SettingsChanged sees it. This runs again after each successful read and after
    ''' opening a file.
    ''' </summary>
    Private Sub BindManualProperties()
        Dim trendindicator As New List(Of BooleanSelect)()
        trendindicator.Add(New BooleanSelect(LNG(211, "Aus"), False))
        trendindicator.Add(New BooleanSelect(LNG(212, "Ein"), True))

        ' Old bindings are cleared first, because binding SelectedValue a second time would make
        ' WinForms throw for a duplicate property binding.
        cbTrendIndicator.DataBindings.Clear()
        cbTrendIndicator.DataSource = trendindicator
        cbTrendIndicator.ValueMember = "Value"
        cbTrendIndicator.DisplayMember = "Name"

        cbTrendIndicator.DataBindings.Add("SelectedValue", AwThermInfoBindingSource, "TrendIndicator", False, DataSourceUpdateMode.OnPropertyChanged)

        '***************************************************************************

        Dim buttonvolume As New List(Of IntegerSelect)()
        buttonvolume.Add(New IntegerSelect(LNG(221, "Aus"), 0))
        buttonvolume.Add(New IntegerSelect(LNG(222, "Leise"), 1))
        buttonvolume.Add(New IntegerSelect(LNG(223, "Mittel"), 2))
        buttonvolume.Add(New IntegerSelect(LNG(224, "Laut"), 3))

        cbButtonVolume.DataBindings.Clear()
        cbButtonVolume.DataSource = buttonvolume
        cbButtonVolume.ValueMember = "Value"
        cbButtonVolume.DisplayMember = "Name"

        cbButtonVolume.DataBindings.Add("SelectedValue", AwThermInfoBindingSource, "ButtonVolume", False, DataSourceUpdateMode.OnPropertyChanged)

        '***************************************************************************

        Dim screencontrast As New List(Of IntegerSelect)()
        ' Contrast offers 1 and then 10 to 100 in steps of 10.
        screencontrast.Add(New IntegerSelect("1%", 1))
        screencontrast.Add(New IntegerSelect("10%", 10))
        screencontrast.Add(New IntegerSelect("20%", 20))
        screencontrast.Add(New IntegerSelect("30%", 30))
        screencontrast.Add(New IntegerSelect("40%", 40))
        screencontrast.Add(New IntegerSelect("50%", 50))
        screencontrast.Add(New IntegerSelect("60%", 60))
        screencontrast.Add(New IntegerSelect("70%", 70))
        screencontrast.Add(New IntegerSelect("80%", 80))
        screencontrast.Add(New IntegerSelect("90%", 90))
        screencontrast.Add(New IntegerSelect("100%", 100))

        cbDispContrast.DataBindings.Clear()
        cbDispContrast.DataSource = screencontrast
        cbDispContrast.ValueMember = "Value"
        cbDispContrast.DisplayMember = "Name"

        cbDispContrast.DataBindings.Add("SelectedValue", AwThermInfoBindingSource, "ScreenContrast", False, DataSourceUpdateMode.OnPropertyChanged)

        '***************************************************************************

        Dim padsensivity As New List(Of IntegerSelect)()
        ' Pad sensitivity offers the levels 1 to 5, shown as their plain numbers.
        padsensivity.Add(New IntegerSelect("1", 1))
        padsensivity.Add(New IntegerSelect("2", 2))
        padsensivity.Add(New IntegerSelect("3", 3))
        padsensivity.Add(New IntegerSelect("4", 4))
        padsensivity.Add(New IntegerSelect("5", 5))

        cbPadSensivity.DataBindings.Clear()
        cbPadSensivity.DataSource = padsensivity
        cbPadSensivity.ValueMember = "Value"
        cbPadSensivity.DisplayMember = "Name"

        cbPadSensivity.DataBindings.Add("SelectedValue", AwThermInfoBindingSource, "PadSensivity", False, DataSourceUpdateMode.OnPropertyChanged)

        '***************************************************************************

        Dim tempcontrol As New List(Of BooleanSelect)()
        tempcontrol.Add(New BooleanSelect(LNG(301, "Aus"), False))
        tempcontrol.Add(New BooleanSelect(LNG(302, "Ein"), True))

        cbTempControl.DataBindings.Clear()
        cbTempControl.DataSource = tempcontrol
        cbTempControl.ValueMember = "Value"
        cbTempControl.DisplayMember = "Name"

        cbTempControl.DataBindings.Add("SelectedValue", AwThermInfoBindingSource, "TempControl", False, DataSourceUpdateMode.OnPropertyChanged)

        '***************************************************************************

        Dim displaytime As New List(Of BooleanSelect)()
        displaytime.Add(New BooleanSelect(LNG(251, "Aus"), False))
        displaytime.Add(New BooleanSelect(LNG(252, "Ein"), True))

        cbShowTime.DataBindings.Clear()
        cbShowTime.DataSource = displaytime
        cbShowTime.ValueMember = "Value"
        cbShowTime.DisplayMember = "Name"

        cbShowTime.DataBindings.Add("SelectedValue", AwThermInfoBindingSource, "DisplayTime", False, DataSourceUpdateMode.OnPropertyChanged)

    End Sub

    Private Function SettingsChanged() As Boolean
        ' The 1 = 1 seed only lets each comparison start its line with AndAlso. Object.Equals
        ' compares the boxed values, so the result is True when any of the six properties differs.
        ' TempSetpoint and DeviceDateTime are not compared, because their own buttons write them.
        Return Not (
            1 = 1 _
            AndAlso Object.Equals(_DeviceInfo.ButtonVolume, _DeviceInfoCopy.ButtonVolume) _
            AndAlso Object.Equals(_DeviceInfo.DisplayTime, _DeviceInfoCopy.DisplayTime) _
            AndAlso Object.Equals(_DeviceInfo.PadSensivity, _DeviceInfoCopy.PadSensivity) _
            AndAlso Object.Equals(_DeviceInfo.ScreenContrast, _DeviceInfoCopy.ScreenContrast) _
            AndAlso Object.Equals(_DeviceInfo.TempControl, _DeviceInfoCopy.TempControl) _
            AndAlso Object.Equals(_DeviceInfo.TrendIndicator, _DeviceInfoCopy.TrendIndicator)
            )
    End Function

    Private Sub ShowToolTip(Text As String, Position As Control)

        ' A Static local in an instance method keeps its value per form, so the 10 ms show happens
        ' only on this form's first call; every call then shows the text for 3 seconds.
        Static IsInit As Boolean = False

        Try
            If Not IsInit Then
                ToolTip1.Show(Text, Position, 10)
                IsInit = True
            End If

            ToolTip1.Show(Text, Position, 3000)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub CheckMakeProtokoll()
        Try
            ' Runs when either report flag is set; bNewUnitProcoll also decides whether
            ' GenerateReport writes user events.
            If StrHW4Set.bNewUnitProcollOpen = True Or StrHW4Set.bNewUnitProcoll = True Then

                Dim strDateiname As String = GenerateReport(StrHW4Set.bNewUnitProcoll)

                If StrHW4Set.bNewUnitProcollOpen Then
                    Dim frmShowText As New frmShowTextFile(strDateiname)
                    frmShowText.Show()
                    frmShowText.Owner = frmMain.GetMainRef
                End If

                ' With only the open flag set, the report is temporary. After 1 second, its
                ' ReadOnly attribute (set by GenerateReport) is cleared, because File.Delete fails
                ' on read-only files, and the file is then deleted.
                If StrHW4Set.bNewUnitProcoll = False Then
                    Threading.Thread.Sleep(1000)
                    Dim info As New System.IO.FileInfo(strDateiname)
                    If info.Exists Then
                        info.Attributes = IO.FileAttributes.Normal
                    End If
                    System.IO.File.Delete(strDateiname)
                End If

            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Function GenerateReport(userEvent As Boolean) As String
        Dim writer As System.IO.StreamWriter = Nothing
        Try

            ' Names are serial number + _CNF_ + counter + extension. The counter starts at 0 and
            ' rises until the name is free, so with _CNF_0 and _CNF_1 present the report becomes
            ' _CNF_2.
            Dim strFilename As String = StrUnit(_IniIdx).sUnitSerialNumber & "_CNF_"
            Dim strFiletyp As String = ""

            ' Only the exact value DOC gives a .doc extension; the content is plain text either
            ' way.
            If StrHW4Set.sNewProtocoOpenWith = "DOC" Then
                strFiletyp = ".doc"
            Else
                strFiletyp = ".txt"
            End If

            Dim strDetialPath As String = StrHW4Set.sDefaultPathProtokollFile & "\"
            Dim intFileCount As Integer = -1
            Dim strFilenameTest As String = ""

            Do
                intFileCount = intFileCount + 1
                strFilenameTest = System.IO.Path.Combine(strDetialPath, strFilename & intFileCount.ToString & strFiletyp)
            Loop While IO.File.Exists(strFilenameTest)

            writer = New System.IO.StreamWriter(strFilenameTest, False, System.Text.Encoding.Default)

            Dim strLine As String = "__________________________________________________"
            writer.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000000"))
            writer.WriteLine(strLine)

            'Create header
            writer.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000010"))
            writer.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000011") + Format(Now, "Long date"))
            writer.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000012") + Format(Now, "Long time"))
            writer.WriteLine(strLine)

            writer.WriteLine(LNG(40, "SystemInfo"))
            AddLineData(writer, 100, LNG(106, "AwTherm"))
            AddLineData(writer, 101, _DeviceInfo.FirmwareVersion)
            AddLineData(writer, 102, _DeviceInfo.UnitNr)
            writer.WriteLine(strLine)

            writer.WriteLine(LNG(41, "Einstellungen"))

            ' These lines print the raw SelectedValue of each combo, for example True or 2, not
            ' its display text.
            AddLineData(writer, 210, cbTrendIndicator.SelectedValue)
            AddLineData(writer, 220, cbButtonVolume.SelectedValue)
            AddLineData(writer, 230, cbDispContrast.SelectedValue)
            AddLineData(writer, 240, cbPadSensivity.SelectedValue)
            AddLineData(writer, 250, cbShowTime.SelectedValue)

            writer.WriteLine(strLine)

            writer.WriteLine(LNG(42, "Temperatursteuerung"))

            AddLineData(writer, 300, cbTempControl.SelectedValue)
            AddLineData(writer, 310, _DeviceInfo.TempSetpoint)

            writer.WriteLine(strLine)

            writer.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000022") & Var.sMeName)
            writer.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000023") & Var.sMeDescript)
            writer.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000026"))
            writer.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000015") & GetHW4Version())
            writer.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000028") & Format(StrLiscense.ByLiscenseID, "00") & " " & Format(StrLiscense.lLiscenseSNR, "00000000"))
            If StrHW4Set.bUserControl = True Then
                writer.WriteLine(strLine)
                writer.WriteLine(INI.ReadLanguageFile("[form.optionHW4]", "000319"))
                writer.WriteLine(StrHW4Set.sDefaultPathSEventUserFile & "\HW4USER_" & Format(Now.Year, "0000") & ".evt")
            End If

            writer.WriteLine(strLine)
            writer.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000031"))
            ' The file is closed before AddChkSum reads it, and it is marked ReadOnly only after
            ' the checksum is added.
            writer.Close()
            writer.Dispose()

            Dim chkSum As String = Var.INI.AddChkSum(strFilenameTest, False)

            Dim datinfo As New IO.FileInfo(strFilenameTest)
            If datinfo.Exists Then
                datinfo.Attributes = IO.FileAttributes.ReadOnly
            End If

            If userEvent Then
                ' With userEvent set, two user events record the report path and its checksum.
                Var.INI.WriteUserEvt(Now, 264, strFilenameTest)
                Var.INI.WriteUserEvt(Now, 266, chkSum)
            End If

            Return strFilenameTest
        Catch ex As Exception
            ' On failure the writer is closed and Nothing is returned, which both callers test
            ' for.
            If writer IsNot Nothing Then writer.Close()
            Var.Event_Logg(ex)
            Return Nothing
        End Try
    End Function

    Private Sub AddLineData(writer As System.IO.StreamWriter, lngTitle As Integer, prop As Object)
        ' Writes "Title : value"; a missing language key gives the title "!-!".
        writer.WriteLine(String.Format("{0}{1}{2}", LNG(lngTitle, "-"), " : ", prop))
    End Sub

#End Region 'Private Functions and Sub's

#Region "Menu Event"

    Private Sub ÖffnenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ÖffnenToolStripMenuItem.Click
        Try
            Dim D As New OpenFileDialog()
            D.Filter = "*.DAT|*.DAT| *.*|*.*"
            If StrHW4Set.DirectoryProperties = "" Then
                D.InitialDirectory = StrHW4Set.sDefaultPathSYSFile
            Else
                D.InitialDirectory = StrHW4Set.DirectoryProperties
            End If

            If D.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim tmp As New IxlaVia.AwTherm.AwThermInfo()
                ' Loading into a temporary object leaves the current data untouched when the file
                ' is invalid.
                If IxlaVia.DeviceBase.LoadFromXML(D.FileName, tmp) Then
                    ' _DeviceInfoCopy is kept, so the loaded values are compared with the last
                    ' device read and any difference enables the write buttons.
                    ' DataSourceCurrentItemChanged is called explicitly to apply that at once.
                    _DeviceInfo = tmp
                    AwThermInfoBindingSource.DataSource = _DeviceInfo
                    UpdateUnboundDeviceData()
                    BindManualProperties()
                    DataSourceCurrentItemChanged()
                    tslblStatus.Text = LNG(15, "OK")
                Else
                    tslblStatus.Text = LNG(18, "Fehler in der Datei")
                End If
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub SpeichernUnternToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeichernUnternToolStripMenuItem.Click
        Try
            Dim D As New Windows.Forms.SaveFileDialog()
            D.Filter = "*.DAT|*.DAT| *.*|*.*"
            If StrHW4Set.DirectoryProperties = "" Then
                D.InitialDirectory = StrHW4Set.sDefaultPathSYSFile
            Else
                D.InitialDirectory = StrHW4Set.DirectoryProperties
            End If

            If D.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Saves the current _DeviceInfo, including edits not yet written to the device.
                IxlaVia.DeviceBase.SaveToXML(D.FileName, _DeviceInfo)
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

#End Region 'Menu Event

    ''' <summary>
    ''' List item for the combo boxes: Name is shown, Value is bound, and ToString returns Name.
    ''' </summary>
    Private Class IntegerSelect
        Public Sub New(text As String, val As Integer)
            Name = text
            Value = val
        End Sub

        Public Property Name() As String
        Public Property Value() As Integer

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    ''' <summary>
    ''' Boolean counterpart of IntegerSelect, used for the on/off combos.
    ''' </summary>
    Private Class BooleanSelect
        Public Sub New(text As String, val As Boolean)
            Name = text
            Value = val
        End Sub

        Public Property Name() As String
        Public Property Value() As Boolean

        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    ''' <summary>
    ''' Shared, so any AwTherm instance can be configured from a unit entry. An exception, such as
    ''' one from a bad index, is only logged, and the device keeps whatever was set before it.
    ''' </summary>
    Public Shared Sub SetAwThermPortSettings(ByVal iniIndex As Integer, ByVal device As IxlaVia.AwTherm.AwTherm)
        Try
            ' Interface 0, 1 and 2 map to RS232, USB and LAN. Any other value leaves PortType as
            ' it was. As in frmRoPcb, a unit without an interface address of its own is reached
            ' through its master's interface.
            Dim ViaMaster As Boolean = StrUnit(iniIndex).sUnitInterfaceAdr = ""
            ' ViaMaster is also True when the address is Nothing, since VB compares Nothing equal
            ' to "". The interface number and the address then both come from the master fields.
            Dim iInterface As Integer = If(ViaMaster, StrUnit(iniIndex).iMasterInterface, StrUnit(iniIndex).iUnitInterface)
            If iInterface = 0 Then device.PortType = IxlaVia.Communication.ePortType.COM
            If iInterface = 1 Then device.PortType = IxlaVia.Communication.ePortType.USB
            If iInterface = 2 Then device.PortType = IxlaVia.Communication.ePortType.TCP
            device.PortAddress = If(ViaMaster, StrUnit(iniIndex).sMasterInterfaceAdr, StrUnit(iniIndex).sUnitInterfaceAdr)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub StartWriteData(ByVal closeAfter As Boolean)
        Try

            btOK.Focus() 'Lost focus for correct value change
            TakeUnboundProperties()
            Me.Cursor = Cursors.WaitCursor
            ' wrres is an Integer; each Write result and the closing Read result are added to it,
            ' and only the total is compared with SUCCESS.
            Dim wrres = 0

            ' Only properties that differ from the snapshot are sent, one command each, in a fixed
            ' order; an unchanged form sends nothing and only re-reads.
            If Not Object.Equals(_DeviceInfo.ButtonVolume, _DeviceInfoCopy.ButtonVolume) Then
                Dim mc As New IxlaVia.AwTherm.AwThermButtonVolumne()
                mc.ButtonVolume = _DeviceInfo.ButtonVolume
                wrres += _Device.Write(mc)
            End If

            If Not Object.Equals(_DeviceInfo.DisplayTime, _DeviceInfoCopy.DisplayTime) Then
                Dim mc As New IxlaVia.AwTherm.AwThermDisplayTime()
                mc.DisplayTime = _DeviceInfo.DisplayTime
                wrres += _Device.Write(mc)
            End If

            If Not Object.Equals(_DeviceInfo.PadSensivity, _DeviceInfoCopy.PadSensivity) Then
                Dim mc As New IxlaVia.AwTherm.AwThermPadSensivity()
                mc.PadSensivity = _DeviceInfo.PadSensivity
                wrres += _Device.Write(mc)
            End If

            If Not Object.Equals(_DeviceInfo.ScreenContrast, _DeviceInfoCopy.ScreenContrast) Then
                Dim mc As New IxlaVia.AwTherm.AwThermScreenContrast()
                mc.ScreenContrast = _DeviceInfo.ScreenContrast
                wrres += _Device.Write(mc)
            End If

            If Not Object.Equals(_DeviceInfo.TempControl, _DeviceInfoCopy.TempControl) Then
                Dim mc As New IxlaVia.AwTherm.AwThermTempControl()
                mc.TempControl = _DeviceInfo.TempControl
                wrres += _Device.Write(mc)
            End If

            If Not Object.Equals(_DeviceInfo.TrendIndicator, _DeviceInfoCopy.TrendIndicator) Then
                Dim mc As New IxlaVia.AwTherm.AwThermTrendIndicator()
                mc.TrendIndicator = _DeviceInfo.TrendIndicator
                wrres += _Device.Write(mc)
            End If

            ' Re-reading puts the values the device actually holds into _DeviceInfo before the
            ' snapshot is refreshed.
            wrres += _Device.Read(_DeviceInfo)

            If wrres = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                ' The fresh snapshot makes SettingsChanged False, so the following call disables
                ' both write buttons.
                _DeviceInfoCopy = Tools.DeSerializeFromCompressedXML(Of IxlaVia.AwTherm.AwThermInfo)(Tools.SerializeToCompressedXML(_DeviceInfo), _DeviceInfoCopy)
                UpdateUnboundDeviceData()
                DataSourceCurrentItemChanged()
                tslblStatus.Text = LNG(15, "OK")

                ' Logs user event 267 with the device name and unit number.
                Var.INI.WriteUserEvt(Now, 267, String.Format("{0} {1}", LNG(106, "AwTherm"), _DeviceInfo.UnitNr))

                ' The protocol is made after the values are read back, so it reports what the
                ' device now holds.
                CheckMakeProtokoll()

                If closeAfter Then

                    ' Closing follows only a successful write; on failure the form stays open with
                    ' the error text.
                    DialogResult = Windows.Forms.DialogResult.OK
                    Close()
                End If
            Else
                tslblStatus.Text = LNG(16, "Fehler")
            End If
        Catch ex As Exception
            Var.Event_Logg(ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
