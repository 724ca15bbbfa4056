' Reads the properties, status and measurement blocks of an HL1 or TL1 device over COM, USB or
' TCP, shows them through data bindings, and writes edited properties, the device clock and
' factory defaults back. In online mode a BackgroundWorker started from the constructor performs
' the three reads; the Load handler waits for it, and its completion handler binds the three
' shared objects to the form before any change handlers are attached. In offline mode the
' properties come from an XML file and the writing controls are hidden. Edits set DataIsChanged,
' which WriteDeviceData checks. A password check runs before every device write, and a successful
' write can produce a checksummed text protocol file.
Option Strict Off
Option Explicit On
Imports IxlaVia.HL1
Imports System.IO
Imports System.Text

Public Class frmAZHL
    Inherits MyBaseForm
    ''' <summary>
    ''' Declared WithEvents so that its WriteDataProgress event drives the progress bar while a
    ''' write runs.
    ''' </summary>
    Dim WithEvents Device As IxlaVia.HL1.HL1Device
    ''' <summary>
    ''' The three device data objects are filled by the background reads and are then the data
    ''' sources of the binding sources, so edits in the form land directly in these instances.
    ''' </summary>
    Dim DeviceMeasure As IxlaVia.HL1.HL1DeviceMeasurement
    Dim DeviceProps As IxlaVia.HL1.HL1DeviceProperties
    Dim DeviceStatus As IxlaVia.HL1.HL1DeviceStatus
    ''' <summary>
    ''' Runs the three device reads off the UI thread; it is started from the constructor and again
    ''' by DoRetry.
    ''' </summary>
    Dim WithEvents ThreadWorker As New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Set once the correct protection password has been typed or a new one has been chosen. It
    ''' stays set for the life of the form, so the password is asked at most once.
    ''' </summary>
    Dim PasswordEntered As Boolean = False
    ''' <summary>
    ''' True only when the form was opened on a file; tsmOpen_Click then keeps the file's protection
    ''' values instead of the device's.
    ''' </summary>
    Dim OfflineMode As Boolean '= false = Online
    ''' <summary>
    ''' Index into StrUnit and StrMyUnitDB; it selects the port settings and the stored alarm record
    ''' of this unit.
    ''' </summary>
    Dim INI_Index As Integer      'Index in Ini Datei 
    ''' <summary>
    ''' Set by HandleControlChange and by the protection link. WriteDeviceData skips the device
    ''' write while it is False, and a successful write clears it.
    ''' </summary>
    Dim DataIsChanged As Boolean

#Region " Z001 Initial"
    Public Sub New()
        ' Opens the form online for the unit at StrTrv_.iMem.
        Me.New(StrTrv_.iMem)
    End Sub
    Public Sub New(ByVal index As Integer)
        ' The worker is started before InitializeComponent, so the reads run while the controls
        ' are built. Binding happens only in the completion handler.
        Try
            INI_Index = index
            CommunicationStatus = eStatus.InProgress
            Device = New IxlaVia.HL1.HL1Device(IxlaVia.Communication.ePortType.Usb, "")
            DeviceProps = New IxlaVia.HL1.HL1DeviceProperties
            DeviceStatus = New IxlaVia.HL1.HL1DeviceStatus
            DeviceMeasure = New IxlaVia.HL1.HL1DeviceMeasurement
            ' Port settings are also applied here, although DoWork applies them again before
            ' reading.
            SetAZHLPortSettings(INI_Index, Device)
            ThreadWorker.RunWorkerAsync()

            InitializeComponent()
            ' InitForm binds the temperature combo box to PropertiesBindingSource, so it must run
            ' after InitializeComponent.
            InitForm()
            InitLanguage(Me)
 
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Offline Mode
    ''' </summary>
    ''' <param name="fileName"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal fileName As String)
        ' No worker is started here, so CommunicationStatus is never set, and all bindings are
        ' made directly below.
        Try
            InitializeComponent()
            INI_Index = StrTrv_.iMem
            Device = New IxlaVia.HL1.HL1Device(IxlaVia.Communication.ePortType.Usb, "")
            DeviceProps = New IxlaVia.HL1.HL1DeviceProperties
            DeviceStatus = New IxlaVia.HL1.HL1DeviceStatus
            DeviceMeasure = New IxlaVia.HL1.HL1DeviceMeasurement
            OfflineMode = True
            InitLanguage(Me)
            InitForm()
            btnOK.Visible = False
            btAdopt.Visible = False
            llChangeProtection.Visible = False
            ExtrasToolStripMenuItem.Visible = False
            ' Removes the first tree node; its panel is never brought to front in file mode.
            TreeView1.Nodes(0).Remove()
            tsmFactory.Enabled = False
            Label30.Visible = False
            Label60.Visible = False
            llUpdateTime.Visible = False
            ' The bindings below are set whether or not loading succeeded; only the status text
            ' and the window title differ.
            If IxlaVia.DeviceBase.LoadFromXML(fileName, DeviceProps) Then
                lblStatus.Text = ""
                Me.Text &= " - " & IO.Path.GetFileName(fileName)
            Else
                lblStatus.Text = LNG("$058Fehler in der Datei") ' fehler anzeigen !!!
            End If
            PropertiesBindingSource.DataSource = DeviceProps
            StatusBindingSource.DataSource = DeviceStatus
            MeasurementBindingSource.DataSource = DeviceMeasure
            InitTextBoxValidation(Me)
            Label3.Text = "rh"
            ' The combo box was bound in InitForm, so the selected item already reflects the
            ' loaded UnitTemp. With Option Strict Off, .Name is resolved late on the Unit item.
            Label6.Text = cbUnitTemperature.SelectedItem.Name

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Restarts the same three-step read; DoWork reapplies the port settings, so a changed
    ''' interface takes effect on retry.
    ''' </summary>
    Public Overrides Sub DoRetry()
        CommunicationStatus = eStatus.InProgress
        ThreadWorker.RunWorkerAsync()
    End Sub

#Region " Z005 Work"
    ''' <summary>
    ''' Runs on the worker thread and must not touch controls. It only fills the three device
    ''' objects and returns an eCODE in e.Result.
    ''' </summary>
    Private Sub backgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ThreadWorker.DoWork
        'TimeOut Live
        Dim Result As IxlaVia.AsciiProtocol.eCODE
        Dim WorkerRetries As Integer
        Dim ReadRetries As Integer
        Try
            SetAZHLPortSettings(INI_Index, Device)
            ' WorkerRetries selects which block to read: 0 properties, 1 status, 2 measurement. On
            ' a failed read the counter is decremented, so the same step repeats after 200 ms.
            For WorkerRetries = 0 To 2
                Select Case WorkerRetries
                    Case 0 : Result = Device.Read(DeviceProps)
                    Case 1 : Result = Device.Read(DeviceStatus)
                    Case 2 : Result = Device.Read(DeviceMeasure)
                End Select
                If Result = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                    Threading.Thread.Sleep(20)
                    ' ReadRetries counts consecutive failures only and is reset by each success.
                    ' Example: properties succeed, status fails twice and then succeeds,
                    ' measurement succeeds, and the result is SUCCESS after five reads.
                    ReadRetries = 0
                Else
                    Threading.Thread.Sleep(200)
                    ReadRetries += 1
                    WorkerRetries -= 1
                End If
                ' Three failures in a row on one step end the loop, and that step's failed code
                ' becomes the result; the later blocks are then not read.
                If ReadRetries = 3 Then Exit For
            Next
            ' After a full pass this is the result of the measurement read, which is SUCCESS.
            e.Result = Result
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            e.Result = IxlaVia.AsciiProtocol.eCODE.EXCEPTION_ERROR
        End Try
    End Sub

    ''' <summary>
    ''' Raised when DoWork ends, including a DoWork that ended in an exception (EXCEPTION_ERROR).
    ''' Any code other than SUCCESS shows the read error and leaves the bindings untouched.
    ''' </summary>
    Private Sub backgroundWorker1_completed(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ThreadWorker.RunWorkerCompleted
        Try
            If e.Result = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                CommunicationStatus = eStatus.Success
                lblStatus.Text = LNG("$002OK")
                MeasurementBindingSource.DataSource = DeviceMeasure
                PropertiesBindingSource.DataSource = DeviceProps
                StatusBindingSource.DataSource = DeviceStatus
                ' Probe data is bound to the first probe of the measurement block only.
                ProbeDataBindingSource.DataSource = DeviceMeasure.Probe(0)
                ' InitTextBoxValidation runs after the data sources are set, so validation sees
                ' the bound controls.
                InitTextBoxValidation(Me)

                ' Typ 0 is shown as HL1 with humidity. Any other Typ is shown as TL1, and the
                ' humidity alarm inputs and label are hidden.
                If DeviceMeasure.Typ = 0 Then
                    lblDeviceNameData.Text = "HL1"
                Else
                    lblDeviceNameData.Text = "TL1"
                    cbAlertHumi.Visible = False
                    tbHumiLow.Visible = False
                    tbHumiHigh.Visible = False
                    tbHumiHysterese.Visible = False
                    Label3.Visible = False
                End If
                If DeviceProps.DeviceProtectionEnabled Then
                    lblProtectionData.Text = LNG("$005Ein")
                Else
                    lblProtectionData.Text = LNG("$004Aus")
                End If
                ' Bands are checked from the top: above 90 gives Good, 15 to 90 gives Normal,
                ' below 15 gives Poor. For example, 90 gives Normal and 14 gives Poor.
                Select Case DeviceStatus.BatteryStatus
                    Case Is > 90
                        lblBattStat.Text = LNG("$200Good")
                        lblBattStat.BackColor = System.Drawing.Color.LightGreen
                    Case Is >= 15
                        lblBattStat.Text = LNG("$201Normal")
                        lblBattStat.BackColor = System.Drawing.Color.LightYellow
                    Case Else
                        lblBattStat.Text = LNG("$202Poor")
                        lblBattStat.BackColor = System.Drawing.Color.Salmon
                End Select

            Else
                CommunicationStatus = eStatus.Failed
                lblStatus.Text = LNG("$007Lesefehler")
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

#Region " Z051 Common"
    ''' <summary>
    ''' In online mode the worker was started in the constructor. DoEvents is pumped until it is
    ''' done, so the completion handler has bound the data before Load continues.
    ''' </summary>
    Private Sub frmAZHL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            While ThreadWorker.IsBusy ' wait
                Application.DoEvents()
            End While
            ' Change handlers are attached only after binding, so the values pushed in by the
            ' first binding do not set DataIsChanged. Adopt starts disabled for the same reason.
            AddHandlerToControls(Me)
            btAdopt.Enabled = False
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' iUnitInterface 0 selects the COM port, 1 USB and 2 Ethernet (TCP, as Protocol.eINTERFACE
    ''' numbers them); any other value leaves the port type as it was. This is called again in
    ''' DoWork, so a retry uses the current unit settings.
    ''' </summary>
    Public Shared Sub SetAZHLPortSettings(ByVal IniIndex As Integer, ByVal DeviceRef As IxlaVia.HL1.HL1Device)
        ' Each of the three checks sets the port type for its value. PortAddress is copied from
        ' the unit in every case.
        Try
            If StrUnit(IniIndex).iUnitInterface = 0 Then ' RS232-IN
                DeviceRef.PortType = IxlaVia.Communication.ePortType.COM
            End If
            If StrUnit(IniIndex).iUnitInterface = 1 Then 'USB
                DeviceRef.PortType = IxlaVia.Communication.ePortType.Usb
            End If
            If StrUnit(IniIndex).iUnitInterface = 2 Then 'Ethernet
                DeviceRef.PortType = IxlaVia.Communication.ePortType.TCP
            End If
            DeviceRef.PortAddress = StrUnit(IniIndex).sUnitInterfaceAdr
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Walks the whole control tree. Any control whose Tag parses to a positive number gets its
    ''' text from the "[form.AZHL]" section under that number padded to six digits, so a Tag of "12"
    ''' reads key "000012".
    ''' </summary>
    Private Sub InitLanguage(ByVal Contr As Control)
        Dim contname As Control
        Try
            If Val(Contr.Tag) > 0 Then
                Dim sText As String
                sText = INI.ReadLanguageFile("[form.AZHL]", Format(Val(Contr.Tag), "000000"))
                ' An empty entry keeps the designer text.
                If sText > "" Then Contr.Text = sText
            End If
            If Contr.Controls.Count > 0 Then ' Controls Durchlaufen 
                For Each contname In Contr.Controls
                    InitLanguage(contname) ' Routine Rekursives aufrufen um alle Subcontrolls zu Bearbeiten
                Next
            End If

            ' GetType Is compares the exact type, so only plain MenuStrip, ContextMenuStrip and
            ' TreeView instances get their items or nodes translated here.
            If Contr.GetType Is GetType(MenuStrip) Then
                Dim tmpMenuStrip As MenuStrip = CType(Contr, MenuStrip)
                For Each ContMen As ToolStripMenuItem In tmpMenuStrip.Items
                    InitMenu(ContMen)
                Next
            End If
            If Contr.GetType Is GetType(ContextMenuStrip) Then
                Dim tmpContextMenu As ContextMenuStrip = CType(Contr, ContextMenuStrip)
                For Each ContMen As ToolStripMenuItem In tmpContextMenu.Items
                    InitMenu(ContMen)
                Next
            End If
            If Contr.GetType Is GetType(TreeView) Then
                Dim tmpTree As TreeView = CType(Contr, TreeView)
                For Each ContMen As TreeNode In tmpTree.Nodes
                    InitTreeNode(ContMen)
                Next
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Translates a tree node by its Tag, as InitLanguage does for controls, then recurses into all
    ''' child nodes.
    ''' </summary>
    Private Sub InitTreeNode(ByVal Node As TreeNode)
        Try
            If Val(Node.Tag) > 0 Then
                Dim sText As String
                sText = INI.ReadLanguageFile("[form.AZHL]", Format(Val(Node.Tag), "000000"))
                If sText > "" Then Node.Text = sText
            End If
            For Each NodeSub As TreeNode In Node.Nodes
                InitTreeNode(NodeSub)
            Next
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Translates a menu item and recurses into its drop-down items. Items that are not exactly
    ''' ToolStripMenuItem, such as separators, are skipped.
    ''' </summary>
    Private Sub InitMenu(ByVal Menu As ToolStripMenuItem)
        Try
            If Val(Menu.Tag) > 0 Then
                Dim sText As String
                sText = INI.ReadLanguageFile("[form.AZHL]", Format(Val(Menu.Tag), "000000"))
                If sText > "" Then Menu.Text = sText
            End If
            For Each Item As ToolStripItem In Menu.DropDownItems
                If Item.GetType Is GetType(ToolStripMenuItem) Then
                    InitMenu(CType(Item, ToolStripMenuItem))
                End If
            Next
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Text constants have the form "$NNNtext", where characters 1 to 3 give the language key. For
    ''' example, "$050Writing" reads key "000050". When the number is 0 or the entry is empty, the
    ''' "$" and the digits are removed and "Writing" is returned. A string too short for the three
    ''' digits throws and gives "???".
    ''' </summary>
    Public Shared Function LNG(ByVal TextConst As String) As String
        Try
            ' Val of the three digits after "$". Non-digits give 0, and 0 skips the language-file
            ' lookup.
            Dim tmpVal As Integer = Val(TextConst.Substring(1, 3))
            Dim tmpStr As String
            If tmpVal > 0 Then tmpStr = INI.ReadLanguageFile("[form.AZHL]", Format(tmpVal, "000000"))
            ' tmpStr is still Nothing when no lookup was made, and Nothing compares equal to ""
            ' here, so the fallback text is used.
            If tmpStr = "" Then
                tmpStr = TextConst.Remove(0, 4)
            End If
            Return tmpStr
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            Return "???"
        End Try
    End Function

    ''' <summary>
    ''' Sets the optional panel background, fills and binds the temperature unit combo box, and
    ''' disables the writing controls for users without the write right.
    ''' </summary>
    Private Sub InitForm()
        Try
            ' Change Backgound
            If IniFile.StrHW4Set.bShowBackgroundImageHW4 Then
                ' The image is redrawn into a fixed 510×300 bitmap, and that one bitmap is shared
                ' by both panels.
                Dim iBitmap As Bitmap = New Bitmap(510, 300, System.Drawing.Imaging.PixelFormat.Format32bppPArgb)
                Dim g As Graphics = Graphics.FromImage(iBitmap)
                g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.NearestNeighbor
                ' Using disposes the loaded image right after drawing, so the file is not held
                ' open by Image.FromFile.
                Using Img As Image = Image.FromFile(AppDirectory & "/picture/" & "picSYS1b0" & ".bmp")
                    g.DrawImage(Img, New Rectangle(0, 0, 510, 300))
                End Using
                pnlSystem.BackgroundImage = iBitmap
                pnlSettings.BackgroundImage = iBitmap
                g.Dispose()
            End If

            Dim TempUnitList As New List(Of Unit)
            TempUnitList.Add(New Unit("°C", HL1DeviceProperties.eTempUnit.Celcius))
            TempUnitList.Add(New Unit("°F", HL1DeviceProperties.eTempUnit.Fahrenheit))

            ' Unit exposes Name for display and Value for the enum, so SelectedValue is an
            ' eTempUnit.
            cbUnitTemperature.ValueMember = "Value"
            cbUnitTemperature.DisplayMember = "Name"
            cbUnitTemperature.DataSource = TempUnitList
            ' OnPropertyChanged writes a new selection into DeviceProps.UnitTemp at once, without
            ' waiting for validation.
            cbUnitTemperature.DataBindings.Add("SelectedValue", PropertiesBindingSource, "UnitTemp", False, DataSourceUpdateMode.OnPropertyChanged)


            ' Without the WriteToDevice right the OK button, the protection and time links and the
            ' factory reset are disabled. Cancel, save-as and protocol remain available.
            If meRight(eUserRights.WriteToDevice) = False Then
                btnOK.Enabled = False
                llChangeProtection.Visible = False
                llUpdateTime.Visible = False
                tsmFactory.Enabled = False
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

#Region " Z100 Menu"
    ''' <summary>
    ''' A node selects the panel whose Name equals the node's Name, so the panels in Panel2 and the
    ''' tree nodes must be named in pairs.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Try
            For Each tmpPanel As Panel In SplitContainer1.Panel2.Controls
                If tmpPanel.Name = e.Node.Name Then
                    tmpPanel.BringToFront()
                End If
            Next
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' OK writes and closes, while Adopt writes and stays open. Both go through WriteDeviceData.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        WriteDeviceData(True)
    End Sub
    Private Sub btAdopt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdopt.Click
        WriteDeviceData(False)
    End Sub
    ''' <summary>
    ''' Also called directly by WriteDeviceData. Index 0 resets and shows the bar, an index up to
    ''' MaxIndex updates the percentage, and an index beyond MaxIndex hides the bar.
    ''' </summary>
    Private Sub WriteDataProgress(ByVal WriteIndex As Integer, ByVal MaxIndex As Integer) Handles Device.WriteDataProgress
        Try
            ' MaxIndex is the divisor of the percentage below, so a call with 0 does nothing.
            If MaxIndex = 0 Then Exit Sub
            If WriteIndex = 0 Then
                pbProgress.Value = 0
                pbProgress.Maximum = MaxIndex
                pbProgress.Visible = True
                lblStatus.Text = LNG("$050Writing")
            Else
                If WriteIndex <= MaxIndex Then
                    ' For example, WriteIndex 50 and MaxIndex 100 give 50 / 100 * 100 and "Writing
                    ' 50%".
                    lblStatus.Text = LNG("$050Writing") & " " & Format(CType(WriteIndex, Double) / CType(MaxIndex, Double) * 100, "0") & "%"
                    pbProgress.Value = WriteIndex
                Else
                    pbProgress.Visible = False
                End If
            End If
            StatusStrip1.Refresh()
            ' The device write runs on the UI thread, so DoEvents lets the status strip repaint
            ' between progress events.
            Application.DoEvents()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#Region "Device Write"
    Private Sub WriteDeviceData(ByVal closeAfter As Boolean)
        Try
            ' Nothing is sent when nothing has changed; OK still closes the form.
            If DataIsChanged = False Then
                If closeAfter Then Me.Close()
                Exit Sub
            End If
            'IxlaVia ByRefbug
            If CheckWriteProtection() = False Then Exit Sub
            ' Shows the bar at half before Device.Write starts, which may then raise its own
            ' progress events.
            WriteDataProgress(0, 100)
            WriteDataProgress(50, 100)
            If Device.Write(DeviceProps, -1) = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then


                ' Event 267 logs the description and serial number of the written device.
                INI.WriteUserEvt(Now, 267, DeviceProps.Description & " " & DeviceMeasure.Serialnumber)

                ' Save Current Setting in Measure DB
                StrMyUnitDB(INI_Index).AlarmSettings(0).Low1 = DeviceProps.Alarm1Low
                StrMyUnitDB(INI_Index).AlarmSettings(0).High1 = DeviceProps.Alarm1Hi
                StrMyUnitDB(INI_Index).AlarmSettings(0).Hysterese1 = DeviceProps.Alarm1Hy
                StrMyUnitDB(INI_Index).AlarmSettings(0).Enable1 = DeviceProps.Alarm1Enable
                ' The unit type check uses the stored DeviceType, not DeviceMeasure.Typ. For type
                ' 0, alarm 1 and alarm 2 go into their own slots. For any other type, alarm 2
                ' overwrites slot 1, replacing the alarm 1 values just stored.
                If StrMyUnitDB(INI_Index).MyData.DeviceType = 0 Then
                    StrMyUnitDB(INI_Index).AlarmSettings(0).Low2 = DeviceProps.Alarm2Low
                    StrMyUnitDB(INI_Index).AlarmSettings(0).High2 = DeviceProps.Alarm2Hi
                    StrMyUnitDB(INI_Index).AlarmSettings(0).Hysterese2 = DeviceProps.Alarm2Hy
                    StrMyUnitDB(INI_Index).AlarmSettings(0).Enable2 = DeviceProps.Alarm2Enable
                Else
                    StrMyUnitDB(INI_Index).AlarmSettings(0).Low1 = DeviceProps.Alarm2Low
                    StrMyUnitDB(INI_Index).AlarmSettings(0).High1 = DeviceProps.Alarm2Hi
                    StrMyUnitDB(INI_Index).AlarmSettings(0).Hysterese1 = DeviceProps.Alarm2Hy
                    StrMyUnitDB(INI_Index).AlarmSettings(0).Enable1 = DeviceProps.Alarm2Enable
                End If

                IniFile.StrUnit(INI_Index).sUnitsName = DeviceProps.Description

                ' A protocol is written only after a successful write and only if one of the
                ' protocol settings is on.
                CheckMakeProtokoll()
                DataIsChanged = False
                btAdopt.Enabled = False
                pbProgress.Visible = False
                lblStatus.Text = LNG("$002OK")
                If closeAfter Then
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    ' Set only on a successful OK, not on Adopt.
                    refeshTreeView = True
                    Me.Close()
                End If
            Else
                ' On failure DataIsChanged stays True, so the same edits can be written again.
                pbProgress.Visible = False
                lblStatus.Text = LNG("$006Fehler")
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region
    ''' <summary>
    ''' Returns True when protection is off or the password was already accepted. An empty entry, a
    ''' cancel or a wrong password leaves the function value at its default of False, and the caller
    ''' aborts.
    ''' </summary>
    Private Function CheckWriteProtection() As Boolean
        Try
            If PasswordEntered = False And DeviceProps.DeviceProtectionEnabled Then
                Dim tmpStr As String = ProtectionInputBox.InputBox(LNG("$052Passwort eingeben"), LNG("$053Geräte Schreibschutz"), 8, False).Trim
                If tmpStr > "" Then
                    ' Both sides are trimmed before comparing, so surrounding spaces are ignored.
                    If tmpStr = DeviceProps.DeviceProtectionPassword.Trim Then
                        PasswordEntered = True
                        CheckWriteProtection = True
                        lblStatus.Text = ""
                    Else
                        lblStatus.Text = LNG("$057Passwort falsch")
                    End If
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function
    ''' <summary>
    ''' Only changes DeviceProps and marks the data as changed; the device gets the new protection
    ''' state on the next write. Adopt is enabled only with the write right.
    ''' </summary>
    Private Sub llChangeProtection_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llChangeProtection.LinkClicked
        Try
            Dim tmpstr As String
            If DeviceProps.DeviceProtectionEnabled = False Then
                ' Any non-empty trimmed entry becomes the new password; it is not confirmed by a
                ' second entry.
                tmpstr = ProtectionInputBox.InputBox(LNG("$054Passwort eingeben (max 8 Zeichen)"), LNG("$055Schreibschutz aktivieren"), 8, False).Trim
                If tmpstr > "" Then
                    DeviceProps.DeviceProtectionPassword = tmpstr
                    DeviceProps.DeviceProtectionEnabled = True
                    lblProtectionData.Text = LNG("$005Ein")
                    PasswordEntered = True
                    DataIsChanged = True
                    btAdopt.Enabled = meRight(eUserRights.WriteToDevice)
                End If
            Else
                ' Turning protection off requires the current password. The password value itself
                ' is kept in DeviceProps.
                tmpstr = ProtectionInputBox.InputBox(LNG("$052Passwort eingeben"), LNG("$056Schreibschutz aufheben"), 8, False).Trim
                If tmpstr > "" Then
                    If tmpstr = DeviceProps.DeviceProtectionPassword.Trim Then
                        DeviceProps.DeviceProtectionEnabled = False
                        lblProtectionData.Text = LNG("$004Aus")
                        lblStatus.Text = ""
                        DataIsChanged = True
                        btAdopt.Enabled = meRight(eUserRights.WriteToDevice)
                    Else
                        lblStatus.Text = LNG("$057Passwort falsch")
                    End If
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

#Region " Z200 Protocol"
    ''' <summary>
    ''' Runs when either protocol setting is on. The file is kept and user events are logged only
    ''' when bNewUnitProcoll is set; with only the open setting, the file is shown and then deleted.
    ''' </summary>
    Private Sub CheckMakeProtokoll()

        Try
            If StrHW4Set.bNewUnitProcollOpen Or StrHW4Set.bNewUnitProcoll Then
                Dim ReportName As String
                ReportName = GenerateProtocoll(StrHW4Set.bNewUnitProcoll)

                If StrHW4Set.bNewUnitProcollOpen Then
                    Dim frmShowProtocol As New frmShowTextFile(ReportName)
                    frmShowProtocol.Show()
                    frmShowProtocol.Owner = frmMain.GetMainRef
                End If
                If StrHW4Set.bNewUnitProcoll = False Then ' File nicht behalten:löschen
                    ' Waits one second so the viewer can open the file before it is deleted.
                    System.Threading.Thread.Sleep(1000)
                    Dim tmpFileinfo As New System.IO.FileInfo(ReportName)
                    ' GenerateProtocoll marks the file read-only, and File.Delete refuses
                    ' read-only files, so the attribute is reset first.
                    If tmpFileinfo.Exists Then tmpFileinfo.Attributes = System.IO.FileAttributes.Normal
                    System.IO.File.Delete(ReportName)
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Writes a plain text report of device info, settings and alarms, adds a checksum, and returns
    ''' the path. It returns "" on any exception. UserEvent controls whether the path and checksum
    ''' are logged as user events 264 and 266.
    ''' </summary>
    Private Function GenerateProtocoll(ByVal UserEvent As Boolean) As String
        Dim bReportWriter As StreamWriter = Nothing
        Try
            Dim ProtocollPath As String = ""
            Dim TempFileName As String
            Dim TopicLine As String = "__________________________________________________"
            Dim InstrumentName As String

            GenerateProtocoll = ""

            ' The name is built from the serial number label, so it reflects the last successful
            ' read.
            TempFileName = lblDeviceSerialData.Text & "_CNF"

            Dim GlobExt As String
            Dim ProtocollFileExt As String
            ' Only the extension follows the "DOC" setting; the content is plain text in either
            ' case.
            If StrHW4Set.sNewProtocoOpenWith = "DOC" Then GlobExt = ".doc" Else GlobExt = ".txt"
            ' Datei Anlegen
            ProtocollFileExt = StrHW4Set.sDefaultPathProtokollFile & "\"
            ' Takes the first free index, so serial 12345 gives "12345_CNF_0.txt", then
            ' "12345_CNF_1.txt" if that exists. Str adds a leading space for non-negative numbers,
            ' hence Trim.
            For i As Integer = 0 To 99999
                Dim tmpIndexStr As String = Str(i).Trim
                ProtocollPath = ProtocollFileExt & TempFileName & "_" & tmpIndexStr & GlobExt
                If System.IO.File.Exists(ProtocollPath) = False Then Exit For
            Next

            bReportWriter = New StreamWriter(ProtocollPath, False, System.Text.Encoding.Default)
            bReportWriter.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000000"))
            bReportWriter.WriteLine(TopicLine)
            bReportWriter.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000010")) ' CNF Protokoll
            bReportWriter.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000011") & Format(Now, "Long date"))
            bReportWriter.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000012") & Format(Now, "Long time"))
            bReportWriter.WriteLine(TopicLine)
            bReportWriter.WriteLine(LNG("$030SystemInfo"))
            InstrumentName = lblDeviceNameData.Text
            bReportWriter.WriteLine(LNG("$040Gerät") & " : " & InstrumentName)
            bReportWriter.WriteLine(LNG("$041Version") & " : " & DeviceMeasure.Version) ' Version:Device
            bReportWriter.WriteLine(LNG("$042Serienummer") & " : " & DeviceMeasure.Serialnumber) ' SN:12345
            If DeviceProps.DeviceProtectionEnabled = False Then bReportWriter.WriteLine(LNG("$045Schutz") & " : " & LNG("$004Aus")) 'Schutz Aus
            If DeviceProps.DeviceProtectionEnabled = True Then bReportWriter.WriteLine(LNG("$045Schutz") & " : " & LNG("$005Ein")) 'Schutz Ein
            bReportWriter.WriteLine(TopicLine)
            bReportWriter.WriteLine(LNG("$035Einstellungen"))
            bReportWriter.WriteLine(LNG("$043Beschreibung") & " : " & DeviceProps.Description) ' Beschreibung from Geräte
            ' Humidity lines are written only for Typ 0 devices. The temperature alarm section is
            ' written for every type.
            If DeviceMeasure.Typ = 0 Then bReportWriter.WriteLine(LNG("$101Feuchte") & " : " & DeviceMeasure.Probe(0).HumiUnit) 'Feuchte Einheit
            bReportWriter.WriteLine(LNG("$102Temp") & " : " & cbUnitTemperature.SelectedItem.Name) 'Temperatur Einheit
            bReportWriter.WriteLine(TopicLine)
            bReportWriter.WriteLine(LNG("$032Fühler"))
            If DeviceMeasure.Typ = 0 Then
                'Feuchte Messfühler
                If DeviceProps.Alarm1Enable = False Then
                    bReportWriter.WriteLine(LNG("$155Feuchte") & " " & LNG("$158Lo") & " : " & LNG("$004Off"))
                    bReportWriter.WriteLine(LNG("$155Feuchte") & " " & LNG("$159Hi") & " : " & LNG("$004Off"))
                    bReportWriter.WriteLine(LNG("$155Feuchte") & " " & LNG("$160Hy") & " : " & LNG("$004Off"))
                Else
                    bReportWriter.WriteLine(LNG("$155Feuchte") & " " & LNG("$158Lo") & " : " & DeviceProps.Alarm1Low)
                    bReportWriter.WriteLine(LNG("$155Feuchte") & " " & LNG("$159Hi") & " : " & DeviceProps.Alarm1Hi)
                    bReportWriter.WriteLine(LNG("$155Feuchte") & " " & LNG("$160Hy") & " : " & DeviceProps.Alarm1Hy)
                End If
            End If
            'Temperatur Messfühler
            If DeviceProps.Alarm2Enable = False Then
                bReportWriter.WriteLine(LNG("$156Temp") & " " & LNG("$158Lo") & " : " & LNG("$004Off"))
                bReportWriter.WriteLine(LNG("$156Temp") & " " & LNG("$159Hi") & " : " & LNG("$004Off"))
                bReportWriter.WriteLine(LNG("$156Temp") & " " & LNG("$160Hy") & " : " & LNG("$004Off"))
            Else
                bReportWriter.WriteLine(LNG("$156Temp") & " " & LNG("$158Lo") & " : " & DeviceProps.Alarm2Low)
                bReportWriter.WriteLine(LNG("$156Temp") & " " & LNG("$159Hi") & " : " & DeviceProps.Alarm2Hi)
                bReportWriter.WriteLine(LNG("$156Temp") & " " & LNG("$160Hy") & " : " & DeviceProps.Alarm2Hy)
            End If
            bReportWriter.WriteLine(TopicLine)

            bReportWriter.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000022") & sMeName) ' Maschine 22 0123456
            bReportWriter.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000023") & sMeDescript) ' Maschine 23 0123456
            bReportWriter.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000026"))
            bReportWriter.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000015") & GetHW4Version()) 'Version05 Hardeware MMcontrol Vx.x.x.x
            bReportWriter.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000028") & Format(StrLiscense.ByLiscenseID, "00") & " " & Format(StrLiscense.lLiscenseSNR, "00000000"))

            If StrHW4Set.bUserControl Then
                bReportWriter.WriteLine(TopicLine)
                bReportWriter.WriteLine(INI.ReadLanguageFile("[form.optionHW4]", "000319"))
                bReportWriter.WriteLine(StrHW4Set.sDefaultPathSEventUserFile & "\HW4USER_" & Format(Year(Now), "0000") & ".evt")
            End If
            bReportWriter.WriteLine(TopicLine)
            bReportWriter.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000031"))
            ' The writer must be closed before AddChkSum reads the file.
            bReportWriter.Close()

            Dim tmpStr As String = INI.AddChkSum(ProtocollPath, False)
            Dim newProtokoll As New System.IO.FileInfo(ProtocollPath)
            ' The file is made read-only after the checksum is added.
            If newProtokoll.Exists Then newProtokoll.Attributes = System.IO.FileAttributes.ReadOnly
            If UserEvent Then
                INI.WriteUserEvt(Now, 264, ProtocollPath) ' Write user Data
                INI.WriteUserEvt(Now, 266, tmpStr) ' Write user Data
            End If
            Return ProtocollPath

        Catch ex As Exception
            If bReportWriter IsNot Nothing Then bReportWriter.Close()
            Event_Logg(ex.Message, ex.StackTrace)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Writes a new HL1DeviceTimeInfo, waits 1.5 s, then rereads the status block so the shown
    ''' device time comes from the device.
    ''' </summary>
    Private Sub llUpdateTime_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llUpdateTime.LinkClicked
        Try
            If CheckWriteProtection() = False Then Exit Sub
            Dim TimeInfo As New HL1DeviceTimeInfo
            ' The reread result is not checked; the status binding is refreshed either way.
            If Device.Write(TimeInfo, -1) = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                System.Threading.Thread.Sleep(1500)
                Device.Read(DeviceStatus)
                StatusBindingSource.ResetBindings(False)
                INI.WriteUserEvt(Now, 271, DeviceProps.Description & " " & DeviceMeasure.Serialnumber)
            End If
            ' The write may have raised progress events, so the bar is hidden regardless of the
            ' result.
            pbProgress.Visible = False
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

#Region " Menu"
    ''' <summary>
    ''' Loads properties from a file into the current DeviceProps. The device is not written until
    ''' OK or Adopt.
    ''' </summary>
    Private Sub tsmOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmOpen.Click

        Dim myFileDialog As New OpenFileDialog
        Try
            Dim st_filter As String = LNG("$070Konfig") & " (*.DAT)|*.DAT|" & LNG("$071Alles") & " (*.*)|*.*" 'Konfiguration | Alles
            myFileDialog.Title = LNG("$072Datei öffnen")
            myFileDialog.Filter = st_filter
            ' An empty remembered directory falls back to the default system file path.
            If StrHW4Set.DirectoryProperties = "" Then
                myFileDialog.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
            Else
                myFileDialog.InitialDirectory = IniFile.StrHW4Set.DirectoryProperties
            End If

            If myFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim devProps As IxlaVia.HL1.HL1DeviceProperties = DeviceProps
                If IxlaVia.DeviceBase.LoadFromXML(myFileDialog.FileName, DeviceProps) Then
                    ' The connected device's write protection and password stay, not the file's.
                    If Not OfflineMode Then
                        DeviceProps.DeviceProtectionEnabled = devProps.DeviceProtectionEnabled
                        DeviceProps.DeviceProtectionPassword = devProps.DeviceProtectionPassword
                    End If
                    lblStatus.Text = LNG("$002OK")
                    ' The folder of the chosen file.
                    IniFile.StrHW4Set.DirectoryProperties = IO.Path.GetDirectoryName(myFileDialog.FileName)
                    ' The data source is reassigned so the bound controls show the loaded values.
                    PropertiesBindingSource.DataSource = DeviceProps
                Else
                    lblStatus.Text = LNG("$058Fehler in der Datei") ' fehler anzeigen !!!
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Saves the current DeviceProps, including unsaved edits, to an XML file. The device is not
    ''' contacted.
    ''' </summary>
    Private Sub tsmSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSaveAs.Click
        Dim myFileDialog As New SaveFileDialog
        Try
            btnCancel.Focus() ' verlasse Textbox sonst speichen nicht mehgr neue Datei !
            ' DoEvents lets the focus change from the line above complete before the dialog opens.
            Application.DoEvents()

            Dim st_filter As String = LNG("$070Konfig") & " (*.DAT)|*.DAT|" & LNG("$071Alles") & " (*.*)|*.*" 'Konfiguration | Alles
            myFileDialog.Title = LNG("$073Datei speichern")
            myFileDialog.Filter = st_filter
            If StrHW4Set.DirectoryProperties = "" Then
                myFileDialog.InitialDirectory = StrHW4Set.sDefaultPathSYSFile
            Else
                myFileDialog.InitialDirectory = StrHW4Set.DirectoryProperties
            End If
            If myFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                StrHW4Set.DirectoryProperties = IO.Path.GetDirectoryName(myFileDialog.FileName)
                IxlaVia.DeviceBase.SaveToXML(myFileDialog.FileName, DeviceProps)
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub tsmClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Protocol on demand: it is kept, not logged as a user event, and shown only if it was
    ''' created.
    ''' </summary>
    Private Sub tsmGenerateProtocol_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmGenerateProtocol.Click
        Try
            Dim ReportName As String
            ReportName = GenerateProtocoll(False)
            If ReportName > "" Then
                Dim frmShowProtocol As New frmShowTextFile(ReportName)
                frmShowProtocol.Show()
                frmShowProtocol.Owner = frmMain.GetMainRef
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    Private Sub tsmHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmHelp.Click
        ' HTML Hilfe öffnen
        Hw4Help.ShowDocument(Hw4Help.Category.Properties_AZHL)
    End Sub
    Private Sub tsmAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmAbout.Click
        ' The about form is modal and is disposed after it closes.
        Dim version As New frmabout
        version.ShowDialog()
        version.Dispose()
    End Sub
    ''' <summary>
    ''' The confirmation and the write protection check happen in AskFactoryDefaults.
    ''' </summary>
    Private Sub tsmFactory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmFactory.Click
        AskFactoryDefaults()
    End Sub
#End Region

#Region "DataChanged"

    Private Sub AddSpecialHandlerComboBox(ByVal TempControl As ComboBox)
        AddHandler TempControl.SelectedValueChanged, AddressOf HandleControlChange
    End Sub
    Private Sub AddSpecialHandlerNumericUpDown(ByVal TempControl As NumericUpDown)
        AddHandler TempControl.ValueChanged, AddressOf HandleControlChange
    End Sub
    Private Sub AddSpecialHandlerDateTimePicker(ByVal TempControl As DateTimePicker)
        AddHandler TempControl.ValueChanged, AddressOf HandleControlChange
    End Sub
    Private Sub AddSpecialHandlerCheckBox(ByVal TempControl As CheckBox)
        AddHandler TempControl.CheckedChanged, AddressOf HandleControlChange
    End Sub
    Private Sub AddSpecialHandlerRadioButton(ByVal TempControl As RadioButton)
        AddHandler TempControl.CheckedChanged, AddressOf HandleControlChange
    End Sub
    ''' <summary>
    ''' Shared handler for every attached control. It marks the data as changed and enables Adopt
    ''' only for users with the write right.
    ''' </summary>
    Private Sub HandleControlChange(ByVal sender As Object, ByVal e As EventArgs)
        DataIsChanged = True
        btAdopt.Enabled = meRight(eUserRights.WriteToDevice)
    End Sub

    Private Sub cmbUnitTemperature_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbUnitTemperature.SelectedIndexChanged
        ' The unit label follows the bound DeviceProps.UnitTemp value, not the combo box item.
        If DeviceProps.UnitTemp = HL1DeviceProperties.eTempUnit.Celcius Then
            Label6.Text = "°C"
        Else
            Label6.Text = "°F"
        End If
    End Sub

    ''' <summary>
    ''' Attaches HandleControlChange to text boxes, combo boxes, check boxes and radio buttons, and
    ''' recurses into the listed container types. Controls of other types get no handler.
    ''' </summary>
    Private Sub AddHandlerToControls(ByVal TempControl As Control)
        For Each TempControl In TempControl.Controls
            If TypeOf TempControl Is TextBox Or TypeOf TempControl Is MaskedTextBox Or TypeOf TempControl Is RichTextBox Then
                AddHandler TempControl.TextChanged, AddressOf HandleControlChange
            ElseIf TypeOf TempControl Is ComboBox Then
                AddSpecialHandlerComboBox(CType(TempControl, ComboBox))
            ElseIf TypeOf TempControl Is CheckBox Then
                AddSpecialHandlerCheckBox(CType(TempControl, CheckBox))
            ElseIf TypeOf TempControl Is RadioButton Then
                AddSpecialHandlerRadioButton(CType(TempControl, RadioButton))
            ElseIf TypeOf TempControl Is Panel Or TypeOf TempControl Is GroupBox Or TypeOf TempControl Is TabControl Or TypeOf TempControl Is TabPage Or TypeOf TempControl Is SplitContainer Or TypeOf TempControl Is FlowLayoutPanel Or TypeOf TempControl Is TableLayoutPanel Then
                AddHandlerToControls(TempControl)
            End If
        Next
    End Sub
#End Region

#Region "FactorySetting "
    ''' <summary>
    ''' Lists the defaults that WriteFactoryDefaults will write and asks for confirmation. The write
    ''' protection check runs first, so a refused password shows nothing.
    ''' </summary>
    Private Sub AskFactoryDefaults()
        If CheckWriteProtection() = False Then Exit Sub
        Dim Title As String = LNG("$018Factroy")
        Dim Value As New System.Text.StringBuilder
        Value.AppendLine("")
        Value.AppendLine(String.Format("•{0}: {1}", LNG("$043Desc"), "Brasatra"))
        Value.AppendLine(String.Format("•{0}: {1}", LNG("$136TempUnit"), "°C"))
        Value.AppendLine(String.Format("•{0}: {1}", LNG("$037Time"), LNG("$301SystemTime")))
        ' The humidity alarm line appears only for Typ 0 devices, matching the sections of the
        ' report.
        If DeviceMeasure.Typ = 0 Then Value.AppendLine(String.Format("•{0} {1}: {2}/{3}/{4}", LNG("$032Alarm"), LNG("$101Humi"), 20, 80, 5))
        Value.AppendLine(String.Format("•{0} {1}: {2}/{3}/{4}", LNG("$032Alarm"), LNG("$102Temperatur"), 10, 50, 3))
        Value.AppendLine("")
        Value.AppendLine(String.Format("•{0}: {1}", frmAZHLLog.LNG("$040Log"), frmAZHLLog.LNG("$102Enabled")))
        Value.AppendLine(String.Format("•{0}: {1}", frmAZHLLog.LNG("$042Mode"), frmAZHLLog.LNG("$104Endless")))
        Value.AppendLine(String.Format("•{0}: {1}", frmAZHLLog.LNG("$205Interval"), TimeSpan.FromSeconds(30)))
        Value.AppendLine(String.Format("•{0}: {1}", frmAZHLLog.LNG("$250LockStartStop"), frmAZHLLog.LNG("$227")))

        ' Val reads the number after "V" until the first non-numeric character, so "V2.1" gives
        ' 2.1 and shows the auto start/stop line, while "V1.5" gives 1.5 and does not.
        If Val(DeviceMeasure.Version.Replace("V", "")) > 1 Then Value.AppendLine(String.Format("•{0}/{1}: {2}", frmAZHLLog.LNG("$240AutoStart"), frmAZHLLog.LNG("$241AutoStop"), frmAZHLLog.LNG("$227")))
        Value.AppendLine("")
        Value.AppendLine("")
        Value.AppendLine(LNG("$300Jetzt schreiben"))
        If MessageBox.Show(Value.ToString, Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            WriteFactoryDefaults()
        End If

    End Sub

    ''' <summary>
    ''' Writes in a fixed order: clock, properties, auto start/stop (version above 1 only), then
    ''' logging. Each write is retried once after 2 s, and a failed step skips every later step
    ''' because each step requires Result to be SUCCESS.
    ''' </summary>
    Private Sub WriteFactoryDefaults()
        Dim Time As New HL1DeviceTimeInfo
        Time.Time = Date.Now
        Dim Result As IxlaVia.AsciiProtocol.eCODE = Device.Write(Time, -1)
        If Result <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then 'Retry due device busy.
            System.Threading.Thread.Sleep(2000)
            Result = Device.Write(Time, -1)
        End If
        If Result = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
            ' These values are the ones listed in AskFactoryDefaults. They are set on the bound
            ' DeviceProps, so the form shows them after the bindings are reset.
            DeviceProps.Description = "Brasatra"
            DeviceProps.UnitTemp = HL1DeviceProperties.eTempUnit.Celcius
            DeviceProps.Alarm1Enable = True
            DeviceProps.Alarm1Low = 20
            DeviceProps.Alarm1Hi = 80
            DeviceProps.Alarm1Hy = 5
            DeviceProps.Alarm2Enable = True
            DeviceProps.Alarm2Low = 10
            DeviceProps.Alarm2Hi = 50
            DeviceProps.Alarm2Hy = 3
            DeviceProps.MenuKeyOnlyMode = False
            Result = Device.Write(DeviceProps, -1)
            If Result <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then 'Retry due device busy.
                System.Threading.Thread.Sleep(2000)
                Result = Device.Write(DeviceProps, -1)
            End If
        End If
        'DateLimit
        If Val(DeviceMeasure.Version.Replace("V", "")) > 1 Then
            If Result = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                Dim AirSettings As New HL1DeviceLogAutoStartStopConfig
                AirSettings.AutoStartEnable = False
                AirSettings.AutoStopEnable = False
                AirSettings.AutoStartTime = Date.Now
                AirSettings.AutoStopTime = Date.Now
                Result = Device.Write(AirSettings, -1)
                If Result <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then 'Retry due device busy.
                    System.Threading.Thread.Sleep(2000)
                    Result = Device.Write(AirSettings, -1)
                End If
            End If
        End If
        'Log Settings
        If Result = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
            Dim LogSettings As New HL1DeviceLogConfig
            LogSettings.LoggingEnabled = True
            ' 30 matches the interval shown in the confirmation, TimeSpan.FromSeconds(30).
            LogSettings.LoggingInterval = 30
            LogSettings.LoggingMode = HL1DeviceLogConfig.eLogMode.Loop
            Result = Device.Write(LogSettings, -1)
            If Result <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then 'Retry due device busy.
                System.Threading.Thread.Sleep(2000)
                Result = Device.Write(LogSettings, -1)
            End If
        End If
        ' Only the last Result is passed on, which is SUCCESS only if every attempted step
        ' succeeded.
        EndWriteFactoryDefaults(Result = IxlaVia.AsciiProtocol.eCODE.SUCCESS)

    End Sub
    ''' <summary>
    ''' On success the device matches the form, so DataIsChanged is cleared. The shown device time
    ''' is set locally to now instead of being reread.
    ''' </summary>
    Private Sub EndWriteFactoryDefaults(ByVal result As Boolean)
        If result Then
            MessageBox.Show(LNG("$302FactroyOk"))
            PropertiesBindingSource.ResetBindings(False)
            DeviceStatus.DeviceDateTime = Date.Now
            StatusBindingSource.ResetBindings(False)
            DataIsChanged = False
            btAdopt.Enabled = False
            ' A factory reset produces a protocol under the same settings as a normal write.
            CheckMakeProtokoll()
        Else
            MessageBox.Show(LNG("$303FactroyFail"))
        End If
    End Sub
#End Region

#Region "Helper"
    ''' <summary>
    ''' Item type of the temperature unit combo box; Name is its display member and Value its value
    ''' member.
    ''' </summary>
    Private Class Unit
        Private myName As String
        Private myValue As HL1DeviceProperties.eTempUnit
        Public Sub New(ByVal Name As String, ByVal Value As HL1DeviceProperties.eTempUnit)
            myName = Name
            myValue = Value
        End Sub
        Public ReadOnly Property Name() As String
            Get
                Return myName
            End Get
        End Property
        Public ReadOnly Property Value() As HL1DeviceProperties.eTempUnit
            Get
                Return myValue
            End Get
        End Property
    End Class
#End Region

End Class
