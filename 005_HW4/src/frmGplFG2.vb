Option Strict On
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Collections.Generic
Imports JaldaTro
Imports JaldaTro.FG2
Imports JaldaTro.Model

''' <summary>
''' Dialog GPL Form
''' </summary>
''' <remarks>Dieses Form ist allein gegelassen auf eine direkte Kommunikation mit dem Geräten
''' die Buttons wie lesen, programmieren usw gelten nicht </remarks>
Public Class frmGplFG2
    Inherits MyBaseForm
    ''' <summary>
    ''' Set once by a constructor and never changed afterwards; every access to the per-unit INI
    ''' data, the unit database and the protocol file name goes through it.
    ''' </summary>
    Private INI_Index As Integer
    ''' <summary>
    ''' Converted once from the INI serial text; every Devices lookup and every device call in this
    ''' form uses this value, and the firmware update thread captures it when it starts.
    ''' </summary>
    Private _Serial As UInteger
    ''' <summary>
    ''' Holds the last non-NaN temperature in the display unit, so it is in °F when °F is selected;
    ''' AdjustTempRunnable uses it as the measured value. ShowPT1000Temp enables the adjust link
    ''' only when it stores such a value, so a NaN reading cannot feed an adjustment.
    ''' </summary>
    Private _LastOkayTempValue As Single
    ''' <summary>
    ''' Once the correct password is given, CheckWriteProtection stops asking for the rest of this
    ''' form's life, even if protection is toggled later through llChangeWriteProtection.
    ''' </summary>
    Private _PasswordEntered As Boolean = False
    ''' <summary>
    ''' Set by either branch of llChangeWriteProtection; CheckProgrammingRequired then reports
    ''' programming as needed even when no other control differs from the DeviceInfo.
    ''' </summary>
    Private _WriteProtectionChanged As Boolean
    ''' <summary>
    ''' True after a failed ProgramParameters call. CheckWriteData has already copied the form
    ''' values into the DeviceInfo by then, so without this flag CheckProgrammingRequired would find
    ''' no difference and a second Adopt would skip the write.
    ''' </summary>
    Private _ProgrammingPending As Boolean

    ''' <summary>
    ''' Create default from Usb Dongle
    ''' </summary>
    ''' <remarks>Create default Form from Usb Dongle</remarks>
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Index into IniFile.StrUnit and Var.StrMyUnitDB. _Serial below is the key into
        ' DalreFenFG2.Devices.
        INI_Index = Var.StrTrv_.iMem

        ' No Try surrounds this line, so a serial text that CUInt cannot convert makes the
        ' constructor throw instead of showing the form.
        _Serial = CUInt(IniFile.StrUnit(INI_Index).sUnitSerialNumber)

        ' ReadData replaces this with Success or Failed; if ReadData catches an exception it only
        ' logs it, and the status stays InProgress.
        CommunicationStatus = eStatus.InProgress

        ' On Fail show Retry Butten
        ReadData()
    End Sub
    ''' <summary>
    ''' Create default
    ''' </summary>
    ''' <param name="index">index in Dev.</param>
    ''' <remarks>create default Form</remarks>
    Public Sub New(ByVal index As Integer)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' The caller supplies the unit index here instead of taking it from Var.StrTrv_.iMem; it
        ' has the same meaning in every other method.
        INI_Index = index

        _Serial = CUInt(IniFile.StrUnit(INI_Index).sUnitSerialNumber)

        ' Same sequence as the parameterless constructor; DoRetry repeats the last two steps when
        ' the base form asks for a retry.
        CommunicationStatus = eStatus.InProgress

        ' On Fail show Retry Butten
        ReadData()

    End Sub
    ''' <summary>
    ''' Surch the last Device Time
    ''' </summary>
    ''' <remarks>USe to array during Monitoring</remarks>
    Private Sub ShowDeviceTime()
        ' Called on every timer tick; if the serial is not in the dictionary the label keeps its
        ' previous text.
        If DalreFenFG2.Devices.ContainsKey(_Serial) Then
            Me.lblTime.Text = DalreFenFG2.Devices(_Serial).DeviceTime.ToString
        End If
    End Sub
    ''' <summary>
    ''' Surch the last Temp in array und show
    ''' </summary>
    ''' <remarks>Use to array during Monitoring</remarks>
    Private Sub ShowPT1000Temp()
        If DalreFenFG2.Devices.ContainsKey(_Serial) Then
            ' Only the HLRCT type shows this temperature; InitForm removes tree node 2 for every
            ' other type, so the panel holding this label is not reachable for them.
            If DalreFenFG2.Devices(_Serial).Type = JaldaTro.Model.IdentifyEntry.DeviceType.HLRCT Then
                Dim temp As Single = DalreFenFG2.Devices(_Serial).Temp

                ' Celsius to Fahrenheit, F = C * 1.8 + 32, for example 20.00 becomes 68.00. A NaN
                ' stays NaN through this arithmetic, so the NaN test below still works after
                ' conversion.
                If IniFile.StrHW4Set.bUnitTemperature = 1 Then  'If °F Then
                    temp = CSng(temp * 1.8 + 32)
                End If

                If Not Single.IsNaN(temp) Then
                    _LastOkayTempValue = temp
                    ' Two decimals plus the unit text of the first probe, so 23.456 is shown as
                    ' "23.46" followed by that unit.
                    Me.lblTemp.Text = String.Format("{0:0.00}{1}", temp, Var.StrMyUnitDB(INI_Index).MyData.Probe(0).Value2Unit)
                    Me.lblAdjustTempUnit.Text = Var.StrMyUnitDB(INI_Index).MyData.Probe(0).Value2Unit
                    Me.llAdjustTemp.Enabled = True
                Else
                    ' No valid reading: the placeholder is shown and the adjust link is disabled,
                    ' so the value kept in _LastOkayTempValue from an earlier tick cannot be used.
                    Me.lblTemp.Text = "-.-"
                    Me.lblAdjustTempUnit.Text = ""
                    Me.llAdjustTemp.Enabled = False
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Surch the last CO2 in array und show
    ''' </summary>
    ''' <remarks>Use to array during Monitoring</remarks>
    Private Sub ShowCO2()
        If DalreFenFG2.Devices.ContainsKey(_Serial) Then
            ' A channel index of -1 means the device has no CO2 channel; InitForm uses the same
            ' test to hide the CO2 alarm controls and to remove tree node 3.
            If DalreFenFG2.Devices(_Serial).CO2ChannelIndex <> -1 Then

                Dim CO2Value As Single = DalreFenFG2.Devices(_Serial).CO2

                If Not Single.IsNaN(CO2Value) Then
                    ' One decimal plus the unit of the second probe, so 412.37 is shown as
                    ' "412.4"; Probe(1) is the same slot whose alarm values EndProgramming writes
                    ' into AlarmSettings(1).
                    Me.lblCO2Value.Text = String.Format("{0:0.0}{1}", CO2Value, Var.StrMyUnitDB(INI_Index).MyData.Probe(1).Value1Unit)
                    Me.lblCO2RefUnit.Text = Var.StrMyUnitDB(INI_Index).MyData.Probe(1).Value1Unit
                    Me.llAdjustCO2.Enabled = True
                Else
                    Me.lblCO2Value.Text = "-.-"
                    Me.lblCO2RefUnit.Text = ""
                    Me.llAdjustCO2.Enabled = False
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Read Dev program. Param.
    ''' </summary>
    ''' <remarks>start programm parameter</remarks>
    Private Sub ReadData()
        Try

            'Stop Monitoring
            DalreFenFG2.AbortMonitoring()

            ' ReadParameters reports success as a Boolean and refreshes the dictionary entry; the
            ' settings snapshot is copied into the INI unit entry only on success, so a failed
            ' read leaves the stored settings as they were.
            If DalreFenFG2.ReadParameters(_Serial) Then
                IniFile.StrUnit(INI_Index).LogHc2RcSettings = DalreFenFG2.Devices(_Serial).GetSettings()
                CommunicationStatus = eStatus.Success
            Else
                'Error while reading parameters
                CommunicationStatus = eStatus.Failed
            End If

        Catch ex As Exception
            ' Exceptions are only logged, so CommunicationStatus keeps whatever the caller set
            ' before the call.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' On Retry round from Form
    ''' </summary>
    ''' <remarks>start retry</remarks>
    Public Overrides Sub DoRetry()

        ' Only the read is repeated here; the controls that InitForm filled at Load are not
        ' refilled by this method.
        CommunicationStatus = eStatus.InProgress
        'Retry with Failed data for reconnect
        ReadData()
    End Sub
    ''' <summary>
    ''' Content from GPL HC2 Dev
    ''' </summary>
    ''' <remarks>Set Content from Form HC2</remarks>
    Private Sub InitForm()
        Try
            ' If the serial is missing, the controls stay unfilled, Timer1 is not started and no
            ' change handlers are attached, so Adopt never becomes enabled.
            If DalreFenFG2.Devices.ContainsKey(_Serial) Then
                Dim di As DalreFenFG2.DeviceInfo = DalreFenFG2.Devices(_Serial)
                Me.lblDeviceNameData.Text = di.DeviceName
                ' One decimal with a "V" prefix, so a version of 2 shows as "V2.0" and 1.43 as
                ' "V1.4".
                Me.lblDeviceVersionData.Text = String.Format("V{0:0.0}", di.Version)
                Me.lblDeviceSerialData.Text = CStr(di.Serial)
                ' IIf evaluates both LNG calls and returns Object, so CStr is needed under Option
                ' Strict.
                Me.lblProtection.Text = CStr(IIf(di.WriteProtection, LNG("$005Ein"), LNG("$004Aus")))
                ' Signal is scaled to 0..1 by dividing by 255, and the "0%" format multiplies by
                ' 100; for example 191 / 255 = 0.749 is shown as "75%".
                Me.lblRssi.Text = Format(di.Signal / 255, "0%")
                ' A NaN battery value means the level is unknown, so both the level and the
                ' estimated end date show "-".
                If Single.IsNaN(di.Battery) Then
                    Me.lblBattery.Text = "-"
                    Me.lblEndOfBatt.Text = "-"
                Else
                    Me.lblBattery.Text = CStr(di.Battery) & "%"
                    ' The span until the battery reaches the configured low-battery alarm limit
                    ' comes from the device layer; adding it to the current time gives the date
                    ' shown below.
                    Dim span As TimeSpan = DalreFenFG2.Devices(_Serial).CalcBattEmptySpan(Var.INI.AlarmSettings.WirelessAlarmBatteryLowLimit)

                    Me.lblEndOfBatt.Text = Date.Now.Add(span).ToShortDateString
                End If
                ShowDeviceTime()
                ' The timer is started only after the labels are filled and only when the device
                ' exists, so every tick can read the same dictionary entry.
                Timer1.Enabled = True

                txtDeviceDescription.Text = di.Description
                ' The three live mode texts are added in a fixed order, so list position 0, 1 or 2
                ' is the LiveMode value itself.
                cbLiveMode.Items.Add(LNG("$051Aus"))
                cbLiveMode.Items.Add(LNG("$052Intelli"))
                cbLiveMode.Items.Add(LNG("$053Ein"))

                ' Any LiveMode outside 0..2 makes this assignment throw; the outer Catch then logs
                ' it, and the rest of InitForm, including the handler setup, is skipped.
                cbLiveMode.SelectedIndex = di.LiveMode

                cbHumiAlarmEn.Checked = di.AlarmHumiEnable
                txtHumiLo.Text = CStr(di.AlarmHumiLo)
                txtHumiHi.Text = CStr(di.AlarmHumiHi)
                txtHumiHyst.Text = CStr(di.AlarmHumiHyst)
                cbTempAlarmEn.Checked = di.AlarmTempEnable
                txtTempLo.Text = CStr(di.AlarmTempLo)
                txtTempHi.Text = CStr(di.AlarmTempHi)
                txtTempHyst.Text = CStr(di.AlarmTempHyst)
                cbCalcAlarmEn.Checked = di.AlarmCalcEnable
                txtCalcLo.Text = CStr(di.AlarmCalcLo)
                txtCalcHi.Text = CStr(di.AlarmCalcHi)
                txtCalcHyst.Text = CStr(di.AlarmCalcHyst)
                cbCO2AlarmEn.Checked = di.AlarmCO2Enable
                tbCO2AlLow.Text = CStr(di.AlarmCO2Lo)
                tbCO2AlHi.Text = CStr(di.AlarmCO2Hi)
                tbCO2AlHy.Text = CStr(di.AlarmCO2Hyst)

                ' Adds eleven entries read with language numbers 110 to 120, whose fallback text
                ' is "Calc"; the list position 0..10 is the value stored in Calculation.
                For i As Integer = 110 To 120
                    cbCalc.Items.Add(LNG(String.Format("${0}Calc", i)))
                Next

                ' Out-of-range values fall back to the first entry; for example a Calculation of
                ' 11 selects index 0, and CheckProgrammingRequired later sees that difference on
                ' the next change event.
                If di.Calculation >= 0 And di.Calculation < cbCalc.Items.Count Then
                    cbCalc.SelectedIndex = di.Calculation
                Else
                    cbCalc.SelectedIndex = 0
                End If

                ' The pressure constant is shown as stored; only the unit label below depends on
                ' the INI setting.
                txtPressure.Text = CStr(di.PressureConst)

                ' Values 0, 1 and 2 of the pressure unit setting each choose one label text; any
                ' other value leaves the designer text in place.
                If IniFile.StrHW4Set.bUnitPressure = 0 Then
                    lblPressureUnit.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000223") 'torr=Pascal * 0.0075006

                End If

                If IniFile.StrHW4Set.bUnitPressure = 1 Then
                    lblPressureUnit.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000224") 'psi=Pascal * 0.00014503768
                End If

                If IniFile.StrHW4Set.bUnitPressure = 2 Then
                    lblPressureUnit.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000225") 'in Hg=Pascal * 0.0002952998
                End If

                ' Temperature alarms depend on the temperature channel, while humidity,
                ' calculated-value alarms and the pressure settings all depend on the humidity
                ' channel. Hidden controls still keep their values, and CheckWriteData writes them
                ' back like visible ones.
                cbTempAlarmEn.Visible = (di.TempChannelIndex <> -1)
                txtTempLo.Visible = (di.TempChannelIndex <> -1)
                txtTempHi.Visible = (di.TempChannelIndex <> -1)
                txtTempHyst.Visible = (di.TempChannelIndex <> -1)

                cbHumiAlarmEn.Visible = (di.HumiChannelIndex <> -1)
                txtHumiLo.Visible = (di.HumiChannelIndex <> -1)
                txtHumiHi.Visible = (di.HumiChannelIndex <> -1)
                txtHumiHyst.Visible = (di.HumiChannelIndex <> -1)

                cbCalcAlarmEn.Visible = (di.HumiChannelIndex <> -1)
                txtCalcLo.Visible = (di.HumiChannelIndex <> -1)
                txtCalcHi.Visible = (di.HumiChannelIndex <> -1)
                txtCalcHyst.Visible = (di.HumiChannelIndex <> -1)

                cbCO2AlarmEn.Visible = (di.CO2ChannelIndex <> -1)
                tbCO2AlLow.Visible = (di.CO2ChannelIndex <> -1)
                tbCO2AlHi.Visible = (di.CO2ChannelIndex <> -1)
                tbCO2AlHy.Visible = (di.CO2ChannelIndex <> -1)


                cbCalc.Visible = (di.HumiChannelIndex <> -1)
                lblCalcTitle.Visible = (di.HumiChannelIndex <> -1)
                lblPressureConstTitle.Visible = (di.HumiChannelIndex <> -1)
                txtPressure.Visible = (di.HumiChannelIndex <> -1)
                lblPressureUnit.Visible = (di.HumiChannelIndex <> -1)

                ' Nodes are collected first and removed afterwards because removing node 2
                ' directly would shift the CO2 node from index 3 to index 2; both indexes
                ' therefore refer to the designer order.
                Dim toDeleteList As New List(Of TreeNode)

                If di.Type <> JaldaTro.Model.IdentifyEntry.DeviceType.HLRCT Then
                    If Not toDeleteList.Contains(Me.tvNavigation.Nodes(2)) Then
                        toDeleteList.Add(Me.tvNavigation.Nodes(2))
                    End If
                End If
                If di.CO2ChannelIndex = -1 Then
                    If Not toDeleteList.Contains(Me.tvNavigation.Nodes(3)) Then
                        toDeleteList.Add(Me.tvNavigation.Nodes(3))
                    End If
                End If

                ' Removal by reference works no matter which of the two nodes is removed first.
                For Each del As TreeNode In toDeleteList
                    Me.tvNavigation.Nodes.Remove(del)
                Next

                ' Without the write right, no control here can send parameters, time or firmware
                ' to the device; CheckChanged also keeps Adopt disabled for such users.
                If Not Var.meRight(Var.eUserRights.WriteToDevice) Then
                    btnOK.Enabled = False
                    tsmUpdate.Enabled = False
                    llUpdateTime.Enabled = False
                End If
                ' Adjustment links are hidden rather than disabled, so the Enabled changes made by
                ' ShowPT1000Temp and ShowCO2 do not bring them back.
                If Not Var.meRight(Var.eUserRights.Adjust) Then
                    llAdjustTemp.Visible = False
                    llResetTempAdjust.Visible = False
                    llAdjustCO2.Visible = False
                End If


                ' The same bitmap is drawn into each of the four panels through SetPanelBitmap,
                ' which creates a separate scaled copy for each panel.
                If IniFile.StrHW4Set.bShowBackgroundImageHW4 Then
                    SetPanelBitmap(Var.AppDirectory & "/picture/picSYS1a0.bmp", Me.pnlSystem)
                    SetPanelBitmap(Var.AppDirectory & "/picture/picSYS1a0.bmp", Me.pnlSettings)
                    SetPanelBitmap(Var.AppDirectory & "/picture/picSYS1a0.bmp", Me.pnlTempAdjust)
                    SetPanelBitmap(Var.AppDirectory & "/picture/picSYS1a0.bmp", Me.pnlCO2Adjust)
                End If

                ' Handlers are attached only after all controls are filled, so the assignments
                ' above do not trigger CheckChanged; Adopt then starts disabled.
                AddControlsValueChangedHandler()	'Handler for controls value changed
                btAdopt.Enabled = False
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    'Add handler from changed property from alle Controls of the the forms
    Private Sub AddControlsValueChangedHandler()
        ' All twenty editable fields lead to the same check; the adjustment input boxes are not in
        ' this list and never change Adopt.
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

    'Enable programm knopf from the form when changed and user has write right
    Private Sub CheckChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' AndAlso skips the comparison entirely when the user lacks the write right, and Adopt
        ' stays disabled.
        btAdopt.Enabled = Var.meRight(Var.eUserRights.WriteToDevice) AndAlso CheckProgrammingRequired()
    End Sub

    ''' <summary>
    ''' Draws an image file into a new 510 x 300 bitmap and sets it as the panel background; Using
    ''' disposes the source image at once, so the file is not held open by Image.FromFile.
    ''' </summary>
    Public Sub SetPanelBitmap(ByVal FileName As String, ByVal PanelRef As Panel)
        ' The size is fixed no matter how large the panel is; the panel's own background layout
        ' decides how the bitmap is placed.
        Dim bmp As New Bitmap(510, 300, Imaging.PixelFormat.Format32bppPArgb)
        Dim g As Graphics = Graphics.FromImage(bmp)

        g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.NearestNeighbor

        'Draw the image
        Using src As Image = Image.FromFile(FileName)
            g.DrawImage(src, New Rectangle(0, 0, 510, 300))
        End Using
        g.Dispose()

        PanelRef.BackgroundImage = bmp

    End Sub
    ''' <summary>
    ''' Check password from write protection
    ''' </summary>
    ''' <returns>
    ''' True = sucess.
    ''' False if cancel or password incorrect
    ''' </returns>
    ''' <remarks></remarks>
    Private Function CheckWriteProtection() As Boolean
        Try
            ' The function returns False unless a branch sets it to True. Because And evaluates
            ' both sides, the Devices lookup always runs, and a missing serial throws, is logged
            ' and yields False.
            If Not _PasswordEntered And DalreFenFG2.Devices(_Serial).WriteProtection Then
                ' Trim makes whitespace-only input count the same as cancel.
                Dim PW As String = ProtectionInputBox.InputBox(LNG("$068Passwort eingeben"), LNG("$067Schreibschutz"), 8, False).Trim
                ' Any non-empty text passes this comparison; empty input returns False without a
                ' message.
                If PW > "" Then
                    If DalreFenFG2.CheckAccessCode(_Serial, PW) Then
                        CheckWriteProtection = True
                        _PasswordEntered = True
                    Else
                        MsgBox(LNG("$071Passwort falsch"), MsgBoxStyle.Exclamation, LNG("$067Schreibschutz"))
                    End If
                End If
            Else
                ' The device is not protected, or the correct password was already given on this
                ' form.
                CheckWriteProtection = True
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function
    ''' <summary>
    ''' Test if string is float
    ''' </summary>
    ''' <param name="Konst">string to test</param>
    ''' <returns>
    ''' True on sucess.
    ''' </returns>
    ''' <remarks>both digit full stop or digit comma pattern csn be OK. </remarks>
    Protected Function CheckFloat(ByVal Konst As String) As Boolean
        Try
            ' Accepts an optional minus sign, digits, and optionally a dot or comma followed by
            ' digits. "12" and "-3,5" pass; ".5", "5.", "+1" and "1e3" fail. If the call throws,
            ' the result stays False.
            CheckFloat = Regex.IsMatch(Konst.Trim, "^-?[\d]+([\.,][\d]+)?$")
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Show tooltip at any position
    ''' </summary>
    ''' <param name="Text">Tooltip Text</param>
    ''' <param name="Position">Control</param>
    ''' <remarks>handling for tooltip</remarks>
    Protected Sub ShowToolTip(ByVal Text As String, ByVal Position As Control)
        ' A Static local keeps its value between calls for this form instance, so only the first
        ' call does the short 10 ms show.
        Static show As Boolean = False
        Try
            If Not show Then
                'First call initializes the tooltip display with a short show
                'otherwise the first tooltip is not shown and the user does not know what happened
                ToolTip1.Show(Text, Position, 10)
                show = True
            End If
            ToolTip1.Show(Text, Position, 2000)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Initialize control values.
    ''' </summary>
    ''' <param name="sender">affected object</param>
    ''' <param name="e">arguments</param>
    ''' <remarks>On Start From GPL Load init form</remarks>
    Private Sub frmGpl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Translation runs before InitForm, so tree nodes get their texts while nodes 2 and 3
            ' still exist, and the combo texts added later come from LNG.
            InitLanguage(Me)
            InitForm()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub
    ''' <summary>
    ''' On click update Time program GPL
    ''' </summary>
    ''' <param name="sender">affected object</param>
    ''' <param name="e">arguments</param>
    ''' <remarks>On klick program GPL updste Time</remarks>
    Private Sub llUpdateTime_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llUpdateTime.LinkClicked
        Try
            ' A False result means the password was cancelled or wrong, and the clock is not
            ' touched.
            If CheckWriteProtection() = False Then Exit Sub

            Cursor = Cursors.WaitCursor

            'Stop Monitoring
            DalreFenFG2.AbortMonitoring()

            ' On success the local deviation is reset to zero, and a user event with the device
            ' name and the serial in hexadecimal is written; for example, serial 255 is written as
            ' "FF".
            If DalreFenFG2.UpdateTime(_Serial) Then
                Cursor = Cursors.Default
                DalreFenFG2.Devices(_Serial).TimeDeviation = TimeSpan.Zero
                Var.INI.WriteUserEvt(Now, Userevent.deUserEvent_TimeSyncNameSNr, String.Format("{0} {1:X}", DalreFenFG2.Devices(_Serial).DeviceName, _Serial, "X"))
                MsgBox(LNG("$065erfolgreich"), MsgBoxStyle.Information, LNG("$066Zeit programmieren"))
            Else
                Cursor = Cursors.Default
                ' Failure shows a general error text from the language file; the deviation is left
                ' unchanged.
                MsgBox(Var.INI.ReadLanguageFile("[HW4.Main]", "000041"), MsgBoxStyle.Critical)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub llChangeBattery_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llChangeBattery.LinkClicked
        Try
            If CheckWriteProtection() = False Then Exit Sub


            ' The battery counter is reset only after explicit confirmation.
            If MsgBox(LNG("$143Batterie zurücksetzen?"), MsgBoxStyle.OkCancel Or MsgBoxStyle.Question) = MsgBoxResult.Ok Then
                Cursor = Cursors.WaitCursor

                'Stop Monitoring
                DalreFenFG2.AbortMonitoring()

                ' The label is set to 100% directly after success; the level is not read back from
                ' the device here.
                If DalreFenFG2.ChangeBattery(_Serial) Then
                    Cursor = Cursors.Default
                    Var.INI.WriteUserEvt(Now, 352, String.Format("{0} {1:X}", DalreFenFG2.Devices(_Serial).DeviceName, _Serial, "X"))
                    lblBattery.Text = "100%"
                Else
                    Cursor = Cursors.Default
                    MsgBox(Var.INI.ReadLanguageFile("[HW4.Main]", "000041"), MsgBoxStyle.Critical)
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Navigate form the tree view List
    ''' </summary>
    ''' <param name="sender">affected object</param>
    ''' <param name="e">arguments</param>
    ''' <remarks>switch form in</remarks>
    Private Sub tvNavigation_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvNavigation.AfterSelect
        Try
            ' Each panel in the right pane is matched to a tree node by name, and the panel whose
            ' name equals the node's name is brought to the front.
            For Each c As Panel In Me.SplitContainer1.Panel2.Controls
                If c.Name = e.Node.Name Then
                    c.BringToFront()
                End If
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
	

    ''' <summary>
    ''' On click OK program GPL and Exit Form
    ''' </summary>
    ''' <param name="sender">affected object</param>
    ''' <param name="e">arguments</param>
    ''' <remarks></remarks>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' OK writes and then closes; Adopt uses the same path but keeps the form open.
        CheckWriteData(True)
    End Sub

    ''' <summary>
    ''' Adopt and set Devec write accses
    ''' </summary>
    ''' <param name="sender">aff obj</param>
    ''' <param name="e">arguments</param>
    ''' <remarks></remarks>
    Private Sub btAdopt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdopt.Click
        CheckWriteData(False)
    End Sub

    ''' <summary>
    ''' Check the values are save or need write to Dev.
    ''' </summary>
    ''' <remarks>write Value to Dev.</remarks>
    Private Sub CheckWriteData(ByVal closeAfter As Boolean)
        Try
            If CheckWriteProtection() = False Then Exit Sub
            ' Refresh repaints the status strip at once, so the progress bar is visible before the
            ' comparison and the copy steps run.
            pbProgress.Visible = True
            Me.StatusStrip1.Refresh()


            ' The comparison must run before the copy below, because afterwards the DeviceInfo
            ' already equals the form values.
            Dim programmingNecesary As Boolean = CheckProgrammingRequired()

            'set: copy data to DeviceInfo
            'Update deviceinfo
            DalreFenFG2.Devices(_Serial).Description = Me.txtDeviceDescription.Text
            ' CByte fails for a SelectedIndex of -1, and the Catch then logs it before anything is
            ' programmed.
            DalreFenFG2.Devices(_Serial).LiveMode = CByte(Me.cbLiveMode.SelectedIndex)
            DalreFenFG2.Devices(_Serial).AlarmHumiEnable = Me.cbHumiAlarmEn.Checked
            ' Values are converted with the same RoVal call that CheckProgrammingRequired uses, so
            ' the comparison and the stored number agree.
            DalreFenFG2.Devices(_Serial).AlarmHumiLo = Var.RoVal(Me.txtHumiLo.Text)
            DalreFenFG2.Devices(_Serial).AlarmHumiHi = Var.RoVal(Me.txtHumiHi.Text)
            DalreFenFG2.Devices(_Serial).AlarmHumiHyst = Var.RoVal(Me.txtHumiHyst.Text)
            DalreFenFG2.Devices(_Serial).AlarmTempEnable = Me.cbTempAlarmEn.Checked
            DalreFenFG2.Devices(_Serial).AlarmTempLo = Var.RoVal(Me.txtTempLo.Text)
            DalreFenFG2.Devices(_Serial).AlarmTempHi = Var.RoVal(Me.txtTempHi.Text)
            DalreFenFG2.Devices(_Serial).AlarmTempHyst = Var.RoVal(Me.txtTempHyst.Text)
            DalreFenFG2.Devices(_Serial).AlarmCalcEnable = Me.cbCalcAlarmEn.Checked
            DalreFenFG2.Devices(_Serial).AlarmCalcLo = Var.RoVal(Me.txtCalcLo.Text)
            DalreFenFG2.Devices(_Serial).AlarmCalcHi = Var.RoVal(Me.txtCalcHi.Text)
            DalreFenFG2.Devices(_Serial).AlarmCalcHyst = Var.RoVal(Me.txtCalcHyst.Text)
            DalreFenFG2.Devices(_Serial).AlarmCO2Enable = Me.cbCO2AlarmEn.Checked
            DalreFenFG2.Devices(_Serial).AlarmCO2Lo = Var.RoVal(Me.tbCO2AlLow.Text)
            DalreFenFG2.Devices(_Serial).AlarmCO2Hi = Var.RoVal(Me.tbCO2AlHi.Text)
            DalreFenFG2.Devices(_Serial).AlarmCO2Hyst = Var.RoVal(Me.tbCO2AlHy.Text)
            DalreFenFG2.Devices(_Serial).Calculation = Me.cbCalc.SelectedIndex
            DalreFenFG2.Devices(_Serial).PressureConst = Var.RoVal(Me.txtPressure.Text)

            ' Programming runs on its own thread so the dialog stays responsive; the wait cursor
            ' and progress bar stay until EndProgramming resets them.
            If programmingNecesary Then
                'programming necesary
                Cursor = Cursors.WaitCursor

                Dim paramThread As New Threading.Thread(New ParameterizedThreadStart(AddressOf ProgrammRunnable))
                ' The Boolean is boxed to Object for ParameterizedThreadStart and unboxed again
                ' with CBool in ProgrammRunnable.
                paramThread.Start(closeAfter)
            Else
                'No programming necessary, close
                btAdopt.Enabled = False
                ' Nothing differs, so nothing is sent; the DeviceInfo fields were still
                ' overwritten with identical values.
                pbProgress.Visible = False

                If closeAfter Then
                    ' OK closes with DialogResult.OK even when no write was needed.
                    DialogResult = System.Windows.Forms.DialogResult.OK
                    Me.Close()
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Runs on the worker thread; ProgramParameters sends the DeviceInfo prepared by
    ''' CheckWriteData. If it throws, the Catch only logs it and EndProgramming is not reached.
    ''' </summary>
    Private Sub ProgrammRunnable(ByVal closeAfter As Object)
        Try
            'Stop Monitoring
            DalreFenFG2.AbortMonitoring()

            ' Monitoring is stopped first, matching every other device call in this form.
            Dim programmingResult As Boolean = DalreFenFG2.ProgramParameters(_Serial)
            ' Invoke blocks this worker until EndProgramming has finished on the UI thread, where
            ' the controls may be touched.
            Me.Invoke(New MethodInvoker(Sub()
                                            EndProgramming(programmingResult, CBool(closeAfter))
                                        End Sub))
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread; it mirrors a successful write into the INI unit entry and the unit
    ''' database, or marks programming as still pending.
    ''' </summary>
    Private Sub EndProgramming(ByVal status As Boolean, ByVal closeAfter As Boolean)
        Try
            pbProgress.Visible = False

            'End Programming
            Cursor = Cursors.Default
            If status Then
                'OK
                Var.INI.WriteUserEvt(Now, Userevent.deUserEvent_OkNameSNrText, String.Format("{0} {1:X}", DalreFenFG2.Devices(_Serial).DeviceName, _Serial, "X"))

                ' Cleared only after a confirmed write, so a later Adopt skips programming again
                ' unless a field differs.
                _ProgrammingPending = False
                ' The protocol is created only after a successful write, so it reflects the
                ' programmed values.
                CheckMakeProtokoll()

                ' Sets a global flag read outside this form; it is set again before closing.
                Var.refeshTreeView = True

                'Name change
                Var.StrMyUnitDB(INI_Index).MyData.InstrumentName = Me.txtDeviceDescription.Text
                'Write in Ini
                IniFile.StrUnit(INI_Index).sUnitsName = Me.txtDeviceDescription.Text
                ' The INI snapshot is taken from the DeviceInfo after programming, so it contains
                ' the values just written.
                IniFile.StrUnit(INI_Index).LogHc2RcSettings = DalreFenFG2.Devices(_Serial).GetSettings()

                'Alarm Values
                'CH1Humi-----
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Low1 = DalreFenFG2.Devices(_Serial).AlarmHumiLo
                ' AlarmSettings(0) holds the first probe with humidity in the fields ending in 1,
                ' temperature in those ending in 2 and the calculated value in those ending in 3;
                ' AlarmSettings(1) holds CO2 in its fields ending in 1.
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).High1 = DalreFenFG2.Devices(_Serial).AlarmHumiHi
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Hysterese1 = DalreFenFG2.Devices(_Serial).AlarmHumiHyst
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Enable1 = DalreFenFG2.Devices(_Serial).AlarmHumiEnable

                'CH1Temp-----
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Low2 = DalreFenFG2.Devices(_Serial).AlarmTempLo
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).High2 = DalreFenFG2.Devices(_Serial).AlarmTempHi
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Hysterese2 = DalreFenFG2.Devices(_Serial).AlarmTempHyst

                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Enable2 = DalreFenFG2.Devices(_Serial).AlarmTempEnable


                'CH1Calc-----
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Low3 = DalreFenFG2.Devices(_Serial).AlarmCalcLo
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).High3 = DalreFenFG2.Devices(_Serial).AlarmCalcHi
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Hysterese3 = DalreFenFG2.Devices(_Serial).AlarmCalcHyst
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Enable3 = DalreFenFG2.Devices(_Serial).AlarmCalcEnable

                'CH2CO2-----
                Var.StrMyUnitDB(INI_Index).AlarmSettings(1).Low1 = DalreFenFG2.Devices(_Serial).AlarmCO2Lo
                Var.StrMyUnitDB(INI_Index).AlarmSettings(1).High1 = DalreFenFG2.Devices(_Serial).AlarmCO2Hi
                Var.StrMyUnitDB(INI_Index).AlarmSettings(1).Hysterese1 = DalreFenFG2.Devices(_Serial).AlarmCO2Hyst
                Var.StrMyUnitDB(INI_Index).AlarmSettings(1).Enable1 = DalreFenFG2.Devices(_Serial).AlarmCO2Enable

                pbProgress.Visible = False
                lblStatus.Text = LNG("$002OK")
                ' After a successful write the form matches the DeviceInfo, so Adopt is disabled
                ' until the next edit.
                btAdopt.Enabled = False
                'Save and close if requested
                If closeAfter Then
                    ' Closing happens only when OK started the write; Adopt leaves the form open
                    ' with the OK status text.
                    DialogResult = System.Windows.Forms.DialogResult.OK
                    Var.refeshTreeView = True
                    Me.Close()
                End If
            Else
                'Error while programming parameters
                _ProgrammingPending = True
                ' The DeviceInfo keeps the form values, so the pending flag is what makes the next
                ' check report programming as needed.
                pbProgress.Visible = False
                lblStatus.Text = LNG("$150Error")
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Determines if any parameter has been changed which requires programmming
    ''' </summary>
    ''' <returns></returns>
    Private Function CheckProgrammingRequired() As Boolean
        ' These fields decide whether the device is written: the write protection toggle, an
        ' unfinished earlier write, description, live mode, enable, low, high and hysteresis for
        ' humidity, temperature, calculation and CO2, the calculation type and the pressure constant.
        If _WriteProtectionChanged OrElse _ProgrammingPending Then Return True

        'Description
        If DalreFenFG2.Devices(_Serial).Description <> Me.txtDeviceDescription.Text Then Return True

        'Livemod
        If DalreFenFG2.Devices(_Serial).LiveMode <> Me.cbLiveMode.SelectedIndex Then Return True

        'CH1-Humidity
        If DalreFenFG2.Devices(_Serial).AlarmHumiEnable <> Me.cbHumiAlarmEn.Checked Then Return True
        ' Each comparison converts the text with RoVal as CheckWriteData does, so it compares the
        ' number that would be stored, not the raw text.
        If DalreFenFG2.Devices(_Serial).AlarmHumiLo <> Var.RoVal(Me.txtHumiLo.Text) Then Return True
        If DalreFenFG2.Devices(_Serial).AlarmHumiHi <> Var.RoVal(Me.txtHumiHi.Text) Then Return True
        If DalreFenFG2.Devices(_Serial).AlarmHumiHyst <> Var.RoVal(Me.txtHumiHyst.Text) Then Return True

        'CH1-Temp
        If DalreFenFG2.Devices(_Serial).AlarmTempEnable <> Me.cbTempAlarmEn.Checked Then Return True
        If DalreFenFG2.Devices(_Serial).AlarmTempLo <> Var.RoVal(Me.txtTempLo.Text) Then Return True
        If DalreFenFG2.Devices(_Serial).AlarmTempHi <> Var.RoVal(Me.txtTempHi.Text) Then Return True
        If DalreFenFG2.Devices(_Serial).AlarmTempHyst <> Var.RoVal(Me.txtTempHyst.Text) Then Return True

        'CH1-Calc
        If DalreFenFG2.Devices(_Serial).AlarmCalcEnable <> Me.cbCalcAlarmEn.Checked Then Return True
        If DalreFenFG2.Devices(_Serial).AlarmCalcLo <> Var.RoVal(Me.txtCalcLo.Text) Then Return True
        If DalreFenFG2.Devices(_Serial).AlarmCalcHi <> Var.RoVal(Me.txtCalcHi.Text) Then Return True
        If DalreFenFG2.Devices(_Serial).AlarmCalcHyst <> Var.RoVal(Me.txtCalcHyst.Text) Then Return True
        ' The calculation type is compared as a list position against the stored value, just as
        ' CheckWriteData stores it.
        If DalreFenFG2.Devices(_Serial).Calculation <> Me.cbCalc.SelectedIndex Then Return True
        If DalreFenFG2.Devices(_Serial).PressureConst <> Var.RoVal(Me.txtPressure.Text) Then Return True

        'CH2-CO2

        If DalreFenFG2.Devices(_Serial).AlarmCO2Enable <> Me.cbCO2AlarmEn.Checked Then Return True
        If DalreFenFG2.Devices(_Serial).AlarmCO2Lo <> Var.RoVal(Me.tbCO2AlLow.Text) Then Return True
        If DalreFenFG2.Devices(_Serial).AlarmCO2Hi <> Var.RoVal(Me.tbCO2AlHi.Text) Then Return True
        If DalreFenFG2.Devices(_Serial).AlarmCO2Hyst <> Var.RoVal(Me.tbCO2AlHy.Text) Then Return True

        ' Reached only when every listed field matches and neither flag is set.
        Return False
    End Function
	
    ''' <summary>
    ''' On Klick cancel exit Form
    ''' </summary>
    ''' <param name="sender">affected object</param>
    ''' <param name="e">arguments</param>
    ''' <remarks>switch form exit</remarks>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Nothing is sent to the device, but a protection change made through the link stays set
        ' in the in-memory DeviceInfo.
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Start View Protokoll
    ''' </summary>
    ''' <param name="sender">affected object</param>
    ''' <param name="e">arguments</param>
    ''' <remarks>H4 start display Protokoll File</remarks>
    Private Sub tsmProtokoll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmProtokoll.Click
        Try
            ' False means no user events are written; an empty string comes back when generation
            ' failed, so no viewer is opened.
            Dim PCfile As String = GenerateProtocoll(False)

            If PCfile > "" Then
                Dim f As New frmShowTextFile(PCfile)
                f.Show()
                ' The owner is set after Show, so the viewer belongs to the main window instead of
                ' this dialog.
                f.Owner = frmMain.GetMainRef
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Display Hilfe
    ''' </summary>
    ''' <param name="sender">affected object</param>
    ''' <param name="e">arguments</param>
    ''' <remarks>H4 start Hilfe</remarks>
    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        ' Opens the help topic chosen by the category value.
        Hw4Help.ShowDocument(Hw4Help.Category.Properties_HC2LOGRC)
    End Sub
    ''' <summary>
    ''' H4 start about
    ''' </summary>
    ''' <param name="sender">affected object</param>
    ''' <param name="e">arguments</param>
    ''' <remarks></remarks>
    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim AboutBox As New frmabout
        ' The about box is shown modally and disposed as soon as it closes.
        AboutBox.ShowDialog()
        AboutBox.Dispose()
    End Sub
    ''' <summary>
    ''' show data. Read by monitoring thread.
    ''' </summary>
    ''' <param name="sender">affected object</param>
    ''' <param name="e">arguments</param>
    ''' <remarks></remarks>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Each tick only reads values already stored in the dictionary; no device communication
        ' happens here.
        Try
            ShowDeviceTime()
            ShowPT1000Temp()
            ShowCO2()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Change write protection
    ''' </summary>
    ''' <param name="sender">affected object</param>
    ''' <param name="e">arguments</param>
    ''' <remarks>on click on protection</remarks>
    Private Sub llChangeWriteProtection_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llChangeWriteProtection.LinkClicked
        Try
            Dim PW As String

            ' Switching protection on needs only a confirmation, but switching it off needs the
            ' password checked by CheckAccessCode. Both branches change only the DeviceInfo and
            ' the label, and the device receives the change on the next programming.
            If Not DalreFenFG2.Devices(_Serial).WriteProtection Then
                'Not protected
                If MsgBox(LNG("$072Aktivieren?"), MsgBoxStyle.Question Or MsgBoxStyle.YesNo, LNG("$069Schreibschutz aktivieren")) = MsgBoxResult.Yes Then

                    DalreFenFG2.Devices(_Serial).WriteProtection = True
                    ' This forces CheckProgrammingRequired to return True, but Adopt is not
                    ' re-enabled here; it follows the next CheckChanged call.
                    _WriteProtectionChanged = True
                    lblProtection.Text = LNG("$005Ein")
                End If
            Else
                'Protected change
                PW = ProtectionInputBox.InputBox(LNG("$068Passwort eingeben"), LNG("$070Schreibschutz aufheben"), 8, False).Trim

                If PW > "" Then
                    If DalreFenFG2.CheckAccessCode(_Serial, PW) Then
                        ' The password is verified against the device before the flag is cleared
                        ' locally.
                        DalreFenFG2.Devices(_Serial).WriteProtection = False
                        _WriteProtectionChanged = True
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
    ''' Exit with (x)
    ''' </summary>
    ''' <param name="sender">affected object</param>
    ''' <param name="e">arguments</param>
    ''' <remarks>Do exit be Klick (x) an der windows </remarks>
    Private Sub tsmClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClose.Click
        ' Same effect as the Cancel button.
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' On click Justieren
    ''' </summary>
    ''' <param name="sender">affected object</param>
    ''' <param name="e">arguments</param>
    ''' <remarks></remarks>
    Private Sub llAdjustTemp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llAdjustTemp.LinkClicked
        ' The allowed reference range is -40 to 85 °C; in °F mode both limits are converted,
        ' giving -40 * 1.8 + 32 = -40 and 85 * 1.8 + 32 = 185.
        Try
            If Not CheckWriteProtection() Then Exit Sub

            Dim Tmin As Integer = -40
            Dim Tmax As Integer = 85

            If IniFile.StrHW4Set.bUnitTemperature = 1 Then 'if °F Then
                Tmin = CInt(Tmin * 1.8 + 32)
                Tmax = CInt(Tmax * 1.8 + 32)
            End If


            'Check data
            If tbTempAdjustIn.Text = "" Then
                ' The empty case gets the same tooltip as invalid text, but CheckFloat is never
                ' reached for it.
                ShowToolTip(LNG("$139Referenzwert ungültig"), tbTempAdjustIn)
                Exit Sub
            End If

            ' Only plain decimal text passes, so RoVal below never sees exponent or sign variants.
            If Not CheckFloat(tbTempAdjustIn.Text) Then
                ShowToolTip(LNG("$139Referenzwert ungültig"), tbTempAdjustIn)
                Exit Sub
            End If

            ' The same RoVal conversion is used again in AdjustTempRunnable, so the value checked
            ' here is the one applied there.
            If Var.RoVal(tbTempAdjustIn.Text) < Tmin Then
                ShowToolTip(LNG("$139Referenzwert ungültig") & String.Format(" (< {0})", Tmin), tbTempAdjustIn)
                Exit Sub
            End If

            If Var.RoVal(tbTempAdjustIn.Text) > Tmax Then
                ShowToolTip(LNG("$139Referenzwert ungültig") & String.Format(" (> {0})", Tmax), tbTempAdjustIn)
                Exit Sub
            End If

            ' Feedback is shown before the worker thread starts; one of the End methods or
            ' EndTempAdjustFailed resets it.
            pbProgress.Visible = True
            Cursor = Cursors.WaitCursor

            'GPL2Programming disable to avoid event in this time
            llAdjustTemp.Visible = False
            llResetTempAdjust.Visible = False

            ' The thread reads the reference text and _LastOkayTempValue itself when it starts.
            Dim thread As New Threading.Thread(AddressOf AdjustTempRunnable)
            thread.Start()

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Works out the sensor offset from the last shown reading and the entered reference, adds it
    ''' to the stored offset, programs the device and restores the old offset if that fails.
    ''' </summary>
    Private Sub AdjustTempRunnable()
        Try
            Dim refTemp As Single = Var.RoVal(tbTempAdjustIn.Text)
            Dim lastTemp As Single = _LastOkayTempValue

            If IniFile.StrHW4Set.bUnitTemperature = 1 Then  'If °F Then
                ' _LastOkayTempValue is kept in the display unit, so in °F mode both values are
                ' converted back. Example: 74.12 °F becomes 23.40 °C. Only the local copy is
                ' converted, so the field keeps the display unit.
                refTemp = CSng((refTemp - 32.0F) / 1.8)
                lastTemp = CSng((lastTemp - 32.0F) / 1.8)
            End If

            ' Measured minus reference; for example a reading of 23.46 and a reference of 23.00
            ' give 0.46, which is rounded to two decimals on the next step.
            Dim offset As Single = lastTemp - refTemp

            'Round to 2 decimals (to discard inaccuracy)
            offset = CSng(Math.Round(CDbl(offset), 2))

            'Stop Monitoring
            DalreFenFG2.AbortMonitoring()

            ' The old offset is kept so a failed write leaves the DeviceInfo matching the device.
            Dim oldOffset As Single = DalreFenFG2.Devices(_Serial).TempOffset
            ' The difference is added to the existing offset instead of replacing it; for example
            ' an old offset of 0.10 plus 0.46 gives 0.56.
            DalreFenFG2.Devices(_Serial).TempOffset += offset

            If Not DalreFenFG2.ProgramParameters(_Serial) Then
                DalreFenFG2.Devices(_Serial).TempOffset = oldOffset
                Me.Invoke(New MethodInvoker(AddressOf EndTempAdjustFailed))
                Exit Sub
            End If

            ' Only reached when programming succeeded; the failure path has already returned.
            Me.Invoke(New MethodInvoker(AddressOf EndTempAdjust))
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after a successful adjustment; it logs the event, clears the input and
    ''' restores both links.
    ''' </summary>
    Private Sub EndTempAdjust()
        Try
            Var.INI.WriteUserEvt(Now, Userevent.deUserEvent_AdjustOkNameSNr, String.Format("{0} {1:X}", DalreFenFG2.Devices(_Serial).DeviceName, _Serial, "X"))
            pbProgress.Visible = False
            tbTempAdjustIn.Text = ""
            Cursor = Cursors.Default
            llAdjustTemp.Visible = True
            llResetTempAdjust.Visible = True
            MsgBox(LNG("$140JustierungOkay"), MsgBoxStyle.OkOnly, LNG("$133Justiern"))
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
	
    ''' <summary>
    ''' Resets the temperature offset without a reference value; the input box is cleared first.
    ''' </summary>
    Private Sub llResetTempAdjust_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llResetTempAdjust.LinkClicked
        Try
            If Not CheckWriteProtection() Then Exit Sub

            tbTempAdjustIn.Text = ""

            pbProgress.Visible = True
            Cursor = Cursors.WaitCursor

            'GPL2Programming disable to avoid event in this time
            llAdjustTemp.Visible = False
            llResetTempAdjust.Visible = False
            Dim thread As New Threading.Thread(AddressOf ResetTempAdjustRunnable)
            thread.Start()

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the offset to zero and programs the device, restoring the previous offset in the
    ''' DeviceInfo if the write fails.
    ''' </summary>
    Private Sub ResetTempAdjustRunnable()
        Try
            'Stop Monitoring
            DalreFenFG2.AbortMonitoring()

            Dim oldOffset As Single = DalreFenFG2.Devices(_Serial).TempOffset
            DalreFenFG2.Devices(_Serial).TempOffset = 0

            If Not DalreFenFG2.ProgramParameters(_Serial) Then
                DalreFenFG2.Devices(_Serial).TempOffset = oldOffset
                Me.Invoke(New MethodInvoker(AddressOf EndTempAdjustFailed))
                Exit Sub
            End If

            Me.Invoke(New MethodInvoker(AddressOf EndResetTempAdjust))
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the reset confirmation and restores both temperature links.
    ''' </summary>
    Private Sub EndResetTempAdjust()
        Try
            Var.INI.WriteUserEvt(Now, Userevent.deUserEvent_AdjustResetNameSNr, String.Format("{0} {1:X}", DalreFenFG2.Devices(_Serial).DeviceName, _Serial, "X"))
            pbProgress.Visible = False
            Cursor = Cursors.Default
            llAdjustTemp.Visible = True
            llResetTempAdjust.Visible = True
            MsgBox(LNG("$141DefaultWerteWiederhergestellt"), MsgBoxStyle.OkOnly, LNG("$134Justiern"))
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by temperature adjustment, the reset and CO2 adjustment; it makes all three links
    ''' visible again, because the caller had hidden either the temperature links or the CO2 link.
    ''' </summary>
    Private Sub EndTempAdjustFailed()
        Try
            pbProgress.Visible = False
            Cursor = Cursors.Default
            llAdjustTemp.Visible = True
            llResetTempAdjust.Visible = True
            llAdjustCO2.Visible = True
            MsgBox(Var.INI.ReadLanguageFile("[HW4.Main]", "000041"), MsgBoxStyle.Critical)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The CO2 reference must be a whole number from 0 to 4000 inclusive; for example "400" is
    ''' accepted, while "400.5" fails TryParse and "4001" fails the range test.
    ''' </summary>
    Private Sub llAdjustCO2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llAdjustCO2.LinkClicked
        Try
            If Not CheckWriteProtection() Then Exit Sub

            Dim strVal As String = tbCO2AdjRefValue.Text
            Dim value As Integer = 0

            'Check data
            If String.IsNullOrEmpty(strVal) Then
                ShowToolTip(LNG("$139Referenzwert ungültig"), tbCO2AdjRefValue)
                Exit Sub
            End If

            If Not Integer.TryParse(strVal, value) Then
                ShowToolTip(LNG("$139Referenzwert ungültig"), tbCO2AdjRefValue)
                Exit Sub
            End If

            ' Or evaluates both tests; either one alone rejects the value.
            If value < 0 Or value > 4000 Then
                ShowToolTip(LNG("$139Referenzwert ungültig"), tbCO2AdjRefValue)
                Exit Sub
            End If

            pbProgress.Visible = True
            Cursor = Cursors.WaitCursor

            'GPL2Programming disable to avoid event in this time
            llAdjustCO2.Visible = False
            ' The validated integer is boxed for the thread start and unboxed with CInt in
            ' AdjustCO2Runnable.
            Dim thread As New Threading.Thread(AddressOf AdjustCO2Runnable)
            thread.Start(value)

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Hands the reference value to the device layer's CO2 adjustment; unlike the temperature path,
    ''' no DeviceInfo field is changed or restored here.
    ''' </summary>
    Private Sub AdjustCO2Runnable(ByVal param As Object)
        Try
            Dim refValue As Integer = CInt(param)

            'Stop Monitoring
            DalreFenFG2.AbortMonitoring()

            ' Success and failure are both reported through Invoke, so the UI is updated only on
            ' the UI thread.
            If DalreFenFG2.AdjustCO2(_Serial, refValue) Then
                Me.Invoke(New MethodInvoker(AddressOf EndCO2Adjust))
            Else
                Me.Invoke(New MethodInvoker(AddressOf EndTempAdjustFailed))
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Writes user event 354 with the device name and hex serial, clears the input and shows the
    ''' CO2 link again.
    ''' </summary>
    Private Sub EndCO2Adjust()
        Try
            Var.INI.WriteUserEvt(Now, 354, String.Format("{0} {1:X}", DalreFenFG2.Devices(_Serial).DeviceName, _Serial, "X"))
            pbProgress.Visible = False
            tbCO2AdjRefValue.Text = ""
            Cursor = Cursors.Default
            llAdjustCO2.Visible = True
            MsgBox(LNG("$148JustierungOkay"), MsgBoxStyle.OkOnly, LNG("$133Justiern"))
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Change Language from Form from Language file
    ''' </summary>
    ''' <param name="Contr"></param>
    ''' <remarks></remarks>
    Private Sub InitLanguage(ByVal Contr As Control)
        Try
            ' The Tag holds a language number; for example a Tag of 12 is looked up as "000012" in
            ' the form's language section.
            If Val(Contr.Tag) > 0 Then
                'Tag ist die Nummer in der Textdatei frmGPL
                Dim S As String = Var.INI.ReadLanguageFile("[form.GPL]", Format(Val(Contr.Tag), "000000"))
                ' An empty lookup keeps the designer text.
                If S > "" Then Contr.Text = S
            End If

            ' Walks nested controls depth-first; menu items and tree nodes are not in Controls, so
            ' the two checks below handle them.
            If Contr.Controls.Count > 0 Then
                For Each subContr As Control In Contr.Controls
                    InitLanguage(subContr)
                Next
            End If
            ' The type test is an exact match, so a subclass of MenuStrip or TreeView is not
            ' handled here.
            If Contr.GetType Is GetType(MenuStrip) Then
                Dim MenuS As MenuStrip = CType(Contr, MenuStrip)
                For Each MyMenu As ToolStripMenuItem In MenuS.Items
                    InitMenu(MyMenu)
                Next
            End If
            If Contr.GetType Is GetType(TreeView) Then
                Dim MyTree As TreeView = CType(Contr, TreeView)
                For Each MyNode As TreeNode In MyTree.Nodes
                    InitTreeNode(MyNode)
                Next
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)


        End Try

    End Sub
    ''' <summary>
    ''' Read Language Tree View
    ''' </summary>
    ''' <param name="Node"></param>
    ''' <remarks>Subfunktion Init Tree View</remarks>
    Private Sub InitTreeNode(ByVal Node As TreeNode)
        Try
            'Tag ist die Nummer in der Textdatei frmGPL 
            If Val(Node.Tag) > 0 Then
                Dim S As String = Var.INI.ReadLanguageFile("[form.GPL]", Format(Val(Node.Tag), "000000"))
                If S > "" Then Node.Text = S
            End If

            ' Child nodes are translated recursively with the same Tag rule.
            For Each subNode As TreeNode In Node.Nodes
                InitTreeNode(subNode)
            Next

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)

        End Try
    End Sub
    ''' <summary>
    ''' Read Language Menu
    ''' </summary>
    ''' <param name="Menu"></param>
    ''' <remarks>Subfunktion Init Language Menu</remarks>
    Private Sub InitMenu(ByVal Menu As ToolStripMenuItem)
        Try
            'Tag ist die Nummer in der Textdatei frmGPL 
            If Val(Menu.Tag) > 0 Then
                Dim S As String = Var.INI.ReadLanguageFile("[form.GPL]", Format(Val(Menu.Tag), "000000"))
                If S > "" Then Menu.Text = S
            End If

            For Each dropDownMenuItem As ToolStripItem In Menu.DropDownItems
                ' Only menu items are translated; separators and other ToolStripItem kinds in the
                ' drop-down are skipped.
                If dropDownMenuItem.GetType Is GetType(System.Windows.Forms.ToolStripMenuItem) Then
                    InitMenu(CType(dropDownMenuItem, ToolStripMenuItem))

                End If
            Next

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Reads characters 1 to 3 as the language number; for example "$065erfolgreich" gives 65 and
    ''' the key "000065". A number of 0 skips the lookup, and text shorter than four characters
    ''' throws and returns "???".
    ''' </summary>
    Private Function LNG(ByVal TextConst As String) As String
        Try
            Dim Zahl As Integer = CInt(Val(TextConst.Substring(1, 3)))
            If Zahl > 0 Then
                LNG = Var.INI.ReadLanguageFile("[form.GPL]", Format(Zahl, "000000"))
            End If

            ' Fallback drops the "$" and the three digits. Example: "$065erfolgreich"
            ' becomes "erfolgreich".
            If LNG = "" Then LNG = TextConst.Remove(0, 4)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            LNG = "???"
        End Try
    End Function


    ''' <summary>
    '''Check Make new Protoklls file
    ''' </summary>
    ''' <remarks>create for MMrt Units</remarks>
    Private Sub CheckMakeProtokoll()
        Try

            ' erstellen SystemProtokoll

            If IniFile.StrHW4Set.bNewUnitProcollOpen Or IniFile.StrHW4Set.bNewUnitProcoll Then

                ' The Boolean passed is whether the file should be kept, which also decides
                ' whether GenerateProtocoll logs user events.
                Dim sFilePro As String = GenerateProtocoll(IniFile.StrHW4Set.bNewUnitProcoll)

                ' Aufruf Aufzeichnunge
                If IniFile.StrHW4Set.bNewUnitProcollOpen Then

                    Dim fPro As New frmShowTextFile(sFilePro)
                    fPro.Show()

                    'Mall umstellung MDI zu oberformen 
                    fPro.Owner = frmMain.GetMainRef

                End If

                ' The file is deleted when it was created only for viewing.
                If Not IniFile.StrHW4Set.bNewUnitProcoll Then

                    'Loeschen File
                    Dim fiPro As New IO.FileInfo(sFilePro)
                    ' Blocks the calling thread for one second; here that is the UI thread,
                    ' because EndProgramming calls this method.
                    Threading.Thread.Sleep(1000)

                    If fiPro.Exists Then
                        ' GenerateProtocoll marks the file read-only, and File.Delete refuses
                        ' read-only files, so the attribute is reset first.
                        fiPro.Attributes = IO.FileAttributes.Normal
                    End If
                    System.IO.File.Delete(sFilePro)

                End If

            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Generate new GPL Protokoll
    ''' </summary>
    ''' <param name="UserEvent">Option</param>
    ''' <returns>True on sucess.</returns>
    ''' <remarks>Generate GPL Protokoll as Doc oder Txt Datei wing Ini Sebtting</remarks>
    Private Function GenerateProtocoll(ByVal UserEvent As Boolean) As String
        ' Writes a protocol of the current device settings to a new numbered file, adds a
        ' checksum, marks the file read-only and returns its path, or "" on any error.
        Try

            GenerateProtocoll = ""
            Dim s As String = ""

            ' The name is the serial text plus "_CNF"; the loop below appends "_" and the first
            ' free number, for example "12345_CNF_0.txt" and then "12345_CNF_1.txt".
            Dim Dateiname As String = IniFile.StrUnit(INI_Index).sUnitSerialNumber & "_CNF"
            Dim extension As String
            If IniFile.StrHW4Set.sNewProtocoOpenWith = "DOC" Then
                extension = ".doc"
            Else
                extension = ".txt"
            End If
            Dim Organization As String = IniFile.StrHW4Set.sDefaultPathProtokollFile & "\"
            Dim Value As Integer

            For Value = 0 To 99999
                ' Str puts a leading space before non-negative numbers, so Trim is needed; for
                ' example Str(7) gives " 7".
                Dim t As String = Str(Value).Trim
                s = Organization & Dateiname & "_" & t & extension
                ' If every number up to 99999 exists, the loop ends with the name for 99999, which
                ' is already taken.
                If Not System.IO.File.Exists(s) Then
                    Exit For
                End If
            Next

            'Fu Zeilenvorschub
            Dim fs As System.IO.StreamWriter
            ' False means overwrite instead of append; the text uses the system default encoding.
            fs = New System.IO.StreamWriter(s, False, System.Text.Encoding.Default)
            ' The inner Finally closes the writer even when a write fails; the outer Catch then
            ' returns "".
            Try

            'Header
            fs.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000000"))
            fs.WriteLine("__________________________________________________")

            'Info
            fs.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000010"))
            ' Date and time use the long formats of the current culture.
            fs.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000011") & Format(Now, "Long date"))
            fs.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000012") & Format(Now, "Long time"))


            'Write Content Data Tab1 System info
            If DalreFenFG2.Devices.ContainsKey(_Serial) Then
                Dim di As DalreFenFG2.DeviceInfo = DalreFenFG2.Devices(_Serial)

                fs.WriteLine("__________________________________________________")
                fs.WriteLine(LNG("$030SystemInfo"))
                fs.WriteLine(LNG("$040Gerät") & " : " & di.DeviceName)
                fs.WriteLine(LNG("$041Version") & " : " & CStr(di.Version))
                fs.WriteLine(LNG("$042Serienummer") & " : " & CStr(di.Serial))
                ' Protection, battery and signal come from the labels, so the file shows exactly
                ' what the form shows.
                fs.WriteLine(LNG("$067Schreibschutz") & " : " & Me.lblProtection.Text)
                fs.WriteLine(LNG("$043Batterie") & " : " & lblBattery.Text)
                fs.WriteLine(LNG("$044Feldstärke") & " : " & Me.lblRssi.Text)

                fs.WriteLine("__________________________________________________")
                fs.WriteLine(LNG("$035Einstellungen"))

                fs.WriteLine(LNG("$045Beschreibung") & " : " & di.Description)
                ' Live mode and calculation come from the combos; a combo with no selection makes
                ' ToString throw, and the function returns "".
                fs.WriteLine(LNG("$047LiveMode") & " : " & Me.cbLiveMode.SelectedItem.ToString)
                fs.WriteLine(LNG("$054Druck") & " : " & Me.txtPressure.Text)
                fs.WriteLine(LNG("$055Berechnung") & " : " & Me.cbCalc.SelectedItem.ToString)

                fs.WriteLine(LNG("$048Limiten"))

                ' Sections follow the same channel rules as InitForm: the calculated value is
                ' listed under the humidity channel, and each disabled alarm is reduced to one
                ' line with "-".
                If di.TempChannelIndex <> -1 Then
                    If di.AlarmTempEnable Then
                        fs.WriteLine(LNG("$050Temp") & " " & LNG("$056Low") & " : " & CStr(di.AlarmTempLo))
                        fs.WriteLine(LNG("$050Temp") & " " & LNG("$057Hi") & " : " & CStr(di.AlarmTempHi))
                        fs.WriteLine(LNG("$050Temp") & " " & LNG("$058Hys") & " : " & CStr(di.AlarmTempHyst))
                    Else
                        fs.WriteLine(LNG("$050Temp") & " : -")
                    End If
                End If
                If di.HumiChannelIndex <> -1 Then
                    If di.AlarmHumiEnable Then
                        fs.WriteLine(LNG("$049Feuchte") & " " & LNG("$056Low") & " : " & CStr(di.AlarmHumiLo))
                        fs.WriteLine(LNG("$049Feuchte") & " " & LNG("$057Hi") & " : " & CStr(di.AlarmHumiHi))
                        fs.WriteLine(LNG("$049Feuchte") & " " & LNG("$058Hys") & " : " & CStr(di.AlarmHumiHyst))
                    Else
                        fs.WriteLine(LNG("$049Feuchte") & " : -")
                    End If

                    If di.AlarmCalcEnable Then
                        fs.WriteLine(LNG("$055Calc") & " " & LNG("$056Low") & " : " & CStr(di.AlarmCalcLo))
                        fs.WriteLine(LNG("$055Calc") & " " & LNG("$057Hi") & " : " & CStr(di.AlarmCalcHi))
                        fs.WriteLine(LNG("$055Calc") & " " & LNG("$058Hys") & " : " & CStr(di.AlarmCalcHyst))
                    Else
                        fs.WriteLine(LNG("$055Calc") & " : -")
                    End If

                End If

                If di.CO2ChannelIndex <> -1 Then
                    If di.AlarmCO2Enable Then
                        fs.WriteLine(LNG("$144CO2") & " " & LNG("$056Low") & " : " & CStr(di.AlarmCO2Lo))
                        fs.WriteLine(LNG("$144CO2") & " " & LNG("$057Hi") & " : " & CStr(di.AlarmCO2Hi))
                        fs.WriteLine(LNG("$144CO2") & " " & LNG("$058Hys") & " : " & CStr(di.AlarmCO2Hyst))
                    Else
                        fs.WriteLine(LNG("$144CO2") & " : -")
                    End If

                End If
            End If

            'Software Version
            fs.WriteLine("__________________________________________________")
            fs.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000022") & Var.sMeName)
            fs.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000023") & Var.sMeDescript)
            fs.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000026"))
            fs.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000015") & Var.GetHW4Version)
            ' License ID and serial are zero-padded; for example ID 7 and serial 1234 give "07
            ' 00001234".
            fs.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000028") & Format(IniFile.StrLiscense.ByLiscenseID, "00") & " " & Format(IniFile.StrLiscense.lLiscenseSNR, "00000000"))

            ' Userebene
            If IniFile.StrHW4Set.bUserControl Then
                fs.WriteLine("__________________________________________________")
                fs.WriteLine(Var.INI.ReadLanguageFile("[form.optionHW4]", "000319"))
                ' Writes the path of this year's user event file, with the year padded to four
                ' digits.
                fs.WriteLine(IniFile.StrHW4Set.sDefaultPathSEventUserFile & "\HW4USER_" & Format(Now.Year, "0000") & ".evt")
            End If

            'Footer
            fs.WriteLine("__________________________________________________")
            fs.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000031"))
            Finally
                fs.Close()
            End Try

            Dim ChkS As String
            ' The checksum is added after the writer is closed and before the file becomes
            ' read-only; its return value is logged below.
            ChkS = Var.INI.AddChkSum(s, False)

            Dim fi As IO.FileInfo

            fi = New IO.FileInfo(s)
            If fi.Exists Then
                ' The read-only attribute is why CheckMakeProtokoll has to reset it before
                ' deleting.
                fi.Attributes = IO.FileAttributes.ReadOnly
            End If
            ' Two user events are written: the file path and the checksum.
            If UserEvent Then

                'Eintrag in der SystemUser-Date HW4USER_YYYY(akt).evt
                Var.INI.WriteUserEvt(Now, IniFile.UserEvent.deUserEvent_ProtocolFileCreate, s)
                'Eintrag in der SystemUser-Date HW4USER_YYYY(akt).evt
                Var.INI.WriteUserEvt(Now, IniFile.UserEvent.deUserEvent_NewFileChkSum, ChkS)

            End If

            'Eintag in array PC_
            GenerateProtocoll = s


        Catch ex As Exception
            ' Any failure, including file access errors, yields an empty path, which callers test
            ' before opening a viewer.
            GenerateProtocoll = ""
            Var.Event_Logg(ex.Message, ex.StackTrace)

        End Try
    End Function

 
    ''' <summary>
    ''' Update Device FwareWare
    ''' </summary>
    ''' <param name="sender">affected object</param>
    ''' <param name="e">arguments</param>
    ''' <remarks>on click from Extras Menu</remarks>
    Private Sub tsmUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmUpdate.Click
        ' Lets the user pick a .bin file, checks its name against the device type and dongle
        ' frequency, and starts the update on a worker thread.
        Try
            Dim ofd As New OpenFileDialog
            ofd.Filter = "Firmware (*.bin)|*.bin;"
            If ofd.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                Dim fileName As String = ofd.FileName
                ' Only the file name is checked, not the folder it comes from.
                If Not CheckFirmwareFileName(IO.Path.GetFileName(fileName)) Then
                    lblStatus.Text = LNG("$135Ungültige Datei")
                    lblStatus.Visible = True

                    Exit Sub
                End If

                If DalreFenFG2.Devices.ContainsKey(_Serial) Then

                    Cursor = Cursors.WaitCursor

                    pbProgress.Visible = True
                    ' EndUpdate only hides the bar, so the Marquee style stays set for later uses
                    ' of pbProgress.
                    pbProgress.Style = ProgressBarStyle.Marquee
                    lblStatus.Text = LNG("$136Update durchführen")
                    lblStatus.Visible = True

                    ' The lambda reads _Serial when the thread runs and captures the chosen file
                    ' name.
                    Dim thread As New Threading.Thread(Sub()
                                                           UpdateRunnable(_Serial, fileName)
                                                       End Sub)
                    thread.Start()

                End If

            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Tries the firmware update at most twice, 500 ms apart; for example a failure at count 0
    ''' waits, a failure at count 1 waits again and the loop ends at 2. The Finally reports the
    ''' result on the UI thread in every case.
    ''' </summary>
    Private Sub UpdateRunnable(ByVal serial As UInteger, ByVal fileName As String)
        Dim result As Boolean = False

        Try
            Dim count As Integer = 0
            'Stop Monitoring
            DalreFenFG2.AbortMonitoring()

            While count < 2
                result = DalreFenFG2.UpdateDeviceFirmware(serial, fileName)
                If result Then
                    ' ReadData runs on this worker thread and refreshes the DeviceInfo, including
                    ' the version EndUpdate shows, before the result is reported.
                    ReadData()
                    Exit While
                End If
                Thread.Sleep(500)
                count += 1
            End While

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        Finally
            ' Because this is in Finally, EndUpdate runs even after an exception, then with the
            ' last value of result.
            Me.Invoke(New MethodInvoker(Sub()
                                            EndUpdate(result)
                                        End Sub))
        End Try
    End Sub

    ''' <summary>
    ''' On success the version is read again from the DeviceInfo refreshed by ReadData, and a user
    ''' event records the reflash.
    ''' </summary>
    Private Sub EndUpdate(ByVal result As Boolean)
        If result Then
            lblStatus.Text = LNG("$137Update okay")
            lblDeviceVersionData.Text = String.Format("V{0:0.0}", DalreFenFG2.Devices(_Serial).Version)

            'Write in User file evt
            Var.INI.WriteUserEvt(Now, Userevent.deUserEvent_ReflashedOk, String.Format("{0} {1:X}", DalreFenFG2.Devices(_Serial).DeviceName, _Serial))
        Else
            lblStatus.Text = LNG("$138Update fehler")
        End If

        pbProgress.Visible = False
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Expects underscore-separated parts: "device", a type part, then a frequency part. For
    ''' example "Device_hc2_433_v1.bin" splits into "Device", "hc2", "433" and "v1.bin" and passes
    ''' for an HLRCB device on a 433 MHz dongle.
    ''' </summary>
    Private Function CheckFirmwareFileName(ByVal fileName As String) As Boolean
        Try

            Dim fNameParts() As String = fileName.Split("_"c)

            ' Fewer parts than needed make an index access throw, and the Catch returns False.
            If fNameParts(0).ToLower <> "device" Then
                Return False
            End If

            'Check part two
            If DalreFenFG2.Devices(_Serial).Type = JaldaTro.Model.IdentifyEntry.DeviceType.HLRCT Then
                ' HLRCT needs "pt1000" as its second part, HLRCB needs "hc2", and every other type
                ' needs its numeric type value.
                If fNameParts(1).ToLower <> "pt1000" Then
                    Return False
                End If
            ElseIf DalreFenFG2.Devices(_Serial).Type = JaldaTro.Model.IdentifyEntry.DeviceType.HLRCB Then

                If fNameParts(1).ToLower <> "hc2" Then
                    Return False
                End If
            Else
                ' The enum is converted to its number first, so the second part must be that
                ' number as text.
                If fNameParts(1).ToLower <> (CInt(DalreFenFG2.Devices(_Serial).Type)).ToString Then
                    Return False
                End If
            End If

            'Device info holds only type and serial, not the interface frequency
            'so the frequency is read from the usb dongle at the local address
            Dim res As InterfaceEntry.EInterfaceFreq
            ' Looks up the interface that serves this device by the address stored in its
            ' DeviceInfo.
            Dim fg2 As JaldaTro.FG2 = DalreFenFG2.Interfaces(DalreFenFG2.Devices(_Serial).InterfaceAddress)

            If Not fg2 Is Nothing AndAlso Not fg2.InterfaceInfos Is Nothing Then
                ' The frequency is read only for a local address; otherwise res keeps the enum's
                ' default value of zero, and the tests below compare that.
                If DalreFenFG2.Devices(_Serial).InterfaceAddress = "127.0.0.1" Or DalreFenFG2.Devices(_Serial).InterfaceAddress = "localhost" Then
                    res = DalreFenFG2.FreqFromUSBDongle()
                End If
                ' The third part must match the dongle frequency, "433" or "915".
                If res = InterfaceEntry.EInterfaceFreq.F433MHz Then
                    If fNameParts(2).ToLower <> "433" Then
                        Return False
                    End If
                ElseIf res = InterfaceEntry.EInterfaceFreq.F915MHz Then
                    If fNameParts(2).ToLower <> "915" Then
                        Return False
                    End If
                Else
                    ' Any other frequency value rejects the file.
                    Return False
                End If
            Else
                ' Without an interface or its info the frequency cannot be checked, so the file is
                ' rejected.
                Return False
            End If

            Return True
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return False
        End Try
    End Function

End Class
