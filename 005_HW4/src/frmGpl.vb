'**********************************************************************
'* Class:           frmGpl
'*
'* Funktion:       Fenster zum auslesen und programmieren der Parameter beim LogHc2Rc
'*********************************************************************

Imports IxlaVia
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Threading.Thread
Imports System.IO

''' <summary>
''' Settings dialog for one probe. The probe is found by the serial of unit INI_Index in
''' DalreFen.Devices. Edits go into that in-memory device object and are sent with
''' ProgramParameter.
''' </summary>
Public Class frmGpl
    Inherits MyBaseForm

    ''' <summary>
    ''' Unit index into IniFile.StrUnit and Var.StrMyUnitDB. It gives the serial at construction,
    ''' and EndProgramming and ReadData write results back under this same index.
    ''' </summary>
    Private INI_Index As Integer
    ''' <summary>
    ''' Key into DalreFen.Devices, read once in the constructor.
    ''' </summary>
    Private _Serial As UInt32
    Private _WriteInProgress As Boolean
    ''' <summary>
    ''' Set once CheckWriteProtection has accepted the access code. Later write actions in this form
    ''' instance then skip the prompt. It is never cleared, so a single correct entry covers the
    ''' rest of the dialog's lifetime.
    ''' </summary>
    Private _PasswordEntered As Boolean = False
    ''' <summary>
    ''' Set when llChangeWriteProtection toggles the in-memory WriteProtection flag.
    ''' CheckProgrammingRequired then returns True so the next OK/Apply sends the change. It is not
    ''' cleared in this form, so every later save after a toggle programs the device.
    ''' </summary>
    Private _WriteProtectionChanged As Boolean
    ''' <summary>
    ''' Last reading from ShowPT1000Temp that was not NaN, in the display unit (Fahrenheit when
    ''' bUnitTemperature = 1). llAdjustTemp uses it as the measured value.
    ''' </summary>
    Private _LastOkayTempValue As Single
    ''' <summary>
    ''' Set when ProgramParameter fails. CheckWriteData has already copied the edits into the device
    ''' object, so comparing controls with that object would find no difference. This flag keeps
    ''' CheckProgrammingRequired True so Apply still sends the values.
    ''' </summary>
    Private _WritePending As Boolean
    ''' <summary>
    ''' Reference value typed by the user, in the display unit. It is handed from the UI thread to
    ''' AdjustTempRunnable because that thread start takes no argument.
    ''' </summary>
    Private _AdjustInput As Single
    ''' <summary>
    ''' Measured value captured together with _AdjustInput from _LastOkayTempValue. It is taken when
    ''' the link is clicked, not when the worker runs.
    ''' </summary>
    Private _AdjustMeasured As Single

    ''' <summary>
    ''' Takes the unit index from Var.StrTrv_.iMem. The parameters are read synchronously, before
    ''' the form is shown; InitForm on Load then displays them.
    ''' </summary>
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        INI_Index = Var.StrTrv_.iMem
        ' The serial must be set before ReadData, because every DalreFen call and every Devices
        ' lookup in this form is keyed by it.
        _Serial = IniFile.StrUnit(INI_Index).sUnitSerialNumber
        ' The status is InProgress until ReadData sets Success or Failed. If ReadData throws, the
        ' exception is only logged and the status stays InProgress.
        CommunicationStatus = eStatus.InProgress
        ReadData()
    End Sub

    ''' <summary>
    ''' Same sequence as the parameterless constructor, but the caller chooses the unit index.
    ''' </summary>
    Public Sub New(ByVal index As Integer)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        INI_Index = index
        _Serial = IniFile.StrUnit(INI_Index).sUnitSerialNumber
        CommunicationStatus = eStatus.InProgress
        ReadData()
    End Sub

    ''' <summary>
    ''' Device time is the PC clock shifted by TimeDeviation seconds. With TimeDeviation = -30 at
    ''' 12:00:00, the label shows 11:59:30. If the serial is unknown, the label keeps its old text.
    ''' </summary>
    Private Sub ShowDeviceTime()
        If DalreFen.Devices.ContainsKey(_Serial) Then
            Dim correctedDate As DateTime = _
               Now.AddSeconds(DalreFen.Devices.Item(_Serial).TimeDeviation)
            lblTime.Text = correctedDate.ToString()
        End If
    End Sub

    ''' <summary>
    ''' Only PT1000 devices update these labels. The value arrives in Celsius and is converted when
    ''' Fahrenheit is configured: 20 gives 20 * 1.8 + 32 = 68.
    ''' </summary>
    Private Sub ShowPT1000Temp()
        If DalreFen.Devices.ContainsKey(_Serial) Then
            If DalreFen.Devices.Item(_Serial).Typ = DalreFen.DeviceInfo.DeviceType.PT1000 Then
                Dim value As Single = DalreFen.Devices.Item(_Serial).Temp
                ' Convert in Farenheit?
                If IniFile.StrHW4Set.bUnitTemperature = 1 Then value = value * 1.8 + 32
                ' NaN stays NaN through the Fahrenheit arithmetic, so this test also works after
                ' conversion. An invalid reading disables the adjust link, so no adjustment can
                ' start from it.
                If Not Single.IsNaN(value) Then
                    _LastOkayTempValue = value
                    ' The unit text comes from Probe(0).Value2Unit of the unit database, not from
                    ' the temperature setting used above.
                    lblTemp.Text = String.Format("{0:0.00}{1}", value, Var.StrMyUnitDB(INI_Index).MyData.Probe(0).Value2Unit)
                    lblAdjustTempUnit.Text = Var.StrMyUnitDB(INI_Index).MyData.Probe(0).Value2Unit
                    llAdjustTemp.Enabled = True
                Else
                    lblTemp.Text = "-.-"
                    lblAdjustTempUnit.Text = ""
                    llAdjustTemp.Enabled = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as ShowPT1000Temp for CO2 devices. It uses Probe(1).Value1Unit with one decimal
    ''' and no unit conversion, and enables the CO2 adjust link only on a valid reading.
    ''' </summary>
    Private Sub ShowCO2()
        If DalreFen.Devices.ContainsKey(_Serial) Then
            If DalreFen.Devices.Item(_Serial).Typ = DalreFen.DeviceInfo.DeviceType.CO2 Then
                Dim value As Single = DalreFen.Devices.Item(_Serial).CO2
                If Not Single.IsNaN(value) Then
                    lblCO2Value.Text = String.Format("{0:0.0}{1}", value, Var.StrMyUnitDB(INI_Index).MyData.Probe(1).Value1Unit)
                    lblCO2RefUnit.Text = Var.StrMyUnitDB(INI_Index).MyData.Probe(1).Value1Unit
                    llAdjustCO2.Enabled = True
                Else
                    lblCO2Value.Text = "-.-"
                    lblCO2RefUnit.Text = ""
                    llAdjustCO2.Enabled = False
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Called from both constructors, from DoRetry and, after a successful firmware update, from
    ''' the UpdateRunnable worker thread. Only the parameter read result drives CommunicationStatus.
    ''' </summary>
    Private Sub ReadData()
        Try
            ' Called before every device operation in this form, here before the parameters are
            ' read into DalreFen.Devices.
            DalreFen.AbortMonitoring()

            ' On success, Devices(_Serial) holds the parameters that InitForm shows and
            ' CheckProgrammingRequired compares against. A snapshot from GetSettings is also
            ' stored in the unit's INI record.
            If DalreFen.ReadParameter(_Serial) Then
                IniFile.StrUnit(INI_Index).LogHc2RcSettings = DalreFen.Devices.Item(_Serial).GetSettings()
                CommunicationStatus = eStatus.Success
            Else
                CommunicationStatus = eStatus.Failed
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Retry to read data from device
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub DoRetry()
        ' Only the read is repeated. InitForm is not run again here, so controls filled on Load
        ' keep their values.
        CommunicationStatus = eStatus.InProgress
        ReadData()
    End Sub

    ''' <summary>
    ''' Order matters. Controls are filled from the device object first, then hidden or removed per
    ''' device type, then rights and images are applied. The change handlers are attached last, so
    ''' filling the controls does not trigger CheckChanged. If the serial is unknown, only the
    ''' rights and image steps run.
    ''' </summary>
    Private Sub InitForm()
        Dim i As Integer
        Try
            If DalreFen.Devices.ContainsKey(_Serial) Then
                ' Header Info
                lblDeviceNameData.Text = DalreFen.Devices.Item(_Serial).Name
                lblDeviceVersionData.Text = DalreFen.Devices.Item(_Serial).Version
                lblDeviceSerialData.Text = DalreFen.Devices.Item(_Serial).Serial
                ' IIf evaluates both texts and returns an Object, which is assigned as the on/off
                ' text.
                lblProtection.Text = IIf(DalreFen.Devices.Item(_Serial).WriteProtection, LNG("$005Ein"), LNG("$004Aus"))
                ' RSSI is shown as a fraction of 255. For example, 128 / 255 = 0.502 formats as
                ' "50%".
                lblRssi.Text = Format(DalreFen.Devices.Item(_Serial).Rssi / 255, "0%")
                ' Battery is divided by 1000 and suffixed "V": 3000 shows "3V", 2950 shows "2.95V"
                ' in the current culture's number format.
                lblBattery.Text = CStr(DalreFen.Devices.Item(_Serial).Battery / 1000) & "V"
                ' Einstellungen
                ShowDeviceTime()
                ' The timer starts only after the first time display. Its ticks then refresh time,
                ' temperature and CO2.
                Timer1.Enabled = True
                txtDeviceDescription.Text = DalreFen.Devices.Item(_Serial).Description
                ' Item order must match the LiveMode values 0, 1, 2, because the index is set
                ' straight from LiveMode below. A value outside 0..2 throws, and the rest of
                ' InitForm is skipped into the catch.
                cbLiveMode.Items.Add(LNG("$051Aus"))
                cbLiveMode.Items.Add(LNG("$052Intelli"))
                cbLiveMode.Items.Add(LNG("$053Ein"))
                cbLiveMode.SelectedIndex = DalreFen.Devices.Item(_Serial).LiveMode
                cbHumiAlarmEn.Checked = DalreFen.Devices.Item(_Serial).AlarmHumiEnable
                txtHumiLo.Text = CStr(DalreFen.Devices.Item(_Serial).AlarmHumiLo)
                txtHumiHi.Text = CStr(DalreFen.Devices.Item(_Serial).AlarmHumiHi)
                txtHumiHyst.Text = CStr(DalreFen.Devices.Item(_Serial).AlarmHumiHyst)
                cbTempAlarmEn.Checked = DalreFen.Devices.Item(_Serial).AlarmTempEnable
                txtTempLo.Text = CStr(DalreFen.Devices.Item(_Serial).AlarmTempLo)
                txtTempHi.Text = CStr(DalreFen.Devices.Item(_Serial).AlarmTempHi)
                txtTempHyst.Text = CStr(DalreFen.Devices.Item(_Serial).AlarmTempHyst)
                cbCalcAlarmEn.Checked = DalreFen.Devices.Item(_Serial).AlarmCalcEnable
                txtCalcLo.Text = CStr(DalreFen.Devices.Item(_Serial).AlarmCalcLo)
                txtCalcHi.Text = CStr(DalreFen.Devices.Item(_Serial).AlarmCalcHi)
                txtCalcHyst.Text = CStr(DalreFen.Devices.Item(_Serial).AlarmCalcHyst)
                cbCO2AlarmEn.Checked = DalreFen.Devices.Item(_Serial).AlarmCO2Enable
                tbCO2AlLow.Text = CStr(DalreFen.Devices.Item(_Serial).AlarmCO2Lo)
                tbCO2AlHi.Text = CStr(DalreFen.Devices.Item(_Serial).AlarmCO2Hi)
                tbCO2AlHy.Text = CStr(DalreFen.Devices.Item(_Serial).AlarmCO2Hyst)
                ' Adds eleven entries with keys $110Calc to $120Calc. LNG reads keys 000110 to
                ' 000120 and falls back to "Calc". Their indices 0..10 are the Calculation values.
                For i = 110 To 120
                    cbCalc.Items.Add(LNG(String.Format("${0}Calc", i)))
                Next

                ' An out-of-range Calculation shows the first entry. Saving then writes index 0
                ' back, because CheckWriteData stores SelectedIndex.
                If (DalreFen.Devices.Item(_Serial).Calculation >= 0) And (DalreFen.Devices.Item(_Serial).Calculation < cbCalc.Items.Count) Then
                    cbCalc.SelectedIndex = DalreFen.Devices.Item(_Serial).Calculation
                Else
                    cbCalc.SelectedIndex = 0
                End If
                txtPressure.Text = CStr(DalreFen.Devices.Item(_Serial).PressureConst)
                ' Only bUnitPressure 0, 1 and 2 set the unit label. Any other value leaves the
                ' designer text.
                If IniFile.StrHW4Set.bUnitPressure = 0 Then
                    lblPressureUnit.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000223")
                End If
                If IniFile.StrHW4Set.bUnitPressure = 1 Then
                    lblPressureUnit.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000224")
                End If
                If IniFile.StrHW4Set.bUnitPressure = 2 Then
                    lblPressureUnit.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000225")
                End If

                ' PT1000 probes hide the humidity, calculation and pressure controls and move the
                ' temperature alarm row up 28 pixels into the freed row. The hidden controls still
                ' hold the device values, and CheckWriteData still copies them back.
                If DalreFen.Devices.Item(_Serial).Typ = DalreFen.DeviceInfo.DeviceType.PT1000 Then
                    'humidity
                    Label4.Visible = False
                    txtPressure.Visible = False
                    lblPressureUnit.Visible = False
                    Label1.Visible = False
                    cbCalc.Visible = False
                    cbHumiAlarmEn.Visible = False
                    txtHumiLo.Visible = False
                    txtHumiHi.Visible = False
                    txtHumiHyst.Visible = False
                    cbCalcAlarmEn.Visible = False
                    txtCalcLo.Visible = False
                    txtCalcHi.Visible = False
                    txtCalcHyst.Visible = False

                    cbTempAlarmEn.Top = cbTempAlarmEn.Top - 28
                    txtTempLo.Top = txtTempLo.Top - 28
                    txtTempHi.Top = txtTempHi.Top - 28
                    txtTempHyst.Top = txtTempHyst.Top - 28
                End If
                ' The CO2 alarm controls are shown only for CO2 devices. For other types they stay
                ' hidden but are still compared and copied like the hidden PT1000 controls.
                If DalreFen.Devices.Item(_Serial).Typ = DalreFen.DeviceInfo.DeviceType.CO2 Then
                    cbCO2AlarmEn.Visible = True
                    tbCO2AlLow.Visible = True
                    tbCO2AlHi.Visible = True
                    tbCO2AlHy.Visible = True
                Else
                    cbCO2AlarmEn.Visible = False
                    tbCO2AlLow.Visible = False
                    tbCO2AlHi.Visible = False
                    tbCO2AlHy.Visible = False
                End If

                ' Nodes are collected before any are removed. Removing Nodes(2) first would shift
                ' the former Nodes(3) to index 2, and the second check would then pick the wrong
                ' node.
                Dim RemovedList As New List(Of TreeNode)
                ' Node 2 is kept only for PT1000 probes.
                If DalreFen.Devices.Item(_Serial).Typ <> DalreFen.DeviceInfo.DeviceType.PT1000 AndAlso Not RemovedList.Contains(TreeView1.Nodes(2)) Then
                    RemovedList.Add(TreeView1.Nodes(2))
                End If

                ' Node 3 is kept only for CO2 devices. A device that is neither type loses both
                ' nodes.
                If DalreFen.Devices.Item(_Serial).Typ <> DalreFen.DeviceInfo.DeviceType.CO2 AndAlso Not RemovedList.Contains(TreeView1.Nodes(3)) Then
                    RemovedList.Add(TreeView1.Nodes(3))
                End If

                ' Removal happens after both nodes are chosen, so both choices use the original
                ' indices.
                For Each node As TreeNode In RemovedList
                    TreeView1.Nodes.Remove(node)
                Next
            End If

            ' Without the WriteToDevice right, OK, firmware update, time sync and protection
            ' toggling are disabled. Apply is governed separately by CheckChanged, which checks
            ' the same right.
            If Not Var.meRight(Var.eUserRights.WriteToDevice) Then
                btnOK.Enabled = False
                tsmUpdate.Enabled = False
                llUpdateTime.Enabled = False
                llChangeWriteProtection.Enabled = False
            End If
            ' The Adjust right hides only the temperature adjust and reset links. The CO2 adjust
            ' link is not affected here.
            If Not Var.meRight(Var.eUserRights.Adjust) Then
                llAdjustTemp.Visible = False
                llResetTempAdjust.Visible = False
            End If
            ' The same bitmap is scaled onto all four panels. A missing file throws in
            ' SetPanelBitmap and skips the remaining steps, including attaching the change
            ' handlers.
            If IniFile.StrHW4Set.bShowBackgroundImageHW4 Then
                Me.SetPanelBitmap(Var.AppDirectory & "/picture/picSYS1a0.bmp", pnlSystem)
                Me.SetPanelBitmap(Var.AppDirectory & "/picture/picSYS1a0.bmp", pnlSettings)
                Me.SetPanelBitmap(Var.AppDirectory & "/picture/picSYS1a0.bmp", pnlTempAdjust)
                Me.SetPanelBitmap(Var.AppDirectory & "/picture/picSYS1a0.bmp", pnlCO2Adjust)
            End If

            ' Attached after all values are set. From here on, any edit re-evaluates whether Apply
            ' is enabled.
            AddControlsValueChangedHandler()
            ' Apply starts disabled. Only CheckChanged enables it.
            btAdopt.Enabled = False

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' The parameterless CheckChanged is attached to events with sender/e signatures through Visual
    ''' Basic's relaxed delegate conversion. Every editable setting that CheckProgrammingRequired
    ''' compares is wired here.
    ''' </summary>
    Private Sub AddControlsValueChangedHandler()
        AddHandler txtDeviceDescription.TextChanged, AddressOf CheckChanged
        AddHandler cbLiveMode.SelectedIndexChanged, AddressOf CheckChanged
        AddHandler txtPressure.TextChanged, AddressOf CheckChanged
        AddHandler cbCalc.SelectedIndexChanged, AddressOf CheckChanged
        AddHandler cbHumiAlarmEn.CheckedChanged, AddressOf CheckChanged
        AddHandler txtHumiLo.TextChanged, AddressOf CheckChanged
        AddHandler txtHumiHi.TextChanged, AddressOf CheckChanged
        AddHandler txtHumiHyst.TextChanged, AddressOf CheckChanged
        AddHandler cbTempAlarmEn.CheckedChanged, AddressOf CheckChanged
        AddHandler txtTempLo.TextChanged, AddressOf CheckChanged
        AddHandler txtTempHi.TextChanged, AddressOf CheckChanged
        AddHandler txtTempHyst.TextChanged, AddressOf CheckChanged
        AddHandler cbCalcAlarmEn.CheckedChanged, AddressOf CheckChanged
        AddHandler txtCalcLo.TextChanged, AddressOf CheckChanged
        AddHandler txtCalcHi.TextChanged, AddressOf CheckChanged
        AddHandler txtCalcHyst.TextChanged, AddressOf CheckChanged
        AddHandler cbCO2AlarmEn.CheckedChanged, AddressOf CheckChanged
        AddHandler tbCO2AlLow.TextChanged, AddressOf CheckChanged
        AddHandler tbCO2AlHi.TextChanged, AddressOf CheckChanged
        AddHandler tbCO2AlHy.TextChanged, AddressOf CheckChanged
    End Sub

    ''' <summary>
    ''' Apply is enabled only when the user may write and a control differs from the device object,
    ''' or when a protection toggle or failed write is still outstanding.
    ''' </summary>
    Private Sub CheckChanged()
        btAdopt.Enabled = Var.meRight(Var.eUserRights.WriteToDevice) AndAlso CheckProgrammingRequired()
    End Sub

    ''' <summary>
    ''' Draws the file into a new 510x300 premultiplied ARGB bitmap with nearest-neighbour scaling.
    ''' The loaded image is disposed right after drawing, so Image.FromFile does not keep the file
    ''' locked. Only the copy stays on the panel.
    ''' </summary>
    Public Sub SetPanelBitmap(ByVal FileName As String, ByVal PanelRef As System.Windows.Forms.Panel)
        Dim bild As New Bitmap(510, 300, Imaging.PixelFormat.Format32bppPArgb)
        Using g As Graphics = Graphics.FromImage(bild)
            g.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
            Using img As Image = Image.FromFile(FileName)
                g.DrawImage(img, New Rectangle(0, 0, 510, 300))
            End Using
        End Using
        PanelRef.BackgroundImage = bild
    End Sub

    ''' <summary>
    ''' Returns True when the device is not write-protected or a password was already accepted.
    ''' Otherwise it prompts. An empty or cancelled entry, a wrong code, or an exception leaves the
    ''' function at its default False, and the caller aborts.
    ''' </summary>
    Private Function CheckWriteProtection() As Boolean
        Try
            ' `And` does not short-circuit. The Devices lookup runs even after a password was
            ' entered, so an unknown serial throws, is logged, and the function returns False.
            If (Not _PasswordEntered And DalreFen.Devices(_Serial).WriteProtection) Then
                Dim pwd As String = ProtectionInputBox.InputBox(LNG("$068Passwort eingeben"), LNG("$067Schreibschutz"), 8, False)
                pwd = pwd.Trim
                ' Any non-empty string compares greater than "". Whitespace-only input is already
                ' trimmed to empty and is silently treated as a cancel.
                If pwd > "" Then
                    If DalreFen.CheckAccessCode(_Serial, pwd) Then
                        CheckWriteProtection = True
                        _PasswordEntered = True
                    Else
                        MsgBox(LNG("$071Passwort falsch"), MsgBoxStyle.Exclamation, LNG("$067Schreibschutz"))
                    End If
                End If
            Else
                CheckWriteProtection = True
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Accepts an optional minus sign, digits, and at most one dot or comma followed by digits.
    ''' "12", "-3,5" and "0.25" pass; "+1", ".5", "1." and "1e3" fail. If the input is Nothing, the
    ''' exception is logged and False is returned.
    ''' </summary>
    Protected Function CheckFloat(ByVal Konst As String) As Boolean
        Try
            CheckFloat = Regex.IsMatch(Konst.Trim(), "^-?[\d]+([\.,][\d]+)?$")
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' The Static flag is kept per form instance. The first call shows the tip for 10 ms and then
    ''' again for 2000 ms. Later calls show only the 2000 ms tip.
    ''' </summary>
    Protected Sub ShowToolTip(ByVal Text As String, ByVal Position As Control)
        Static once As Boolean = False
        Try
            If Not once Then
                ToolTip1.Show(Text, Position, 10)
                once = True
            End If
            ToolTip1.Show(Text, Position, 2000)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Designer texts are translated before InitForm runs. InitForm then adds the combo box entries
    ''' through LNG itself.
    ''' </summary>
    Private Sub frmGpl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            InitLanguage(Me)
            InitForm()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread and blocks it during UpdateTime. Monitoring is stopped first, as for
    ''' every device operation in this form.
    ''' </summary>
    Private Sub llUpdateTime_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llUpdateTime.LinkClicked
        Try
            'check if write protection is activated and ask for password if it is
            If Not CheckWriteProtection() Then Exit Sub
            Me.Cursor = Cursors.WaitCursor
            DalreFen.AbortMonitoring()
            If DalreFen.UpdateTime(_Serial) Then
                Me.Cursor = Cursors.Default
                ' After a successful sync the device clock matches the PC, so the deviation is
                ' reset and ShowDeviceTime shows the PC time.
                DalreFen.Devices.Item(_Serial).TimeDeviation = 0
                ' The serial is written in hexadecimal: 255 becomes "FF".
                Var.INI.WriteUserEvt(Now, Userevent.deUserEvent_TimeSyncNameSNr, DalreFen.Devices(_Serial).Name & " " & Format(_Serial, "X"))
                MsgBox(LNG("$065erfolgreich"), MsgBoxStyle.Information, LNG("$066Zeit programmieren"))
            Else
                Me.Cursor = Cursors.Default
                MsgBox(Var.INI.ReadLanguageFile("[HW4.Main]", "000041"), MsgBoxStyle.Critical)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Brings forward the panel whose Name equals the selected node's Name. For Each casts every
    ''' control in Panel2 to Panel, so a non-Panel child throws and is logged.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Try
            For Each pnl As Panel In SplitContainer1.Panel2.Controls
                If pnl.Name = e.Node.Name Then
                    pnl.BringToFront()
                End If
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' OK saves and closes the dialog if a save is needed or nothing changed.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        CheckWriteData(True)
    End Sub

    ''' <summary>
    ''' Apply saves and keeps the dialog open.
    ''' </summary>
    Private Sub btAdopt_Click(sender As Object, e As EventArgs) Handles btAdopt.Click
        CheckWriteData(False)
    End Sub

    ''' <summary>
    ''' Checks whether programming of the device is necessary and cares for it.
    ''' Closes the dialog if the closeAfter argument is true.
    ''' </summary>
    ''' <param name="closeAfter"></param>
    ''' <remarks></remarks>
    Private Sub CheckWriteData(ByVal closeAfter As Boolean)
        ' Runs on the UI thread. A refused or cancelled password stops here, before any control
        ' value reaches the device object.
        Try
            'check if write protection is activated and ask for password if it is
            If Not CheckWriteProtection() Then Exit Sub
            'schreiben durchführen
            pbProgress.Visible = True
            ' Refreshes the status strip so the progress bar is painted before the UI thread
            ' continues with the copying below.
            StatusStrip1.Refresh()

            ' Must be evaluated before the copying. Afterwards the device object equals the
            ' controls, and only the two flags could still report a change.
            Dim progamming As Boolean = CheckProgrammingRequired()
            ' All values are written into the shared device object even when nothing is sent.
            ' ProgramParameter takes its data from this object, and after a failed write the
            ' object keeps the edited values.
            DalreFen.Devices(_Serial).Description = txtDeviceDescription.Text
            DalreFen.Devices.Item(_Serial).LiveMode = cbLiveMode.SelectedIndex
            DalreFen.Devices.Item(_Serial).AlarmHumiEnable = cbHumiAlarmEn.Checked
            ' Var.RoVal is the same conversion CheckProgrammingRequired uses, so a stored value
            ' compares equal to the same text afterwards.
            DalreFen.Devices.Item(_Serial).AlarmHumiLo = Var.RoVal(txtHumiLo.Text)
            DalreFen.Devices.Item(_Serial).AlarmHumiHi = Var.RoVal(txtHumiHi.Text)
            DalreFen.Devices.Item(_Serial).AlarmHumiHyst = Var.RoVal(txtHumiHyst.Text)
            DalreFen.Devices.Item(_Serial).AlarmTempEnable = cbTempAlarmEn.Checked
            DalreFen.Devices.Item(_Serial).AlarmTempLo = Var.RoVal(txtTempLo.Text)
            DalreFen.Devices.Item(_Serial).AlarmTempHi = Var.RoVal(txtTempHi.Text)
            DalreFen.Devices.Item(_Serial).AlarmTempHyst = Var.RoVal(txtTempHyst.Text)
            DalreFen.Devices.Item(_Serial).AlarmCalcEnable = cbCalcAlarmEn.Checked
            DalreFen.Devices.Item(_Serial).AlarmCalcLo = Var.RoVal(txtCalcLo.Text)
            DalreFen.Devices.Item(_Serial).AlarmCalcHi = Var.RoVal(txtCalcHi.Text)
            DalreFen.Devices.Item(_Serial).AlarmCalcHyst = Var.RoVal(txtCalcHyst.Text)
            ' The combo index is the Calculation code, in the order the items were added in
            ' InitForm.
            DalreFen.Devices.Item(_Serial).Calculation = cbCalc.SelectedIndex
            DalreFen.Devices.Item(_Serial).PressureConst = Var.RoVal(txtPressure.Text)
            DalreFen.Devices.Item(_Serial).AlarmCO2Enable = cbCO2AlarmEn.Checked
            DalreFen.Devices.Item(_Serial).AlarmCO2Lo = Var.RoVal(tbCO2AlLow.Text)
            DalreFen.Devices.Item(_Serial).AlarmCO2Hi = Var.RoVal(tbCO2AlHi.Text)
            DalreFen.Devices.Item(_Serial).AlarmCO2Hyst = Var.RoVal(tbCO2AlHy.Text)

            ' Programming runs on a worker thread so the dialog stays responsive. closeAfter is
            ' boxed as the thread's Object argument.
            If progamming Then
                Me.Cursor = Cursors.WaitCursor
                Dim T As New System.Threading.Thread(AddressOf ProgrammRunnable)
                T.Start(closeAfter)
            Else
                ' Nothing to send: the dialog resets the progress state and, for OK, closes with
                ' DialogResult.OK without contacting the device.
                btAdopt.Enabled = False
                pbProgress.Visible = False
                If closeAfter Then
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The Boolean arrives boxed and is converted when passed to EndProgramming. Me.Invoke runs
    ''' EndProgramming on the UI thread and blocks this worker until it returns.
    ''' </summary>
    Private Sub ProgrammRunnable(ByVal closeAfter As Object)
        Try
            Dim status As Boolean

            DalreFen.AbortMonitoring()
            status = DalreFen.ProgramParameter(_Serial)
            Me.Invoke(New MethodInvoker(Sub() Me.EndProgramming(status, closeAfter)))
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after ProgramParameter. On success, the new values are mirrored into
    ''' the unit database and the INI record. On failure, _WritePending keeps the next Apply
    ''' programming.
    ''' </summary>
    Private Sub EndProgramming(ByVal status As Boolean, ByVal closeAfter As Boolean)
        Try
            pbProgress.Visible = False
            Me.Cursor = Cursors.Default
            If status Then
                Var.INI.WriteUserEvt(Now, Userevent.deUserEvent_OkNameSNrText, DalreFen.Devices(_Serial).Name & " " & Format(_Serial, "X"))
                ' Runs before the name fields are updated. The report reads Description from the
                ' device object, which already holds the new text.
                CheckMakeProtokoll()
                Var.StrMyUnitDB(INI_Index).MyData.InstrumentName = txtDeviceDescription.Text
                IniFile.StrUnit(INI_Index).sUnitsName = txtDeviceDescription.Text

                ' Replaces the stored settings snapshot with the values that were just sent.
                IniFile.StrUnit(INI_Index).LogHc2RcSettings = DalreFen.Devices(_Serial).GetSettings()

                ' ReDim(1) creates elements 0 and 1, and only when the array is missing. Element 0
                ' holds humidity, temperature and calculation limits in slots 1 to 3; element 1
                ' holds the CO2 limits in slot 1.
                If (Var.StrMyUnitDB(INI_Index).AlarmSettings Is Nothing) Then
                    ReDim Var.StrMyUnitDB(INI_Index).AlarmSettings(1)
                End If
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Low1 = DalreFen.Devices.Item(_Serial).AlarmHumiLo
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).High1 = DalreFen.Devices.Item(_Serial).AlarmHumiHi
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Hysterese1 = DalreFen.Devices.Item(_Serial).AlarmHumiHyst
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Enable1 = DalreFen.Devices.Item(_Serial).AlarmHumiEnable

                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Low2 = DalreFen.Devices.Item(_Serial).AlarmTempLo
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).High2 = DalreFen.Devices.Item(_Serial).AlarmTempHi
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Hysterese2 = DalreFen.Devices.Item(_Serial).AlarmTempHyst
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Enable2 = DalreFen.Devices.Item(_Serial).AlarmTempEnable

                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Low3 = DalreFen.Devices.Item(_Serial).AlarmCalcLo
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).High3 = DalreFen.Devices.Item(_Serial).AlarmCalcHi
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Hysterese3 = DalreFen.Devices.Item(_Serial).AlarmCalcHyst
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Enable3 = DalreFen.Devices.Item(_Serial).AlarmCalcEnable

                Var.StrMyUnitDB(INI_Index).AlarmSettings(1).Low1 = DalreFen.Devices.Item(_Serial).AlarmCO2Lo
                Var.StrMyUnitDB(INI_Index).AlarmSettings(1).High1 = DalreFen.Devices.Item(_Serial).AlarmCO2Hi
                Var.StrMyUnitDB(INI_Index).AlarmSettings(1).Hysterese1 = DalreFen.Devices.Item(_Serial).AlarmCO2Hyst
                Var.StrMyUnitDB(INI_Index).AlarmSettings(1).Enable1 = DalreFen.Devices.Item(_Serial).AlarmCO2Enable
                pbProgress.Visible = False
                lblStatus.Text = LNG("$002OK")
                ' The write succeeded, so the pending flag is cleared. Apply stays disabled until
                ' a control changes again.
                _WritePending = False
                btAdopt.Enabled = False
                If closeAfter Then
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                    ' Raised only when the dialog closes, so the main window refreshes its tree
                    ' after OK.
                    Var.refeshTreeView = True
                    Me.Close()
                End If
            Else
                'Programming failed
                _WritePending = True
                pbProgress.Visible = False
                lblStatus.Text = LNG("$150Error")
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True at the first difference between a control and the device object, or when a
    ''' protection toggle or failed write is outstanding. For example, txtTempHi "30" against
    ''' AlarmTempHi 30 matches, and "31" returns True. Text fields go through Var.RoVal; combo boxes
    ''' compare SelectedIndex.
    ''' </summary>
    Private Function CheckProgrammingRequired() As Boolean
        If _WriteProtectionChanged Or _WritePending Then Return True
        If DalreFen.Devices.Item(_Serial).Description <> txtDeviceDescription.Text Then Return True
        If DalreFen.Devices.Item(_Serial).LiveMode <> cbLiveMode.SelectedIndex Then Return True
        If DalreFen.Devices.Item(_Serial).AlarmHumiEnable <> cbHumiAlarmEn.Checked Then Return True
        If DalreFen.Devices.Item(_Serial).AlarmHumiLo <> Var.RoVal(txtHumiLo.Text) Then Return True
        If DalreFen.Devices.Item(_Serial).AlarmHumiHi <> Var.RoVal(txtHumiHi.Text) Then Return True
        If DalreFen.Devices.Item(_Serial).AlarmHumiHyst <> Var.RoVal(txtHumiHyst.Text) Then Return True
        If DalreFen.Devices.Item(_Serial).AlarmTempEnable <> cbTempAlarmEn.Checked Then Return True
        If DalreFen.Devices.Item(_Serial).AlarmTempLo <> Var.RoVal(txtTempLo.Text) Then Return True
        If DalreFen.Devices.Item(_Serial).AlarmTempHi <> Var.RoVal(txtTempHi.Text) Then Return True
        If DalreFen.Devices.Item(_Serial).AlarmTempHyst <> Var.RoVal(txtTempHyst.Text) Then Return True
        If DalreFen.Devices.Item(_Serial).AlarmCalcEnable <> cbCalcAlarmEn.Checked Then Return True
        If DalreFen.Devices.Item(_Serial).AlarmCalcLo <> Var.RoVal(txtCalcLo.Text) Then Return True
        If DalreFen.Devices.Item(_Serial).AlarmCalcHi <> Var.RoVal(txtCalcHi.Text) Then Return True
        If DalreFen.Devices.Item(_Serial).AlarmCalcHyst <> Var.RoVal(txtCalcHyst.Text) Then Return True
        If DalreFen.Devices.Item(_Serial).Calculation <> cbCalc.SelectedIndex Then Return True
        If DalreFen.Devices.Item(_Serial).PressureConst <> Var.RoVal(txtPressure.Text) Then Return True
        If DalreFen.Devices.Item(_Serial).AlarmCO2Enable <> cbCO2AlarmEn.Checked Then Return True
        If DalreFen.Devices.Item(_Serial).AlarmCO2Lo <> Var.RoVal(tbCO2AlLow.Text) Then Return True
        If DalreFen.Devices.Item(_Serial).AlarmCO2Hi <> Var.RoVal(tbCO2AlHi.Text) Then Return True
        If DalreFen.Devices.Item(_Serial).AlarmCO2Hyst <> Var.RoVal(tbCO2AlHy.Text) Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Closes without writing. Edits never reach the device object, because only CheckWriteData
    ''' copies them.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes a report without logging user events. An empty file name means generation failed, and
    ''' nothing is opened.
    ''' </summary>
    Private Sub tsmProtokoll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmProtokoll.Click
        Try
            Dim filename As String
            filename = GenerateProtocoll(False)
            If filename > "" Then
                Dim frmShowText As New frmShowTextFile(filename)
                frmShowText.Show()
                ' The owner is set after Show, so the viewer stays modeless and is tied to the
                ' main window.
                frmShowText.Owner = frmMain.GetMainRef
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        Call Hw4Help.ShowDocument(Hw4Help.Category.Properties_HC2LOGRC)
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        ' Shown modally and disposed explicitly after it closes.
        Dim frmabout As New frmabout
        frmabout.ShowDialog()
        frmabout.Dispose()
    End Sub

    ''' <summary>
    ''' Runs every second. Each Show method does nothing for other device types or for a serial not
    ''' in DalreFen.Devices.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            ShowDeviceTime()
            ShowPT1000Temp()
            ShowCO2()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Changes only the in-memory flag. The device receives it with the next OK or Apply, through
    ''' _WriteProtectionChanged. Enabling asks only for confirmation; disabling requires the access
    ''' code.
    ''' </summary>
    Private Sub llChangeWriteProtection_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llChangeWriteProtection.LinkClicked
        Try
            If Not DalreFen.Devices.Item(_Serial).WriteProtection Then
                'aktivieren?
                If MsgBox(LNG("$072Aktivieren?"), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, LNG("$069Schreibschutz aktivieren")) = MsgBoxResult.Yes Then
                    DalreFen.Devices.Item(_Serial).WriteProtection = True
                    _WriteProtectionChanged = True
                    ' Re-evaluates Apply so the pending protection change can be sent without
                    ' editing another control.
                    CheckChanged()
                    lblProtection.Text = LNG("$005Ein")
                End If
            Else
                'passwort eingeben und deaktivieren
                Dim pwd As String = ProtectionInputBox.InputBox(LNG("$068Passwort eingeben"), LNG("$070Schreibschutz aufheben"), 8, False)
                pwd = pwd.Trim
                If pwd > "" Then
                    If DalreFen.CheckAccessCode(_Serial, pwd) Then
                        ' Unlocking does not set _PasswordEntered. Later writes pass
                        ' CheckWriteProtection because the in-memory flag is now False.
                        DalreFen.Devices.Item(_Serial).WriteProtection = False
                        _WriteProtectionChanged = True
                        CheckChanged()
                        lblProtection.Text = LNG("$004Aus")
                    Else
                        MsgBox(LNG("$071Passwort falsch"), MsgBoxStyle.Exclamation, LNG("$070Schreibschutz aufheben"))
                    End If
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Same as Cancel: closes without writing.
    ''' </summary>
    Private Sub tsmClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks the password, then validates the reference: non-empty, numeric by CheckFloat, and
    ''' within -40..85 °C. In Fahrenheit the limits are -40 * 1.8 + 32 = -40 and 85 * 1.8 + 32 =
    ''' 185. The adjustment itself runs on AdjustTempRunnable.
    ''' </summary>
    Private Sub llAdjustTemp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llAdjustTemp.LinkClicked
        Try
            'check if write protection is activated and ask for password if it is
            If Not CheckWriteProtection() Then Exit Sub
            Dim MinTemp As Integer = -40
            Dim MaxTemp As Integer = +85
            If IniFile.StrHW4Set.bUnitTemperature = 1 Then
                MinTemp = CInt(MinTemp * 1.8 + 32)
                MaxTemp = CInt(MaxTemp * 1.8 + 32)
            End If
            ' Empty text would also fail CheckFloat. This branch only returns earlier with the
            ' same tooltip.
            If tbTempAdjustIn.Text = "" Then
                ShowToolTip(LNG("$139Referenzwert ungültig"), tbTempAdjustIn)
                Return
            End If
            If Not CheckFloat(tbTempAdjustIn.Text) Then
                Me.ShowToolTip(LNG("$139Referenzwert ungültig"), tbTempAdjustIn)
                Exit Sub
            End If
            ' Converted only after CheckFloat has passed, so a comma decimal such as "21,5"
            ' reaches this step.
            Dim refValue As Single = Var.RoVal(tbTempAdjustIn.Text)
            If refValue < MinTemp Then
                Me.ShowToolTip(LNG("$139Referenzwert ungültig") + String.Format(" (< {0})", MinTemp), tbTempAdjustIn)
                Exit Sub
            End If
            If refValue > MaxTemp Then
                Me.ShowToolTip(LNG("$139Referenzwert ungültig") + String.Format(" (> {0})", MaxTemp), tbTempAdjustIn)
                Exit Sub
            End If
            pbProgress.Visible = True
            Me.Cursor = Cursors.WaitCursor
            ' Both links are hidden so no second adjustment or reset can start while the worker
            ' runs. The end handlers show them again.
            llAdjustTemp.Visible = False
            llResetTempAdjust.Visible = False
            ' Values are passed through fields because this thread is started without an argument.
            _AdjustInput = refValue
            ' The measured value is the last valid display reading, not a fresh one taken at this
            ' moment.
            _AdjustMeasured = _LastOkayTempValue
            Dim T As New System.Threading.Thread(AddressOf AdjustTempRunnable)
            T.Start()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Converts both values back to Celsius when Fahrenheit is shown. The offset is measured minus
    ''' reference, rounded to 2 decimals, and added to the existing TempOffset. Example: measured
    ''' 68.9 °F gives 20.5, reference 68 °F gives 20.0, offset 0.5.
    ''' </summary>
    Private Sub AdjustTempRunnable()
        Try
            Dim input As Single = _AdjustInput
            Dim measured As Single = _AdjustMeasured
            If IniFile.StrHW4Set.bUnitTemperature = 1 Then
                input = (input - 32.0F) / 1.8
                measured = (measured - 32.0F) / 1.8
            End If
            Dim tempOffset As Single = measured - input
            tempOffset = System.Math.Round(tempOffset, 2)

            DalreFen.AbortMonitoring()
            ' ProgramParameter sends the whole device object, including any edits CheckWriteData
            ' copied earlier.
            DalreFen.Devices.Item(_Serial).TempOffset += tempOffset
            If DalreFen.ProgramParameter(_Serial) Then
                Me.Invoke(New MethodInvoker(AddressOf EndTempAdjust))
            Else
                ' On failure the offset is taken back out, so the device object again matches what
                ' the device holds.
                DalreFen.Devices.Item(_Serial).TempOffset -= tempOffset
                Me.Invoke(New MethodInvoker(AddressOf EndTempAdjustFailed))
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after a successful temperature adjustment. It logs the event, clears
    ''' the reference box and shows both links again.
    ''' </summary>
    Private Sub EndTempAdjust()
        Try
            Var.INI.WriteUserEvt(Now, Userevent.deUserEvent_AdjustOkNameSNr, DalreFen.Devices(_Serial).Name & " " & Format(_Serial, "X"))
            pbProgress.Visible = False
            tbTempAdjustIn.Text = ""
            Me.Cursor = Cursors.Default
            llAdjustTemp.Visible = True
            llResetTempAdjust.Visible = True
            MsgBox(LNG("$140JustierungOkay"), MsgBoxStyle.OkOnly, LNG("$133Justiern"))
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Shared failure handler for temperature adjustment, offset reset and CO2 adjustment. It shows
    ''' all three links again.
    ''' </summary>
    Private Sub EndTempAdjustFailed()
        Try
            pbProgress.Visible = False
            Me.Cursor = Cursors.Default
            llAdjustTemp.Visible = True
            llResetTempAdjust.Visible = True
            llAdjustCO2.Visible = True
            lblStatus.Text = LNG("$150Error")
            MsgBox(LNG("$150Error"), MsgBoxStyle.Critical, LNG("$133Justiern"))
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Needs only the password check; no reference value is validated. The worker sets the offset
    ''' to zero.
    ''' </summary>
    Private Sub llResetTempAdjust_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llResetTempAdjust.LinkClicked
        Try
            'check if write protection is activated and ask for password if it is
            If Not CheckWriteProtection() Then Exit Sub

            tbTempAdjustIn.Text = ""
            pbProgress.Visible = True
            Me.Cursor = Cursors.WaitCursor
            llAdjustTemp.Visible = False
            llResetTempAdjust.Visible = False
            Dim T As New System.Threading.Thread(AddressOf ResetTempAdjustRunnable)
            T.Start()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The old offset is kept so the device object can be restored if programming fails.
    ''' </summary>
    Private Sub ResetTempAdjustRunnable()
        Try
            DalreFen.AbortMonitoring()
            Dim oldOffset As Single = DalreFen.Devices.Item(_Serial).TempOffset
            DalreFen.Devices.Item(_Serial).TempOffset = 0
            If DalreFen.ProgramParameter(_Serial) Then
                Me.Invoke(New MethodInvoker(AddressOf EndResetTempAdjust))
            Else
                DalreFen.Devices.Item(_Serial).TempOffset = oldOffset
                Me.Invoke(New MethodInvoker(AddressOf EndTempAdjustFailed))
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub EndResetTempAdjust()
        Try
            Var.INI.WriteUserEvt(Now, Userevent.deUserEvent_AdjustResetNameSNr, DalreFen.Devices(_Serial).Name & " " & Format(_Serial, "X"))
            pbProgress.Visible = False
            Me.Cursor = Cursors.Default
            llAdjustTemp.Visible = True
            llResetTempAdjust.Visible = True
            MsgBox(LNG("$141DefaultWerteWiederhergestellt"), MsgBoxStyle.OkOnly, LNG("$134Justiern"))
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The reference must parse as an Integer in 0..4000. "400" passes; "400.5", "-1", "4001" and "
    ''' 400" with a space fail. The value travels to the worker as the thread argument.
    ''' </summary>
    Private Sub llAdjustCO2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llAdjustCO2.LinkClicked
        Try
            'check if write protection is activated and ask for password if it is
            If Not CheckWriteProtection() Then Exit Sub

            Const co2ReferenceMinValue = 0
            Const co2ReferenceMaxValue = 4000
            Dim refValue As String = tbCO2AdjRefValue.Text
            Dim refValueInt As Integer = 0
            If String.IsNullOrEmpty(refValue) Then
                Me.ShowToolTip(LNG("$139Referenzwert ungültig"), tbCO2AdjRefValue)
                Exit Sub
            End If
            If Not Integer.TryParse(refValue, refValueInt) Then
                Me.ShowToolTip(LNG("$139Referenzwert ungültig"), tbCO2AdjRefValue)
                Exit Sub
            End If
            If ((refValueInt < co2ReferenceMinValue) Or (refValueInt > co2ReferenceMaxValue)) Then
                Me.ShowToolTip(LNG("$139Referenzwert ungültig"), tbCO2AdjRefValue)
                Exit Sub
            End If
            pbProgress.Visible = True
            Me.Cursor = Cursors.WaitCursor
            llAdjustCO2.Visible = False
            Dim T As New System.Threading.Thread(AddressOf AdjustCO2Runnable)
            T.Start(refValueInt)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The argument arrives boxed and is unboxed with CInt. The device object is not modified here.
    ''' Failure goes to the shared EndTempAdjustFailed handler.
    ''' </summary>
    Private Sub AdjustCO2Runnable(param As Object)
        Try
            Dim refValueInt As Integer = CInt(param)

            DalreFen.AbortMonitoring()
            If DalreFen.AdjustCO2(_Serial, refValueInt) Then
                Me.Invoke(New MethodInvoker(AddressOf EndCO2Adjust))
            Else
                Me.Invoke(New MethodInvoker(AddressOf EndTempAdjustFailed))
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The user event text uses Description rather than Name, with the serial in hexadecimal
    ''' through {1:X}.
    ''' </summary>
    Private Sub EndCO2Adjust()
        Try
            Var.INI.WriteUserEvt(Now, Userevent.deUserEvent_CO2AdjustNameSNr, String.Format("{0} {1:X}", DalreFen.Devices.Item(_Serial).Description, _Serial, "X"))
            pbProgress.Visible = False
            tbCO2AdjRefValue.Text = ""
            Me.Cursor = Cursors.Default
            llAdjustCO2.Visible = True
            MsgBox(LNG("$148JustierungOkay"), MsgBoxStyle.OkOnly, LNG("$133Justiern"))
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Recursively translates controls whose Tag is a positive number. Tag "12" reads key "000012"
    ''' of [form.GPL], and an empty result keeps the designer text. MenuStrip and TreeView contents
    ''' are handled separately because their items are not child controls.
    ''' </summary>
    Private Sub InitLanguage(ByVal Contr As System.Windows.Forms.Control)
        Try
            Dim Textvalue As String
            Dim NewContr As System.Windows.Forms.Control
            If Val(Contr.Tag) > 0 Then
                Textvalue = Var.INI.ReadLanguageFile("[form.GPL]", Format(Val(Contr.Tag), "000000"))
                If Textvalue > "" Then
                    Contr.Text = Textvalue
                End If
            End If

            If Contr.Controls.Count > 0 Then
                For Each NewContr In Contr.Controls
                    InitLanguage(NewContr)
                Next
            End If

            ' This is an exact type check, so a class derived from MenuStrip is not matched. The
            ' same applies to the TreeView check below.
            If Contr.[GetType]() Is GetType(MenuStrip) Then
                Dim MeuStrip As MenuStrip = DirectCast(Contr, MenuStrip)

                Dim MainMenue As ToolStripMenuItem
                For Each MainMenue In MeuStrip.Items
                    InitMenu(MainMenue)
                Next
            End If

            If Contr.[GetType]() Is GetType(TreeView) Then
                Dim Tree As TreeView = DirectCast(Contr, TreeView)
                For Each Node As TreeNode In Tree.Nodes
                    InitTreeNode(Node)
                Next
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same Tag rule to each node and its sub-nodes. This is how the TreeView page
    ''' titles are translated.
    ''' </summary>
    Private Sub InitTreeNode(ByVal Node As TreeNode)
        Try
            Dim Textvalue As String
            If Val(Node.Tag) > 0 Then
                Textvalue = Var.INI.ReadLanguageFile("[form.GPL]", Format(Val(Node.Tag), "000000"))
                If Textvalue > "" Then
                    Node.Text = Textvalue
                End If
            End If
            For Each SubNode As TreeNode In Node.Nodes
                InitTreeNode(SubNode)
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Only ToolStripMenuItem children are recursed into. Separators and other item types are
    ''' skipped.
    ''' </summary>
    Private Sub InitMenu(ByVal Menue As ToolStripMenuItem)
        Try
            Dim Textvalue As String
            Dim Item As ToolStripItem
            If Val(Menue.Tag) > 0 Then
                Textvalue = Var.INI.ReadLanguageFile("[form.GPL]", Format(Val(Menue.Tag), "000000"))
                If Textvalue > "" Then
                    Menue.Text = Textvalue
                End If
            End If

            For Each Item In Menue.DropDownItems
                If Item.GetType Is GetType(ToolStripMenuItem) Then
                    InitMenu(DirectCast(Item, ToolStripMenuItem))
                End If
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Return the text of the specified text constant
    ''' </summary>
    ''' <param name="TextConst">returns the text of the specified text constant, if not found the constant is returned</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function LNG(ByVal TextConst As String) As String
        Try
            ' Text constants have the form "$NNNtext", where characters 1 to 3 are the language
            ' number. "$067Schreibschutz" reads key "000067" of [form.GPL]. If that text is empty,
            ' the "$" and the digits are removed and "Schreibschutz" is returned. A constant
            ' shorter than four characters throws and yields "???".
            Dim nr As Integer = Val(TextConst.Substring(1, 3))
            Dim TextValue As String
            ' A constant whose digits read 0 skips the lookup. TextValue then stays Nothing, which
            ' compares equal to "" below and triggers the fallback.
            If nr > 0 Then
                TextValue = Var.INI.ReadLanguageFile("[form.GPL]", Format(nr, "000000"))
            End If
            If TextValue = "" Then
                TextValue = TextConst.Remove(0, 4)
            End If
            Return TextValue
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return "???"
        End Try
    End Function

    ''' <summary>
    ''' Called after successful programming. bNewUnitProcoll keeps the report and logs its events.
    ''' bNewUnitProcollOpen shows it. If only the open flag is set, the file is shown and then
    ''' deleted after a 1 s pause on the UI thread.
    ''' </summary>
    Private Sub CheckMakeProtokoll()
        Try
            If IniFile.StrHW4Set.bNewUnitProcollOpen Or IniFile.StrHW4Set.bNewUnitProcoll Then
                'Eine Dose konfiguriert, ein Protokoll erstellt werden
                Dim proto As String
                Dim delFI As FileInfo
                proto = GenerateProtocoll(IniFile.StrHW4Set.bNewUnitProcoll)
                If IniFile.StrHW4Set.bNewUnitProcollOpen Then
                    Dim frmShowText As New frmShowTextFile(proto)
                    frmShowText.Show()
                    frmShowText.Owner = frmMain.GetMainRef
                End If
                If Not IniFile.StrHW4Set.bNewUnitProcoll Then
                    Thread.Sleep(1000)
                    delFI = New FileInfo(proto)
                    ' GenerateProtocoll marks the report read-only, and File.Delete refuses
                    ' read-only files. The attribute is reset first.
                    If delFI.Exists Then delFI.Attributes = FileAttributes.Normal
                    File.Delete(proto)
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Picks the first free name of the form &lt;serial&gt;_CNF_&lt;n&gt;&lt;ext&gt;, counting n
    ''' from 0. If report 0 and report 1 exist, it writes ..._CNF_2.txt. If every name up to 99999
    ''' exists, the loop ends on the last name; when that file is read-only, opening it throws and
    ''' the function returns "".
    ''' </summary>
    Private Function GenerateProtocoll(ByVal writeUserEvent As Boolean) As String
        Try
            GenerateProtocoll = ""
            Dim sFilnameExt As String
            Dim sFilnameNumber As String
            Dim sAppendix As String
            Dim sDefPath As String
            Dim iCounter As Integer
            Dim Sw As StreamWriter
            Dim sProtokollName As String = ""
            Dim Seperator As String = "__________________________________________________"
            sAppendix = IniFile.StrUnit(INI_Index).sUnitSerialNumber + "_CNF"
            ' Only the extension changes. The content is always the same plain text lines.
            If IniFile.StrHW4Set.sNewProtocoOpenWith = "DOC" Then
                sFilnameExt = ".doc"
            Else
                sFilnameExt = ".txt"
            End If
            ' A backslash is appended, so the configured path is expected without a trailing
            ' separator.
            sDefPath = IniFile.StrHW4Set.sDefaultPathProtokollFile + "\"

            For iCounter = 0 To 99999
                sFilnameNumber = Str(iCounter).Trim
                sProtokollName = sDefPath & sAppendix & "_" & sFilnameNumber & sFilnameExt
                If Not File.Exists(sProtokollName) Then Exit For
            Next

            Sw = New StreamWriter(sProtokollName, False, System.Text.Encoding.Default)
            ' Finally closes the writer even if a write fails. The exception then reaches the
            ' outer catch, which returns "".
            Try
            Sw.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000000")) 'Report / LogRc2Hc Configuration
            Sw.WriteLine(Seperator)
            Sw.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000010")) 'System Information
            Sw.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000011") & Format(Now, "Long date"))
            Sw.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000012") & Format(Now, "Long time"))
            ' Protection, battery and RSSI come from the labels, so they show InitForm's values or
            ' the latest protection toggle.
            If DalreFen.Devices.ContainsKey(_Serial) Then
                Sw.WriteLine(Seperator)
                Sw.WriteLine(LNG("$030SystemInfo"))
                Sw.WriteLine(LNG("$040Gerät") & " : " & DalreFen.Devices.Item(_Serial).Name)
                Sw.WriteLine(LNG("$041Version") & " : " & DalreFen.Devices.Item(_Serial).Version)
                Sw.WriteLine(LNG("$042Serienummer") & " : " & DalreFen.Devices.Item(_Serial).Serial)
                Sw.WriteLine(LNG("$067Schreibschutz") & " : " & lblProtection.Text)
                Sw.WriteLine(LNG("$043Batterie") & " : " & lblBattery.Text)
                Sw.WriteLine(LNG("$044Feldstärke") & " : " & lblRssi.Text)

                Sw.WriteLine(Seperator)
                Sw.WriteLine(LNG("$035Einstellungen"))
                Sw.WriteLine(LNG("$045Beschreibung") & " : " & DalreFen.Devices.Item(_Serial).Description)
                Sw.WriteLine(LNG("$047LiveMode") & " : " & cbLiveMode.SelectedItem.ToString)
                Sw.WriteLine(LNG("$054Druck") & " : " & txtPressure.Text)
                Sw.WriteLine(LNG("$055Berechnung") & " : " & cbCalc.SelectedItem.ToString)

                Sw.WriteLine(LNG("$048Limiten"))
                ' Humidity and calculation limits are omitted for PT1000 probes. CO2 limits are
                ' not part of the report for any type.
                If DalreFen.Devices.Item(_Serial).Typ <> DalreFen.DeviceInfo.DeviceType.PT1000 Then
                    If DalreFen.Devices.Item(_Serial).AlarmHumiEnable Then
                        Sw.WriteLine(LNG("$049Feuchte") & " " & LNG("$056Low") & " : " & CStr(DalreFen.Devices.Item(_Serial).AlarmHumiLo))
                        Sw.WriteLine(LNG("$049Feuchte") & " " & LNG("$057Hi") & " : " & CStr(DalreFen.Devices.Item(_Serial).AlarmHumiHi))
                        Sw.WriteLine(LNG("$049Feuchte") & " " & LNG("$058Hys") & " : " & CStr(DalreFen.Devices.Item(_Serial).AlarmHumiHyst))
                    Else
                        Sw.WriteLine(LNG("$049Feuchte") & " : -")
                    End If
                End If
                If DalreFen.Devices.Item(_Serial).AlarmTempEnable Then
                    Sw.WriteLine(LNG("$050Temp") & " " & LNG("$056Low") & " : " & CStr(DalreFen.Devices.Item(_Serial).AlarmTempLo))
                    Sw.WriteLine(LNG("$050Temp") & " " & LNG("$057Hi") & " : " & CStr(DalreFen.Devices.Item(_Serial).AlarmTempHi))
                    Sw.WriteLine(LNG("$050Temp") & " " & LNG("$058Hys") & " : " & CStr(DalreFen.Devices.Item(_Serial).AlarmTempHyst))
                Else
                    Sw.WriteLine(LNG("$050Temp") & " : -")
                End If
                If DalreFen.Devices.Item(_Serial).Typ <> DalreFen.DeviceInfo.DeviceType.PT1000 Then
                    If DalreFen.Devices.Item(_Serial).AlarmCalcEnable Then
                        Sw.WriteLine(LNG("$055Calc") & " " & LNG("$056Low") & " : " & CStr(DalreFen.Devices.Item(_Serial).AlarmCalcLo))
                        Sw.WriteLine(LNG("$055Calc") & " " & LNG("$057Hi") & " : " & CStr(DalreFen.Devices.Item(_Serial).AlarmCalcHi))
                        Sw.WriteLine(LNG("$055Calc") & " " & LNG("$058Hys") & " : " & CStr(DalreFen.Devices.Item(_Serial).AlarmCalcHyst))
                    Else
                        Sw.WriteLine(LNG("$055Calc") & " : -")
                    End If
                End If
            End If
            Sw.WriteLine(Seperator)
            Sw.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000022") & Var.sMeName)
            Sw.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000023") & Var.sMeDescript)
            Sw.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000026"))
            Sw.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000015") & Var.GetHW4Version)
            ' License ID with two digits and serial with eight: 7 and 123 give "07 00000123".
            Sw.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000028") & Format(IniFile.StrLiscense.ByLiscenseID, "00") & " " & Format(IniFile.StrLiscense.lLiscenseSNR, "00000000"))
            If IniFile.StrHW4Set.bUserControl Then
                Sw.WriteLine(Seperator)
                Sw.WriteLine(Var.INI.ReadLanguageFile("[form.optionHW4]", "000319"))
                ' Path of the current year's user event file, e.g. HW4USER_ plus the four-digit
                ' year and ".evt".
                Sw.WriteLine(IniFile.StrHW4Set.sDefaultPathSEventUserFile & "\" & "HW4USER_" & Format(Now.Year, "0000") & ".evt")
            End If
            Sw.WriteLine(Seperator)
            Sw.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000031"))
            Finally
                Sw.Close()
            End Try
            ' The checksum is added after the writer is closed. The file is then set read-only,
            ' and both events are logged only when writeUserEvent is True.
            Dim ChkSum As String = Var.INI.AddChkSum(sProtokollName, False)
            Dim CheckFI As New FileInfo(sProtokollName)
            If CheckFI.Exists Then CheckFI.Attributes = FileAttributes.ReadOnly
            If writeUserEvent Then
                Var.INI.WriteUserEvt(Now, Userevent.deUserEvent_ProtocolFileCreate, sProtokollName)
                Var.INI.WriteUserEvt(Now, Userevent.deUserEvent_NewFileChkSum, ChkSum)
            End If

            GenerateProtocoll = sProtokollName
        Catch ex As Exception
            GenerateProtocoll = ""
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' The file name is validated before the update thread starts. The marquee progress bar and
    ''' wait cursor stay until EndUpdate resets them.
    ''' </summary>
    Private Sub tsmUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmUpdate.Click
        Try
            Dim fileDia As New OpenFileDialog()
            fileDia.Filter = "Firmware (*.bin)|*.bin;"

            If fileDia.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            Dim _fullFileName As String = fileDia.FileName

            If Not CheckFirmwareFileName(System.IO.Path.GetFileName(_fullFileName)) Then
                lblStatus.Text = LNG("$135Ungültige Datei")
                lblStatus.Visible = True
                Exit Sub
            End If

            If DalreFen.Devices.ContainsKey(_Serial) Then
                Me.Cursor = Cursors.WaitCursor
                pbProgress.Visible = True
                pbProgress.Style = ProgressBarStyle.Marquee
                lblStatus.Text = LNG("$136Update durchführen")
                lblStatus.Visible = True
                ' The lambda passes the serial and the chosen path to the worker.
                Dim T As New System.Threading.Thread(Sub() UpdateRunnable(_Serial, _fullFileName))
                T.Start()
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Makes up to three attempts, 500 ms apart; success is a result greater than 0. On success
    ''' ReadData re-reads the parameters on this worker thread so the new version is available.
    ''' </summary>
    Private Sub UpdateRunnable(ByVal serial As UInt32, ByVal fileName As String)
        Dim updateResult As Integer = -1
        Try
            Dim cnt As Integer = 0

            DalreFen.AbortMonitoring()
            While (cnt < 3)
                updateResult = DalreFen.UpdateProbe(serial, fileName)
                If (updateResult > 0) Then
                    ReadData()
                    Exit While  'success
                End If
                Thread.Sleep(500)
                cnt += 1
            End While

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            ' Finally guarantees EndUpdate runs, even after an exception. It then gets -1 or the
            ' last attempt's result.
            Me.Invoke(New MethodInvoker(Sub() Me.EndUpdate(updateResult)))
        End Try
    End Sub

    ''' <summary>
    ''' A positive result shows the version from the re-read device object and logs the reflash.
    ''' Anything else shows the error text.
    ''' </summary>
    Private Sub EndUpdate(ByVal result As Integer)
        If (result > 0) Then
            Me.lblStatus.Text = LNG("$137Update okay")
            lblDeviceVersionData.Text = DalreFen.Devices(_Serial).Version
            Var.INI.WriteUserEvt(Now, Userevent.deUserEvent_ReflashedOk, DalreFen.Devices(_Serial).Name & " " & Format(_Serial, "X"))
        Else
            Me.lblStatus.Text = LNG("$138Update fehler")
        End If
        pbProgress.Visible = False
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Splits the file name at "_". Part 0 must be "device", part 1 must match the type ("pt1000"
    ''' or "hc2"), and part 2 must match the frequency ("433" or "915"), ignoring case.
    ''' "Device_HC2_433_a.bin" passes for an HC2 on EU433, but "device_hc2_433.bin" fails because
    ''' part 2 is "433.bin". CO2 devices are always rejected.
    ''' </summary>
    Private Function CheckFirmwareFileName(ByVal fileName As String) As Boolean
        Try
            Dim _parts() As String = fileName.Split("_"c)

            If (_parts(0).ToLower <> "device") Then
                Return False
            End If

            If (DalreFen.Devices.Item(_Serial).Typ = DalreFen.DeviceInfo.DeviceType.PT1000) Then
                If (_parts(1).ToLower <> "pt1000") Then
                    Return False
                End If
            ElseIf (DalreFen.Devices.Item(_Serial).Typ = DalreFen.DeviceInfo.DeviceType.HC2) Then
                If (_parts(1).ToLower <> "hc2") Then
                    Return False
                End If
            Else
                Return False
            End If

            If (DalreFen.FrequencyType = DalreFen.Frequency.EU433) Then
                If (_parts(2).ToLower <> "433") Then
                    Return False
                End If
            ElseIf (DalreFen.FrequencyType = DalreFen.Frequency.US915) Then
                If (_parts(2).ToLower <> "915") Then
                    Return False
                End If
            Else
                Return False
            End If

            Return True     'valid name
        Catch ex As Exception
            ' Names with fewer than three parts throw here, and the exception is logged and
            ' returned as False.
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return False
        End Try
    End Function

End Class
