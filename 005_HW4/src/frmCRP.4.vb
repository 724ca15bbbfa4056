' Connects the device settings form's controls to change tracking and fills its selection combo
' boxes. AddEventHandlers hooks events so that edits either call SetChangedFlag or go to a
' per-field handler. The sources are binding-source item changes and the text, value, selection
' and check events of named controls. It then walks the whole control tree to hook the data-bound
' checkboxes. SetChangedFlag sets _ChangedFlag and enables btAdopt only for users with the
' WriteToDevice right. BindManualProperties gives each combo box a list of name/value pairs and
' binds its SelectedValue to a property behind DevicePropertiesBindingSource, so a choice writes
' straight into the bound object.
Imports IxlaVia.CRP
Partial Public Class frmCRP
    Inherits MyBaseForm


#Region " Form Procedures "

    ''' <summary>
    ''' Attaches every change and validation handler. AddHandler does not check for an existing
    ''' subscription, so a second call makes each handler fire twice per event. Handlers on one
    ''' event run in the order they are added, which matters for tbValveZeroRepeat below.
    ''' </summary>
    Private Sub AddEventHandlers()
        ' ----------- WRITE HANDLERS -----------
        ' Für die Messwerte, die im Speicher vor sich hin dümpeln. Funktioniert nicht für Sub-Properties (PropertyChanged der Hauptproperty wird nicht aufgerufen)
        AddCurrentItemChangedHandler(DevicePropertiesBindingSource, Sub() SetChangedFlag())
        ' The DeviceMFG and DeviceFDAInfo sources get the same tracking, so a change on any of the
        ' three bound sources marks the form as changed.
        AddCurrentItemChangedHandler(DeviceMFGBindingSource, Sub() SetChangedFlag())
        AddCurrentItemChangedHandler(DeviceFDAInfoBindingSource, Sub() SetChangedFlag())
        ' Bei einer Messwertaufzeichnung wird kein Textchanged gemeldet, drum hier der Umweg über Bindings
        AddHandler tbDispBrightness.ValueChanged, Sub() SetChangedFlag()
        ' tbValveZeroRepeat gets a second TextChanged handler further down,
        ' OnValveZeroRepeatTextChanged. This one is added first, so the flag is set before that
        ' handler runs.
        AddHandler tbValveZeroRepeat.TextChanged, Sub() SetChangedFlag()

        ' Zur Darstellung von Textfeldern, die von der Validierung betroffen sind
        AddHandler tbAIn1InputRangeLow.TextChanged, AddressOf OnAnalogInRangeTextChanged
        AddHandler tbAIn2InputRangeLow.TextChanged, AddressOf OnAnalogInRangeTextChanged
        AddHandler tbAIn1InputRangeHigh.TextChanged, AddressOf OnAnalogInRangeTextChanged
        AddHandler tbAIn2InputRangeHigh.TextChanged, AddressOf OnAnalogInRangeTextChanged
        ' The DiffPressFix, ProbeHumiFix, ProbeTempFix and ProbeCalcFix boxes each get their own
        ' handler, while the two analog input fix boxes below share OnAnalogInFixValueChanged.
        AddHandler tbDiffPressFix.TextChanged, AddressOf OnDiffPressFixValueChanged
        AddHandler tbProbeHumiFix.TextChanged, AddressOf OnHumiFixValueChanged
        AddHandler tbProbeTempFix.TextChanged, AddressOf OnTempFixValueChanged
        AddHandler tbProbeCalcFix.TextChanged, AddressOf OnCalcFixValueChanged
        AddHandler tbAIn1FixValue.TextChanged, AddressOf OnAnalogInFixValueChanged
        AddHandler tbAIn2FixValue.TextChanged, AddressOf OnAnalogInFixValueChanged
        AddHandler tbDiffPressFilter.TextChanged, AddressOf OnDiffPressFilterTextChanged
        AddHandler tbValveZeroRepeat.TextChanged, AddressOf OnValveZeroRepeatTextChanged

        ' This handler runs alongside the SelectedValue binding that BindManualProperties adds to
        ' the same combo, so one change reaches both.
        AddHandler cbCalculationSelect.SelectedValueChanged, AddressOf OnCalculationSelectChanged
        ' Damit im zweiten Select die OutXSelect-Properties nicht sofort überschrieben werden...
        AddHandler cbOut1Range.SelectedValueChanged, AddressOf OnOutSelectChanged
        AddHandler cbOut2Range.SelectedValueChanged, AddressOf OnOutSelectChanged
        AddHandler cbOut3Range.SelectedValueChanged, AddressOf OnOutSelectChanged
        AddHandler cbOut4Range.SelectedValueChanged, AddressOf OnOutSelectChanged

        ' Twelve checkboxes, an OffTimeout and an OffAlarmEnd box for each of relays 1 to 6, share
        ' one handler; only the sender says which relay and which mode changed.
        AddHandler cbRel1OffTimeout.CheckedChanged, AddressOf OnRelOutModeCheckedChanged
        AddHandler cbRel1OffAlarmEnd.CheckedChanged, AddressOf OnRelOutModeCheckedChanged
        AddHandler cbRel2OffTimeout.CheckedChanged, AddressOf OnRelOutModeCheckedChanged
        AddHandler cbRel2OffAlarmEnd.CheckedChanged, AddressOf OnRelOutModeCheckedChanged
        AddHandler cbRel3OffTimeout.CheckedChanged, AddressOf OnRelOutModeCheckedChanged
        AddHandler cbRel3OffAlarmEnd.CheckedChanged, AddressOf OnRelOutModeCheckedChanged
        AddHandler cbRel4OffTimeout.CheckedChanged, AddressOf OnRelOutModeCheckedChanged
        AddHandler cbRel4OffAlarmEnd.CheckedChanged, AddressOf OnRelOutModeCheckedChanged
        AddHandler cbRel5OffTimeout.CheckedChanged, AddressOf OnRelOutModeCheckedChanged
        AddHandler cbRel5OffAlarmEnd.CheckedChanged, AddressOf OnRelOutModeCheckedChanged
        AddHandler cbRel6OffTimeout.CheckedChanged, AddressOf OnRelOutModeCheckedChanged
        AddHandler cbRel6OffAlarmEnd.CheckedChanged, AddressOf OnRelOutModeCheckedChanged

        ' Runs last and starts at the form itself, so every data-bound checkbox anywhere in the
        ' tree is hooked. The binding count is read at this moment, so a checkbox that gets its
        ' binding after this call is not picked up.
        AddCheckBoxBindingWriteBinding(Me)

    End Sub

    ''' <summary>
    ''' Depth-first walk of the control tree. A checkbox is hooked only when it already has at least
    ''' one data binding, so unbound checkboxes never reach BoundCheckbox_CheckedChanged. Example:
    ''' with a form holding a tab page, the tab page holding a group box and the group box holding a
    ''' bound checkbox, the walk visits form, tab page, group box and checkbox, and attaches exactly
    ''' one handler.
    ''' </summary>
    Private Sub AddCheckBoxBindingWriteBinding(ctrl As Control)
        ' Für die Änderungserkennung muss zumindest beim Menüpunkt ModbusConfig das Flag gesetzt werden, daher hier rekursiv die Setzung des Flags hinzufügen
        If TypeOf ctrl Is CheckBox Then
            Dim cb As CheckBox = DirectCast(ctrl, CheckBox)

            If cb.DataBindings.Count > 0 Then
                ' Dataready-Kandidat
                AddHandler cb.CheckedChanged, AddressOf BoundCheckbox_CheckedChanged
            End If
        End If

        ' Any control with children is searched, not only containers, so a checkbox nested inside
        ' another control is still found.
        If ctrl.HasChildren Then
            ' Each child is passed back into this method, so nesting depth is limited only by the
            ' call stack.
            For Each subCtrl As Object In ctrl.Controls
                AddCheckBoxBindingWriteBinding(subCtrl)
            Next
        End If
    End Sub

    ' Anstatt _Changed.Set
    Private Sub SetChangedFlag()
        ' The flag is set for every user, whatever their rights.
        _ChangedFlag.Set()
        ' btAdopt is enabled only when Var.meRight reports WriteToDevice. Without that right the
        ' change is still recorded, but the button stays disabled. Each call re-evaluates the
        ' right and never resets the flag.
        btAdopt.Enabled = Var.meRight(Var.eUserRights.WriteToDevice)
    End Sub

    ''' <summary>
    ''' Builds the fixed choice lists and binds each combo box's SelectedValue to a property of the
    ''' current object of DevicePropertiesBindingSource. Every combo follows the same order: clear
    ''' old bindings, set DataSource, then ValueMember and DisplayMember, and only then add the
    ''' SelectedValue binding. That way the bound property value is matched against the Value member
    ''' of the list items.
    ''' </summary>
    Private Sub BindManualProperties()
        ' The unit lists use fixed label strings, while most later lists take their labels from
        ' LNG, each call given a number and a text.
        Dim tul As New List(Of TempUnitSelect)
        tul.Add(New TempUnitSelect("°C", DeviceProperties.eTempUnit.Unit_C))
        tul.Add(New TempUnitSelect("°F", DeviceProperties.eTempUnit.Unit_F))

        Dim dpul As New List(Of DiffPressUnitSelect)
        dpul.Add(New DiffPressUnitSelect("Pa", DeviceProperties.eDiffPressUnit.Unit_Pa))
        dpul.Add(New DiffPressUnitSelect("Inch H20", DeviceProperties.eDiffPressUnit.Unit_inH2O))
        dpul.Add(New DiffPressUnitSelect("PSI", DeviceProperties.eDiffPressUnit.Unit_PSI))
        dpul.Add(New DiffPressUnitSelect("mBar", DeviceProperties.eDiffPressUnit.Unit_mBar))
        dpul.Add(New DiffPressUnitSelect("mm HG", DeviceProperties.eDiffPressUnit.Unit_mmHG))
        dpul.Add(New DiffPressUnitSelect("mm H20", DeviceProperties.eDiffPressUnit.Unit_mmH2O))
        dpul.Add(New DiffPressUnitSelect("Torr", DeviceProperties.eDiffPressUnit.Unit_Torr))
        dpul.Add(New DiffPressUnitSelect("g/cm2", DeviceProperties.eDiffPressUnit.Unit_gcm2))

        Dim apul As New List(Of AmbiPressUnitSelect)
        apul.Add(New AmbiPressUnitSelect("hPa", DeviceProperties.eAmbiPressUnit.Unit_HPA))
        apul.Add(New AmbiPressUnitSelect("InHg", DeviceProperties.eAmbiPressUnit.Unit_InHG))
        apul.Add(New AmbiPressUnitSelect("PSI", DeviceProperties.eAmbiPressUnit.Unit_PSI))

        ' The first display-row combo uses this list itself; cbDispLine2 and cbDispLine3 get
        ' copies of it.
        Dim DispLine123List As New List(Of DisplayLine123Select)
        DispLine123List.Add(New DisplayLine123Select(LNG(110, "Differenzdruck"), DeviceProperties.eDisplaySel123.DiffPressure))
        DispLine123List.Add(New DisplayLine123Select(LNG(111, "Feuchte"), DeviceProperties.eDisplaySel123.Humi))
        DispLine123List.Add(New DisplayLine123Select(LNG(112, "Temperatur"), DeviceProperties.eDisplaySel123.Temp))

        Dim DispLine4List As New List(Of DisplayLine4Select)
        ' Display rows 4 and 5 start with a "-" entry mapped to None. The relay source and output
        ' select lists use the same LNG number 130 for their Unused entry.
        DispLine4List.Add(New DisplayLine4Select(LNG(130, "-"), DeviceProperties.eDisplaySel4.None))
        DispLine4List.Add(New DisplayLine4Select(LNG(113, "Berechnung"), DeviceProperties.eDisplaySel4.Calc))
        DispLine4List.Add(New DisplayLine4Select(LNG(114, "Analog In 1"), DeviceProperties.eDisplaySel4.AnalogIn1))
        DispLine4List.Add(New DisplayLine4Select(LNG(115, "Analog In 2"), DeviceProperties.eDisplaySel4.AnalogIn2))

        Dim DispLine5List As New List(Of DisplayLine5Select)
        DispLine5List.Add(New DisplayLine5Select(LNG(130, "-"), DeviceProperties.eDisplaySel5.None))
        DispLine5List.Add(New DisplayLine5Select(LNG(116, "Digital In 1"), DeviceProperties.eDisplaySel5.DigitalIn1))
        DispLine5List.Add(New DisplayLine5Select(LNG(117, "Digital In 2"), DeviceProperties.eDisplaySel5.DigitalIn2))
        DispLine5List.Add(New DisplayLine5Select(LNG(119, "Umgebungs Druck"), DeviceProperties.eDisplaySel5.AmbientPressure))

        Dim DigitalValueList As New List(Of DigitalValueSelect)
        ' Digital values map to Boolean, Low to False and High to True, so the bound FixValue and
        ' Alarm properties receive a Boolean.
        DigitalValueList.Add(New DigitalValueSelect(LNG(102, "Low"), False))
        DigitalValueList.Add(New DigitalValueSelect(LNG(103, "High"), True))

        Dim AnalogInListTyp As New List(Of AnalogInTypeSelect)
        AnalogInListTyp.Add(New AnalogInTypeSelect(LNG(162, "Spannung"), DeviceProperties.eAnalogIn.Voltage))
        AnalogInListTyp.Add(New AnalogInTypeSelect(LNG(163, "Strom"), DeviceProperties.eAnalogIn.Current))

        ' RelaisSource
        Dim RelaisSourceList As New List(Of RelaisSourceSelect)
        ' Unused comes first, followed by a Low and a High alarm for each source, giving 17
        ' entries in all.
        RelaisSourceList.Add(New RelaisSourceSelect(LNG(130, "-"), DeviceProperties.eRelaisSource.Unused))
        RelaisSourceList.Add(New RelaisSourceSelect(LNG(140, "Differenzdruck Low"), DeviceProperties.eRelaisSource.AlarmDiffPressLow))
        RelaisSourceList.Add(New RelaisSourceSelect(LNG(141, "Differenzdruck High"), DeviceProperties.eRelaisSource.AlarmDiffPressHigh))
        RelaisSourceList.Add(New RelaisSourceSelect(LNG(142, "Feuchte Low"), DeviceProperties.eRelaisSource.AlarmHumiLow))
        RelaisSourceList.Add(New RelaisSourceSelect(LNG(143, "Feuchte High"), DeviceProperties.eRelaisSource.AlarmHumiHigh))
        RelaisSourceList.Add(New RelaisSourceSelect(LNG(144, "Temperatur Low"), DeviceProperties.eRelaisSource.AlarmTempLow))
        RelaisSourceList.Add(New RelaisSourceSelect(LNG(145, "Temperatur High"), DeviceProperties.eRelaisSource.AlarmTempHigh))
        RelaisSourceList.Add(New RelaisSourceSelect(LNG(146, "Berechung Low"), DeviceProperties.eRelaisSource.AlarmCalcLow))
        RelaisSourceList.Add(New RelaisSourceSelect(LNG(147, "Berechung High"), DeviceProperties.eRelaisSource.AlarmCalcHigh))
        RelaisSourceList.Add(New RelaisSourceSelect(LNG(148, "Analog Input 1 Low"), DeviceProperties.eRelaisSource.AlarmAIn1Low))
        RelaisSourceList.Add(New RelaisSourceSelect(LNG(149, "Analog Input 1 High"), DeviceProperties.eRelaisSource.AlarmAIn1High))
        RelaisSourceList.Add(New RelaisSourceSelect(LNG(150, "Analog Input 2 Low"), DeviceProperties.eRelaisSource.AlarmAIn2Low))
        RelaisSourceList.Add(New RelaisSourceSelect(LNG(151, "Analog Input 2 High"), DeviceProperties.eRelaisSource.AlarmAIn2High))
        RelaisSourceList.Add(New RelaisSourceSelect(LNG(152, "Digital Input 1 Low"), DeviceProperties.eRelaisSource.AlarmDIn1Low))
        RelaisSourceList.Add(New RelaisSourceSelect(LNG(153, "Digital Input 1 High"), DeviceProperties.eRelaisSource.AlarmDIn1High))
        RelaisSourceList.Add(New RelaisSourceSelect(LNG(154, "Digital Input 2 Low"), DeviceProperties.eRelaisSource.AlarmDIn2Low))
        RelaisSourceList.Add(New RelaisSourceSelect(LNG(155, "Digital Input 2 High"), DeviceProperties.eRelaisSource.AlarmDIn2High))

        ' The position in this list fixes the property name in the loop below. Index 0,
        ' cbRel1Source, binds to Relais1AlarmSource, and index 5, cbRel6Source, binds to
        ' Relais6AlarmSource.
        Dim RelSourceCombos As New List(Of ComboBox)(New ComboBox() {cbRel1Source, cbRel2Source, cbRel3Source, cbRel4Source, cbRel5Source, cbRel6Source})

        ' CalculationWähler
        Dim CalcSel As New List(Of CalculationSourceSelect)
        ' The user sees the calculation choices in list order, which need not follow the enum
        ' values.
        CalcSel.Add(New CalculationSourceSelect(LNG(1400, "Taupunkt"), DeviceProperties.eCalculation.CALC_DEWPOINT_DP))
        CalcSel.Add(New CalculationSourceSelect(LNG(1401, "Frostpunkt"), DeviceProperties.eCalculation.CALC_FROSTPOINT_FP))
        CalcSel.Add(New CalculationSourceSelect(LNG(1402, "Feuchtkugel"), DeviceProperties.eCalculation.CALC_WETBULB_Tw))
        CalcSel.Add(New CalculationSourceSelect(LNG(1403, "Enthalpie"), DeviceProperties.eCalculation.CALC_ENTHALPY_H))
        CalcSel.Add(New CalculationSourceSelect(LNG(1404, "Wasserdampfdichte"), DeviceProperties.eCalculation.CALC_VAPOR_CONC_Dv))
        CalcSel.Add(New CalculationSourceSelect(LNG(1405, "Wassdampfgehalt"), DeviceProperties.eCalculation.CALC_SPEC_HUMI_Q))
        CalcSel.Add(New CalculationSourceSelect(LNG(1406, "Mischverhältnis"), DeviceProperties.eCalculation.CALC_MIXING_RATIO_R))
        CalcSel.Add(New CalculationSourceSelect(LNG(1407, "SättDampfDichte"), DeviceProperties.eCalculation.CALC_CONC_AT_SAT_Dvs))
        CalcSel.Add(New CalculationSourceSelect(LNG(1408, "WasserdampfpartDruck"), DeviceProperties.eCalculation.CALC_PARTIAL_PR_E))
        CalcSel.Add(New CalculationSourceSelect(LNG(1409, "WasserdampfsätDruck"), DeviceProperties.eCalculation.CALC_SATURATION_PR_Ew))

        ' OutEndstufen
        Dim OutEndstufeList As New List(Of OutEndstufeSelect)
        ' Output ranges use literal labels; all five entries are offered to each of the four range
        ' combos.
        OutEndstufeList.Add(New OutEndstufeSelect("0..1V", DeviceProperties.eEndstufe.Endstufe0_1V))
        OutEndstufeList.Add(New OutEndstufeSelect("0..5V", DeviceProperties.eEndstufe.Endstufe0_5V))
        OutEndstufeList.Add(New OutEndstufeSelect("0..10V", DeviceProperties.eEndstufe.Endstufe0_10V))
        OutEndstufeList.Add(New OutEndstufeSelect("0..20mA", DeviceProperties.eEndstufe.Endstufe0_20mA))
        OutEndstufeList.Add(New OutEndstufeSelect("4..20mA", DeviceProperties.eEndstufe.Endstufe4_20mA))
        ' The index-to-name rule here matches the relay combos, mapping index onr to Out{onr +
        ' 1}Range.
        Dim OutSelectCombos As New List(Of ComboBox)(New ComboBox() {cbOut1Range, cbOut2Range, cbOut3Range, cbOut4Range})

        ' OutSelects
        Dim OutSelectList As New List(Of OutDataSelect)
        OutSelectList.Add(New OutDataSelect(LNG(130, "-"), DeviceProperties.eDataSelect.Unused))
        OutSelectList.Add(New OutDataSelect(LNG(110, "Differenzdruck"), DeviceProperties.eDataSelect.DiffPressure))
        OutSelectList.Add(New OutDataSelect(LNG(111, "Feuchte"), DeviceProperties.eDataSelect.Humi))
        OutSelectList.Add(New OutDataSelect(LNG(112, "Temperatur"), DeviceProperties.eDataSelect.Temp))
        OutSelectList.Add(New OutDataSelect(LNG(113, "Berechung"), DeviceProperties.eDataSelect.Calc))
        OutSelectList.Add(New OutDataSelect(LNG(114, "Analog Input 1"), DeviceProperties.eDataSelect.AnalogInput1))
        OutSelectList.Add(New OutDataSelect(LNG(115, "Analog Input 2"), DeviceProperties.eDataSelect.AnalogInput2))
        OutSelectList.Add(New OutDataSelect(LNG(116, "Digital Input 1"), DeviceProperties.eDataSelect.DigitalInput1))
        OutSelectList.Add(New OutDataSelect(LNG(117, "Digital Input 2"), DeviceProperties.eDataSelect.DigitalInput2))
        ' cbOut1Select to cbOut4Select map by index to Out1Select to Out4Select in the last loop.
        Dim OutSelectCombosSelect As New List(Of ComboBox)(New ComboBox() {cbOut1Select, cbOut2Select, cbOut3Select, cbOut4Select})

        Dim ModBusModeList As New List(Of ModbusModeSelect)
        ' The user sees ByteSwap, WordSwap, Byte/WordSwap and NoChange in that order.
        ModBusModeList.Add(New ModbusModeSelect(LNG(1213, "ByteSwap"), DeviceProperties.eModbusMode.Byteswap))
        ModBusModeList.Add(New ModbusModeSelect(LNG(1214, "WordSwap"), DeviceProperties.eModbusMode.Wordswap))
        ModBusModeList.Add(New ModbusModeSelect(LNG(1215, "Byte/WordSwap"), DeviceProperties.eModbusMode.ByteWordSwap))
        ModBusModeList.Add(New ModbusModeSelect(LNG(1216, "NoChange"), DeviceProperties.eModbusMode.NoChange))


        ' Clearing first keeps a repeated run from adding a second SelectedValue binding, which
        ' WinForms rejects with an ArgumentException.
        cbTempUnit.DataBindings.Clear()
        cbTempUnit.DataSource = tul
        cbTempUnit.ValueMember = "Value"
        cbTempUnit.DisplayMember = "Name"
        ' Passing False turns formatting off. OnPropertyChanged pushes each new selection into
        ' UnitTemp at once instead of waiting for the control to be validated.
        cbTempUnit.DataBindings.Add("SelectedValue", DevicePropertiesBindingSource, "UnitTemp", False, DataSourceUpdateMode.OnPropertyChanged)
        cbDiffPressureUnit.DataBindings.Clear()
        cbDiffPressureUnit.DataSource = dpul
        cbDiffPressureUnit.ValueMember = "Value"
        cbDiffPressureUnit.DisplayMember = "Name"
        cbDiffPressureUnit.DataBindings.Add("SelectedValue", DevicePropertiesBindingSource, "UnitDiffPressure", False, DataSourceUpdateMode.OnPropertyChanged)
        cbAmbiPressureUnit.DataBindings.Clear()
        cbAmbiPressureUnit.DataSource = apul
        cbAmbiPressureUnit.ValueMember = "Value"
        cbAmbiPressureUnit.DisplayMember = "Name"
        cbAmbiPressureUnit.DataBindings.Add("SelectedValue", DevicePropertiesBindingSource, "UnitAmbiPressure", False, DataSourceUpdateMode.OnPropertyChanged)

        cbDispLine1.DataBindings.Clear()
        cbDispLine1.DataSource = DispLine123List
        cbDispLine1.ValueMember = "Value"
        cbDispLine1.DisplayMember = "Name"
        cbDispLine1.DataBindings.Add("SelectedValue", DevicePropertiesBindingSource, "DisplayRow1", False, DataSourceUpdateMode.OnPropertyChanged)
        cbDispLine2.DataBindings.Clear()
        ' cbDispLine2 and cbDispLine3 get their own list objects. Combos that share one list on
        ' the same binding context also share its current position, so choosing a row in one would
        ' move the others. The copy is shallow: the item objects are shared and only the list
        ' differs.
        cbDispLine2.DataSource = New List(Of DisplayLine123Select)(DispLine123List)
        cbDispLine2.ValueMember = "Value"
        cbDispLine2.DisplayMember = "Name"
        cbDispLine2.DataBindings.Add("SelectedValue", DevicePropertiesBindingSource, "DisplayRow2", False, DataSourceUpdateMode.OnPropertyChanged)
        cbDispLine3.DataBindings.Clear()
        cbDispLine3.DataSource = New List(Of DisplayLine123Select)(DispLine123List)
        cbDispLine3.ValueMember = "Value"
        cbDispLine3.DisplayMember = "Name"
        cbDispLine3.DataBindings.Add("SelectedValue", DevicePropertiesBindingSource, "DisplayRow3", False, DataSourceUpdateMode.OnPropertyChanged)

        cbDispLine4.DataBindings.Clear()
        cbDispLine4.DataSource = DispLine4List
        cbDispLine4.ValueMember = "Value"
        cbDispLine4.DisplayMember = "Name"
        ' Row 4 has a single combo, so it uses DispLine4List directly without a copy.
        cbDispLine4.DataBindings.Add("SelectedValue", DevicePropertiesBindingSource, "DisplayRow4", False, DataSourceUpdateMode.OnPropertyChanged)

        cbDispLine51.DataBindings.Clear()
        cbDispLine51.DataSource = DispLine5List
        cbDispLine51.ValueMember = "Value"
        cbDispLine51.DisplayMember = "Name"
        ' The two row-5 combos follow the same rule: cbDispLine51 uses the original list and
        ' cbDispLine52 a copy.
        cbDispLine51.DataBindings.Add("SelectedValue", DevicePropertiesBindingSource, "DisplayRow51", False, DataSourceUpdateMode.OnPropertyChanged)
        cbDispLine52.DataBindings.Clear()
        cbDispLine52.DataSource = New List(Of DisplayLine5Select)(DispLine5List)
        cbDispLine52.ValueMember = "Value"
        cbDispLine52.DisplayMember = "Name"
        cbDispLine52.DataBindings.Add("SelectedValue", DevicePropertiesBindingSource, "DisplayRow52", False, DataSourceUpdateMode.OnPropertyChanged)


        cbDig1FixValue.DataBindings.Clear()
        cbDig1FixValue.DataSource = DigitalValueList
        cbDig1FixValue.ValueMember = "Value"
        cbDig1FixValue.DisplayMember = "Name"
        cbDig1FixValue.DataBindings.Add("SelectedValue", DevicePropertiesBindingSource, "FixValueDigitalIn1", False, DataSourceUpdateMode.OnPropertyChanged)
        cbDig1AlarmValue.DataBindings.Clear()
        ' The digital value combos follow the same copy rule, and only cbDig1FixValue uses the
        ' original list.
        cbDig1AlarmValue.DataSource = New List(Of DigitalValueSelect)(DigitalValueList)
        cbDig1AlarmValue.ValueMember = "Value"
        cbDig1AlarmValue.DisplayMember = "Name"
        cbDig1AlarmValue.DataBindings.Add("SelectedValue", DevicePropertiesBindingSource, "AlarmDigitalIn1", False, DataSourceUpdateMode.OnPropertyChanged)
        cbDig2FixValue.DataBindings.Clear()
        cbDig2FixValue.DataSource = New List(Of DigitalValueSelect)(DigitalValueList)
        cbDig2FixValue.ValueMember = "Value"
        cbDig2FixValue.DisplayMember = "Name"
        cbDig2FixValue.DataBindings.Add("SelectedValue", DevicePropertiesBindingSource, "FixValueDigitalIn2", False, DataSourceUpdateMode.OnPropertyChanged)
        cbDig2AlarmValue.DataBindings.Clear()
        cbDig2AlarmValue.DataSource = New List(Of DigitalValueSelect)(DigitalValueList)
        cbDig2AlarmValue.ValueMember = "Value"
        cbDig2AlarmValue.DisplayMember = "Name"
        cbDig2AlarmValue.DataBindings.Add("SelectedValue", DevicePropertiesBindingSource, "AlarmDigitalIn2", False, DataSourceUpdateMode.OnPropertyChanged)

        cbAIn1Type.DataBindings.Clear()
        cbAIn1Type.DataSource = AnalogInListTyp
        cbAIn1Type.ValueMember = "Value"
        cbAIn1Type.DisplayMember = "Name"
        cbAIn1Type.DataBindings.Add("SelectedValue", DevicePropertiesBindingSource, "AnalogIn1Type", False, DataSourceUpdateMode.OnPropertyChanged)

        ' Keeps the unit label in step with the input type: Voltage shows [mV], any other value
        ' shows [mA]. The bindings are cleared at the start of each run, but this lambda is not,
        ' so every call of this method adds one more.
        AddHandler cbAIn1Type.SelectedValueChanged, Sub(s As Object, e As EventArgs)
                                                        lblAIn1Unit.Text = IIf(cbAIn1Type.SelectedValue = DeviceProperties.eAnalogIn.Voltage, "[mV]", "[mA]")
                                                    End Sub
        cbAIn2Type.DataBindings.Clear()
        cbAIn2Type.DataSource = New List(Of AnalogInTypeSelect)(AnalogInListTyp)
        cbAIn2Type.ValueMember = "Value"
        cbAIn2Type.DisplayMember = "Name"
        cbAIn2Type.DataBindings.Add("SelectedValue", DevicePropertiesBindingSource, "AnalogIn2Type", False, DataSourceUpdateMode.OnPropertyChanged)
        AddHandler cbAIn2Type.SelectedValueChanged, Sub(s As Object, e As EventArgs)
                                                        ' The second analog input repeats the same rule for
                                                        ' its own label.
                                                        lblAIn2Unit.Text = IIf(cbAIn2Type.SelectedValue = DeviceProperties.eAnalogIn.Voltage, "[mV]", "[mA]")
                                                    End Sub
        ' Relais-Sources
        For rc As Integer = 0 To RelSourceCombos.Count - 1
            ' Each relay combo is cleared, given its own copy of the 17-entry list, and then bound
            ' to a property whose name is built from its index.
            RelSourceCombos(rc).DataBindings.Clear()
            RelSourceCombos(rc).DataSource = New List(Of RelaisSourceSelect)(RelaisSourceList)
            RelSourceCombos(rc).ValueMember = "Value"
            RelSourceCombos(rc).DisplayMember = "Name"
            ' Example: rc = 2 gives "Relais3AlarmSource".
            Dim propName As String = String.Format("Relais{0}AlarmSource", rc + 1)
            RelSourceCombos(rc).DataBindings.Add("SelectedValue", DevicePropertiesBindingSource, propName, False, DataSourceUpdateMode.OnPropertyChanged)
        Next

        ' Berechnung auswählen
        cbCalculationSelect.DataBindings.Clear()
        ' Only one combo shows the calculation list, so it takes CalcSel itself rather than a
        ' copy.
        cbCalculationSelect.DataSource = CalcSel
        cbCalculationSelect.ValueMember = "Value"
        cbCalculationSelect.DisplayMember = "Name"
        cbCalculationSelect.DataBindings.Add("SelectedValue", DevicePropertiesBindingSource, "Calculation", False, DataSourceUpdateMode.OnPropertyChanged)

        ' Endstufe beim Kunden
        For onr As Integer = 0 To OutSelectCombos.Count - 1
            OutSelectCombos(onr).DataBindings.Clear()
            OutSelectCombos(onr).DataSource = New List(Of OutEndstufeSelect)(OutEndstufeList)
            OutSelectCombos(onr).ValueMember = "Value"
            OutSelectCombos(onr).DisplayMember = "Name"
            ' onr = 0 gives "Out1Range" and onr = 3 gives "Out4Range".
            Dim propName As String = String.Format("Out{0}Range", onr + 1)
            OutSelectCombos(onr).DataBindings.Add("SelectedValue", DevicePropertiesBindingSource, propName, False, DataSourceUpdateMode.OnPropertyChanged)
        Next

        ' OutSelects Select-Quelle beim Kunden
        For onr As Integer = 0 To OutSelectCombosSelect.Count - 1
            OutSelectCombosSelect(onr).DataBindings.Clear()
            ' Each select combo gets its own copy of the nine-entry list, so the four outputs
            ' choose independently.
            OutSelectCombosSelect(onr).DataSource = New List(Of OutDataSelect)(OutSelectList)
            OutSelectCombosSelect(onr).ValueMember = "Value"
            OutSelectCombosSelect(onr).DisplayMember = "Name"
            ' onr = 1 gives "Out2Select". These combos get no extra handler in AddEventHandlers.
            Dim propName As String = String.Format("Out{0}Select", onr + 1)
            OutSelectCombosSelect(onr).DataBindings.Add("SelectedValue", DevicePropertiesBindingSource, propName, False, DataSourceUpdateMode.OnPropertyChanged)
        Next
        cbModbusMode.DataBindings.Clear()
        cbModbusMode.DataSource = ModBusModeList
        cbModbusMode.ValueMember = "Value"
        cbModbusMode.DisplayMember = "Name"
        ' After this last binding, every combo handled here writes its choice straight into the
        ' current object of DevicePropertiesBindingSource.
        cbModbusMode.DataBindings.Add("SelectedValue", DevicePropertiesBindingSource, "ModbusMode", False, DataSourceUpdateMode.OnPropertyChanged)

    End Sub

#End Region ' Form Procedures

End Class
