' Writes a localized plain-text report of the unit's configuration to a new numbered file, sets a
' CRP device's port parameters from the ini unit table, and handles the relay set and reset links.
' GenerateReport reads values from the device property objects and from the form's current
' controls, passes each label number and value to AddLineData, and uses GetAlarmText to format
' alarm limits. Once the text is written, the file is closed, given a checksum, marked read-only
' and, if requested, recorded as user events. SetCRPPortSettings is shared and reads only the ini
' unit table, so no form instance is needed to call it.
Imports IxlaVia



Partial Public Class frmCRP
    Inherits MyBaseForm


#Region "Protocoll"

    ''' <summary>
    ''' Generiere einen Protokollbericht der Systemeinstellungen.
    ''' </summary>
    ''' <param name="userEvent">Die Aktion soll im Userevent protokolliert werden.</param>
    ''' <returns>Den vollständigen Dateinamen und pfad des Berichts. Bei einem Fehler wird Nothing zurückgegeben.</returns>
    Private Function GenerateReport(ByVal userEvent As Boolean) As String

        ' Declared outside the Try so the Catch block can close a file that was only partly
        ' written.
        Dim writer As System.IO.StreamWriter = Nothing
        Try

            ' The file name starts with the serial number of the unit selected by _IniIdx,
            ' followed by "_CNF_".
            Dim fileprefix As String = StrUnit(_IniIdx).sUnitSerialNumber & "_CNF_"
            Dim ext As String = ""

            ' Only the exact setting "DOC" gives ".doc"; any other value, including an empty one,
            ' gives ".txt". The content is the same plain text in both cases.
            If StrHW4Set.sNewProtocoOpenWith = "DOC" Then
                ext = ".doc"
            Else
                ext = ".txt"
            End If

            ' Path.Combine below would add the separator by itself, so this trailing backslash
            ' only keeps the folder path well formed.
            Dim ziel As String = StrHW4Set.sDefaultPathProtokollFile & "\"
            ' Starts at -1 so that the first name tried carries the number 0.
            Dim i As Integer = -1
            Dim filename As String = ""
            ' Tries numbers upward until a name is free. For example, if SN_CNF_0.txt and
            ' SN_CNF_1.txt exist, the loop stops at SN_CNF_2.txt, so an earlier report is never
            ' overwritten.
            Do
                i += 1
                filename = System.IO.Path.Combine(ziel, fileprefix & i.ToString & ext)
            Loop While System.IO.File.Exists(filename)

            '-------------------------------------------
            writer = New System.IO.StreamWriter(filename, False, System.Text.Encoding.Default)
            ' Separator line written between the report sections.
            Dim staticStr = "__________________________________________________"

            ' Header lines come from the protocol language section; the creation date and time are
            ' appended to their labels in long date and long time format.
            writer.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000000")) 'HW4-Data Systemeinstellungsbericht
            writer.WriteLine(staticStr)
            writer.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000010")) 'Protokolldatei erstellen
            writer.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000011") & Format(Now, "Long date"))
            writer.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000012") & Format(Now, "Long time"))
            writer.WriteLine(staticStr)

            ' Each AddLineData call below writes one "label : value" line. The number selects the
            ' label text through LNG.
            writer.WriteLine(LNG(40, "SystemInfo")) 'Unit
            AddLineData(writer, 207, GetSensorRangeString())
            AddLineData(writer, 200, _DeviceMFG.DeviceName)
            AddLineData(writer, 201, _DeviceMeasure.Version)
            AddLineData(writer, 202, _DeviceMFG.HWVersion)
            AddLineData(writer, 203, _DeviceMeasure.Serialnumber)
            AddLineData(writer, 204, _DeviceMFG.ProdIDString)
            ' Both dates use the current culture's short date format.
            AddLineData(writer, 205, _DeviceProps.FDADate.ToShortDateString())
            AddLineData(writer, 206, _DeviceFDA.UpdateDate.ToShortDateString())


            writer.WriteLine(staticStr)

            writer.WriteLine(LNG(62, "Einstellungen"))
            AddLineData(writer, 1200, _DeviceProps.Description)
            AddLineData(writer, 1210, _Device.Address)
            ' Boolean settings are printed as the localized on or off texts, language numbers 100
            ' and 101.
            AddLineData(writer, 1211, IIf(_DeviceProps.Protection, LNG(100, "on"), LNG(101, "off")))
            AddLineData(writer, 1217, IIf(_DeviceProps.SwitchLockState, LNG(100, "on"), LNG(101, "off")))
            ' Values taken from combo boxes, text boxes and labels show what the form currently
            ' displays, not what is held in _DeviceProps.
            AddLineData(writer, 1212, cbModbusMode.SelectedItem)

            writer.WriteLine(staticStr)

            writer.WriteLine(LNG(41, "Einheiten"))
            AddLineData(writer, 306, cbDiffPressureUnit.SelectedItem)
            AddLineData(writer, 300, tbHumiUnit.Text)
            AddLineData(writer, 301, cbTempUnit.SelectedItem)
            ' Prints the selected calculation with its unit in brackets, as "Calc [Unit]". The
            ' unit comes from the unit combo box when it is visible and from the unit label
            ' otherwise.
            AddLineData(writer, 113, String.Format("{0} [{1}]", cbCalculationSelect.SelectedItem, IIf(cbCalcUnitSelect.Visible, cbCalcUnitSelect.SelectedItem, lblCalcUnit.Text)))
            AddLineData(writer, 302, cbAmbiPressureUnit.SelectedItem)


            writer.WriteLine(staticStr)

            writer.WriteLine(LNG(64, "Differenzdruck"))
            AddLineData(writer, 1500, _DeviceProps.DescriptionPressure)
            ' The filter value is followed by the localized word for measurements.
            AddLineData(writer, 1502, String.Format("{0} {1}", _DeviceProps.DPressureFilter, LNG(1508, "Messungen")))
            ' Shows the localized off text when the alarm is disabled; otherwise shows the low and
            ' high limits and the hysteresis.
            AddLineData(writer, 1504, GetAlarmText(_DeviceProps.AlarmDPEnable, _DeviceProps.AlarmDPLow, _DeviceProps.AlarmDPHi, _DeviceProps.AlarmDPHy))
            ' Prints the fixed value when it is enabled and the off text otherwise. The same
            ' pattern is used for every fixed-value line below.
            AddLineData(writer, 1503, IIf(_DeviceProps.FixValueDPEnable, _DeviceProps.FixValueDP, LNG(101, "off")))

            'Zero Ajust
            AddLineData(writer, 901, IIf(_DeviceProps.ValvesEnableZeroAdjust, LNG(100, "on"), LNG(101, "off"))) ' "Automatic"
            ' The stored repeat time is divided by 1440 and printed with the days label. For
            ' example, 2880 prints as "2" and 720 prints as "0.5", because the division is
            ' floating point.
            AddLineData(writer, 903, String.Format("{0} {1}", _DeviceProps.ValvesZeroAdjustRepeatTime / 1440, LNG(902, "Tage"))) ' "Repeat time"

            writer.WriteLine(staticStr)

            writer.WriteLine(LNG(63, "Fühler"))
            AddLineData(writer, 1300, lblProbeDescVers.Text)
            AddLineData(writer, 1301, _DeviceProps.DescriptionHC2)

            ' The alarm and fixed-value blocks reuse label numbers 111 to 113 for the humidity,
            ' temperature and calculated-value lines.
            writer.WriteLine(LNG(502, "Alarm"))
            AddLineData(writer, 111, GetAlarmText(_DeviceProps.AlarmHumiEnable, _DeviceProps.AlarmHumiLow, _DeviceProps.AlarmHumiHi, _DeviceProps.AlarmHumiHy))
            AddLineData(writer, 112, GetAlarmText(_DeviceProps.AlarmTempEnable, _DeviceProps.AlarmTempLow, _DeviceProps.AlarmTempHi, _DeviceProps.AlarmTempHy))
            AddLineData(writer, 113, GetAlarmText(_DeviceProps.AlarmCalcEnable, _DeviceProps.AlarmCalcLow, _DeviceProps.AlarmCalcHi, _DeviceProps.AlarmCalcHy))

            writer.WriteLine(LNG(503, "Festwert"))
            ' The humidity, temperature and calculated fixed values use the same enabled/off rule
            ' as the differential pressure line.
            AddLineData(writer, 111, IIf(_DeviceProps.FixValueHumiEnable, _DeviceProps.FixValueHumi, LNG(101, "off")))
            AddLineData(writer, 112, IIf(_DeviceProps.FixValueTempEnable, _DeviceProps.FixValueTemp, LNG(101, "off")))
            AddLineData(writer, 113, IIf(_DeviceProps.FixValueCalcEnable, _DeviceProps.FixValueCalc, LNG(101, "off")))


            writer.WriteLine(staticStr)

            writer.WriteLine(LNG(42, "Display"))
            ' The trackbar value is inverted into a percentage: 0 gives 100%, 3 gives 70% and 10
            ' gives 0%.
            AddLineData(writer, 400, String.Format("{0}%", 100 - (tbDispBrightness.Value * 10)))
            ' Colors are written in HTML notation by ColorTranslator: a name for known colors,
            ' otherwise #RRGGBB.
            AddLineData(writer, 401, System.Drawing.ColorTranslator.ToHtml(btDispBackColor.BackColor))
            AddLineData(writer, 402, System.Drawing.ColorTranslator.ToHtml(btDispPixColor.BackColor))
            AddLineData(writer, 404, System.Drawing.ColorTranslator.ToHtml(btDispPixAlarmColor.BackColor))

            writer.WriteLine(LNG(43, "Zeilen"))
            ' One line for each configurable display row, as selected in the form.
            AddLineData(writer, 406, cbDispLine1.SelectedItem)
            AddLineData(writer, 407, cbDispLine2.SelectedItem)
            AddLineData(writer, 408, cbDispLine3.SelectedItem)
            AddLineData(writer, 409, cbDispLine4.SelectedItem)
            AddLineData(writer, 410, cbDispLine51.SelectedItem)
            AddLineData(writer, 411, cbDispLine52.SelectedItem)

            writer.WriteLine(staticStr)

            ' Nested choice: off if the alarm is disabled; otherwise the high or low text,
            ' depending on which level triggers it. The fixed-value line uses the same rule.
            writer.WriteLine(LNG(60, "DigIn1"))
            AddLineData(writer, 500, _DeviceProps.DescriptionDigitalIn1)
            AddLineData(writer, 502, IIf(_DeviceProps.AlarmDigitalIn1Enable, IIf(_DeviceProps.AlarmDigitalIn1, LNG(103, "hi"), LNG(102, "low")), LNG(101, "off")))
            AddLineData(writer, 503, IIf(_DeviceProps.FixValueDigitalIn1Enable, IIf(_DeviceProps.FixValueDigitalIn1, LNG(103, "hi"), LNG(102, "low")), LNG(101, "off")))
            AddLineData(writer, 504, _DeviceProps.DescriptionDigitalIn1Low)
            AddLineData(writer, 505, _DeviceProps.DescriptionDigitalIn1High)

            writer.WriteLine(staticStr)

            ' Digital input 2 uses the same label numbers and the same rules as input 1.
            writer.WriteLine(LNG(61, "DigIn2"))
            AddLineData(writer, 500, _DeviceProps.DescriptionDigitalIn2)
            AddLineData(writer, 502, IIf(_DeviceProps.AlarmDigitalIn2Enable, IIf(_DeviceProps.AlarmDigitalIn2, LNG(103, "hi"), LNG(102, "low")), LNG(101, "off")))
            AddLineData(writer, 503, IIf(_DeviceProps.FixValueDigitalIn2Enable, IIf(_DeviceProps.FixValueDigitalIn2, LNG(103, "hi"), LNG(102, "low")), LNG(101, "off")))
            AddLineData(writer, 504, _DeviceProps.DescriptionDigitalIn2Low)
            AddLineData(writer, 505, _DeviceProps.DescriptionDigitalIn2High)

            writer.WriteLine(staticStr)

            ' Range and scale are printed as "low..high", for example "4..20". The unit line shows
            ' the auto text when automatic units are set, and the stored unit otherwise.
            writer.WriteLine(LNG(58, "AIn1"))
            AddLineData(writer, 600, _DeviceProps.DescriptionAnalogIn1)
            AddLineData(writer, 602, cbAIn1Type.SelectedItem)
            AddLineData(writer, 603, String.Format("{0}..{1}", _DeviceProps.AnalogIn1RangeLow, _DeviceProps.AnalogIn1RangeHigh))
            AddLineData(writer, 604, String.Format("{0}..{1}", _DeviceProps.AnalogIn1ScaleLow, _DeviceProps.AnalogIn1ScaleHigh))
            AddLineData(writer, 605, IIf(_DeviceProps.AnalogIn1AutoUnit, LNG(606, "auto"), _DeviceProps.UnitAnalogIn1))
            AddLineData(writer, 607, GetAlarmText(_DeviceProps.AlarmAnalogIn1Enable, _DeviceProps.AlarmAnalogIn1Low, _DeviceProps.AlarmAnalogIn1Hi, _DeviceProps.AlarmAnalogIn1Hy))
            AddLineData(writer, 611, IIf(_DeviceProps.FixValueAnalogIn1Enable, _DeviceProps.FixValueAnalogIn1, LNG(101, "off")))

            writer.WriteLine(staticStr)

            ' Analog input 2 mirrors input 1, with the same label numbers and formatting.
            writer.WriteLine(LNG(59, "AIn2"))
            AddLineData(writer, 600, _DeviceProps.DescriptionAnalogIn2)
            AddLineData(writer, 602, cbAIn2Type.SelectedItem)
            AddLineData(writer, 603, String.Format("{0}..{1}", _DeviceProps.AnalogIn2RangeLow, _DeviceProps.AnalogIn2RangeHigh))
            AddLineData(writer, 604, String.Format("{0}..{1}", _DeviceProps.AnalogIn2ScaleLow, _DeviceProps.AnalogIn2ScaleHigh))
            AddLineData(writer, 605, IIf(_DeviceProps.AnalogIn2AutoUnit, LNG(606, "auto"), _DeviceProps.UnitAnalogIn2))
            AddLineData(writer, 607, GetAlarmText(_DeviceProps.AlarmAnalogIn2Enable, _DeviceProps.AlarmAnalogIn2Low, _DeviceProps.AlarmAnalogIn2Hi, _DeviceProps.AlarmAnalogIn2Hy))

            AddLineData(writer, 611, IIf(_DeviceProps.FixValueAnalogIn2Enable, _DeviceProps.FixValueAnalogIn2, LNG(101, "off")))

            writer.WriteLine(staticStr)

            ' Each of the four analog outputs writes the same four lines: range, source,
            ' "low..high" limits and load resistor.
            writer.WriteLine(LNG(69, "Analog Out 1"))
            AddLineData(writer, 1600, cbOut1Range.SelectedItem)
            AddLineData(writer, 1601, cbOut1Select.SelectedItem)
            AddLineData(writer, 1602, String.Format("{0}..{1}", _DeviceProps.Out1Low, _DeviceProps.Out1Hi))
            AddLineData(writer, 1603, _DeviceProps.Out1LoadResistor)
            writer.WriteLine(staticStr)

            writer.WriteLine(LNG(70, "Analog Out 2"))
            AddLineData(writer, 1600, cbOut2Range.SelectedItem)
            AddLineData(writer, 1601, cbOut2Select.SelectedItem)
            AddLineData(writer, 1602, String.Format("{0}..{1}", _DeviceProps.Out2Low, _DeviceProps.Out2Hi))
            AddLineData(writer, 1603, _DeviceProps.Out2LoadResistor)
            writer.WriteLine(staticStr)

            writer.WriteLine(LNG(71, "Analog Out 3"))
            AddLineData(writer, 1600, cbOut3Range.SelectedItem)
            AddLineData(writer, 1601, cbOut3Select.SelectedItem)
            AddLineData(writer, 1602, String.Format("{0}..{1}", _DeviceProps.Out3Low, _DeviceProps.Out3Hi))
            AddLineData(writer, 1603, _DeviceProps.Out3LoadResistor)
            writer.WriteLine(staticStr)

            writer.WriteLine(LNG(72, "Analog Out 4"))
            AddLineData(writer, 1600, cbOut4Range.SelectedItem)
            AddLineData(writer, 1601, cbOut4Select.SelectedItem)
            AddLineData(writer, 1602, String.Format("{0}..{1}", _DeviceProps.Out4Low, _DeviceProps.Out4Hi))
            AddLineData(writer, 1603, _DeviceProps.Out4LoadResistor)
            writer.WriteLine(staticStr)

            ' Each of the six relays writes its description, source, switch-on delay and timeout,
            ' and the two switch-off flags as on or off.
            writer.WriteLine(LNG(49, "Relais 1"))
            AddLineData(writer, 700, _DeviceProps.DescriptionRelay1)
            AddLineData(writer, 701, cbRel1Source.SelectedItem)
            AddLineData(writer, 703, _DeviceProps.Relais1AlarmOnDelay)
            AddLineData(writer, 704, _DeviceProps.Relais1AlarmTimeout)
            AddLineData(writer, 705, IIf(_DeviceProps.Relais1OffEndOfAlarm, LNG(100, "on"), LNG(101, "off")))
            AddLineData(writer, 706, IIf(_DeviceProps.Relais1OffAfterMaxTime, LNG(100, "on"), LNG(101, "off")))

            writer.WriteLine(staticStr)

            writer.WriteLine(LNG(50, "Relais 2"))
            AddLineData(writer, 700, _DeviceProps.DescriptionRelay2)
            AddLineData(writer, 701, cbRel2Source.SelectedItem)
            AddLineData(writer, 703, _DeviceProps.Relais2AlarmOnDelay)
            AddLineData(writer, 704, _DeviceProps.Relais2AlarmTimeout)
            AddLineData(writer, 705, IIf(_DeviceProps.Relais2OffEndOfAlarm, LNG(100, "on"), LNG(101, "off")))
            AddLineData(writer, 706, IIf(_DeviceProps.Relais2OffAfterMaxTime, LNG(100, "on"), LNG(101, "off")))
            writer.WriteLine(staticStr)

            writer.WriteLine(LNG(51, "Relais 3"))
            AddLineData(writer, 700, _DeviceProps.DescriptionRelay3)
            AddLineData(writer, 701, cbRel3Source.SelectedItem)
            AddLineData(writer, 703, _DeviceProps.Relais3AlarmOnDelay)
            AddLineData(writer, 704, _DeviceProps.Relais3AlarmTimeout)
            AddLineData(writer, 705, IIf(_DeviceProps.Relais3OffEndOfAlarm, LNG(100, "on"), LNG(101, "off")))
            AddLineData(writer, 706, IIf(_DeviceProps.Relais3OffAfterMaxTime, LNG(100, "on"), LNG(101, "off")))
            writer.WriteLine(staticStr)

            writer.WriteLine(LNG(52, "Relais 4"))
            AddLineData(writer, 700, _DeviceProps.DescriptionRelay4)
            AddLineData(writer, 701, cbRel4Source.SelectedItem)
            AddLineData(writer, 703, _DeviceProps.Relais4AlarmOnDelay)
            AddLineData(writer, 704, _DeviceProps.Relais4AlarmTimeout)
            AddLineData(writer, 705, IIf(_DeviceProps.Relais4OffEndOfAlarm, LNG(100, "on"), LNG(101, "off")))
            AddLineData(writer, 706, IIf(_DeviceProps.Relais4OffAfterMaxTime, LNG(100, "on"), LNG(101, "off")))
            writer.WriteLine(staticStr)

            writer.WriteLine(LNG(53, "Relais 5"))
            AddLineData(writer, 700, _DeviceProps.DescriptionRelay5)
            AddLineData(writer, 701, cbRel5Source.SelectedItem)
            AddLineData(writer, 703, _DeviceProps.Relais5AlarmOnDelay)
            AddLineData(writer, 704, _DeviceProps.Relais5AlarmTimeout)
            AddLineData(writer, 705, IIf(_DeviceProps.Relais5OffEndOfAlarm, LNG(100, "on"), LNG(101, "off")))
            AddLineData(writer, 706, IIf(_DeviceProps.Relais5OffAfterMaxTime, LNG(100, "on"), LNG(101, "off")))
            writer.WriteLine(staticStr)

            writer.WriteLine(LNG(54, "Relais 6"))
            AddLineData(writer, 700, _DeviceProps.DescriptionRelay6)
            AddLineData(writer, 701, cbRel6Source.SelectedItem)
            AddLineData(writer, 703, _DeviceProps.Relais6AlarmOnDelay)
            AddLineData(writer, 704, _DeviceProps.Relais6AlarmTimeout)
            AddLineData(writer, 705, IIf(_DeviceProps.Relais6OffEndOfAlarm, LNG(100, "on"), LNG(101, "off")))
            AddLineData(writer, 706, IIf(_DeviceProps.Relais6OffAfterMaxTime, LNG(100, "on"), LNG(101, "off")))
            writer.WriteLine(staticStr)

            ' Network addresses are written exactly as stored in the device properties.
            writer.WriteLine(LNG(57, "Ethernet"))
            AddLineData(writer, 1002, _DeviceProps.IP)
            AddLineData(writer, 1003, _DeviceProps.Subnet)
            AddLineData(writer, 1004, _DeviceProps.Gateway)
            AddLineData(writer, 1005, _DeviceProps.MAC)


            writer.WriteLine(staticStr)

            ' The footer holds the user name and description, the program version and the license.
            ' The license ID is zero-padded to two digits and the serial to eight, so ID 3 and
            ' serial 1234 print as "03 00001234".
            writer.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000022") & Var.sMeName)
            writer.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000023") & Var.sMeDescript)
            writer.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000026")) 'HW4-Data Version
            writer.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000015") & GetHW4Version())
            writer.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000028") & Format(StrLiscense.ByLiscenseID, "00") & " " & Format(StrLiscense.lLiscenseSNR, "00000000")) 'Liscense


            ' The user-event file path is listed only when user control is enabled. Its name
            ' carries the current year as four digits.
            If (StrHW4Set.bUserControl) Then 'das zusätzliche Usermenu dabei?
                writer.WriteLine(staticStr)

                writer.WriteLine(INI.ReadLanguageFile("[form.optionHW4]", "000319"))
                writer.WriteLine(StrHW4Set.sDefaultPathSEventUserFile & "\" & "HW4USER_" & Format(Now.Year, "0000") & ".evt")
            End If

            writer.WriteLine(staticStr)

            writer.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000031"))

            ' Closing first flushes all buffered text and releases the file before the checksum
            ' step opens it.
            writer.Close()
            ' The checksum returned here is recorded as a user event below.
            Dim newChkSum = INI.AddChkSum(filename, False)

            'Set as read only
            Dim fi As System.IO.FileInfo = New System.IO.FileInfo(filename)
            ' Setting Attributes replaces all existing attributes with ReadOnly alone, after the
            ' checksum has been added.
            If fi.Exists Then
                fi.Attributes = System.IO.FileAttributes.ReadOnly
            End If

            ' Two user events are written when requested: one with the report path and one with
            ' the checksum.
            If userEvent Then
                INI.WriteUserEvt(Now, 264, filename)
                INI.WriteUserEvt(Now, 266, newChkSum)
            End If

            ' Returns the full path of the new report; callers get Nothing on failure.
            Return filename

        Catch ex As Exception
            ' On any exception, the writer is closed, the error is logged and Nothing is returned.
            ' A partly written file stays on disk.
            If writer IsNot Nothing Then writer.Close()
            Event_Logg(ex)
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Hilfs Funktion zum setzen der Protokoll Zeile.
    ''' </summary>
    Private Sub AddLineData(ByVal writer As System.IO.StreamWriter, ByVal lngTitle As Integer, ByVal prop As Object)
        ' Produces "label : value". A Nothing value prints as an empty text after the colon,
        ' because String.Format treats a null argument as empty.
        writer.WriteLine(String.Format("{0}{1}{2}", LNG(lngTitle, "-"), " : ", prop))
    End Sub
    ''' <summary>
    ''' Hilfs Funktion um eine Ausgabe für die AlarmZeilen zu erzeugen.
    ''' </summary>
    Private Function GetAlarmText(ByVal enabled As Boolean, ByVal low As Single, ByVal high As Single, ByVal hystere As Single) As String

        ' Starts with the off text, which is replaced only when the alarm is enabled.
        Dim ret As String = LNG(101, "off") '"AUS"
        If enabled Then
            ' For example, enabled with low 10, high 80 and hysteresis 2 gives "Low: 10 High: 80
            ' Hysterese: 2", with each label localized.
            ret = String.Format("{0}: {1} {2}: {3}", LNG(608, "Low"), low, LNG(609, "High"), high)
            ' A NaN hysteresis leaves the hysteresis part out, so callers without a hysteresis
            ' value can pass Single.NaN.
            If Not Single.IsNaN(hystere) Then
                ret &= String.Format(" {0}: {1}", LNG(610, "Hysterese"), hystere)
            End If
        End If
        Return ret

    End Function
#End Region

    ''' <summary>
    ''' Setzt die Device Port Parameter des CRP Devices <para/>
    ''' iniIndex - Index im Inifile (Kontext Mensch)<para/>
    ''' device - das IxlaVia dessen Parameter zu setzen sind
    ''' </summary>
    Public Shared Sub SetCRPPortSettings(ByVal iniIndex As Integer, ByVal device As CRP)
        ' Any exception is logged with its message and stack trace and is not rethrown, so the
        ' device may be left partly configured.
        Try
            ' The bus address always comes from the unit record, whichever interface is used.
            device.Address = IniFile.StrUnit(iniIndex).byUnitAddress


            ' An empty unit interface address means the unit is reached through the master. The
            ' device is then flagged as slave and uses the master interface type and address.
            If IniFile.StrUnit(iniIndex).sUnitInterfaceAdr = "" Then
                device.Slave = True
                ' Interface index 0 maps to COM, 1 to USB and 2 to TCP. Any other value leaves
                ' PortType as it was.
                If IniFile.StrUnit(iniIndex).iMasterInterface = 0 Then : device.PortType = IxlaVia.Communication.ePortType.COM
                End If
                If IniFile.StrUnit(iniIndex).iMasterInterface = 1 Then : device.PortType = IxlaVia.Communication.ePortType.USB
                End If
                If IniFile.StrUnit(iniIndex).iMasterInterface = 2 Then : device.PortType = IxlaVia.Communication.ePortType.TCP
                End If
                device.PortAddress = IniFile.StrUnit(iniIndex).sMasterInterfaceAdr
            Else
                ' A unit with its own interface address is configured as a non-slave and uses its
                ' own interface type and address.
                device.Slave = False
                ' Uses the same 0/1/2 mapping as the master branch; other values again leave
                ' PortType unchanged.
                If IniFile.StrUnit(iniIndex).iUnitInterface = 0 Then : device.PortType = IxlaVia.Communication.ePortType.COM
                End If
                If IniFile.StrUnit(iniIndex).iUnitInterface = 1 Then : device.PortType = IxlaVia.Communication.ePortType.USB
                End If
                If IniFile.StrUnit(iniIndex).iUnitInterface = 2 Then : device.PortType = IxlaVia.Communication.ePortType.TCP
                End If
                device.PortAddress = IniFile.StrUnit(iniIndex).sUnitInterfaceAdr
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub


#Region "Uften"

    ''' <summary>
    ''' Each relay link handler passes a fixed relay number (1 to 6) and state to SetRelais: 1 for
    ''' the set links, 0 for the reset links.
    ''' </summary>
    Private Sub llSetRelais1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llSetRelais1.LinkClicked

        ' Relay 1, state 1.
        SetRelais(1, 1)

    End Sub


    Private Sub llResetRelais1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llResetRelais1.LinkClicked
        ' Relay 1, state 0.
        SetRelais(1, 0)
    End Sub

    Private Sub llSetRelais2_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llSetRelais2.LinkClicked
        SetRelais(2, 1)
    End Sub

    Private Sub llResetRelais2_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llResetRelais2.LinkClicked
        SetRelais(2, 0)
    End Sub

    Private Sub llSetRelais3_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llSetRelais3.LinkClicked
        SetRelais(3, 1)
    End Sub

    Private Sub llResetRelais3_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llResetRelais3.LinkClicked
        SetRelais(3, 0)
    End Sub

    Private Sub llSetRelais4_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llSetRelais4.LinkClicked
        SetRelais(4, 1)
    End Sub

    Private Sub llResetRelais4_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llResetRelais4.LinkClicked
        SetRelais(4, 0)
    End Sub

    Private Sub llSetRelais5_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llSetRelais5.LinkClicked
        SetRelais(5, 1)
    End Sub

    Private Sub llResetRelais5_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llResetRelais5.LinkClicked
        SetRelais(5, 0)
    End Sub
    Private Sub llSetRelais6_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llSetRelais6.LinkClicked
        SetRelais(6, 1)
    End Sub

    Private Sub llResetRelais6_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llResetRelais6.LinkClicked
        SetRelais(6, 0)
    End Sub


#End Region

End Class
