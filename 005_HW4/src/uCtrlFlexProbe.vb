''' <summary>
''' Lets the user view and edit one Flex probe's settings in four panels: pnlDigitalProbe,
''' pnlAnalogRProbe, pnlPressureProbe, and pnlAnalogProbe, which takes a text prefix and unit.
''' ShowData copies the configuration, calculation, alert and status structures into all four
''' panels, selects the probe type and shows the panel that matches it. GetData writes back only the
''' fields of the panel for the resulting probe type. The constructor calls InitLanguage, which
''' fills the combo lists; NoCalculation and NoAnalogProbes then trim those lists, so they must be
''' called again after any later InitLanguage call. Combo positions are the stored values, so
''' Calc.Calculation and Calc.PressureChannel are list indexes.
''' </summary>
Public Class uCtrlFlexProbe
    Inherits System.Windows.Forms.UserControl

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()
        ' InitLanguage must follow InitializeComponent, which creates the labels and combo boxes
        ' it writes to.
        InitLanguage()
    End Sub

#Region "Init"

    ''' <summary>
    ''' Sets every caption from the language file and rebuilds the probe-type, calculation and
    ''' pressure-channel lists. Each list is cleared before it is filled, so a repeated call does
    ''' not duplicate items. It also undoes any trimming by NoCalculation or NoAnalogProbes. The
    ''' order of the Add calls fixes the indexes that ShowData and GetData use, so reordering them
    ''' changes which stored value each entry means. An exception stops the method at that point and
    ''' is logged, and captions set before it keep their new text.
    ''' </summary>
    Public Sub InitLanguage()
        Try
            lblProbeType.Text = INI.ReadLanguageFile("[form.sys1h]", "000005")
            ' Entry 0 stands for both SENSOR_HYGROCLIP and SENSOR_ANALOG, entry 1 for SENSOR_DRUCK
            ' and entry 2 for SENSOR_FREMD; ShowData, GetData and NoAnalogProbes rely on these
            ' three positions.
            cbProbeType.Items.Clear()
            cbProbeType.Items.Add(INI.ReadLanguageFile("[form.Flex]", "000047"))
            cbProbeType.Items.Add(INI.ReadLanguageFile("[form.Flex]", "000049"))
            cbProbeType.Items.Add(INI.ReadLanguageFile("[form.Flex]", "000050"))
            lblSerienummertxt.Text = INI.ReadLanguageFile("[form.Flex]", "000039")
            lblVersiontxt.Text = INI.ReadLanguageFile("[form.Flex]", "000040")
            lblCalc.Text = INI.ReadLanguageFile("[form.sys1h]", "000008")
            lblPressureSource.Text = INI.ReadLanguageFile("[form.sys1h]", "000009")
            lblDescription.Text = INI.ReadLanguageFile("[form.sys1h]", "000033")
            ckbDAlert1.Text = INI.ReadLanguageFile("[form.sys1h]", "000011")
            ckbDAlert2.Text = INI.ReadLanguageFile("[form.sys1h]", "000012")
            ckbDAlert3.Text = INI.ReadLanguageFile("[form.sys1h]", "000013")
            lblLowAlert.Text = INI.ReadLanguageFile("[form.sys1h]", "000014")
            lblHighAlert.Text = INI.ReadLanguageFile("[form.sys1h]", "000015")
            lblHysterese.Text = INI.ReadLanguageFile("[form.sys1h]", "000016")
            ' Nine entries, and the selected position is stored as Calc.Calculation. cbA2Calc
            ' below gets the same keys in the same order, so both panels map an index to the same
            ' entry.
            cbDCalc.Items.Clear()
            cbDCalc.Items.Add(INI.ReadLanguageFile("[form.sys1h]", "000018"))
            cbDCalc.Items.Add(INI.ReadLanguageFile("[form.sys1h]", "000020"))
            cbDCalc.Items.Add(INI.ReadLanguageFile("[form.sys1h]", "000021"))
            cbDCalc.Items.Add(INI.ReadLanguageFile("[form.sys1h]", "000022"))
            cbDCalc.Items.Add(INI.ReadLanguageFile("[form.sys1h]", "000023"))
            cbDCalc.Items.Add(INI.ReadLanguageFile("[form.sys1h]", "000024"))
            cbDCalc.Items.Add(INI.ReadLanguageFile("[form.sys1h]", "000025"))
            cbDCalc.Items.Add(INI.ReadLanguageFile("[form.sys1h]", "000026"))
            cbDCalc.Items.Add(INI.ReadLanguageFile("[form.sys1h]", "000027"))
            ' Five entries whose position is stored as Calc.PressureChannel; cbA2Pressure below
            ' repeats them in the same order.
            cbDPressure.Items.Clear()
            cbDPressure.Items.Add(INI.ReadLanguageFile("[form.Flex]", "000041"))
            cbDPressure.Items.Add(INI.ReadLanguageFile("[form.Flex]", "000042"))
            cbDPressure.Items.Add(INI.ReadLanguageFile("[form.Flex]", "000043"))
            cbDPressure.Items.Add(INI.ReadLanguageFile("[form.Flex]", "000044"))
            cbDPressure.Items.Add(INI.ReadLanguageFile("[form.Flex]", "000045"))
            lblVoltageRangeA.Text = INI.ReadLanguageFile("[form.sys1h]", "000036")
            lblUnitRangeA.Text = INI.ReadLanguageFile("[form.sys1h]", "000037")
            lblPrefixA.Text = INI.ReadLanguageFile("[form.Flex]", "000046")
            lblUnitA.Text = INI.ReadLanguageFile("[form.Flex]", "000034")
            ckbAAlert1.Text = INI.ReadLanguageFile("[form.Flex]", "000035")
            lblAnalogLow.Text = INI.ReadLanguageFile("[form.Flex]", "000036")
            lblAnalogHigh.Text = INI.ReadLanguageFile("[form.Flex]", "000037")
            lblAnalogHysterese.Text = INI.ReadLanguageFile("[form.Flex]", "000038")
            lblDescriptionA.Text = INI.ReadLanguageFile("[form.sys1h]", "000033")
            lblVoltageRangeP.Text = INI.ReadLanguageFile("[form.sys1h]", "000036")
            lblUniRangeP.Text = INI.ReadLanguageFile("[form.sys1h]", "000037")
            lblPressureUnit.Text = INI.ReadLanguageFile("[form.Flex]", "000034")
            ckbPAlert1.Text = INI.ReadLanguageFile("[form.Flex]", "000035")
            lblPressureLow.Text = INI.ReadLanguageFile("[form.Flex]", "000036")
            lblPressureHigh.Text = INI.ReadLanguageFile("[form.Flex]", "000037")
            lblPressureHysterese.Text = INI.ReadLanguageFile("[form.Flex]", "000038")
            lblDescriptionP.Text = INI.ReadLanguageFile("[form.sys1h]", "000033")
            ' The txtA2 panel reuses the same language keys as the txtD panel, so its captions
            ' match the digital ones.
            lblA2Humi.Text = INI.ReadLanguageFile("[form.sys1h]", "000011")
            lblA2Temp.Text = INI.ReadLanguageFile("[form.sys1h]", "000012")
            lblA2VoltageRange.Text = INI.ReadLanguageFile("[form.sys1h]", "000036")
            lblA2UnitRange.Text = INI.ReadLanguageFile("[form.sys1h]", "000037")
            lblA2Calc.Text = INI.ReadLanguageFile("[form.sys1h]", "000008")
            lblA2Pressure.Text = INI.ReadLanguageFile("[form.sys1h]", "000009")
            ckbA2Alert1.Text = INI.ReadLanguageFile("[form.sys1h]", "000011")
            ckbA2Alert2.Text = INI.ReadLanguageFile("[form.sys1h]", "000012")
            ckbA2Alert3.Text = INI.ReadLanguageFile("[form.sys1h]", "000013")
            lblA2Low.Text = INI.ReadLanguageFile("[form.sys1h]", "000014")
            lblA2High.Text = INI.ReadLanguageFile("[form.sys1h]", "000015")
            lblA2Hysterese.Text = INI.ReadLanguageFile("[form.sys1h]", "000016")
            lblA2Description.Text = INI.ReadLanguageFile("[form.sys1h]", "000033")
            cbA2Calc.Items.Clear()
            cbA2Calc.Items.Add(INI.ReadLanguageFile("[form.sys1h]", "000018"))
            cbA2Calc.Items.Add(INI.ReadLanguageFile("[form.sys1h]", "000020"))
            cbA2Calc.Items.Add(INI.ReadLanguageFile("[form.sys1h]", "000021"))
            cbA2Calc.Items.Add(INI.ReadLanguageFile("[form.sys1h]", "000022"))
            cbA2Calc.Items.Add(INI.ReadLanguageFile("[form.sys1h]", "000023"))
            cbA2Calc.Items.Add(INI.ReadLanguageFile("[form.sys1h]", "000024"))
            cbA2Calc.Items.Add(INI.ReadLanguageFile("[form.sys1h]", "000025"))
            cbA2Calc.Items.Add(INI.ReadLanguageFile("[form.sys1h]", "000026"))
            cbA2Calc.Items.Add(INI.ReadLanguageFile("[form.sys1h]", "000027"))
            cbA2Pressure.Items.Clear()
            cbA2Pressure.Items.Add(INI.ReadLanguageFile("[form.Flex]", "000041"))
            cbA2Pressure.Items.Add(INI.ReadLanguageFile("[form.Flex]", "000042"))
            cbA2Pressure.Items.Add(INI.ReadLanguageFile("[form.Flex]", "000043"))
            cbA2Pressure.Items.Add(INI.ReadLanguageFile("[form.Flex]", "000044"))
            cbA2Pressure.Items.Add(INI.ReadLanguageFile("[form.Flex]", "000045"))
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Restricts the calculation lists of the txtD and txtA2 panels. Level 0 replaces each list
    ''' with a single entry, disables it, and clears and locks the third alert. Level 1 keeps only
    ''' the first two calculations, and any other level changes nothing. InitLanguage refills the
    ''' lists, so this has to run again after it.
    ''' </summary>
    Public Sub NoCalculation(ByVal Level As Integer)
        Try
            If Level = 0 Then
                cbDCalc.Items.Clear()
                ' With this single entry, a stored Calc.Calculation of 0 shows the entry and
                ' GetData writes 0 back. A stored value of 3 shows no selection, and GetData keeps
                ' 3.
                cbDCalc.Items.Add(INI.ReadLanguageFile("[form.Flex]", "000069"))
                cbDCalc.Enabled = False
                ' Unchecking raises CheckedChanged only if the box was checked, and that handler
                ' disables the three boxes. The explicit clears and disables below cover the case
                ' where no event fired.
                ckbDAlert3.Checked = False
                ckbDAlert3.Enabled = False
                txtDAlert3Low.Text = ""
                txtDAlert3Low.Enabled = False
                txtDAlert3High.Text = ""
                txtDAlert3High.Enabled = False
                txtDAlert3Hys.Text = ""
                txtDAlert3Hys.Enabled = False

                cbA2Calc.Items.Clear()
                cbA2Calc.Items.Add(INI.ReadLanguageFile("[form.Flex]", "000069"))
                cbA2Calc.Enabled = False
                ckbA2Alert3.Checked = False
                ckbA2Alert3.Enabled = False
                txtA2Alert3Low.Text = ""
                txtA2Alert3Low.Enabled = False
                txtA2Alert3High.Text = ""
                txtA2Alert3High.Enabled = False
                txtA2Alert3Hys.Text = ""
                txtA2Alert3Hys.Enabled = False
            ElseIf Level = 1 Then
                ' RemoveAt(2) repeats until two entries remain. On the nine entries from
                ' InitLanguage that is seven removals, leaving indexes 0 and 1. After level 0 the
                ' single entry makes both loops do nothing.
                While cbDCalc.Items.Count > 2
                    cbDCalc.Items.RemoveAt(2)
                End While
                While cbA2Calc.Items.Count > 2
                    cbA2Calc.Items.RemoveAt(2)
                End While
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Trims the probe-type list. Level 0 leaves only entry 0 and disables the combo, so the type
    ''' cannot be changed. Any other value removes only the SENSOR_FREMD entry. The fixed positions
    ''' assume the three entries InitLanguage adds.
    ''' </summary>
    Public Sub NoAnalogProbes(ByVal Level As Integer)
        Try
            If Level = 0 Then
                ' Index 2 is removed before index 1 so each position still exists: three items
                ' become two, then one. The opposite order would leave two items and then fail at
                ' RemoveAt(2).
                cbProbeType.Items.RemoveAt(2)
                cbProbeType.Items.RemoveAt(1)
                cbProbeType.Enabled = False
            Else
                cbProbeType.Items.RemoveAt(2)
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "Read / Write"

    ''' <summary>
    ''' Loads one probe's settings into the controls. All four panels are filled from the same
    ''' structures, not only the one that ends up visible, so changing the type in the combo shows
    ''' values that are already loaded. The probe type then picks the combo entry and the visible
    ''' panel. The checkbox handlers run last so the Enabled state of the alert boxes matches the
    ''' loaded checkboxes. Data, Calc, Alert and ProbeStatus are only read here.
    ''' </summary>
    Public Sub ShowData(ByRef Data As Flex.tsADCConfig, ByRef Calc As Flex.tsCalc, ByRef Alert As Flex.tsAlert, _
                        ByRef ProbeStatus As Flex.tsProbeStatus, ByRef Status As Flex.eOutputType)
        Try
            ' e is never assigned, so the handler calls at the end pass Nothing for both
            ' arguments; each handler reads only its own checkbox.
            Dim e As System.EventArgs
            ' An index past the list end, for example after NoCalculation has trimmed the list,
            ' leaves no calculation selected, and GetData then keeps the incoming value.
            If Calc.Calculation < cbDCalc.Items.Count Then cbDCalc.SelectedIndex = Calc.Calculation Else cbDCalc.SelectedIndex = -1
            cbDPressure.SelectedIndex = Calc.PressureChannel
            ' Setting Checked raises CheckedChanged only when the value changes, which is why the
            ' handlers are also called explicitly at the end.
            ckbDAlert1.Checked = Alert.HumiEnable
            txtDAlert1Low.Text = Alert.HumiLow
            txtDAlert1High.Text = Alert.HumiHigh
            txtDAlert1Hys.Text = Alert.HumiHysterese
            ckbDAlert2.Checked = Alert.TempEnable
            txtDAlert2Low.Text = Alert.TempLow
            txtDAlert2High.Text = Alert.TempHigh
            txtDAlert2Hys.Text = Alert.TempHysterese
            ckbDAlert3.Checked = Alert.CalcEnable
            txtDAlert3Low.Text = Alert.CalcLow
            txtDAlert3High.Text = Alert.CalcHigh
            txtDAlert3Hys.Text = Alert.CalcHysterese
            lblDVersion.Text = ProbeStatus.Version
            lblDSerial.Text = ProbeStatus.SerialNumber
            txtDescription.Text = Data.Description

            ' The second voltage and range pair appears only in this panel; the pressure panel and
            ' pnlAnalogProbe reuse only the first pair.
            txtA2U1Low.Text = Data.Voltage_Low
            txtA2U1High.Text = Data.Voltage_High
            txtA2U2Low.Text = Data.Voltage2_Low
            txtA2U2High.Text = Data.Voltage2_High
            txtA2M1Low.Text = Data.Range_Low
            txtA2M1High.Text = Data.Range_High
            txtA2M2Low.Text = Data.Range2_Low
            txtA2M2High.Text = Data.Range2_High
            If Calc.Calculation < cbA2Calc.Items.Count Then cbA2Calc.SelectedIndex = Calc.Calculation Else cbA2Calc.SelectedIndex = -1
            cbA2Pressure.SelectedIndex = Calc.PressureChannel
            ckbA2Alert1.Checked = Alert.HumiEnable
            txtA2Alert1Low.Text = Alert.HumiLow
            txtA2Alert1High.Text = Alert.HumiHigh
            txtA2Alert1Hys.Text = Alert.HumiHysterese
            ckbA2Alert2.Checked = Alert.TempEnable
            txtA2Alert2Low.Text = Alert.TempLow
            txtA2Alert2High.Text = Alert.TempHigh
            txtA2Alert2Hys.Text = Alert.TempHysterese
            ckbA2Alert3.Checked = Alert.CalcEnable
            txtA2Alert3Low.Text = Alert.CalcLow
            txtA2Alert3High.Text = Alert.CalcHigh
            txtA2Alert3Hys.Text = Alert.CalcHysterese
            txtA2Description.Text = Data.Description

            ' The pressure panel has a single alert held in the Alert.Humi fields, and GetData
            ' writes it back to the same fields.
            txtPULow.Text = Data.Voltage_Low
            txtPUHigh.Text = Data.Voltage_High
            txtPMLow.Text = Data.Range_Low
            txtPMHigh.Text = Data.Range_High
            ' A UnitType other than these three pressure units leaves cbPUnit's current selection
            ' unchanged.
            If Data.UnitType = Flex.eUnitType.PRESSURE_hPa Then cbPUnit.SelectedIndex = 0
            If Data.UnitType = Flex.eUnitType.PRESSURE_inHG Then cbPUnit.SelectedIndex = 1
            If Data.UnitType = Flex.eUnitType.PRESSURE_PSI Then cbPUnit.SelectedIndex = 2
            ckbPAlert1.Checked = Alert.HumiEnable
            txtPAlert1Low.Text = Alert.HumiLow
            txtPAlert1High.Text = Alert.HumiHigh
            txtPAlert1Hys.Text = Alert.HumiHysterese
            txtDescriptionP.Text = Data.Description

            ' pnlAnalogProbe also keeps its one alert in the Alert.Humi fields and adds the Prefix
            ' and Unit text.
            txtAULow.Text = Data.Voltage_Low
            txtAUHigh.Text = Data.Voltage_High
            txtAMLow.Text = Data.Range_Low
            txtAMHigh.Text = Data.Range_High
            txtAPrefix.Text = Data.Prefix
            txtAUnit.Text = Data.Unit
            ckbAAlert1.Checked = Alert.HumiEnable
            txtAAlert1Low.Text = Alert.HumiLow
            txtAAlert1High.Text = Alert.HumiHigh
            txtAAlert1Hys.Text = Alert.HumiHysterese
            txtDescriptionA.Text = Data.Description

            ' SENSOR_HYGROCLIP and SENSOR_ANALOG share entry 0. Setting SelectedIndex can raise
            ' cbProbeType_SelectedIndexChanged, which shows pnlDigitalProbe for entry 0. The panel
            ' lines below must therefore come after these lines so that SENSOR_ANALOG ends with
            ' pnlAnalogRProbe visible.
            If Data.ProbeTyp = Flex.eFlexProbeType.SENSOR_HYGROCLIP Then cbProbeType.SelectedIndex = 0
            If Data.ProbeTyp = Flex.eFlexProbeType.SENSOR_ANALOG Then cbProbeType.SelectedIndex = 0
            If Data.ProbeTyp = Flex.eFlexProbeType.SENSOR_DRUCK Then cbProbeType.SelectedIndex = 1
            If Data.ProbeTyp = Flex.eFlexProbeType.SENSOR_FREMD Then cbProbeType.SelectedIndex = 2

            ' All panels are hidden first, so a probe type outside these four leaves none visible.
            pnlDigitalProbe.Visible = False
            pnlAnalogRProbe.Visible = False
            pnlAnalogProbe.Visible = False
            pnlPressureProbe.Visible = False
            If Data.ProbeTyp = Flex.eFlexProbeType.SENSOR_HYGROCLIP Then pnlDigitalProbe.Visible = True
            If Data.ProbeTyp = Flex.eFlexProbeType.SENSOR_ANALOG Then pnlAnalogRProbe.Visible = True
            If Data.ProbeTyp = Flex.eFlexProbeType.SENSOR_DRUCK Then pnlPressureProbe.Visible = True
            If Data.ProbeTyp = Flex.eFlexProbeType.SENSOR_FREMD Then pnlAnalogProbe.Visible = True

            ' Runs each enable handler once so the alert boxes follow the checkbox state just
            ' loaded, even where Checked did not change and no event fired.
            ckbDAlert1_CheckedChanged(e, e)
            ckbDAlert2_CheckedChanged(e, e)
            ckbDAlert3_CheckedChanged(e, e)

            ckba2Alert1_CheckedChanged(e, e)
            ckba2Alert2_CheckedChanged(e, e)
            ckba2Alert3_CheckedChanged(e, e)

            ckbpAlert1_CheckedChanged(e, e)
            ckbaAlert1_CheckedChanged(e, e)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the edited values back into the caller's structures. The probe type is set from the
    ''' combo first, and only the branch for the resulting type writes anything. Fields of other
    ''' types keep their incoming values, and so do all of Calc and the Temp and Calc alerts for
    ''' SENSOR_DRUCK and SENSOR_FREMD. Fields are assigned one by one into ByRef arguments, so if a
    ''' step throws, the catch logs it and the fields already written stay changed.
    ''' </summary>
    Public Sub GetData(ByRef Data As Flex.tsADCConfig, ByRef Calc As Flex.tsCalc, ByRef Alert As Flex.tsAlert)
        Try
            ' Entry 0 keeps SENSOR_ANALOG when the incoming data already has it and otherwise
            ' means SENSOR_HYGROCLIP. For example, incoming SENSOR_DRUCK with entry 0 becomes
            ' SENSOR_HYGROCLIP and is read from the txtD controls, while incoming SENSOR_ANALOG
            ' stays and is read from the txtA2 controls. With no selection (-1), none of the three
            ' lines fires and the incoming type is kept.
            If cbProbeType.SelectedIndex = 0 AndAlso Data.ProbeTyp <> Flex.eFlexProbeType.SENSOR_ANALOG Then Data.ProbeTyp = Flex.eFlexProbeType.SENSOR_HYGROCLIP
            If cbProbeType.SelectedIndex = 1 Then Data.ProbeTyp = Flex.eFlexProbeType.SENSOR_DRUCK
            If cbProbeType.SelectedIndex = 2 Then Data.ProbeTyp = Flex.eFlexProbeType.SENSOR_FREMD

            ' Both unit types are fixed in this branch, not taken from any control.
            If Data.ProbeTyp = Flex.eFlexProbeType.SENSOR_HYGROCLIP Then
                Data.UnitType = Flex.eUnitType.HUMIDITY_rh
                Data.Unit2Type = Flex.eUnitType.TEMPERATURE_C

                If cbDCalc.SelectedIndex >= 0 Then Calc.Calculation = cbDCalc.SelectedIndex
                ' PressureChannel is copied even when it is -1, meaning no entry is selected.
                Calc.PressureChannel = cbDPressure.SelectedIndex
                Alert.HumiEnable = ckbDAlert1.Checked
                ' Alert values pass through RoVal, while the Data fields in the later branches
                ' take the text box text directly.
                Alert.HumiLow = RoVal(txtDAlert1Low.Text)
                Alert.HumiHigh = RoVal(txtDAlert1High.Text)
                Alert.HumiHysterese = RoVal(txtDAlert1Hys.Text)
                Alert.TempEnable = ckbDAlert2.Checked
                Alert.TempLow = RoVal(txtDAlert2Low.Text)
                Alert.TempHigh = RoVal(txtDAlert2High.Text)
                Alert.TempHysterese = RoVal(txtDAlert2Hys.Text)
                Alert.CalcEnable = ckbDAlert3.Checked
                Alert.CalcLow = RoVal(txtDAlert3Low.Text)
                Alert.CalcHigh = RoVal(txtDAlert3High.Text)
                Alert.CalcHysterese = RoVal(txtDAlert3Hys.Text)
                Data.Description = txtDescription.Text
            ElseIf Data.ProbeTyp = Flex.eFlexProbeType.SENSOR_ANALOG Then
                Data.UnitType = Flex.eUnitType.HUMIDITY_rh
                Data.Unit2Type = Flex.eUnitType.TEMPERATURE_C
                Data.Voltage_Low = txtA2U1Low.Text
                Data.Voltage_High = txtA2U1High.Text
                Data.Voltage2_Low = txtA2U2Low.Text
                Data.Voltage2_High = txtA2U2High.Text
                Data.Range_Low = txtA2M1Low.Text
                Data.Range_High = txtA2M1High.Text
                Data.Range2_Low = txtA2M2Low.Text
                Data.Range2_High = txtA2M2High.Text
                If cbA2Calc.SelectedIndex >= 0 Then Calc.Calculation = cbA2Calc.SelectedIndex
                Calc.PressureChannel = cbA2Pressure.SelectedIndex
                Alert.HumiEnable = ckbA2Alert1.Checked
                Alert.HumiLow = RoVal(txtA2Alert1Low.Text)
                Alert.HumiHigh = RoVal(txtA2Alert1High.Text)
                Alert.HumiHysterese = RoVal(txtA2Alert1Hys.Text)
                Alert.TempEnable = ckbA2Alert2.Checked
                Alert.TempLow = RoVal(txtA2Alert2Low.Text)
                Alert.TempHigh = RoVal(txtA2Alert2High.Text)
                Alert.TempHysterese = RoVal(txtA2Alert2Hys.Text)
                Alert.CalcEnable = ckbA2Alert3.Checked
                Alert.CalcLow = RoVal(txtA2Alert3Low.Text)
                Alert.CalcHigh = RoVal(txtA2Alert3High.Text)
                Alert.CalcHysterese = RoVal(txtA2Alert3Hys.Text)
                Data.Description = txtA2Description.Text
            ElseIf Data.ProbeTyp = Flex.eFlexProbeType.SENSOR_DRUCK Then
                Data.Voltage_Low = txtPULow.Text
                Data.Voltage_High = txtPUHigh.Text
                Data.Range_Low = txtPMLow.Text
                Data.Range_High = txtPMHigh.Text
                If cbPUnit.SelectedIndex = 0 Then Data.UnitType = Flex.eUnitType.PRESSURE_hPa
                If cbPUnit.SelectedIndex = 1 Then Data.UnitType = Flex.eUnitType.PRESSURE_inHG
                If cbPUnit.SelectedIndex = 2 Then Data.UnitType = Flex.eUnitType.PRESSURE_PSI
                Alert.HumiEnable = ckbPAlert1.Checked
                Alert.HumiLow = RoVal(txtPAlert1Low.Text)
                Alert.HumiHigh = RoVal(txtPAlert1High.Text)
                Alert.HumiHysterese = RoVal(txtPAlert1Hys.Text)
                Data.Description = txtDescriptionP.Text
                Data.Unit2Type = Flex.eUnitType.UNKNOWN
            ElseIf Data.ProbeTyp = Flex.eFlexProbeType.SENSOR_FREMD Then
                Data.Voltage_Low = txtAULow.Text
                Data.Voltage_High = txtAUHigh.Text
                Data.Range_Low = txtAMLow.Text
                Data.Range_High = txtAMHigh.Text
                Data.Prefix = txtAPrefix.Text
                Data.Unit = txtAUnit.Text
                Alert.HumiEnable = ckbAAlert1.Checked
                Alert.HumiLow = RoVal(txtAAlert1Low.Text)
                Alert.HumiHigh = RoVal(txtAAlert1High.Text)
                Alert.HumiHysterese = RoVal(txtAAlert1Hys.Text)
                Data.Description = txtDescriptionA.Text
                Data.UnitType = Flex.eUnitType.UNKNOWN
                Data.Unit2Type = Flex.eUnitType.UNKNOWN
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "Control"

    ''' <summary>
    ''' Shows the panel for the chosen entry. Entry 0 always shows pnlDigitalProbe, so
    ''' pnlAnalogRProbe becomes visible only through ShowData, whose panel lines run after this
    ''' handler. With no selection all panels stay hidden.
    ''' </summary>
    Private Sub cbProbeType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbProbeType.SelectedIndexChanged
        Try
            pnlDigitalProbe.Visible = False
            pnlAnalogProbe.Visible = False
            pnlAnalogRProbe.Visible = False
            pnlPressureProbe.Visible = False
            If cbProbeType.SelectedIndex = 0 Then pnlDigitalProbe.Visible = True
            If cbProbeType.SelectedIndex = 1 Then pnlPressureProbe.Visible = True
            If cbProbeType.SelectedIndex = 2 Then pnlAnalogProbe.Visible = True
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#Region "Digital"

    ''' <summary>
    ''' Enables the three boxes of the first txtD alert (the Alert.Humi fields) only while the box
    ''' is checked. Disabled boxes keep their text, and GetData still reads it.
    ''' </summary>
    Private Sub ckbDAlert1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbDAlert1.CheckedChanged
        If ckbDAlert1.Checked Then
            txtDAlert1Low.Enabled = True
            txtDAlert1High.Enabled = True
            txtDAlert1Hys.Enabled = True
        Else
            txtDAlert1Low.Enabled = False
            txtDAlert1High.Enabled = False
            txtDAlert1Hys.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The same enable rule for the second txtD alert, which GetData stores in the Alert.Temp
    ''' fields.
    ''' </summary>
    Private Sub ckbDAlert2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbDAlert2.CheckedChanged
        If ckbDAlert2.Checked Then
            txtDAlert2Low.Enabled = True
            txtDAlert2High.Enabled = True
            txtDAlert2Hys.Enabled = True
        Else
            txtDAlert2Low.Enabled = False
            txtDAlert2High.Enabled = False
            txtDAlert2Hys.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Third txtD alert (the Alert.Calc fields). NoCalculation level 0 unchecks this box, which
    ''' runs this handler with Checked False when the box was checked.
    ''' </summary>
    Private Sub ckbDAlert3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbDAlert3.CheckedChanged
        If ckbDAlert3.Checked Then
            txtDAlert3Low.Enabled = True
            txtDAlert3High.Enabled = True
            txtDAlert3Hys.Enabled = True
        Else
            txtDAlert3Low.Enabled = False
            txtDAlert3High.Enabled = False
            txtDAlert3Hys.Enabled = False
        End If
    End Sub

#End Region

#Region "Analog"

    ''' <summary>
    ''' Mirrors ckbDAlert1_CheckedChanged for the txtA2 set. Both sets feed the same Alert.Humi
    ''' fields, but GetData reads only the set chosen by the probe type.
    ''' </summary>
    Private Sub ckba2Alert1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbA2Alert1.CheckedChanged
        If ckbA2Alert1.Checked Then
            txtA2Alert1Low.Enabled = True
            txtA2Alert1High.Enabled = True
            txtA2Alert1Hys.Enabled = True
        Else
            txtA2Alert1Low.Enabled = False
            txtA2Alert1High.Enabled = False
            txtA2Alert1Hys.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Second txtA2 alert, stored in the Alert.Temp fields.
    ''' </summary>
    Private Sub ckba2Alert2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbA2Alert2.CheckedChanged
        If ckbA2Alert2.Checked Then
            txtA2Alert2Low.Enabled = True
            txtA2Alert2High.Enabled = True
            txtA2Alert2Hys.Enabled = True
        Else
            txtA2Alert2Low.Enabled = False
            txtA2Alert2High.Enabled = False
            txtA2Alert2Hys.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Third txtA2 alert, stored in the Alert.Calc fields and also unchecked by NoCalculation level
    ''' 0.
    ''' </summary>
    Private Sub ckba2Alert3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbA2Alert3.CheckedChanged
        If ckbA2Alert3.Checked Then
            txtA2Alert3Low.Enabled = True
            txtA2Alert3High.Enabled = True
            txtA2Alert3Hys.Enabled = True
        Else
            txtA2Alert3Low.Enabled = False
            txtA2Alert3High.Enabled = False
            txtA2Alert3Hys.Enabled = False
        End If
    End Sub

#End Region

#Region "Pressure"

    ''' <summary>
    ''' The pressure panel's only alert, stored in the Alert.Humi fields; ShowData calls this
    ''' directly after loading.
    ''' </summary>
    Private Sub ckbpAlert1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbPAlert1.CheckedChanged
        If ckbPAlert1.Checked Then
            txtPAlert1Low.Enabled = True
            txtPAlert1High.Enabled = True
            txtPAlert1Hys.Enabled = True
        Else
            txtPAlert1Low.Enabled = False
            txtPAlert1High.Enabled = False
            txtPAlert1Hys.Enabled = False
        End If
    End Sub

#End Region

#Region "Other Analog"

    ''' <summary>
    ''' The pnlAnalogProbe alert, also stored in the Alert.Humi fields. All four panels' first
    ''' alerts share those fields, so ShowData shows the same values in each.
    ''' </summary>
    Private Sub ckbaAlert1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbAAlert1.CheckedChanged
        If ckbAAlert1.Checked Then
            txtAAlert1Low.Enabled = True
            txtAAlert1High.Enabled = True
            txtAAlert1Hys.Enabled = True
        Else
            txtAAlert1Low.Enabled = False
            txtAAlert1High.Enabled = False
            txtAAlert1Hys.Enabled = False
        End If
    End Sub

#End Region

#End Region

End Class
