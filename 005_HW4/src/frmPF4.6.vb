' Holds the device settings dialog's handlers for edit tracking, menu commands, firmware updates
' and combo box setup. Every text, selection and check control found by a recursive walk through
' container controls reports its changes to one handler, which marks the data as changed and
' enables the adopt button according to the user's write right. Menu handlers act directly on the
' shared Device object: they write the serial number, switch the relay, run a firmware update and
' record it. Combo box fillers bind each selector's SelectedValue to PropertiesBinding, and the
' alarm source helpers turn one selected value into the six relay alarm flags and back.
#Region "imports"

Imports System.Windows.Forms
Imports System.Drawing
Imports System
Imports System.Threading.Thread
Imports IxlaVia.DeviceBase
Imports IxlaVia.PF4.DeviceProperties
Imports IxlaVia

Imports System.dATA
Imports System.ComponentModel
Imports System.IO
Imports System.Text.RegularExpressions
#End Region

Partial Public Class frmPF4
	Inherits MyBaseForm

#Region "Class Variables"


#End Region

	Private Sub ShowUnitChangeWarning()
		' A Static local in an instance method keeps its value for the life of this form instance,
		' so the warning appears only the first time per open dialog.
		Static once As Boolean = True
		Try
			If once Then
				MsgBox(LNG("$190Einheiten werden geändert, Eingaben für Alarm und Druck kontrollieren!"), MsgBoxStyle.OkOnly, LNG("$191Einheiten ändern"))
				once = False
			End If
		Catch ex As Exception
			Event_Logg(ex.Message, ex.StackTrace)
		End Try
	End Sub

	Private Sub AddHandlerToControls(ByVal TempControl As Control)

		' Descends only into the listed container types; children of any other container kind get
		' no change handler.
		For	Each TempControl In TempControl.Controls
			If TypeOf TempControl Is TextBox Or _
			   TypeOf TempControl Is MaskedTextBox Or _
			   TypeOf TempControl Is RichTextBox Then
				AddHandler TempControl.TextChanged, AddressOf HandleControlChange
			ElseIf TypeOf TempControl Is ComboBox Then
				AddSpecialHandlerComboBox(CType(TempControl, ComboBox))
			ElseIf TypeOf TempControl Is CheckBox Then
				AddSpecialHandlerCheckBox(CType(TempControl, CheckBox))
			ElseIf TypeOf TempControl Is RadioButton Then
				AddSpecialHandlerRadioButton(CType(TempControl, RadioButton))
			ElseIf TypeOf TempControl Is Panel Or _
				   TypeOf TempControl Is GroupBox Or _
				   TypeOf TempControl Is TabControl Or _
				   TypeOf TempControl Is TabPage Or _
				   TypeOf TempControl Is SplitContainer Or _
				   TypeOf TempControl Is FlowLayoutPanel Or _
				   TypeOf TempControl Is TableLayoutPanel Then
				' Recursion reaches nested layouts such as a GroupBox inside a TabPage inside a
				' TabControl.
				AddHandlerToControls(TempControl)
			End If
		Next

	End Sub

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

	Private Sub HandleControlChange(ByVal sender As Object, ByVal e As EventArgs)

		' Any edit marks the form dirty, but the adopt button is enabled only if the current user
		' holds the write-to-device right.
		DataIsChanged = True
		btAdopt.Enabled = meRight(eUserRights.WriteToDevice)

	End Sub

#Region "Datei Menü"


#Region "Datei | Drucken Reiter"


	Private Sub ProtokollErstellenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProtokollErstellenToolStripMenuItem.Click
		Try
			Dim Protokoll As String = GenerateProtocoll(False)
			' String comparison in VB treats Nothing as empty, so this is true only for a
			' non-empty protocol text.
			If Protokoll > "" Then
				Dim FrmNew As New frmShowTextFile(Protokoll)
				' The window is shown non-modally, so this handler returns immediately and the
				' main form becomes its owner.
				FrmNew.Show()
				FrmNew.Owner = frmMain.GetMainRef
			End If
		Catch ex As Exception
			Event_Logg(ex.Message, ex.StackTrace)
		End Try
	End Sub

#End Region


#End Region


#Region "Menuitems"

	Private Sub SerienummerÄndernToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SerienummerÄndernToolStripMenuItem.Click
		Dim ReadData As String
		' Accepts 1 to 8 digits only; letters, spaces or more than 8 digits fail the match.
		Dim SerialNumberCheck As New Regex("^[0-9]{1,8}$")

		Try
			ReadData = InputBox(LNG("$230Serienummer eingeben (10 Zeichen)") & vbCrLf & LNG("$231Vorsicht, Garantieverlust"))
			If (ReadData = vbNullString) Then Exit Sub

			If SerialNumberCheck.IsMatch(ReadData) = False Then
				' NOK
				MsgBox(LNG("$232ungültige Serienummer (Muss aus 10 Zeichen bestehen)"))
			Else
				' OK
				ReadData = ("00") & ReadData.PadLeft(8, "0"c).Substring(0, 8)
				Device.MFG.SerialNumber = ReadData
				' WRITE_ALL is set before the write so the whole manufacturing record is sent with
				' the new serial number.
				Device.MFG.WriteMode = PF4.DeviceMFG.eWriteMode.WRITE_ALL
				If (Device.Write(Device.MFG, -1)) = AsciiProtocol.eCODE.SUCCESS Then
					MsgBox(LNG("$233Neue Serienummer geschrieben") & ReadData & ")")
					' The INI entry and label change only after the device confirms the write, so
					' a communication error leaves both untouched.
					IniFile.StrUnit(INI_Index).sUnitSerialNumber = ReadData
					lblDeviceSerialData.Text = ReadData

					Device.TestData.Test = PF4.DeviceTest.eTest.SoftwareInit
					' After a successful write a software-init test command is sent to the device.
					Device.TestCommand(Device.TestData, 0)
				Else
					MsgBox(LNG("$234Kommunikationsfehler"))
				End If
			End If
		Catch ex As Exception
			Event_Logg(ex.Message, ex.StackTrace)
		End Try

	End Sub

	Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
		' Device types 50 to 59 and 60 to 69 open different help categories; any other type opens
		' nothing.
		If Device.MFG.DeviceType >= 50 And Device.MFG.DeviceType <= 59 Then
			Hw4Help.ShowDocument(Hw4Help.Category.Properties_PF4)
		ElseIf Device.MFG.DeviceType >= 60 And Device.MFG.DeviceType <= 69 Then
			Hw4Help.ShowDocument(Hw4Help.Category.Properties_HS5)
		End If
	End Sub

	Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
		Dim AboutScreen As New frmabout
		AboutScreen.ShowDialog()
		' A form shown with ShowDialog is not disposed on close, so it is disposed explicitly
		' here.
		AboutScreen.Dispose()
	End Sub

	Private Sub btnCancel_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnCancel.MouseUp
		' The cancel button closes the dialog only while BindingValid is False; otherwise the
		' mouse-up does nothing here.
		If BindingValid = False Then
			DialogResult = System.Windows.Forms.DialogResult.Cancel
			Close()
		End If
	End Sub

	Private Sub llRelaisOn_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llRelaisOn.LinkClicked
		' Hold Relais on
		Device.TestData.Test = PF4.DeviceTest.eTest.SetRelais
		' Parameter "1;" switches the relay on; the off handler sends "0;" with the same test
		' command.
		Device.TestData.Parameter = "1;"
		Device.TestCommand(Device.TestData, 0)
	End Sub

	Private Sub llRelaisOff_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llRelaisOff.LinkClicked
		' Release relay voltage free
		Device.TestData.Test = PF4.DeviceTest.eTest.SetRelais
		Device.TestData.Parameter = "0;"
		Device.TestCommand(Device.TestData, 0)
	End Sub

	Private Sub tsmUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmUpdate.Click
		Dim fDialog As New OpenFileDialog
		Try
			' Stops early if the write-protection check fails, before any warning or file dialog.
			If CheckWriteProtection() = False Then Exit Sub
			If MsgBox(LNG("$201Warnung"), MsgBoxStyle.YesNoCancel, LNG("$202Update")) = MsgBoxResult.Yes Then
				fDialog.Filter = "Firmware (*.HEX;*ROF)|*.HEX;*.ROF;"
				If IniFile.StrHW4Set.DirectoryProperties = "" Then
					fDialog.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
				Else
					fDialog.InitialDirectory = IniFile.StrHW4Set.DirectoryProperties
				End If

				If fDialog.ShowDialog = System.Windows.Forms.DialogResult.OK Then
					' Keeps only the file name; it is used in the log entry.
					Dim fname As String = Path.GetFileName(fDialog.FileName)
					Dim ext As String = Path.GetExtension(fname)
					Dim fcheckHexFileOK As Boolean = False
					' The extension picks the validator: .hex checks the file name, .rof checks
					' the container contents; any other extension leaves the flag False and
					' nothing happens.
					If ext.ToLower.Equals(".hex") Then
						fcheckHexFileOK = checkHexFile(fDialog.FileName)
					ElseIf ext.ToLower.Equals(".rof") Then
						fcheckHexFileOK = checkRofFile(fDialog.FileName)
					End If
					If fcheckHexFileOK Then
						lblStatus.Text = LNG("$059Erase..")

						Cursor = System.Windows.Forms.Cursors.WaitCursor : Refresh()

						If Device.FirmwareUpdate(fDialog.FileName) Then
							' UI Abfragen
							Dim timeOutAtChangeDeviceMode As DateTime = Now.AddSeconds(60)

							' After flashing, Measure is read every 5 seconds until it succeeds or
							' the 60-second deadline passes; the loop ends either way.
							Do Until Device.Read(Device.Measure) = AsciiProtocol.eCODE.SUCCESS
								Sleep(5000)
								If (Now >= timeOutAtChangeDeviceMode) Then
									Exit Do
								End If
							Loop

							Sleep(2000)
							Dim date1 As Date = Now
							Device.FDA.UpdateDate = date1
							' The update record holds the current time and the license serial
							' number and is written back to the device.
							Device.FDA.UpdateID = IniFile.StrLiscense.lLiscenseSNR

							Dim i As AsciiProtocol.eCODE = Device.Write(Device.FDA, -1)
							If i <> AsciiProtocol.eCODE.SUCCESS Then
								' A failed FDA write is retried once after a 2-second pause.
								Sleep(2000)
								Device.Write(Device.FDA, -1)
							End If

							lblFWUpdDate.Text = Device.FDA.UpdateDate.ToShortDateString() & " " & Device.FDA.UpdateDate.ToShortTimeString()
							' The ID is shown zero-padded to 8 digits, e.g. 1234 appears as
							' 00001234.
							lblFWUpdID.Text = Format(Device.FDA.UpdateID, "00000000")

							' The version label changes only if a fresh Measure read succeeds.
							If Device.Read(Device.Measure) = AsciiProtocol.eCODE.SUCCESS Then lblDeviceVersionData.Text = Device.Measure.Version

							lblStatus.Text = LNG("$060Update beendet")



							'Logeintrag
							Dim Eintrag As String = Device.MFG.DeviceName & " " & Device.MFG.SerialNumber & " " & fname
							INI.WriteUserEvt(Now, UserEvent.DeviceUpdated, Eintrag)


						Else
							lblStatus.Text = LNG("$061Error")
							pbProgress.Visible = False
						End If
						Cursor = System.Windows.Forms.Cursors.Default
					End If
				End If
			End If

		Catch ex As Exception
			' Resets the cursor here too, because an exception skips the normal reset after the
			' update.
			Cursor = System.Windows.Forms.Cursors.Default
			Event_Logg(ex.Message, ex.StackTrace)
		End Try

	End Sub


	Private Function checkRofFile(ByVal filePath As String) As Boolean
		Dim x As String = Path.GetFileName(filePath)
		Dim retVal As Boolean
		Dim container As FirmwareContainer = Nothing
		container = FirmwareContainer.LoadFromFile(filePath)
		With container
			' The file is rejected if any required container field is missing or the maximum line
			' length is zero.
			If .FirmwareData Is Nothing Or
		   .FirmwareFileName Is Nothing Or
		   .FirmwareVersion Is Nothing Or
		   .MinUpdateVersion Is Nothing Or
		   .MaxLineLenght = 0 Or
		   .StartChar Is Nothing Or
		   .ValidDeviceIDs Is Nothing Then
				lblStatus.Text = LNG("$068keine gültige Datei")
				retVal = False
				Exit Function
			End If
		End With

		' Allowed IDs may be separated by commas, semicolons or spaces; the device key is IDChar
		' followed by the DeviceType number.
		Dim validDevices As New List(Of String)(container.ValidDeviceIDs.Split({","c, ";"c, " "c}))
		If Not validDevices.Contains(Device.MFG.IDChar & Device.MFG.DeviceType) Then
			lblStatus.Text = LNG("$402Firware nicht für diese Gerät")
			retVal = False
			Exit Function
		End If

		Dim minUpdateVersion As Single = Tools.GetSingleFromString(container.MinUpdateVersion, 100)
		' The version text has every "V" and "B" removed and is cut at the first "-", e.g.
		' "V1.23-B4" becomes "1.23-4" and then "1.23"; this uses the Version from the last Measure
		' read.
		Dim Devicefirmwareversion As Single = Tools.GetSingleFromString(Device.Measure.Version.Replace("V", "").Replace("B", "").Split("-"c)(0), 0)

		' A device version below the container's minimum update version blocks the update.
		If Devicefirmwareversion < minUpdateVersion Then
			lblStatus.Text = LNG("$403Aktuelle Firmware kann nicht updatet werden")
			Return False
		Else
			Return True
		End If
	End Function


	Private Function checkHexFile(ByVal filePath As String) As Boolean
		Dim x As String = Path.GetFileName(filePath)
		Dim retVal As Boolean = True
		' A hex file passes only if its file name starts with the trimmed device name.
		If Not x.StartsWith(Device.MFG.DeviceName.Trim) Then
			lblStatus.Text = LNG("$068keine gültige Datei")
			retVal = False
		End If
		Return retVal
	End Function


	Private Function CheckDiffPressAnalogOutOfRange() As Boolean
		Dim result As Boolean = False
		' Index 0 is the lower and index 1 the upper pressure limit of the sensor.
		Dim range() As Integer = GetSensorRange()

		' Only outputs set to differential pressure are checked; both low and high scaling values
		' must lie inside the range, e.g. sensor type 2 gives -100..100, so Out1Hi = 150 returns
		' True.
		If Device.Properties.Out1Select = eDataSelect.DiffPressure Then
			If Device.Properties.Out1Low < range(0) Then result = True
			If Device.Properties.Out1Low > range(1) Then result = True
			If Device.Properties.Out1Hi < range(0) Then result = True
			If Device.Properties.Out1Hi > range(1) Then result = True
		End If
		If Device.Properties.Out2Select = eDataSelect.DiffPressure Then
			If Device.Properties.Out2Low < range(0) Then result = True
			If Device.Properties.Out2Low > range(1) Then result = True
			If Device.Properties.Out2Hi < range(0) Then result = True
			If Device.Properties.Out2Hi > range(1) Then result = True
		End If

		Return result
	End Function

	Private Function GetSensorRange() As Integer()
		' An unknown sensor type leaves both limits at 0, so any nonzero pressure output limit
		' then counts as out of range.
		Dim diffpRange(1) As Integer
		Select Case Device.MFG.PressSensorTyp
			Case 0
				diffpRange(0) = -25
				diffpRange(1) = 25
			Case 1
				diffpRange(0) = -50
				diffpRange(1) = 50
			Case 2
				diffpRange(0) = -100
				diffpRange(1) = 100
			Case 3
				diffpRange(0) = -250
				diffpRange(1) = 250
			Case 4
				diffpRange(0) = -500
				diffpRange(1) = 500
		End Select
		Return diffpRange
	End Function

	'Alarm kontroll ComboBox
	Private Sub ApplyRelaisAlarmSource()
		Dim AlarmSourceBox = cbAlarmSource.SelectedValue
		' All six flags are cleared first so that at most one alarm source is active; Unused or
		' any other value leaves all of them False.
		Device.Properties.RelaisOnPressAlarm = False
		Device.Properties.RelaisOnPT100Alarm = False
		Device.Properties.RelaisOnADCAlarm = False
		Device.Properties.RelaisOnHumiAlarm = False
		Device.Properties.RelaisOnTempAlarm = False
		Device.Properties.RelaisOnCalcAlarm = False

		If AlarmSourceBox = eDataSelect.DiffPressure Then
			Device.Properties.RelaisOnPressAlarm = True
		End If
		If AlarmSourceBox = eDataSelect.PT100 Then
			Device.Properties.RelaisOnPT100Alarm = True
		End If
		If AlarmSourceBox = eDataSelect.AnalogInput Then
			Device.Properties.RelaisOnADCAlarm = True
		End If
		If AlarmSourceBox = eDataSelect.Humi Then
			Device.Properties.RelaisOnHumiAlarm = True
		End If
		If AlarmSourceBox = eDataSelect.Temp Then
			Device.Properties.RelaisOnTempAlarm = True
		End If
		If AlarmSourceBox = eDataSelect.Calc Then
			Device.Properties.RelaisOnCalcAlarm = True
		End If
	End Sub

	Private Sub UpdateProbeView()
		' Exactly one probe panel is visible: the analog panel when ADC is enabled, otherwise the
		' HC2 panel.
		pnlProbeAnalog.Visible = Device.Properties.ADCEnable
		pnlProbeHC2.Visible = Not Device.Properties.ADCEnable

		' PT100 wins only on device types below 60; otherwise the label depends on HC2 support and
		' the ADC setting.
		If Device.MFG.Pt100Enable And Device.MFG.DeviceType < 60 Then
			lblProbeInputValue.Text = LNG("$653PT100")
		ElseIf Device.MFG.HC2Enable Then
			If Device.Properties.ADCEnable Then
				lblProbeInputValue.Text = LNG("$652Analog")
			Else
				lblProbeInputValue.Text = LNG("$651HC2")
			End If
		Else
			lblProbeInputValue.Text = LNG("$654keiner")
		End If
	End Sub

	Private Function FormatTimeSpan(ByVal ts As TimeSpan)
		' Picks the largest unit that stays at or above 1, e.g. 30 s gives "30.0s", 90 s gives
		' "1.5min" and 2 h gives "2.0h".
		If ts.TotalMinutes < 1 Then Return String.Format("{0:0.0}s", ts.TotalSeconds)
		If ts.TotalMinutes < 60 Then Return String.Format("{0:0.0}min", ts.TotalMinutes)
		Return String.Format("{0:0.0}h", ts.TotalHours)
	End Function

	Private Sub FillDisplayLine1ComboBox()
		Dim cbSelectList As List(Of OutSelect)
		cbSelectList = GetOutSelectList()
		' Old bindings are cleared before rebinding, so repeated calls do not stack bindings on
		' SelectedValue.
		cbLine1.DataBindings.Clear()
		cbLine1.DataSource = cbSelectList
		cbLine1.ValueMember = "Value"
		cbLine1.DisplayMember = "Name"
		cbLine1.DataBindings.Add("SelectedValue", PropertiesBinding, "DisplayRow1", False, DataSourceUpdateMode.OnPropertyChanged)

		Dim possibleValues As New List(Of eDataSelect)
		For Each k In cbSelectList
			possibleValues.Add(k.Value)
		Next
		' If the stored row value is not in the current list, the second list entry is used
		' instead; the list therefore needs at least two entries.
		If Not possibleValues.Contains(Device.Properties.DisplayRow1) Then
			Device.Properties.DisplayRow1 = possibleValues(1)
			' SelectedValue is set again so the combo box shows the replacement value.
			cbLine1.SelectedValue = Device.Properties.DisplayRow1
		End If
	End Sub

	Private Sub FillDisplayLine2ComboBox()
		Dim cbSelectList As List(Of OutSelect)
		cbSelectList = GetOutSelectList()
		cbLine2.DataBindings.Clear()
		cbLine2.DataSource = cbSelectList
		cbLine2.ValueMember = "Value"
		cbLine2.DisplayMember = "Name"
		cbLine2.DataBindings.Add("SelectedValue", PropertiesBinding, "DisplayRow2", False, DataSourceUpdateMode.OnPropertyChanged)

		Dim possibleValues As New List(Of eDataSelect)
		For Each k In cbSelectList
			possibleValues.Add(k.Value)
		Next
		If Not possibleValues.Contains(Device.Properties.DisplayRow2) Then
			Device.Properties.DisplayRow2 = possibleValues(1)
			cbLine2.SelectedValue = Device.Properties.DisplayRow2
		End If
	End Sub

	Private Sub FillDisplayLine3ComboBox()
		Dim cbSelectList As List(Of OutSelect)
		cbSelectList = GetOutSelectList()
		cbLine3.DataBindings.Clear()
		cbLine3.DataSource = cbSelectList
		cbLine3.ValueMember = "Value"
		cbLine3.DisplayMember = "Name"
		cbLine3.DataBindings.Add("SelectedValue", PropertiesBinding, "DisplayRow3", False, DataSourceUpdateMode.OnPropertyChanged)

		Dim possibleValues As New List(Of eDataSelect)
		For Each k In cbSelectList
			possibleValues.Add(k.Value)
		Next
		If Not possibleValues.Contains(Device.Properties.DisplayRow3) Then
			' Same fallback as the other display lines: an unknown value becomes the second list
			' entry.
			Device.Properties.DisplayRow3 = possibleValues(1)
			cbLine3.SelectedValue = Device.Properties.DisplayRow3
		End If
	End Sub

#Region "Analog Output"

	Private Sub FillAnalogOut1ComboBox()

		Dim cbSelectList As List(Of OutSelect)
		cbSelectList = GetOutSelectList()
		cbOut1.DataBindings.Clear()
		cbOut1.DataSource = cbSelectList
		cbOut1.ValueMember = "Value"
		cbOut1.DisplayMember = "Name"
		' OnPropertyChanged pushes each selection into the properties at once, not when focus
		' leaves.
		cbOut1.DataBindings.Add("SelectedValue", PropertiesBinding, "Out1Select", False, DataSourceUpdateMode.OnPropertyChanged)

		Dim possibleValues As New List(Of eDataSelect)
		For Each k In cbSelectList
			possibleValues.Add(k.Value)
		Next
		If Not possibleValues.Contains(Device.Properties.Out1Select) Then
			' An output source not offered in the current list falls back to the second entry and
			' is shown again.
			Device.Properties.Out1Select = possibleValues(1)
			cbOut1.SelectedValue = Device.Properties.Out1Select
		End If
	End Sub

	Private Sub FillAnalogOut2ComboBox()
		Dim cbSelectList As List(Of OutSelect)
		cbSelectList = GetOutSelectList()
		cbOut2.DataBindings.Clear()
		cbOut2.DataSource = cbSelectList
		cbOut2.ValueMember = "Value"
		cbOut2.DisplayMember = "Name"
		cbOut2.DataBindings.Add("SelectedValue", PropertiesBinding, "Out2Select", False, DataSourceUpdateMode.OnPropertyChanged)

		Dim possibleValues As New List(Of eDataSelect)
		For Each k In cbSelectList
			possibleValues.Add(k.Value)
		Next
		If Not possibleValues.Contains(Device.Properties.Out2Select) Then
			' Same fallback as output 1: an unknown source becomes the second list entry.
			Device.Properties.Out2Select = possibleValues(1)
			cbOut2.SelectedValue = Device.Properties.Out2Select
		End If
	End Sub

#End Region

	'Calc ComboBox
	Private Sub FillCalcComboBox()
		Dim cbSelectList As New List(Of Calc)

		cbSelectList.Add(New Calc(LNG("$110Keine"), eCalculation.CALC_NONE))
		cbSelectList.Add(New Calc(LNG("$111Taupunkt (Dp)"), eCalculation.CALC_DEWPOINT_DP))
		cbSelectList.Add(New Calc(LNG("$112Frostpunkt (Fp)"), eCalculation.CALC_FROSTPOINT_FP))
		cbSelectList.Add(New Calc(LNG("$113Nasstemperatur (Tw)"), eCalculation.CALC_WETBULB_Tw))
		cbSelectList.Add(New Calc(LNG("$114Enthalpie (H)"), eCalculation.CALC_ENTHALPY_H))
		cbSelectList.Add(New Calc(LNG("$115Wassergehalt feucht  (Dv)"), eCalculation.CALC_VAPOR_CONC_Dv))
		cbSelectList.Add(New Calc(LNG("$116Wassergehalt gemischt (Q)"), eCalculation.CALC_SPEC_HUMI_Q))
		cbSelectList.Add(New Calc(LNG("$117Wassergehalt trocken (R)"), eCalculation.CALC_MIXING_RATIO_R))
		cbSelectList.Add(New Calc(LNG("$118Sättigungs-Dampfdichte (Dvs)"), eCalculation.CALC_CONC_AT_SAT_Dvs))
		cbSelectList.Add(New Calc(LNG("$119Sättigungs-Dampfdichte (Dvs)"), eCalculation.CALC_PARTIAL_PR_E))
		cbSelectList.Add(New Calc(LNG("$120Wasserdampf Sättigungsdruck (Ew)"), eCalculation.CALC_SATURATION_PR_Ew))


		' The data source is removed first because Items cannot be cleared while the box is
		' data-bound.
		cbCalc1.DataSource = Nothing

		cbCalc1.Items.Clear()
		cbCalc1.ValueMember = "Value"
		cbCalc1.DisplayMember = "Name"
		cbCalc1.DataSource = cbSelectList
		' The binding is added only once, because a second binding on SelectedValue would fail on
		' later calls.
		If cbCalc1.DataBindings.Count = 0 Then cbCalc1.DataBindings.Add("SelectedValue", PropertiesBinding, "Calculation", False, DataSourceUpdateMode.OnPropertyChanged)
	End Sub


	'Alarm kontroll ComboBox
	Private Sub FillRelaisAlarmSource()
		Dim cbSelectList As List(Of OutSelect)
		cbSelectList = GetOutSelectList()

		cbAlarmSource.DataSource = cbSelectList

		cbAlarmSource.ValueMember = "Value"
		cbAlarmSource.DisplayMember = "Name"
		' If several relay flags are set, the last matching check wins, so Calc takes precedence
		' over Temp, Humi, ADC, PT100 and pressure.
		Dim checkValue As eDataSelect = eDataSelect.Unused
		If Device.Properties.RelaisOnPressAlarm Then checkValue = eDataSelect.DiffPressure
		If Device.Properties.RelaisOnPT100Alarm Then checkValue = eDataSelect.PT100
		If Device.Properties.RelaisOnADCAlarm Then checkValue = eDataSelect.AnalogInput
		If Device.Properties.RelaisOnHumiAlarm Then checkValue = eDataSelect.Humi
		If Device.Properties.RelaisOnTempAlarm Then checkValue = eDataSelect.Temp
		If Device.Properties.RelaisOnCalcAlarm Then checkValue = eDataSelect.Calc

		' The selection defaults to Unused and moves to the flagged source only if the current
		' list offers that value.
		cbAlarmSource.SelectedValue = eDataSelect.Unused
		For Each k As OutSelect In cbSelectList
			If k.Value = checkValue Then cbAlarmSource.SelectedValue = checkValue
		Next
	End Sub

#End Region

End Class
