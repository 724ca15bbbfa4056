' Sets up and runs the HP23 device settings dialog. InitForm optionally puts background bitmaps on
' the panels, fills each combo box with fixed display/value pairs bound to the form's binding
' sources, and then shows or limits controls according to the license and the user's rights.
' Selecting a tree node brings the matching panel to the front. Both probe nodes share one probe
' panel, whose bindings are pointed at probe 0 or probe 1 without changing DataIsChanged. OK and
' Adopt both call WriteDeviceData, which writes address, properties, formula interpreter and FDA
' record in that order. When the writes succeed it copies the alarm limits into the unit database
' and ini data.
Imports IxlaVia
Imports System.ComponentModel
Imports System.Math 'MUST BE IMPORTED IN ALL CLASSES

Partial Public Class frmHP23
    Inherits MyBaseForm

    Private Sub InitForm()

        'sollte auf jedem Formular sein!
        Try

            ' Background images are applied only when the HW4 ini flag is set; otherwise the
            ' panels keep their designer look. Paths are built from the application directory, and
            ' several panels share the same bitmap file.
            If IniFile.StrHW4Set.bShowBackgroundImageHW4 Then

                'set new background picture to panels
                SetPanelBitmap(Var.AppDirectory & "/" & "picture/picSYS1b0.bmp", Me.pnlSystem)
                SetPanelBitmap(Var.AppDirectory & "/" & "picture/picSYS1k0.bmp", Me.pnlLanguage)
                SetPanelBitmap(Var.AppDirectory & "/" & "picture/picSYS1h1.bmp", Me.pnlProbe1)
                SetPanelBitmap(Var.AppDirectory & "/" & "picture/picSYS1h1.bmp", Me.pnlProbe1Analog)
                SetPanelBitmap(Var.AppDirectory & "/" & "picture/picSYS1a0.bmp", Me.pnlAnalog)
                SetPanelBitmap(Var.AppDirectory & "/" & "picture/picSYS1d0.bmp", Me.pnlDisplay)
                SetPanelBitmap(Var.AppDirectory & "/" & "picture/picSYS1a0.bmp", Me.pnlSettings)
                SetPanelBitmap(Var.AppDirectory & "/" & "picture/picSYS1a0.bmp", Me.pnlAWQ)
                SetPanelBitmap(Var.AppDirectory & "/" & "picture/picSYS1a0.bmp", Me.pnlRelais)
                SetPanelBitmap(Var.AppDirectory & "/" & "picture/picSYS1a0.bmp", Me.pnlFormula)

            End If


            ' Every combo below follows the same order: set ValueMember and DisplayMember, then
            ' DataSource, then bind SelectedValue. The list has to be in place before the binding
            ' so the bound property value can be matched to an item. OnPropertyChanged pushes each
            ' new selection into the bound object at once, not only on validation.
            Dim DataSource1 As New List(Of Unit)()
            DataSource1.Add(New Unit("°C", HP23.HP23Properties.eUnit.UNIT_C))
            DataSource1.Add(New Unit("°F", HP23.HP23Properties.eUnit.UNIT_F))
            cmbUnitTemperature.ValueMember = "Value"
            cmbUnitTemperature.DisplayMember = "Name"
            cmbUnitTemperature.DataSource = DataSource1
            ' Temperature unit maps to UnitTemp on PropertiesBinding; the display strings are
            ' literal unit symbols and are not translated through LNG.
            cmbUnitTemperature.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitTemp", False, DataSourceUpdateMode.OnPropertyChanged)

            Dim DataSource2 As New List(Of Unit)()
            DataSource2.Add(New Unit("hPa", HP23.HP23Properties.eUnit.UNIT_hPa))
            DataSource2.Add(New Unit("Inch hg", HP23.HP23Properties.eUnit.UNIT_InHG))
            DataSource2.Add(New Unit("PSI", HP23.HP23Properties.eUnit.UNIT_PSI))
            cmbUnitPressure.ValueMember = "Value"
            cmbUnitPressure.DisplayMember = "Name"
            cmbUnitPressure.DataSource = DataSource2
            ' Three pressure units (hPa, inch of mercury, PSI) feed UnitPressure.
            cmbUnitPressure.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitPressure", False, DataSourceUpdateMode.OnPropertyChanged)

            Dim DataSource3 As New List(Of Unit)()
            DataSource3.Add(New Unit("kJ/kg", HP23.HP23Properties.eUnit.UNIT_kJkg))
            DataSource3.Add(New Unit("BTU/lb", HP23.HP23Properties.eUnit.UNIT_BTUlb))
            cmbUnitEnthalpie.ValueMember = "Value"
            cmbUnitEnthalpie.DisplayMember = "Name"
            cmbUnitEnthalpie.DataSource = DataSource3
            cmbUnitEnthalpie.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitEnthalpie", False, DataSourceUpdateMode.OnPropertyChanged)

            Dim DataSource4 As New List(Of Unit)()
            DataSource4.Add(New Unit("g/m3", HP23.HP23Properties.eUnit.UNIT_gm3))
            DataSource4.Add(New Unit("gr/ft3", HP23.HP23Properties.eUnit.UNIT_grft3))
            cmbUnitConcentration.ValueMember = "Value"
            cmbUnitConcentration.DisplayMember = "Name"
            cmbUnitConcentration.DataSource = DataSource4
            ' The volume-based concentration unit is stored in UnitConcVolume, and the
            ' weight-based one below goes to UnitConcWeigth, as the property names stand.
            cmbUnitConcentration.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitConcVolume", False, DataSourceUpdateMode.OnPropertyChanged)

            Dim DataSource5 As New List(Of Unit)()
            DataSource5.Add(New Unit("g/kg", HP23.HP23Properties.eUnit.UNIT_gkg))
            DataSource5.Add(New Unit("gr/lb", HP23.HP23Properties.eUnit.UNIT_grlb))
            cmbUnitAbsHumi.ValueMember = "Value"
            cmbUnitAbsHumi.DisplayMember = "Name"
            cmbUnitAbsHumi.DataSource = DataSource5
            cmbUnitAbsHumi.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitConcWeigth", False, DataSourceUpdateMode.OnPropertyChanged)


            ' Output stage choices cover three voltage ranges and two current ranges. The label
            ' text is literal, and the value is the matching eEndstufe member bound to Endstufe.
            Dim DataSource0 As New List(Of Endstufe)()
            DataSource0.Add(New Endstufe("0..1V", HP23.HP23Properties.eEndstufe.Endstufe0_1V))
            DataSource0.Add(New Endstufe("0..5V", HP23.HP23Properties.eEndstufe.Endstufe0_5V))
            DataSource0.Add(New Endstufe("0..10V", HP23.HP23Properties.eEndstufe.Endstufe0_10V))
            DataSource0.Add(New Endstufe("0..20mA", HP23.HP23Properties.eEndstufe.Endstufe0_20mA))
            DataSource0.Add(New Endstufe("4..20mA", HP23.HP23Properties.eEndstufe.Endstufe4_20mA))
            cbEndstufe.ValueMember = "Value"
            cbEndstufe.DisplayMember = "Name"
            cbEndstufe.DataSource = DataSource0
            cbEndstufe.DataBindings.Add("SelectedValue", PropertiesBinding, "Endstufe", False, DataSourceUpdateMode.OnPropertyChanged)

            Dim DataSource6 As New List(Of OutSelect)()
            ' Output selection is bound to DACBinding rather than PropertiesBinding. The labels
            ' reuse the same translated text for channel 1 and 2, with " 1" or " 2" appended, so
            ' the channels differ only by that suffix.
            DataSource6.Add(New OutSelect(Me.LNG("$100Disabled"), HP23.OutSettings.eDataSelect.Unused))
            DataSource6.Add(New OutSelect(Me.LNG("$101Feuchte/Analog") & " 1", HP23.OutSettings.eDataSelect.Humi1))
            DataSource6.Add(New OutSelect(Me.LNG("$102Temperatur") & " 1", HP23.OutSettings.eDataSelect.Temp1))
            DataSource6.Add(New OutSelect(Me.LNG("$103Berechnung") & " 1", HP23.OutSettings.eDataSelect.Calc1))
            DataSource6.Add(New OutSelect(Me.LNG("$101Feuchte/Analog") & " 2", HP23.OutSettings.eDataSelect.Humi2))
            DataSource6.Add(New OutSelect(Me.LNG("$102Temperatur") & " 2", HP23.OutSettings.eDataSelect.Temp2))
            DataSource6.Add(New OutSelect(Me.LNG("$103Berechnung") & " 2", HP23.OutSettings.eDataSelect.Calc2))
            cbOut1.ValueMember = "Value"
            cbOut1.DisplayMember = "Name"
            cbOut1.DataSource = DataSource6
            cbOut1.DataBindings.Add("SelectedValue", DACBinding, "Out1Select", False, DataSourceUpdateMode.OnPropertyChanged)
            'INITIALIZE THE Analog and Channel Settings

            Call InitCalcSelect(False)

            ' From here the labels come from LNG, so the combo text follows the UI language while
            ' the stored value stays the enum member.
            Dim DataSource10 As New List(Of BackLightMode)()
            DataSource10.Add(New BackLightMode(Me.LNG("$121Immer aus"), HP23.HP23Properties.eBacklightMode.AllwaysOff))
            DataSource10.Add(New BackLightMode(Me.LNG("$122Immer ein"), HP23.HP23Properties.eBacklightMode.AllwaysOn))
            DataSource10.Add(New BackLightMode(Me.LNG("$123bei Tastendruck"), HP23.HP23Properties.eBacklightMode.AtKeyPress))
            cbBacklight.ValueMember = "Value"
            cbBacklight.DisplayMember = "Name"
            cbBacklight.DataSource = DataSource10
            cbBacklight.DataBindings.Add("SelectedValue", PropertiesBinding, "BacklightMode", False, DataSourceUpdateMode.OnPropertyChanged)

            ' Beeper modes range from disabled through no timeout to timeouts of 10 s, 1 min and
            ' 10 min, bound to BeepMode.
            Dim DataSource1l As New List(Of BeeperClass)()
            DataSource1l.Add(New BeeperClass(Me.LNG("$273Disabled"), HP23.HP23Properties.eBeepMode.Disabled))
            DataSource1l.Add(New BeeperClass(Me.LNG("$274Immer ein"), HP23.HP23Properties.eBeepMode.NoTimeout))
            DataSource1l.Add(New BeeperClass(Me.LNG("$27510s"), HP23.HP23Properties.eBeepMode.Timeout10s))
            DataSource1l.Add(New BeeperClass(Me.LNG("$2761min"), HP23.HP23Properties.eBeepMode.Timeout1min))
            DataSource1l.Add(New BeeperClass(Me.LNG("$27710min"), HP23.HP23Properties.eBeepMode.Timeout10min))
            cbBeeper.ValueMember = "Value"
            cbBeeper.DisplayMember = "Name"
            cbBeeper.DataSource = DataSource1l
            cbBeeper.DataBindings.Add("SelectedValue", PropertiesBinding, "BeepMode", False, DataSourceUpdateMode.OnPropertyChanged)

            ' Measurement interval options are bound to Intervall, as that property is spelled.
            Dim DataSource11 As New List(Of IntervallClass)()
            DataSource11.Add(New IntervallClass(Me.LNG("$126_1s"), HP23.HP23Properties.eIntervall.Interval_1s))
            DataSource11.Add(New IntervallClass(Me.LNG("$127_10s"), HP23.HP23Properties.eIntervall.Interval_10s))
            DataSource11.Add(New IntervallClass(Me.LNG("$128_1min"), HP23.HP23Properties.eIntervall.Interval_1min))
            DataSource11.Add(New IntervallClass(Me.LNG("$129_10min"), HP23.HP23Properties.eIntervall.Interval_10min))
            cbInterval.ValueMember = "Value"
            cbInterval.DisplayMember = "Name"
            cbInterval.DataSource = DataSource11
            cbInterval.DataBindings.Add("SelectedValue", PropertiesBinding, "Intervall", False, DataSourceUpdateMode.OnPropertyChanged)


            Dim DataSource12 As New List(Of BattTyp)()
            DataSource12.Add(New BattTyp(Me.LNG("$124Batt"), HP23.HP23Properties.eBattType.Battery))
            DataSource12.Add(New BattTyp(Me.LNG("$125Akku"), HP23.HP23Properties.eBattType.Accu))
            cbBattery.ValueMember = "Value"
            cbBattery.DisplayMember = "Name"
            cbBattery.DataSource = DataSource12
            cbBattery.DataBindings.Add("SelectedValue", PropertiesBinding, "BattType", False, DataSourceUpdateMode.OnPropertyChanged)


            ' Date and time format combos only choose an enum value; the formatting itself is done
            ' from the bound properties elsewhere.
            Dim DataSource13 As New List(Of DateFormat)()
            DataSource13.Add(New DateFormat(Me.LNG("$203ddmmyyyy"), HP23.HP23Properties.eDateFormat.ddmmyyyy))
            DataSource13.Add(New DateFormat(Me.LNG("$204mmddyyyy"), HP23.HP23Properties.eDateFormat.mmddyyyy))
            DataSource13.Add(New DateFormat(Me.LNG("$205yyyymmdd"), HP23.HP23Properties.eDateFormat.yyyymmdd))
            cbDate.ValueMember = "Value"
            cbDate.DisplayMember = "Name"
            cbDate.DataSource = DataSource13
            cbDate.DataBindings.Add("SelectedValue", PropertiesBinding, "DateFormat", False, DataSourceUpdateMode.OnPropertyChanged)

            Dim DataSource14 As New List(Of TimeFormat)()
            DataSource14.Add(New TimeFormat(Me.LNG("$206_24h"), HP23.HP23Properties.eTimeFormat.H24))
            DataSource14.Add(New TimeFormat(Me.LNG("$207_12h"), HP23.HP23Properties.eTimeFormat.H12))
            cbTime.ValueMember = "Value"
            cbTime.DisplayMember = "Name"
            cbTime.DataSource = DataSource14
            cbTime.DataBindings.Add("SelectedValue", PropertiesBinding, "TimeFormat", False, DataSourceUpdateMode.OnPropertyChanged)


            ' LCD view offers Normal, Calculation and Large, bound to LCDView.
            Dim DataSource15 As New List(Of LCDFont)()
            DataSource15.Add(New LCDFont(Me.LNG("$208Normal"), HP23.HP23Properties.eView.View_Normal))
            DataSource15.Add(New LCDFont(Me.LNG("$228Berechnung"), HP23.HP23Properties.eView.View_Calc))
            DataSource15.Add(New LCDFont(Me.LNG("$209Gross"), HP23.HP23Properties.eView.View_Large))
            cbFont.ValueMember = "Value"
            cbFont.DisplayMember = "Name"
            cbFont.DataSource = DataSource15
            cbFont.DataBindings.Add("SelectedValue", PropertiesBinding, "LCDView", False, DataSourceUpdateMode.OnPropertyChanged)

            ' LCD accuracy uses plain byte values 1 and 2 instead of an enum, so LCDAccuracy
            ' receives exactly those numbers.
            Dim DataSource16 As New List(Of ByteClass)()
            DataSource16.Add(New ByteClass(Me.LNG("$210_1"), 1))
            DataSource16.Add(New ByteClass(Me.LNG("$211_2"), 2))
            cbAccuracy.ValueMember = "Value"
            cbAccuracy.DisplayMember = "Name"
            cbAccuracy.DataSource = DataSource16
            cbAccuracy.DataBindings.Add("SelectedValue", PropertiesBinding, "LCDAccuracy", False, DataSourceUpdateMode.OnPropertyChanged)

            ' Auto power off offers Off plus six delays from 1 to 60 minutes, bound to
            ' AutoPowerOff.
            Dim DataSource17 As New List(Of AutoPowerOff)()
            DataSource17.Add(New AutoPowerOff(Me.LNG("$310_Off"), HP23.HP23Properties.ePowerOff.Off))
            DataSource17.Add(New AutoPowerOff(Me.LNG("$311_1min"), HP23.HP23Properties.ePowerOff.Delay1min))
            DataSource17.Add(New AutoPowerOff(Me.LNG("$312_5min"), HP23.HP23Properties.ePowerOff.Delay5min))
            DataSource17.Add(New AutoPowerOff(Me.LNG("$313_15min"), HP23.HP23Properties.ePowerOff.Delay15min))
            DataSource17.Add(New AutoPowerOff(Me.LNG("$314_30min"), HP23.HP23Properties.ePowerOff.Delay30min))
            DataSource17.Add(New AutoPowerOff(Me.LNG("$315_45min"), HP23.HP23Properties.ePowerOff.Delay45min))
            DataSource17.Add(New AutoPowerOff(Me.LNG("$316_60min"), HP23.HP23Properties.ePowerOff.Delay60min))
            cbApo.ValueMember = "Value"
            cbApo.DisplayMember = "Name"
            cbApo.DataSource = DataSource17
            cbApo.DataBindings.Add("SelectedValue", PropertiesBinding, "AutoPowerOff", False, DataSourceUpdateMode.OnPropertyChanged)


            ' The serial number change menu item starts hidden and is shown only for these three
            ' license IDs. Or evaluates all three comparisons, which is harmless here.
            If IniFile.StrLiscense.ByLiscenseID = 99 Or IniFile.StrLiscense.ByLiscenseID = 98 Or IniFile.StrLiscense.ByLiscenseID = 1 Then
                Me.SerienummerÄndernToolStripMenuItem.Visible = True
            End If

            ' Users without the WriteToDevice right can still browse the settings, but OK and
            ' update are disabled and the link labels that start device changes are hidden.
            If Not Var.meRight(Var.eUserRights.WriteToDevice) Then
                Me.btnOK.Enabled = False
                Me.tsmUpdate.Enabled = False
                LLbl1kLanguage.Visible = False
                llChangeAddress.Visible = False
                llChangeProtection.Visible = False
                llContrast.Visible = False
                llUnitEnglish.Visible = False
                llUnitMetric.Visible = False
            End If
        Catch ex As Exception
            ' An exception at any step skips everything after it, so later combos stay unbound and
            ' the rights checks above are not applied. The error is only logged.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the calculation list for the probe panel. The formula entries are appended only
    ''' when incluceFormula is True, and the caller in InitForm passes False. The existing bindings
    ''' are cleared first because adding a second SelectedValue binding to the same control raises
    ''' an exception on a repeated call.
    ''' </summary>
    Private Sub InitCalcSelect(incluceFormula As Boolean)
        cbCalc1.DataBindings.Clear()
        Dim DataSource22 As New List(Of Calc)()
        DataSource22.Add(New Calc(Me.LNG("$110Keine"), HP23.ProbeSettings.eCalculation.CALC_NONE))
        DataSource22.Add(New Calc(Me.LNG("$111Taupunkt (Dp)"), HP23.ProbeSettings.eCalculation.CALC_DEWPOINT_DP))
        DataSource22.Add(New Calc(Me.LNG("$112Frostpunkt (Fp)"), HP23.ProbeSettings.eCalculation.CALC_FROSTPOINT_FP))
        DataSource22.Add(New Calc(Me.LNG("$113Nasstemperatur (Tw)"), HP23.ProbeSettings.eCalculation.CALC_WETBULB_Tw))
        DataSource22.Add(New Calc(Me.LNG("$114Enthalpie (H)"), HP23.ProbeSettings.eCalculation.CALC_ENTHALPY_H))
        DataSource22.Add(New Calc(Me.LNG("$115Wassergehalt feucht  (Dv)"), HP23.ProbeSettings.eCalculation.CALC_VAPOR_CONC_Dv))
        DataSource22.Add(New Calc(Me.LNG("$116Wassergehalt gemischt (Q)"), HP23.ProbeSettings.eCalculation.CALC_SPEC_HUMI_Q))
        DataSource22.Add(New Calc(Me.LNG("$117Wassergehalt trocken (R)"), HP23.ProbeSettings.eCalculation.CALC_MIXING_RATIO_R))
        DataSource22.Add(New Calc(Me.LNG("$118Sättigungs-Dampfdichte (Dvs)"), HP23.ProbeSettings.eCalculation.CALC_CONC_AT_SAT_Dvs))
        DataSource22.Add(New Calc(Me.LNG("$119Sättigungs-Dampfdichte (Dvs)"), HP23.ProbeSettings.eCalculation.CALC_PARTIAL_PR_E))
        DataSource22.Add(New Calc(Me.LNG("$120Wasserdampf Sättigungsdruck (Ew)"), HP23.ProbeSettings.eCalculation.CALC_SATURATION_PR_Ew))
        If incluceFormula Then
            DataSource22.Add(New Calc(Me.LNG("$350Formel1"), HP23.ProbeSettings.eCalculation.CALC_FORMULA_1))
            DataSource22.Add(New Calc(Me.LNG("$351Formel2"), HP23.ProbeSettings.eCalculation.CALC_FORMULA_2))
        End If
        cbCalc1.ValueMember = "Value"
        cbCalc1.DisplayMember = "Name"
        cbCalc1.DataSource = DataSource22
        ' Bound to PropertiesP1Binding, which the tree handler points at probe 0 or probe 1, so
        ' this one combo edits the Calculation of whichever probe is shown.
        cbCalc1.DataBindings.Add("SelectedValue", PropertiesP1Binding, "Calculation", False, DataSourceUpdateMode.OnPropertyChanged)
    End Sub

    ''' <summary>
    ''' Shows the panel whose Name equals the selected node's Name, then rebinds the shared probe
    ''' panel when a probe node is chosen.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Try


            ' Every control in Panel2 is iterated as a Panel; a match only brings that panel to
            ' the front and hides nothing explicitly.
            For Each pnl As Panel In SplitContainer1.Panel2.Controls

                If pnl.Name = e.Node.Name Then
                    pnl.BringToFront()
                End If

            Next

            If e.Node.Name = "pnlProbe1" Then
                ' Reassigning the binding sources can raise change notifications that set
                ' DataIsChanged. Saving and restoring it keeps a mere switch between probes from
                ' counting as an unsaved edit.
                Dim bChanged As Boolean = DataIsChanged
                Me.PropertiesP1Binding.DataSource = Me.Device.Properties.Probes(0)
                Me.Probe1Binding.DataSource = Me.Device.Measure.Probe(0)
                DataIsChanged = bChanged

                Me.lblProbe.Text = Me.LNG("$070Probe 1")
                Me.lblProbeA.Text = Me.LNG("$072Probe 1")

                ' A blank ProbeVersion after Trim is treated as no probe attached: the no-probe
                ' label is shown and the serial and version fields are hidden.
                If Me.Device.Measure.Probe(0).ProbeVersion.Trim = "" Then
                    lblNoProbe1.Visible = True
                    Me.lblProbeSerialData.Visible = False
                    Me.lblProbeVersionData.Visible = False
                Else
                    lblNoProbe1.Visible = False
                    Me.lblProbeSerialData.Visible = True
                    Me.lblProbeVersionData.Visible = True
                End If

                ' Only non-digital probes show the analog sub-panel, so switching probes can show
                ' or hide it.
                If Me.Device.Properties.Probes(0).Type = HP23.ProbeSettings.eProbeType.PROBE_DIGITAL Then
                    pnlProbe1Analog.Visible = False
                Else
                    pnlProbe1Analog.Visible = True
                End If

            ElseIf e.Node.Name = "pnlProbe2" Then
                Dim bChanged As Boolean = DataIsChanged
                ' Probe 2 has no panel of its own in this handler; the probe 1 panel is brought
                ' forward and filled from index 1 of Properties.Probes and Measure.Probe.
                pnlProbe1.BringToFront()
                Me.PropertiesP1Binding.DataSource = Me.Device.Properties.Probes(1)
                Me.Probe1Binding.DataSource = Me.Device.Measure.Probe(1)
                DataIsChanged = bChanged

                Me.lblProbe.Text = Me.LNG("$076Probe 2")
                Me.lblProbeA.Text = Me.LNG("$077Probe 2")

                ' Reuses lblNoProbe1 and the same visibility rules as probe 1, because both probes
                ' share these controls.
                If Me.Device.Measure.Probe(1).ProbeVersion.Trim = "" Then
                    lblNoProbe1.Visible = True
                    Me.lblProbeSerialData.Visible = False
                    Me.lblProbeVersionData.Visible = False
                Else
                    lblNoProbe1.Visible = False
                    Me.lblProbeSerialData.Visible = True
                    Me.lblProbeVersionData.Visible = True
                End If

                If Me.Device.Properties.Probes(1).Type = HP23.ProbeSettings.eProbeType.PROBE_DIGITAL Then
                    pnlProbe1Analog.Visible = False
                Else
                    pnlProbe1Analog.Visible = True
                End If
            End If

        Catch ex As Exception
            ' Errors while switching panels are logged and the selection stays as far as it got.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Closes without writing anything; edits remain only in the bound objects.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes and, on success, closes with DialogResult OK.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        WriteDeviceData(True)
    End Sub

    Private Sub btAdopt_Click(sender As System.Object, e As System.EventArgs) Handles btAdopt.Click 'Eigentlich überflüssig da nur bei Tableof Value relevant die Funktion

        ' Same write path as OK but keeps the dialog open afterwards.
        WriteDeviceData(False)
    End Sub

    ''' <summary>
    ''' Writes the edited settings to the device in a fixed order, and each step runs only while
    ''' lCode is still SUCCESS.
    ''' </summary>
    Private Sub WriteDeviceData(ByVal closeAfter As Boolean)

        Try

            ' Nothing edited means no device traffic. With closeAfter the form just closes, and
            ' DialogResult is not set here.
            If Not Me.DataIsChanged Then
                If closeAfter Then Me.Close()
                Exit Sub
            End If

            ' When CheckWriteProtection returns False, nothing is written and the form stays as it
            ' is.
            If Not CheckWriteProtection() Then Exit Sub

            Dim lCode As AsciiProtocol.eCODE
            ' A negative NewAddress means no address change was requested. The device is reached
            ' by its serial number, and the ini entry and Device.Address are updated only after
            ' the device confirms the change. A refused address stays in lCode, so nothing more is
            ' written and the dialog shows the error with the change still pending.
            If Me.NewAddress >= 0 Then
                lCode = Me.Device.WriteAddress(Me.Device.Measure.Serialnumber, Me.NewAddress)
                If lCode = AsciiProtocol.eCODE.SUCCESS Then
                    Var.INI.WriteUserEvt(Now, Var.eUserEventType.strTyp_PropertiesChanged, "[" & Me.LNG("$044Adresse") & "->" & Format(Me.NewAddress, "") & "] " & Me.Device.Measure.Description & " " & Me.Device.Measure.Serialnumber)
                    ' CByte accepts only 0 to 255; a larger NewAddress throws here after the
                    ' device has already accepted it, and the outer Catch only logs that.
                    IniFile.StrUnit(Me.INI_Index).byUnitAddress = CByte(Me.NewAddress)
                    Me.Device.Address = NewAddress
                End If
            End If

            ' The -1 argument is passed unchanged to every Device.Write call in this method.
            If lCode = AsciiProtocol.eCODE.SUCCESS Then lCode = Me.Device.Write(Device.Properties, -1)
            ' The formula interpreter is written only for devices that have one. Because And does
            ' not short-circuit, HasFormulaInterpreter is evaluated even after a failure.
            If lCode = AsciiProtocol.eCODE.SUCCESS And Me.HasFormulaInterpreter Then
                lCode = Me.Device.Write(Device.FormulaInterpreter, -1)
                ' COMMAND_ERROR is fatal only when the formula is enabled. In that case the method
                ' stops with the error shown, and the properties already written stay on the
                ' device. With the formula disabled, the refusal is turned into SUCCESS so the
                ' remaining steps still run.
                If lCode = AsciiProtocol.eCODE.COMMAND_ERROR Then 'Firmware kann keine Formel
                    If Me.Device.FormulaInterpreter.Enable Then
                        'alle schreibvorgänge aufgehoben!
                        pbProgress.Visible = False
                        Me.lblStatus.Text = Me.LNG("$305Fehler") 'install firmware!
                        Exit Sub
                    Else
                        lCode = AsciiProtocol.eCODE.SUCCESS
                    End If
                End If
            End If

            If lCode = AsciiProtocol.eCODE.SUCCESS Then
                ' The FDA record is stamped with the license serial number converted by CInt and
                ' with the current time before it is written.
                Me.Device.FDA.PropertyID = CInt(IniFile.StrLiscense.lLiscenseSNR)
                Me.Device.FDA.PropertyDate = Now
                lCode = Me.Device.Write(Device.FDA, -1)

                ' A device-info user event is logged with the manufacturer name and serial number
                ' once this branch is reached.
                Var.INI.WriteUserEvt(Now, Var.eUserEventType.strTyp_DeviceInfo, Me.Device.MFG.DeviceName & " " & Me.Device.MFG.SerialNumber)

                '##################UPDATE DATABASE #################
                If Var.StrMyUnitDB(Me.INI_Index).AlarmSettings Is Nothing Then ReDim Var.StrMyUnitDB(Me.INI_Index).AlarmSettings(1)
                'PROBE1 
                Var.StrMyUnitDB(Me.INI_Index).AlarmSettings(0).IsAnalogProbe = Me.Device.Properties.Probes(0).Type = HP23.ProbeSettings.eProbeType.PROBE_ANALOG
                ' Each probe's three alarm pairs and enable flags are copied into slot 0 of the
                ' unit database. Slot 1 is used for the second probe, and the ReDim above creates
                ' both slots only when the array is Nothing. IsAnalogProbe is True only for
                ' PROBE_ANALOG, so any other probe type counts as not analog.
                Var.StrMyUnitDB(Me.INI_Index).AlarmSettings(0).Low1 = Me.Device.Properties.Probes(0).Alarm1Low
                Var.StrMyUnitDB(Me.INI_Index).AlarmSettings(0).High1 = Me.Device.Properties.Probes(0).Alarm1Hi
                Var.StrMyUnitDB(Me.INI_Index).AlarmSettings(0).Enable1 = Me.Device.Properties.Probes(0).Alarm1Enable
                Var.StrMyUnitDB(Me.INI_Index).AlarmSettings(0).Low2 = Me.Device.Properties.Probes(0).Alarm2Low
                Var.StrMyUnitDB(Me.INI_Index).AlarmSettings(0).High2 = Me.Device.Properties.Probes(0).Alarm2Hi
                Var.StrMyUnitDB(Me.INI_Index).AlarmSettings(0).Enable2 = Me.Device.Properties.Probes(0).Alarm2Enable
                Var.StrMyUnitDB(Me.INI_Index).AlarmSettings(0).Low3 = Me.Device.Properties.Probes(0).Alarm3Low
                Var.StrMyUnitDB(Me.INI_Index).AlarmSettings(0).High3 = Me.Device.Properties.Probes(0).Alarm3Hi
                Var.StrMyUnitDB(Me.INI_Index).AlarmSettings(0).Enable3 = Me.Device.Properties.Probes(0).Alarm3Enable
                'PROBE2
                Var.StrMyUnitDB(Me.INI_Index).AlarmSettings(1).IsAnalogProbe = Me.Device.Properties.Probes(1).Type = HP23.ProbeSettings.eProbeType.PROBE_ANALOG
                ' The same mapping for the second probe, into slot 1.
                Var.StrMyUnitDB(Me.INI_Index).AlarmSettings(1).Low1 = Me.Device.Properties.Probes(1).Alarm1Low
                Var.StrMyUnitDB(Me.INI_Index).AlarmSettings(1).High1 = Me.Device.Properties.Probes(1).Alarm1Hi
                Var.StrMyUnitDB(Me.INI_Index).AlarmSettings(1).Enable1 = Me.Device.Properties.Probes(1).Alarm1Enable
                Var.StrMyUnitDB(Me.INI_Index).AlarmSettings(1).Low2 = Me.Device.Properties.Probes(1).Alarm2Low
                Var.StrMyUnitDB(Me.INI_Index).AlarmSettings(1).High2 = Me.Device.Properties.Probes(1).Alarm2Hi
                Var.StrMyUnitDB(Me.INI_Index).AlarmSettings(1).Enable2 = Me.Device.Properties.Probes(1).Alarm2Enable
                Var.StrMyUnitDB(Me.INI_Index).AlarmSettings(1).Low3 = Me.Device.Properties.Probes(1).Alarm3Low
                Var.StrMyUnitDB(Me.INI_Index).AlarmSettings(1).High3 = Me.Device.Properties.Probes(1).Alarm3Hi
                Var.StrMyUnitDB(Me.INI_Index).AlarmSettings(1).Enable3 = Me.Device.Properties.Probes(1).Alarm3Enable

                ' Probe serial numbers come from the measured data, not from the edited
                ' properties, so they record the probes actually attached.
                Var.StrMyUnitDB(Me.INI_Index).AlarmSettings(0).SerialNumber = Me.Device.Measure.Probe(0).ProbeSerialnumber
                Var.StrMyUnitDB(Me.INI_Index).AlarmSettings(1).SerialNumber = Me.Device.Measure.Probe(1).ProbeSerialnumber

                ' The ini unit name follows the device Description, so a renamed device shows the
                ' new name after the refresh.
                IniFile.StrUnit(INI_Index).sUnitsName = Me.Device.Properties.Description
                '################################ EXISTING
                CheckMakeProtokoll()

                ' Clearing DataIsChanged and disabling Adopt means a repeated click without new
                ' edits takes the early exit at the top.
                DataIsChanged = False
                btAdopt.Enabled = False
                pbProgress.Visible = False
                lblStatus.Text = Me.LNG("$002OK")
                ' Only the OK path sets DialogResult OK and raises the tree refresh flag; Adopt
                ' leaves both as they are.
                If closeAfter Then
                    DialogResult = DialogResult.OK
                    Var.refeshTreeView = True
                    Me.Close()
                End If
            Else
                ' On failure the form stays open and DataIsChanged stays True, so another OK or
                ' Adopt rewrites everything from the start.
                pbProgress.Visible = False
                lblStatus.Text = Me.LNG("$006Fehler")
            End If

        Catch ex As Exception
            ' An exception ends the sequence where it happened and is only logged; whatever the
            ' device had already accepted stays written.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub
End Class
