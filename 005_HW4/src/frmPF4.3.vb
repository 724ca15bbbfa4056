' Sets up and runs the settings dialog for one connected device. During setup, unit, output-range
' and backlight combo boxes are bound to PropertiesBinding, menu texts are translated, and
' controls are gated by license and user rights. Selecting a tree node shows the panel with the
' same name. OK and Adopt both run one write sequence: address change, property write, re-read of
' measurements, then the alarm settings are copied into the per-unit table at INI_Index.
' DataIsChanged and btAdopt carry the "pending changes" state between the contrast link, the write
' sequence and the buttons.
Imports System.ComponentModel
Imports IxlaVia.DeviceBase.DeviceMeasurement
Imports IxlaVia
Imports System.Math
Imports System.IO.Ports
Imports IxlaVia.PF4.DeviceProperties
Imports IxlaVia.DeviceBase
Imports ZedGraph

Imports MigraDocCore.DocumentObjectModel
Imports MigraDocCore.Rendering
Imports MigraDocCore.DocumentObjectModel.Tables
Imports System.Xml.XPath

Partial Public Class frmPF4

	Inherits MyBaseForm

#Region " Private functions "

	''' <summary>
	''' Walks the menu tree depth first and replaces each item's text with its language-file entry.
	''' A numeric Tag such as "42" becomes key "000042" in section [form.PF4]. A Tag of zero or a
	''' non-numeric Tag leaves the designer text, and so does an empty lookup result.
	''' </summary>
	Private Sub InitMenu(ByVal Menu As ToolStripMenuItem)
		Try
			If Val(Menu.Tag) > 0 Then
				Dim sTemp As String = Var.INI.ReadLanguageFile("[form.PF4]", Format(Val(Menu.Tag), "000000"))
				If sTemp > "" Then
					Menu.Text = sTemp
				End If
			End If
			For Each item As ToolStripItem In Menu.DropDownItems
				' The exact-type test means only plain ToolStripMenuItem children are visited.
				' Separators and other strip items are skipped, along with their sub-items.
				If item.GetType Is GetType(ToolStripMenuItem) Then
					InitMenu(CType(item, ToolStripMenuItem))
				End If
			Next
		Catch ex As Exception
			' An exception ends the walk for this branch only; items already translated keep their
			' new text.
			Var.Event_Logg(ex.Message, ex.StackTrace)
		End Try
	End Sub

	''' <summary>
	''' Turns a coded constant into display text. The first character is a marker, the next three
	''' are digits and the rest is fallback text. For "$121Immer aus", key "000121" is looked up; if
	''' the language file gives nothing, "Immer aus" is returned.
	''' </summary>
	Private Function LNG(ByVal TextConst As String) As String
		Try
			' Val returns 0 for non-digits, so a constant without a number skips the lookup. A
			' string shorter than four characters makes Substring throw and the method returns
			' "???".
			Dim iNumber As Integer = CInt(Val(TextConst.Substring(1, 3)))
			Dim sText As String = Nothing
			If iNumber > 0 Then sText = Var.INI.ReadLanguageFile("[form.PF4]", Format(iNumber, "000000"))
			' In VB, a string compared with = treats Nothing as "", so a skipped lookup and an
			' empty entry both reach the fallback.
			If sText = "" Then
				' The leading character and the three digits are removed; the text stays.
				sText = TextConst.Remove(0, 4)
			End If
			Return sText
		Catch ex As Exception
			Var.Event_Logg(ex.Message, ex.StackTrace)
			Return "???"
		End Try
	End Function

	''' <summary>
	''' Must run after PropertiesBinding has a data source, because every combo box below binds its
	''' SelectedValue to a property on it.
	''' </summary>
	Private Sub InitForm()
		Try

			If IniFile.StrHW4Set.bShowBackgroundImageHW4 Then
				' Each panel gets its own 510x300 bitmap, and the source file is scaled into it
				' with nearest-neighbour sampling. The Using block disposes the loaded file image
				' right away, while the panel keeps the copy.
				Dim bitMapSection As New Bitmap(510, 300, Imaging.PixelFormat.Format32bppPArgb)
				Dim g As Graphics = System.Drawing.Graphics.FromImage(bitMapSection)
				g.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
				Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1b0.bmp")
					g.DrawImage(Img, New Rectangle(0, 0, 510, 300))
				End Using
				' Only the Graphics object is disposed; the bitmap now belongs to the panel. The
				' variable is then pointed at a new bitmap, which leaves the panel's image
				' untouched.
				Me.pnlSystem.BackgroundImage = bitMapSection
				g.Dispose()
				bitMapSection = New Bitmap(510, 300, Imaging.PixelFormat.Format32bppPArgb)
				g = System.Drawing.Graphics.FromImage(bitMapSection)
				g.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
				Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1a0.bmp")
					g.DrawImage(Img, New Rectangle(0, 0, 510, 300))
				End Using
				Me.pnlSettings.BackgroundImage = bitMapSection
				g.Dispose()
				bitMapSection = New Bitmap(510, 300, Imaging.PixelFormat.Format32bppPArgb)
				g = System.Drawing.Graphics.FromImage(bitMapSection)
				g.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
				Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1a0.bmp")
					g.DrawImage(Img, New Rectangle(0, 0, 510, 300))
				End Using
				Me.pnlPressure.BackgroundImage = bitMapSection
				g.Dispose()
				bitMapSection = New Bitmap(510, 300, Imaging.PixelFormat.Format32bppPArgb)
				g = System.Drawing.Graphics.FromImage(bitMapSection)
				g.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
				Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1a0.bmp")
					g.DrawImage(Img, New Rectangle(0, 0, 510, 300))
				End Using
				Me.pnlPt100.BackgroundImage = bitMapSection
				g.Dispose()
				bitMapSection = New Bitmap(510, 300, Imaging.PixelFormat.Format32bppPArgb)
				g = System.Drawing.Graphics.FromImage(bitMapSection)
				g.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
				Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1a0.bmp")
					g.DrawImage(Img, New Rectangle(0, 0, 510, 300))
				End Using
				Me.pnlAnalog.BackgroundImage = bitMapSection
				g.Dispose()
				bitMapSection = New Bitmap(510, 300, Imaging.PixelFormat.Format32bppPArgb)
				g = System.Drawing.Graphics.FromImage(bitMapSection)
				g.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
				Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1d0.bmp")
					g.DrawImage(Img, New Rectangle(0, 0, 510, 300))
				End Using
				Me.pnlDisplay.BackgroundImage = bitMapSection
				g.Dispose()
				bitMapSection = New Bitmap(510, 300, Imaging.PixelFormat.Format32bppPArgb)
				g = System.Drawing.Graphics.FromImage(bitMapSection)
				g.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
				Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1a0.bmp")
					g.DrawImage(Img, New Rectangle(0, 0, 510, 300))
				End Using
				Me.pnlRelais.BackgroundImage = bitMapSection
				g.Dispose()
				bitMapSection = New Bitmap(510, 300, Imaging.PixelFormat.Format32bppPArgb)
				g = System.Drawing.Graphics.FromImage(bitMapSection)
				g.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
				Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1h1.bmp")
					g.DrawImage(Img, New Rectangle(0, 0, 510, 300))
				End Using
				Me.pnlProbe.BackgroundImage = bitMapSection
				g.Dispose()
				bitMapSection = New Bitmap(510, 300, Imaging.PixelFormat.Format32bppPArgb)
				g = System.Drawing.Graphics.FromImage(bitMapSection)
				g.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
				Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1k0.bmp")
					g.DrawImage(Img, New Rectangle(0, 0, 510, 300))
				End Using
				Me.pnlLanguage.BackgroundImage = bitMapSection
				g.Dispose()
			End If

			' Each list pairs a display label ("Name") with an enum value ("Value"). The
			' SelectedValue binding is added after DataSource, so the bound property selects a
			' matching entry.
			Dim tempUnits As New List(Of Unit)
			tempUnits.Add(New Unit("°C", eUnit.UNIT_C))
			tempUnits.Add(New Unit("°F", eUnit.UNIT_F))
			cmbUnitTemperature.ValueMember = "Value"
			cmbUnitTemperature.DisplayMember = "Name"
			cmbUnitTemperature.DataSource = tempUnits
			' OnPropertyChanged pushes a new selection into the bound property at once, not on
			' validation. Because both temperature combos are bound to UnitTemp, a change in
			' either shows up in the other.
			cmbUnitTemperature.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitTemp", False, DataSourceUpdateMode.OnPropertyChanged)
			cmbUnitTemperature2.ValueMember = "Value"
			cmbUnitTemperature2.DisplayMember = "Name"
			cmbUnitTemperature2.DataSource = tempUnits
			cmbUnitTemperature2.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitTemp", False, DataSourceUpdateMode.OnPropertyChanged)

			' The differential-pressure unit uses its own enum and bound property (DPressureUnit),
			' separate from the barometric pressure unit bound to UnitPressure below.
			Dim diffPressureUnits As New List(Of PressureUnit)
			diffPressureUnits.Add(New PressureUnit("Pa", ePressureUnit.Pressure_Pa))
			diffPressureUnits.Add(New PressureUnit("inH2O", ePressureUnit.Pressure_inH2O))
			diffPressureUnits.Add(New PressureUnit("mPSI", ePressureUnit.Pressure_PSI))
			diffPressureUnits.Add(New PressureUnit("mBar", ePressureUnit.Pressure_mBar))
			diffPressureUnits.Add(New PressureUnit("mmHG", ePressureUnit.Pressure_mmHG))
			diffPressureUnits.Add(New PressureUnit("mmH2O", ePressureUnit.Pressure_mmH2O))
			diffPressureUnits.Add(New PressureUnit("Torr", ePressureUnit.Pressure_Torr))
			diffPressureUnits.Add(New PressureUnit("g/cm2", ePressureUnit.Pressure_gcm2))
			cmbUnitPressure.ValueMember = "Value"
			cmbUnitPressure.DisplayMember = "Name"
			cmbUnitPressure.DataSource = diffPressureUnits
			cmbUnitPressure.DataBindings.Add("SelectedValue", PropertiesBinding, "DPressureUnit", False, DataSourceUpdateMode.OnPropertyChanged)

			Dim pressureUnits As New List(Of Unit)
			pressureUnits.Add(New Unit("hPa", eUnit.UNIT_hPa))
			pressureUnits.Add(New Unit("Inch hg", eUnit.UNIT_InHG))
			pressureUnits.Add(New Unit("PSI", eUnit.UNIT_PSI))
			cmbUnitPressure2.ValueMember = "Value"
			cmbUnitPressure2.DisplayMember = "Name"
			' Two combo boxes on different panels share this list and the UnitPressure property,
			' so they always show the same unit.
			cmbUnitPressure2.DataSource = pressureUnits
			cmbUnitPressure2.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitPressure", False, DataSourceUpdateMode.OnPropertyChanged)
			cmbUnitPressure3.ValueMember = "Value"
			cmbUnitPressure3.DisplayMember = "Name"
			cmbUnitPressure3.DataSource = pressureUnits
			cmbUnitPressure3.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitPressure", False, DataSourceUpdateMode.OnPropertyChanged)

			Dim enthalpyUnits As New List(Of Unit)
			enthalpyUnits.Add(New Unit("kJ/kg", eUnit.UNIT_kJkg))
			enthalpyUnits.Add(New Unit("BTU/lb", eUnit.UNIT_BTUlb))
			cmbUnitEnthalpie.ValueMember = "Value"
			cmbUnitEnthalpie.DisplayMember = "Name"
			cmbUnitEnthalpie.DataSource = enthalpyUnits
			cmbUnitEnthalpie.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitEnthalpy", False, DataSourceUpdateMode.OnPropertyChanged)

			Dim concentrationUnits As New List(Of Unit)
			concentrationUnits.Add(New Unit("g/m3", eUnit.UNIT_gm3))
			concentrationUnits.Add(New Unit("gr/ft3", eUnit.UNIT_grft3))
			cmbUnitConcentration.ValueMember = "Value"
			cmbUnitConcentration.DisplayMember = "Name"
			cmbUnitConcentration.DataSource = concentrationUnits
			cmbUnitConcentration.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitConcentration1", False, DataSourceUpdateMode.OnPropertyChanged)

			Dim absHumiUnits As New List(Of Unit)
			absHumiUnits.Add(New Unit("g/kg", eUnit.UNIT_gkg))
			absHumiUnits.Add(New Unit("gr/lb", eUnit.UNIT_grlb))
			cmbUnitAbsHumi.ValueMember = "Value"
			cmbUnitAbsHumi.DisplayMember = "Name"
			cmbUnitAbsHumi.DataSource = absHumiUnits
			cmbUnitAbsHumi.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitConcentration2", False, DataSourceUpdateMode.OnPropertyChanged)

			' Output-stage ranges for the analog output, bound to the Endstufe property.
			Dim endstufen As New List(Of Endstufe)
			endstufen.Add(New Endstufe("0..1V", eEndstufe.Endstufe0_1V))
			endstufen.Add(New Endstufe("0..5V", eEndstufe.Endstufe0_5V))
			endstufen.Add(New Endstufe("0..10V", eEndstufe.Endstufe0_10V))
			endstufen.Add(New Endstufe("0..20mA", eEndstufe.Endstufe0_20mA))
			endstufen.Add(New Endstufe("4..20mA", eEndstufe.Endstufe4_20mA))
			cbEndstufe.ValueMember = "Value"
			cbEndstufe.DisplayMember = "Name"
			cbEndstufe.DataSource = endstufen
			cbEndstufe.DataBindings.Add("SelectedValue", PropertiesBinding, "Endstufe", False, DataSourceUpdateMode.OnPropertyChanged)

			' Only the backlight labels go through LNG; the unit symbols above are shown
			' untranslated.
			Dim Mode As New List(Of BackLightMode)
			Mode.Add(New BackLightMode(LNG("$121Immer aus"), eBacklight.AllwaysOff))
			Mode.Add(New BackLightMode(LNG("$122Immer ein"), eBacklight.AllwaysOn))
			Mode.Add(New BackLightMode(LNG("$123bei Tastendruck"), eBacklight.OnAfterKeyPress))
			cbBacklight.ValueMember = "Value"
			cbBacklight.DisplayMember = "Name"
			cbBacklight.DataSource = Mode
			cbBacklight.DataBindings.Add("SelectedValue", PropertiesBinding, "Backlight", False, DataSourceUpdateMode.OnPropertyChanged)

			FillCalcComboBox()

			' Only license IDs 99, 98 and 1 relabel the serial-number menu item and make it
			' visible; any other ID leaves its designer state.
			If IniFile.StrLiscense.ByLiscenseID = 99 Or _
			   IniFile.StrLiscense.ByLiscenseID = 98 Or _
			   IniFile.StrLiscense.ByLiscenseID = 1 Then
				Me.SerienummerÄndernToolStripMenuItem.Text = LNG("$200Serienummer ändern")
				Me.SerienummerÄndernToolStripMenuItem.Visible = True
			End If
			' Without the write right, every path that sends data to the device is disabled or
			' hidden. Adopt is gated separately wherever it gets enabled.
			If meRight(eUserRights.WriteToDevice) = False Then
				btnOK.Enabled = False
				tsmUpdate.Enabled = False
				LLbl1kLanguage.Visible = False
				llChangeAddress.Visible = False
				llChangeProtection.Visible = False
				llContrast.Visible = False
				llRelaisOff.Visible = False
				llRelaisOn.Visible = False
			End If

		Catch ex As Exception
			Var.Event_Logg(ex.Message, ex.StackTrace)
		End Try
	End Sub

#End Region

#Region " Treeview events "

	''' <summary>
	''' Entsprechendes Panel auswählen
	''' </summary>
	Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles TreeView1.AfterSelect
		Try
			' Panels in Panel2 sit on top of one another. Bringing the one whose Name matches the
			' node's Name to the front is what switches the view, so node and panel names must
			' match.
			For Each p As Panel In Me.SplitContainer1.Panel2.Controls
				If p.Name = e.Node.Name Then
					p.BringToFront()
				End If
				' For the probe node, a blank ProbeVersion (after trimming) shows the "no probe"
				' label instead of the serial and version labels. ProbeBinding.DataSource must
				' hold a ProbeData for the cast.
				If e.Node.Name = "pnlProbe" Then
					If CType(ProbeBinding.DataSource, ProbeData).ProbeVersion.Trim = "" Then
						lblNoProbe1.Visible = True
						lblProbeSerialData.Visible = False
						lblProbeVersionData.Visible = False
					Else
						lblNoProbe1.Visible = False
						lblProbeSerialData.Visible = True
						lblProbeVersionData.Visible = True
					End If
				End If
			Next
		Catch ex As Exception
			Var.Event_Logg(ex.Message, ex.StackTrace)
		End Try
	End Sub

#End Region

#Region " Button functions "

	Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		' Closes without writing; any pending changes stay in the form's properties only.
		Me.DialogResult = Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

	Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
		' OK writes and closes after success; Adopt below writes and keeps the dialog open.
		WriteDeviceData(True)
	End Sub

	Private Sub btAdopt_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btAdopt.Click
		WriteDeviceData(False)
	End Sub

	''' <summary>
	''' alle Daten in Sonde schreiben, Speicherung erfolgt intern
	''' </summary>
	Private Sub WriteDeviceData(ByVal closeAfter As Boolean)
		Try
			' With nothing changed, OK simply closes (DialogResult is not set to OK) and Adopt
			' does nothing.
			If DataIsChanged = False Then
				If closeAfter = True Then
					Me.Close()
				End If
				Exit Sub
			End If

			' A "No" to the out-of-range question (language key 000500) aborts before any device
			' communication.
			If CheckDiffPressAnalogOutOfRange() Then
				If MsgBox(Var.INI.ReadLanguageFile("[form.PF4]", "000500"), MsgBoxStyle.Question + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
					Exit Sub
				End If
			End If

			' The relay alarm source goes into the properties before the protection check. If that
			' check fails, the values stay applied in memory, but nothing is sent.
			ApplyRelaisAlarmSource()
			If CheckWriteProtection() = False Then Exit Sub

			' ret carries the outcome from step to step; each later step runs only while it equals
			' SUCCESS.
			Dim ret As AsciiProtocol.eCODE
			'Adresse
			If NewAddress >= 0 Then
				' A negative NewAddress means no address change is pending and skips this block.
				' The device's current serial number goes along with the new address.
				ret = Device.WriteAddress(Device.Measure.Serialnumber, NewAddress)
				' The INI entry and Device.Address change only after the device accepts the new
				' address, so later commands reach it. A refused address stays in ret, so nothing more
				' is written and the dialog shows the error with the change still pending.
				If ret = AsciiProtocol.eCODE.SUCCESS Then
					Var.INI.WriteUserEvt(Now, Var.eUserEvent.Write_AdressOpt, "[" & LNG("$044Adresse") & "->" & Format(NewAddress, "") & "] " & Device.Measure.Description & " " & Device.Measure.Serialnumber)
					IniFile.StrUnit(INI_Index).byUnitAddress = NewAddress
					Device.Address = NewAddress
				End If
			End If
			'FDA
			Device.Properties.FDA_ID = IniFile.StrLiscense.lLiscenseSNR
			Device.Properties.FDADate = Now
			'Messwerte schreiben
			If ret = AsciiProtocol.eCODE.SUCCESS Then ret = Device.Write(Device.Properties, -1)
			' Measure is re-read after the write, so the probe list and serial numbers used below
			' reflect the device's state.
			If ret = AsciiProtocol.eCODE.SUCCESS Then
				ret = Device.Read(Device.Measure)
			End If
			If ret = AsciiProtocol.eCODE.SUCCESS Then
				Var.INI.WriteUserEvt(Now, Var.eUserEvent.Write_DeviceOpt, String.Format("{0} {1}", Device.MFG.DeviceName, Device.MFG.SerialNumber))
				' ReDim without Preserve throws away the old alarm entries and sizes the array to
				' the probe count; zero probes gives an empty array and skips the loop. Each probe
				' type fills a different slot group from its own property set and disables the
				' unused slots. For example, a diff-pressure probe plus a PT100 probe gives entry
				' 0 with slot 1 from AlarmP*, and entry 1 with slot 2 from AlarmT*. A probe of any
				' other type keeps a default entry.
				Dim AnzahlAlarmSonden As Integer = Device.Measure.Probe.Length
				ReDim Var.StrMyUnitDB(INI_Index).AlarmSettings(AnzahlAlarmSonden - 1)
				For d As Integer = 0 To AnzahlAlarmSonden - 1
					If Device.Measure.Probe(d).Type = ProbeData.eProbeType.DIFF_PRESSURE Then
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).IsAnalogProbe = False
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).SerialNumber = Device.Measure.Serialnumber
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).Low1 = Device.Properties.AlarmPLo
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).High1 = Device.Properties.AlarmPHi
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).Hysterese1 = Device.Properties.AlarmPHy
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).Enable1 = Device.Properties.AlarmPEnable
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).Enable2 = False
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).Enable3 = False
					ElseIf Device.Measure.Probe(d).Type = ProbeData.eProbeType.PT100 Then
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).IsAnalogProbe = False
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).SerialNumber = Device.Measure.Serialnumber
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).Low2 = Device.Properties.AlarmTLo
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).High2 = Device.Properties.AlarmTHi
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).Hysterese2 = Device.Properties.AlarmTHy
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).Enable2 = Device.Properties.AlarmTEnable
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).Enable1 = False
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).Enable3 = False
					ElseIf Device.Measure.Probe(d).Type = ProbeData.eProbeType.ANALOG Then
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).IsAnalogProbe = True
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).SerialNumber = Device.Measure.Serialnumber
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).Low1 = Device.Properties.AlarmADCLo
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).High1 = Device.Properties.AlarmADCHi
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).Hysterese1 = Device.Properties.AlarmADCHy
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).Enable1 = Device.Properties.AlarmADCEnable
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).Enable2 = False
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).Enable3 = False
					ElseIf Device.Measure.Probe(d).Type = ProbeData.eProbeType.DIGITAL Then
						' A digital probe records its own serial number rather than the device's,
						' and all three slots come from Alarm1 to Alarm3.
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).IsAnalogProbe = False
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).SerialNumber = Device.Measure.Probe(d).ProbeSerialnumber
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).Low1 = Device.Properties.Alarm1Low
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).High1 = Device.Properties.Alarm1Hi
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).Hysterese1 = Device.Properties.Alarm1Hy
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).Low2 = Device.Properties.Alarm2Low
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).High2 = Device.Properties.Alarm2Hi
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).Hysterese2 = Device.Properties.Alarm2Hy
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).Low3 = Device.Properties.Alarm3Low
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).High3 = Device.Properties.Alarm3Hi
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).Hysterese3 = Device.Properties.Alarm3Hy
						'Enable
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).Enable1 = Device.Properties.Alarm1Enable
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).Enable2 = Device.Properties.Alarm2Enable
						Var.StrMyUnitDB(INI_Index).AlarmSettings(d).Enable3 = Device.Properties.Alarm3Enable
					End If
				Next
				' The unit name stored in the INI structure follows the device description that
				' was just written.
				IniFile.StrUnit(INI_Index).sUnitsName = Device.Properties.Description

				CheckMakeProtokoll()

				' The change flag is cleared and Adopt disabled only after the whole sequence
				' succeeds. refeshTreeView is set only when the dialog closes through OK.
				DataIsChanged = False
				btAdopt.Enabled = False
				pbProgress.Visible = False
				lblStatus.Text = LNG("$002OK")
				If closeAfter = True Then
					Me.DialogResult = Windows.Forms.DialogResult.OK
					refeshTreeView = True
					Me.Close()
				End If
			Else
				' On failure DataIsChanged stays True, so OK or Adopt can try the full sequence
				' again.
				pbProgress.Visible = False
				lblStatus.Text = LNG("$006Fehler")
			End If
		Catch ex As Exception
			Var.Event_Logg(ex.Message, ex.StackTrace)
		End Try
	End Sub

#End Region

#Region " Device functions "

	''' <summary>
	''' Called by Device during a write. Index 0 sets up the bar; an index up to MaxIndex shows a
	''' percentage, for example 3 of 12 shows "25%". An index past MaxIndex hides the bar. Refresh
	''' and DoEvents let the status strip repaint while the write is still in progress.
	''' </summary>
	Private Sub WriteDataProgress(ByVal WriteIndex As Integer, ByVal MaxIndex As Integer) Handles Device.WriteDataProgress
		Try
			If WriteIndex = 0 Then
				pbProgress.Value = 0
				pbProgress.Maximum = MaxIndex
				pbProgress.Visible = True
			ElseIf WriteIndex <= MaxIndex Then
				lblStatus.Text = LNG("$050Writing") & " " & Format(WriteIndex / MaxIndex * 100, "0") & "%"
				pbProgress.Value = WriteIndex
			Else
				pbProgress.Visible = False
			End If
			StatusStrip1.Refresh()
			Application.DoEvents()
		Catch ex As Exception
			Var.Event_Logg(ex.Message, ex.StackTrace)
		End Try
	End Sub

	''' <summary>
	''' Kontrast einstellen
	''' </summary>
	Private Sub llContrast_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llContrast.LinkClicked
		' i counts retries and starts at 0.
		Dim i As Integer
		Try
			If CheckWriteProtection() = False Then Exit Sub
			' The trackbar value is sent as text with test number 19 and index 0.
			Device.TestData.Parameter = CStr(tbContrast.Value)
			Device.TestData.TestNumber = 19
			Do
				' The loop stops on any result other than DATA_ERROR. It also stops on the call
				' made when i reaches 5, so at most six calls are made, with 10 ms between them.
				If Device.TestCommand(Device.TestData, 0) <> AsciiProtocol.eCODE.DATA_ERROR Or i >= 5 Then
					Exit Do
				End If
				i += 1
				System.Threading.Thread.Sleep(10)
			Loop
			lblStatus.Text = ""
			' Whatever the final result, the form is marked changed, and Adopt is enabled if the
			' user may write to the device.
			DataIsChanged = True
			btAdopt.Enabled = meRight(eUserRights.WriteToDevice)
		Catch ex As Exception
			Var.Event_Logg(ex.Message, ex.StackTrace)
		End Try
	End Sub

#End Region

End Class
