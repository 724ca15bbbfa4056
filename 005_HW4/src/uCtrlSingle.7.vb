' Code-behind for one device's view: it turns the cells picked in the online-data list into a
' chart selection, keeps the per-unit display and OPC flags in IniFile.StrUnit(myNumber) in step
' with the checkboxes, and saves the list's column layout. Rows 0 to 6 of the list are probes, row
' 7 the digital inputs, row 8 the formula and rows 9 to 14 the relays. The same row numbers drive
' both SelectEvent and the probe and relay visibility checkboxes. Most handlers pass exceptions to
' Var.Event_Logg instead of rethrowing them.
Imports HW4.MultiChartControl

Partial Public Class uCtrlSingle
	Inherits System.Windows.Forms.UserControl

#Region "ENUM > eHeaderType"
	''' <summary>
	''' Column kinds of the online-data list. Each member is used as an index into DataHeader to
	''' find that column's current Index, so reordering members changes which DataHeader entry each
	''' lookup reads.
	''' </summary>
	Private Enum eHeaderType
		PROBE_NUMBER
		PROBE_DESCRIPTION
		VALUE1
		VALUE2
		CALC
		HUMI
		TEMP
		ANALOG
		DIGITAL_INPUT1
		DIGITAL_INPUT2
		RELAIS
		PROBE_SERIAL
		FORMULA
		PROBE_TYPE
		ONLINE_RECORDING
		PRESSURE
		DEWPOINT
		CO2
		BATTERY
		SIGNAL
	End Enum
#End Region

#Region "  EVENTS"
	''' <summary>
	''' Handler signatures for the control's notifications. VisibleProbesChanged is raised by the
	''' probe checkboxes below.
	''' </summary>
	Public Delegate Sub VisibleProbesChangedEventHandler()
	Public Delegate Sub SingleItemSelectedEventHandler(ByVal Value As Boolean)
	Public Delegate Sub ViewChangedEventHandler()

#End Region

#Region "     PROCEDURES > LsVOnlineData_SelectedIndexChanged"
	''' <summary>
	''' Rebuilds the whole chart selection from scratch each time the list selection changes, rather
	''' than adding to or removing from the previous one. For each selected cell it adds a chart
	''' entry only if that column makes sense for the probe's type. The result replaces the chart's
	''' selection in one call.
	''' </summary>
	Private Sub SelectEvent() Handles LsVOnlineData.SelectionChanged

		Try
			' Leaves quietly when the unit table or the probe data is not ready yet, so a
			' selection event during startup does not throw.
			If UBound(IniFile.StrUnit) < Var.StrTrv_.iMem Then Exit Sub
			If Var.StrMyUnitDB(myNumber).MyData.Probe Is Nothing Then Exit Sub


			Dim newSelection As New ChartSelection()

			' Probe rows 0 to 6. The checks below move i past hidden probes in a cascade. For
			' example, with probes 1 and 2 hidden, i=1 becomes 2 on the next line and then 3, so
			' row 3 is handled in that pass. A hidden probe 7 ends the loop.
			For i As Integer = 0 To 6
				If i = 0 And Not IniFile.StrUnit(myNumber).bSeeF1FormProgNT Then i = 1
				If i = 1 And Not IniFile.StrUnit(myNumber).bSeeF2FormProgNT Then i = 2
				If i = 2 And Not IniFile.StrUnit(myNumber).bSeeF3FormProgNT Then i = 3
				If i = 3 And Not IniFile.StrUnit(myNumber).bSeeOF4FormProgNT Then i = 4
				If i = 4 And Not IniFile.StrUnit(myNumber).bSeeOF5FormProgNT Then i = 5
				If i = 5 And Not IniFile.StrUnit(myNumber).bSeeOF6FormProgNT Then i = 6
				If i = 6 And Not IniFile.StrUnit(myNumber).bSeeOF7FormProgNT Then Exit For

				' A unit may report fewer than seven probes, so rows beyond the probe array are
				' ignored.
				If i <= UBound(Var.StrMyUnitDB(myNumber).MyData.Probe) Then
					If Var.StrMyUnitDB(myNumber).MyData.Probe(i).Type = Command.eProbeType.DISABLED Then
						' Skip disabled probes
					Else
						' Humidity column: only humidity-capable types chart it.
						' NO_PROBE_CONNECTED is included, so an empty slot can still be charted.
						If LsVOnlineData.IsSelected(DataHeader(eHeaderType.HUMI).Index, i) Then    'Actual value
							If Var.StrMyUnitDB(myNumber).MyData.Probe(i).Type = Command.eProbeType.NO_PROBE_CONNECTED _
							Or Var.StrMyUnitDB(myNumber).MyData.Probe(i).Type = Command.eProbeType.HYGROCLIP _
							Or Var.StrMyUnitDB(myNumber).MyData.Probe(i).Type = Command.eProbeType.SENSIRION _
							Or Var.StrMyUnitDB(myNumber).MyData.Probe(i).Type = Command.eProbeType.ANALOG_HUMI_TEMP _
							Or Var.StrMyUnitDB(myNumber).MyData.Probe(i).Type = Command.eProbeType.AZHL Then
								newSelection.Add(ChartType.Humi, myNumber, i)
							End If
						End If

						' Temperature column: most types are added with the extra argument 1, but
						' AZTL is added without it. Keep that split when adding types.
						If LsVOnlineData.IsSelected(DataHeader(eHeaderType.TEMP).Index, i) Then    'Actual value
							If Var.StrMyUnitDB(myNumber).MyData.Probe(i).Type = Command.eProbeType.NO_PROBE_CONNECTED _
							Or Var.StrMyUnitDB(myNumber).MyData.Probe(i).Type = Command.eProbeType.HYGROCLIP _
							Or Var.StrMyUnitDB(myNumber).MyData.Probe(i).Type = Command.eProbeType.LOWDP _
							Or Var.StrMyUnitDB(myNumber).MyData.Probe(i).Type = Command.eProbeType.SENSIRION _
							Or Var.StrMyUnitDB(myNumber).MyData.Probe(i).Type = Command.eProbeType.ANALOG_HUMI_TEMP _
							Or Var.StrMyUnitDB(myNumber).MyData.Probe(i).Type = Command.eProbeType.PT100 _
							Or Var.StrMyUnitDB(myNumber).MyData.Probe(i).Type = Command.eProbeType.AZHL _
							 Or Var.StrMyUnitDB(myNumber).MyData.Probe(i).Type = Command.eProbeType.AWTHERM_TEMPSETPOINT Then
								newSelection.Add(ChartType.Temp, myNumber, i, 1)
							ElseIf Var.StrMyUnitDB(myNumber).MyData.Probe(i).Type = Command.eProbeType.AZTL Then
								newSelection.Add(ChartType.Temp, myNumber, i)
							End If
						End If

						If LsVOnlineData.IsSelected(DataHeader(eHeaderType.ANALOG).Index, i) Then    'Actual value
							' PRESSURE probes appear as analog unless the device ID is "E". The
							' Pressure column below adds PRESSURE regardless of device ID.
							If (Var.StrMyUnitDB(myNumber).MyData.Probe(i).Type = Command.eProbeType.ANALOG) _
							  Or (Var.StrMyUnitDB(myNumber).MyData.Probe(i).Type = Command.eProbeType.PRESSURE _
							  And Not Var.StrMyUnitDB(myNumber).MyData.DeviceID = "E"c) _
							  Or Var.StrMyUnitDB(myNumber).MyData.Probe(i).Type = Command.eProbeType.THIRDPARTY Then
								newSelection.Add(ChartType.Analog, myNumber, i)
							End If
						End If

						If LsVOnlineData.IsSelected(DataHeader(eHeaderType.PRESSURE).Index, i) Then    'Actual value
							If Var.StrMyUnitDB(myNumber).MyData.Probe(i).Type = Command.eProbeType.PRESSURE Then
								newSelection.Add(ChartType.Pressure, myNumber, i)
							End If
						End If

						If LsVOnlineData.IsSelected(DataHeader(eHeaderType.DEWPOINT).Index, i) Then    'Actual value
							If Var.StrMyUnitDB(myNumber).MyData.Probe(i).Type = Command.eProbeType.LOWDP Then
								newSelection.Add(ChartType.DewPoint, myNumber, i)
							End If
						End If

						If LsVOnlineData.IsSelected(DataHeader(eHeaderType.CO2).Index, i) Then    'Actual value
							If Var.StrMyUnitDB(myNumber).MyData.Probe(i).Type = Command.eProbeType.GPFG2_CO2 _
							Or Var.StrMyUnitDB(myNumber).MyData.Probe(i).Type = Command.eProbeType.GP_CO2 Then
								newSelection.Add(ChartType.CO2, myNumber, i)
							End If
						End If

						' Battery and signal use the fixed indexes 100 and 110 instead of i.
						' Selecting these columns in any probe row therefore yields the same
						' entry, and it can be added more than once.
						If LsVOnlineData.IsSelected(DataHeader(eHeaderType.BATTERY).Index, i) Then    'Actual value
							If Var.StrMyUnitDB(myNumber).MyData.DeviceID = "g" Then
								newSelection.Add(ChartType.Battery, myNumber, 100)
							End If
						End If

						If LsVOnlineData.IsSelected(DataHeader(eHeaderType.SIGNAL).Index, i) Then    'Actual value
							If Var.StrMyUnitDB(myNumber).MyData.DeviceID = "G" Or Var.StrMyUnitDB(myNumber).MyData.DeviceID = "g" Then
								newSelection.Add(ChartType.Signal, myNumber, 110)
							End If
						End If

						' The calculated column is added with 2 as its extra argument, and only
						' for the three humidity/temperature probe types listed.
						If LsVOnlineData.IsSelected(DataHeader(eHeaderType.CALC).Index, i) Then    ' Calc
							If (Var.StrMyUnitDB(myNumber).MyData.Probe(i).Type = Command.eProbeType.HYGROCLIP) _
						  Or (Var.StrMyUnitDB(myNumber).MyData.Probe(i).Type = Command.eProbeType.SENSIRION) _
						  Or (Var.StrMyUnitDB(myNumber).MyData.Probe(i).Type = Command.eProbeType.ANALOG_HUMI_TEMP) Then
								newSelection.Add(ChartType.Calc, myNumber, i, 2)
							End If
						End If

						' VALUE1 is a generic first-value column. The probe type decides which
						' chart kind the cell becomes, and types not listed add nothing.
						If LsVOnlineData.IsSelected(DataHeader(eHeaderType.VALUE1).Index, i) Then
							Select Case Var.StrMyUnitDB(myNumber).MyData.Probe(i).Type

								Case Command.eProbeType.ANALOG _
										, Command.eProbeType.THIRDPARTY _
										, Command.eProbeType.THIRDPARTY2

									newSelection.Add(ChartType.Analog, myNumber, i)

								Case Command.eProbeType.HYGROCLIP _
										, Command.eProbeType.NO_PROBE_CONNECTED _
										, Command.eProbeType.SENSIRION _
										, Command.eProbeType.ANALOG_HUMI_TEMP _
										, Command.eProbeType.HYGROCLIP2 _
										, Command.eProbeType.AZHL

									newSelection.Add(ChartType.Humi, myNumber, i)

								Case Command.eProbeType.PRESSURE

									newSelection.Add(ChartType.Pressure, myNumber, i)

								Case Command.eProbeType.LOWDP

									newSelection.Add(ChartType.DewPoint, myNumber, i)

								Case Command.eProbeType.DIGITAL_INPUT

									newSelection.Add(ChartType.Dig1, myNumber, i)

								Case Command.eProbeType.FORMULA_RESULT

									newSelection.Add(ChartType.Formula, myNumber, i)

								Case Command.eProbeType.AZTL

									newSelection.Add(ChartType.Temp, myNumber, i)

								Case Command.eProbeType.GPFG2_CO2 _
										, Command.eProbeType.GP_CO2

									newSelection.Add(ChartType.CO2, myNumber, i)

							End Select
						End If

						' VALUE2 is the generic second-value column. Every case passes 1 as the
						' extra argument, matching the Temp entries of the TEMP column.
						If LsVOnlineData.IsSelected(DataHeader(eHeaderType.VALUE2).Index, i) Then
							Select Case Var.StrMyUnitDB(myNumber).MyData.Probe(i).Type

								Case Command.eProbeType.HYGROCLIP _
										, Command.eProbeType.NO_PROBE_CONNECTED _
										, Command.eProbeType.SENSIRION _
										, Command.eProbeType.PT100 _
										, Command.eProbeType.ANALOG_HUMI_TEMP _
										, Command.eProbeType.HYGROCLIP2 _
										, Command.eProbeType.LOWDP _
										, Command.eProbeType.AZHL _
										, Command.eProbeType.AWTHERM_TEMPSETPOINT

									newSelection.Add(ChartType.Temp, myNumber, i, 1)

								Case Command.eProbeType.DIGITAL_INPUT
									newSelection.Add(ChartType.Dig2, myNumber, i, 1)

							End Select
						End If
					End If
				End If
			Next

			' Row 7 holds the digital inputs. It is charted only when that row is shown and the
			' unit has a non-zero OptionType (CBool turns any non-zero value into True) or its ID
			' is "A". Either the generic column or the dedicated digital column selects it.
			If IniFile.StrUnit(myNumber).bSeeODFormProgNT AndAlso (CBool(Var.StrMyUnitDB(myNumber).MyData.OptionType) _
			 Or IniFile.StrUnit(myNumber).sUnitID = "A") Then
				If LsVOnlineData.IsSelected(DataHeader(eHeaderType.VALUE1).Index, 7) _
				 Or LsVOnlineData.IsSelected(DataHeader(eHeaderType.DIGITAL_INPUT1).Index, 7) _
				Then
					newSelection.Add(ChartType.Dig1, myNumber, 7)
				End If
				If LsVOnlineData.IsSelected(DataHeader(eHeaderType.VALUE2).Index, 7) _
				 Or LsVOnlineData.IsSelected(DataHeader(eHeaderType.DIGITAL_INPUT2).Index, 7) _
				Then
					newSelection.Add(ChartType.Dig2, myNumber, 7, 1)
				End If
			End If

			' Row 8 holds the formula. Its cell counts in either the VALUE1 or the FORMULA column.
			If IniFile.StrUnit(myNumber).bSeeFormula AndAlso (LsVOnlineData.IsSelected(DataHeader(eHeaderType.VALUE1).Index, 8) _
			 Or LsVOnlineData.IsSelected(DataHeader(eHeaderType.FORMULA).Index, 8)) Then
				newSelection.Add(ChartType.Formula, myNumber, 8)
			End If

			' Relay rows 9 to 14 use the same cascade as the probe loop: hidden relays are
			' skipped, and a hidden relay 6 ends the loop.
			For i As Integer = 9 To 14
				If i = 9 And Not IniFile.StrUnit(myNumber).bSeeRelais1 Then i = 10
				If i = 10 And Not IniFile.StrUnit(myNumber).bSeeRelais2 Then i = 11
				If i = 11 And Not IniFile.StrUnit(myNumber).bSeeRelais3 Then i = 12
				If i = 12 And Not IniFile.StrUnit(myNumber).bSeeRelais4 Then i = 13
				If i = 13 And Not IniFile.StrUnit(myNumber).bSeeRelais5 Then i = 14
				If i = 14 And Not IniFile.StrUnit(myNumber).bSeeRelais6 Then Exit For

				If LsVOnlineData.IsSelected(DataHeader(eHeaderType.VALUE1).Index, i) _
				 Or LsVOnlineData.IsSelected(DataHeader(eHeaderType.RELAIS).Index, i) Then
					newSelection.Add(ChartType.Relais, myNumber, i)
				End If
			Next

			' Alarm zones are applied again after every selection update, following the stored
			' view setting, so newly charted series follow the current choice.
			multiChart.UpdateSelection(newSelection)

			If IniFile.StrViewData.ShowAlarmZone Then
				multiChart.ShowAlarmZones()
			Else
				multiChart.HideAlarmZone()
			End If

		Catch ex As Exception
			Var.Event_Logg(ex.Message, ex.StackTrace)
		End Try


	End Sub

	''' <summary>
	''' Public wrappers so other code can toggle alarm zones. They do nothing while multiChart is
	''' Nothing.
	''' </summary>
	Public Sub ShowAlarmZone()
		If multiChart IsNot Nothing Then
			multiChart.ShowAlarmZones()
		End If
	End Sub

	Public Sub HideAlarmZone()
		If multiChart IsNot Nothing Then
			multiChart.HideAlarmZone()
		End If
	End Sub
#End Region


	''' <summary>
	''' Saves the values-panel size whenever the splitter moves: its height goes to the _X setting
	''' and its width to the _Y setting. Me.Refresh repaints the control at the new layout.
	''' </summary>
	Private Sub Splitter_X_SplitterMoved(ByVal sender As Object, ByVal e As Windows.Forms.SplitterEventArgs) Handles Splitter_X.SplitterMoved
		Try
			IniFile.StrHW4Set.iSplitter_uCtrlSingle_X = PnlValues.Size.Height
			IniFile.StrHW4Set.iSplitter_uCtrlSingle_Y = PnlValues.Size.Width
			Me.Refresh()
		Catch ex As Exception
			Var.Event_Logg(ex.Message, ex.StackTrace)
		End Try
	End Sub

	''' <summary>
	''' Maps checkbox items 0 to 3 to the unit's four OPC flags. Without the OPC right, the list is
	''' disabled and nothing is stored. Any other index leaves before the tags are touched.
	''' </summary>
	Private Sub LsVOPC_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles LsVOPC.ItemCheck
		If Not Var.meRight(Var.eUserRights.OPC) Then
			LsVOPC.Enabled = False
			Exit Sub
		Else
			LsVOPC.Enabled = True
		End If
		Select Case e.Index
			Case 0
				If e.NewValue = CheckState.Checked Then
					IniFile.StrUnit(myNumber).bOpcInfo = True
				Else
					IniFile.StrUnit(myNumber).bOpcInfo = False
				End If
			Case 1
				If e.NewValue = CheckState.Checked Then
					IniFile.StrUnit(myNumber).bOpcMeasure = True
				Else
					IniFile.StrUnit(myNumber).bOpcMeasure = False
				End If
			Case 2
				If e.NewValue = CheckState.Checked Then
					IniFile.StrUnit(myNumber).bOpcAlert = True
				Else
					IniFile.StrUnit(myNumber).bOpcAlert = False
				End If
			Case 3
				If e.NewValue = CheckState.Checked Then
					IniFile.StrUnit(myNumber).bOpcFile = True
				Else
					IniFile.StrUnit(myNumber).bOpcFile = False
				End If
			Case Else
				Exit Sub
		End Select
		' After a flag change, the unit's OPC tags are removed and created again from the new
		' flags, both keyed by the unit serial number.
		If Not Var.MyOPC Is Nothing Then
			Var.MyOPC.RemoveTags(IniFile.StrUnit(myNumber).sUnitSerialNumber, True)
		End If
		If Not Var.MyOPC Is Nothing Then
			Select Case Var.MyOPC.CreateTags(IniFile.StrUnit(myNumber).sUnitSerialNumber, False)
				' If tag creation reports MoreThanOne, all four flags are cleared. Setting
				' e.NewValue reverts only the item being checked.
				Case Is = frmOPC.eOPC.MoreThanOne
					IniFile.StrUnit(myNumber).bOpcInfo = False
					IniFile.StrUnit(myNumber).bOpcMeasure = False
					IniFile.StrUnit(myNumber).bOpcFile = False
					IniFile.StrUnit(myNumber).bOpcAlert = False
					e.NewValue = CheckState.Unchecked
			End Select
		End If

	End Sub

	''' <summary>
	''' In OPC mode, clicking the list warns with three localized lines when SearchDouble finds a
	''' match for this unit's name. This handler changes no settings.
	''' </summary>
	Private Sub LsVOPC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LsVOPC.Click
		If IniFile.StrHW4Set.bOpcMode Then
			If Var.MyOPC.SearchDouble(IniFile.StrUnit(myNumber).sUnitsName) Then
				MsgBox(Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000421") & vbCr _
				& Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000422") & vbCr _
				& Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000423"), MsgBoxStyle.Exclamation)
			End If
		End If
	End Sub

	''' <summary>
	''' Picks the number of decimals from the value's magnitude, so wider values get fewer digits.
	''' For example, 123456 gives "123456", 12345.6 gives "12345.6", 123.456 gives "123.46", 0.0123
	''' gives "0.0123" and 0.0001 gives "0.00010". Each threshold sits just below a rounding
	''' boundary. On an exception it returns "?".
	''' </summary>
	Private Function AutoFormat(ByVal Value As Single) As String
		Dim sRet As String = ""
		Try
			If Math.Abs(Value) > 99999.94999 Then
				sRet = Format(Value, "0")
			ElseIf Math.Abs(Value) <= 99999.94999 And Math.Abs(Value) > 9999.94999 Then
				sRet = Format(Value, "0.0")
			ElseIf Math.Abs(Value) <= 9999.94999 And Math.Abs(Value) > 0.999499 Then
				sRet = Format(Value, "0.00")
			ElseIf Math.Abs(Value) <= 0.999499 And Math.Abs(Value) > 0.0009499 Then
				sRet = Format(Value, "0.0000")
			Else
				sRet = Format(Value, "0.00000")
			End If
		Catch ex As Exception
			Var.Event_Logg(ex.Message, ex.StackTrace)
			sRet = "?"
		End Try
		Return sRet
	End Function

	''' <summary>
	''' Shows lbl with a bullet and the localized title when the device is in alarm or the status
	''' has any alert, and colors the label with the status's alarm color. Otherwise the label is
	''' hidden, and its previous text and color are left as they were.
	''' </summary>
	Private Sub SetAlarmLabelTextColor(ByVal lbl As Label, ByVal deviceAlarm As Boolean, ByVal alarmStatus As Command.tsAlarmValueStatus, ByVal lngName As String, ByVal lngTitle As String, ByVal lngNumber As String)
		If deviceAlarm Or alarmStatus.HasAnyAlert Then
			lbl.Text = "• " & Var.INI.ReadLanguageFile(lngTitle, lngNumber)
			lbl.Visible = True
			lbl.BackColor = alarmStatus.GetAlarmColor
		Else
			lbl.Visible = False
		End If
	End Sub

#Region "VISIBLE PROBES"
	''' <summary>
	''' Each probe checkbox stores its visibility flag first. It then warns if the probe is being
	''' hidden while it is still logging, and raises VisibleProbesChanged so listeners rebuild. The
	''' warning does not block the change.
	''' </summary>
	Private Sub ckbProbe1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckbProbe1.CheckedChanged
		IniFile.StrUnit(myNumber).bSeeF1FormProgNT = ckbProbe1.Checked
		If ckbProbe1.Checked = False And IniFile.StrUnit(myNumber).ProbeIsLogging(0) Then
			MsgBox(Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000044"))
		End If
		RaiseEvent VisibleProbesChanged()
	End Sub

	Private Sub ckbProbe2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckbProbe2.CheckedChanged
		IniFile.StrUnit(myNumber).bSeeF2FormProgNT = ckbProbe2.Checked
		If ckbProbe2.Checked = False And IniFile.StrUnit(myNumber).ProbeIsLogging(1) Then
			MsgBox(Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000044"))
		End If
		RaiseEvent VisibleProbesChanged()
	End Sub

	Private Sub ckbProbe3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckbProbe3.CheckedChanged
		IniFile.StrUnit(myNumber).bSeeF3FormProgNT = ckbProbe3.Checked
		If ckbProbe3.Checked = False And IniFile.StrUnit(myNumber).ProbeIsLogging(2) Then
			MsgBox(Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000044"))
		End If
		RaiseEvent VisibleProbesChanged()
	End Sub

	Private Sub ckbProbe4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckbProbe4.CheckedChanged
		IniFile.StrUnit(myNumber).bSeeOF4FormProgNT = ckbProbe4.Checked
		If ckbProbe4.Checked = False And IniFile.StrUnit(myNumber).ProbeIsLogging(3) Then
			MsgBox(Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000044"))
		End If
		RaiseEvent VisibleProbesChanged()
	End Sub

	Private Sub ckbProbe5_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckbProbe5.CheckedChanged
		IniFile.StrUnit(myNumber).bSeeOF5FormProgNT = ckbProbe5.Checked
		If ckbProbe5.Checked = False And IniFile.StrUnit(myNumber).ProbeIsLogging(4) Then
			MsgBox(Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000044"))
		End If
		RaiseEvent VisibleProbesChanged()
	End Sub

	Private Sub ckbProbe6_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckbProbe6.CheckedChanged
		IniFile.StrUnit(myNumber).bSeeOF6FormProgNT = ckbProbe6.Checked
		If ckbProbe6.Checked = False And IniFile.StrUnit(myNumber).ProbeIsLogging(5) Then
			MsgBox(Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000044"))
		End If
		RaiseEvent VisibleProbesChanged()
	End Sub

	Private Sub ckbProbe7_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckbProbe7.CheckedChanged
		IniFile.StrUnit(myNumber).bSeeOF7FormProgNT = ckbProbe7.Checked
		If ckbProbe7.Checked = False And IniFile.StrUnit(myNumber).ProbeIsLogging(6) Then
			MsgBox(Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000044"))
		End If
		RaiseEvent VisibleProbesChanged()
	End Sub

	''' <summary>
	''' The digital-input and formula checkboxes store their flag and warn in the same way, but
	''' raise no VisibleProbesChanged.
	''' </summary>
	Private Sub ckbDI_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckbDI.CheckedChanged
		IniFile.StrUnit(myNumber).bSeeODFormProgNT = ckbDI.Checked
		If ckbDI.Checked = False And IniFile.StrUnit(myNumber).ProbeIsLogging(7) Then
			MsgBox(Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000044"))
		End If
	End Sub

	Private Sub ckbFormula_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckbFormula.CheckedChanged
		IniFile.StrUnit(myNumber).bSeeFormula = ckbFormula.Checked
		If ckbFormula.Checked = False And IniFile.StrUnit(myNumber).ProbeIsLogging(8) Then
			MsgBox(Var.INI.ReadLanguageFile("[form.uCtrlSingle.measure]", "000044"))
		End If
	End Sub

#End Region

#Region "VISIBLE RELAIS"
	''' <summary>
	''' Relay checkboxes only store the flag that SelectEvent's relay loop reads. They show no
	''' warning and raise no event.
	''' </summary>
	Private Sub ckbRelais1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckbRelais1.CheckedChanged
		IniFile.StrUnit(myNumber).bSeeRelais1 = ckbRelais1.Checked
	End Sub

	Private Sub ckbRelais2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckbRelais2.CheckedChanged
		IniFile.StrUnit(myNumber).bSeeRelais2 = ckbRelais2.Checked
	End Sub

	Private Sub ckbRelais3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckbRelais3.CheckedChanged
		IniFile.StrUnit(myNumber).bSeeRelais3 = ckbRelais3.Checked
	End Sub

	Private Sub ckbRelais4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckbRelais4.CheckedChanged
		IniFile.StrUnit(myNumber).bSeeRelais4 = ckbRelais4.Checked
	End Sub

	Private Sub ckbRelais5_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckbRelais5.CheckedChanged
		IniFile.StrUnit(myNumber).bSeeRelais5 = ckbRelais5.Checked
	End Sub

	Private Sub ckbRelais6_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckbRelais6.CheckedChanged
		IniFile.StrUnit(myNumber).bSeeRelais6 = ckbRelais6.Checked
	End Sub
#End Region

	''' <summary>
	''' Saves the list layout, but only for users with the OpenOptions right. Column order is stored
	''' as HeaderKonfig entries in display order. Widths are then stored under those entries, read
	''' from the column at each display position.
	''' </summary>
	Public Sub SaveCurrentSettings()
		Try
			If Var.meRight(Var.eUserRights.OpenOptions) = False Then Exit Sub
			Dim iOrder() As Integer
			Dim i As Integer
			LsVOnlineData.GetColumnOrder(iOrder)
			' ReDim resizes Order to the current column count, so fewer columns than last time
			' shorten the stored order.
			ReDim IniFile.StrHW4Set.ColumnsSettings.Order(iOrder.Length - 1)
			For i = 0 To iOrder.Length - 1
				IniFile.StrHW4Set.ColumnsSettings.Order(i) = HeaderKonfig(iOrder(i))
			Next
			Dim iPos() As Integer
			LsVOnlineData.GetColumnPos(iPos)
			For i = 0 To LsVOnlineData.Columns.Count - 1
				IniFile.StrHW4Set.ColumnsSettings.Width(IniFile.StrHW4Set.ColumnsSettings.Order(i)) = LsVOnlineData.Columns(iPos(i)).Width
			Next

			' Clears the quick-view column widths by replacing them with a new empty list.
			IniFile.StrHW4Set.AWQuick.ColumnsWidth = New Generic.List(Of Integer)

			' The list's Tag holds the index of the unit whose selected items are stored. With no
			' Tag, no selection is saved.
			If LsVOnlineData.Tag IsNot Nothing Then
				IniFile.StrUnit(CInt(LsVOnlineData.Tag)).SelectedItems = SaveSelectedListViewItems()
			End If
		Catch ex As Exception
			Var.Event_Logg(ex.Message, ex.StackTrace)
		End Try
	End Sub

	''' <summary>
	''' Shows the auto-download panel only outside read-only mode and only for the listed unit IDs.
	''' For "H" and "P", the unit type must also match. In VB, And binds tighter than Or, so each
	''' type test pairs with its own ID.
	''' </summary>
	Private Sub ShowAutoDownload()
		Try
			If Not Var.INI.ReadOnlyMode _
			 And (IniFile.StrUnit(myNumber).sUnitID = "L" _
			  Or IniFile.StrUnit(myNumber).sUnitID = "K" _
			  Or IniFile.StrUnit(myNumber).sUnitID = "G" _
			  Or IniFile.StrUnit(myNumber).sUnitID = "g" _
			  Or IniFile.StrUnit(myNumber).sUnitID = "H" And IniFile.StrUnit(myNumber).sUnitType = "83" _
			  Or IniFile.StrUnit(myNumber).sUnitID = "P" And IniFile.StrUnit(myNumber).sUnitType = "23" _
			) Then
				SplitContainer1.Panel2Collapsed = False
				' Creates the unit's auto-download settings on first use, so Init always gets an
				' object to edit.
				If IniFile.StrUnit(myNumber).AutoDownload Is Nothing Then IniFile.StrUnit(myNumber).AutoDownload = New AutoDownloadSetting
				' IDs G, g, H and P use one panel mode, and the rest (L and K) use the other.
				If "GgHP".Contains(IniFile.StrUnit(myNumber).sUnitID) Then
					UCtrlAutoDownload1.SetGplMode()
				Else
					UCtrlAutoDownload1.SetHLMode()
				End If
				UCtrlAutoDownload1.Init(IniFile.StrUnit(myNumber).AutoDownload)
				' The panel is read-only in global read-only mode, or when the user lacks any one
				' of the OnlineLogging, DeleteLoggFiles or DownloadData rights. License ID 24 also
				' forces read-only.
				UCtrlAutoDownload1.ReadOnlyMode = Var.INI.ReadOnlyMode _
			 Or Not (Var.meRight(Var.eUserRights.OnlineLogging) _
				   And Var.meRight(Var.eUserRights.DeleteLoggFiles) _
				   And Var.meRight(Var.eUserRights.DownloadData))
				If IniFile.StrLiscense.ByLiscenseID = 24 Then
					UCtrlAutoDownload1.ReadOnlyMode = True
				End If
			Else
				SplitContainer1.Panel2Collapsed = True
			End If
		Catch ex As Exception
			Var.Event_Logg(ex.Message, ex.StackTrace)
		End Try
	End Sub

	''' <summary>
	''' Entry 0 of the combo box sets schema 0. Other entries are matched by name against the
	''' schemas from index 1 up. If names repeat, the last match wins; with no match, the unit keeps
	''' its old schema.
	''' </summary>
	Private Sub btnAlarmSchema_Click(sender As Object, e As EventArgs) Handles btnAlarmSchema.Click
		Try
			If cbAlarmSchema.SelectedIndex = 0 Then
				IniFile.StrUnit(myNumber).AlarmSchema = 0
			Else
				For i As Integer = 1 To Var.INI.AlarmSettings.AlarmSchemas.Count - 1
					If cbAlarmSchema.SelectedItem.ToString = Var.INI.AlarmSettings.AlarmSchemas(i).Name Then
						IniFile.StrUnit(myNumber).AlarmSchema = Var.INI.AlarmSettings.AlarmSchemas(i).ID
					End If
				Next
			End If

			' Logs the change as user event 345, with the unit name, its serial number and the
			' combo text.
			Var.INI.WriteUserEvt(Now, 345, IniFile.StrUnit(myNumber).sUnitsName & " (" & IniFile.StrUnit(myNumber).sUnitSerialNumber & ") : " & cbAlarmSchema.Text)
		Catch ex As Exception
			Var.Event_Logg(ex.Message, ex.StackTrace)
		End Try
	End Sub
End Class
