' Writes the current device configuration into a new, numbered protocol file and returns that
' file's path, or an empty string on failure. GenerateProtocoll first picks an unused file name in
' the configured protocol folder. It then writes sections separated by a rule line: header, system
' information, settings, units, one block per probe, and optional analog, AWQ, relay and formula
' sections that depend on device capabilities and firmware version, then a footer. Most values
' come from the Device object, but several come from the form's combo boxes, so the report shows
' whatever those controls hold at call time. WriteBool supplies the repeated localized on/off
' lines, and after writing the file is checksummed, made read-only and optionally logged as user
' events.
Imports System.IO
Imports System.Timers
Imports System.Threading
Imports IxlaVia.HP23

Partial Public Class frmHP23
    Inherits MyBaseForm

#Region "$Define Value Section"

#Region "$$Variable"

#End Region

#End Region

#Region "$Protocol"

    ''' <summary>
    ''' UserEvent only decides whether the creation and checksum are written to the user event log;
    ''' the file is produced either way. Any exception in the body resets the result to an empty
    ''' string, so callers can test for "" to detect failure.
    ''' </summary>
    Private Function GenerateProtocoll(ByVal UserEvent As Boolean) As String
        Dim sReturn As String = ""
        Dim FileWriter As StreamWriter = Nothing
        Try
            sReturn = ""
            Dim i As Integer
            ' The file name is built from the unit serial number held in the program settings, not
            ' from Device.Measure.Serialnumber, which is what the report itself prints.
            Dim sNewName As String = StrUnit(INI_Index).sUnitSerialNumber & "_CNF"
            Dim sExtension As String
            ' Only the exact value "DOC" selects the .doc extension; anything else, including an
            ' empty value, gives .txt. The content written below is the same plain text in both
            ' cases.
            If (StrHW4Set.sNewProtocoOpenWith = "DOC") Then
                sExtension = ".doc"
            Else
                sExtension = ".txt"
            End If
            ' The folder setting is expected without a trailing backslash, because one is always
            ' appended here.
            Dim sStorePath As String = StrHW4Set.sDefaultPathProtokollFile & "\"
            Dim TmpName As String
            Dim sLine As String = "__________________________________________________"
            ' Tries suffixes 0, 1, 2 … and stops at the first name not on disk. Str returns a
            ' leading space for non-negative numbers, which Trim removes: for i = 3, Str gives "
            ' 3" and the path ends in "_CNF_3.txt". If every suffix up to 99999 exists, the loop
            ' ends on the name for 99999, and the writer below overwrites it or fails into the
            ' Catch when that file is read-only.
            For i = 0 To 99999 'Auf alle Fälle Endlosschlaufe vermeiden
                TmpName = Str(i).Trim
                sReturn = sStorePath & sNewName & "_" & TmpName & sExtension
                If Not System.IO.File.Exists(sReturn) Then
                    Exit For
                End If
            Next

            ' Append is False, so an existing file at this path is truncated. Text is encoded with
            ' the platform's default encoding, not UTF-8 by choice.
            FileWriter = New StreamWriter(sReturn, False, System.Text.Encoding.Default)

            FileWriter.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000000"))
            FileWriter.WriteLine(sLine)
            FileWriter.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000010"))
            ' "Long date" and "Long time" are named formats, so the header follows the current
            ' culture's long date and time patterns.
            FileWriter.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000011") & Format(Now(), "Long date"))
            FileWriter.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000012") & Format(Now(), "Long time"))
            FileWriter.WriteLine(sLine)

            FileWriter.WriteLine(LNG("$030SystemInfo"))
            FileWriter.WriteLine(LNG("$040Gerät") & " : " & Device.MFG.DeviceName)
            FileWriter.WriteLine(LNG("$041Version") & " : " & Device.Measure.Version)
            FileWriter.WriteLine(LNG("$048HW Version") & " : " & Device.MFG.HWVersion)
            FileWriter.WriteLine(LNG("$042Serienummer") & " : " & Device.Measure.Serialnumber)
            FileWriter.WriteLine(LNG("$049RPC") & " : " & Device.MFG.ProdIDString)
            ' Both IDs are zero-padded to eight digits, e.g. 42 becomes "00000042".
            FileWriter.WriteLine(LNG("$065Programmierdatum") & " : " & Device.FDA.PropertyDate.ToString & " / " & Format(Device.FDA.PropertyID, "00000000"))
            FileWriter.WriteLine(LNG("$066Update") & " : " & Device.FDA.UpdateDate.ToString & " / " & Format(Device.FDA.UpdateID, "00000000"))
            FileWriter.WriteLine(LNG("$044Adresse") & " : " & Device.Address)
            ' The two If lines together write exactly one line, because a Boolean is either False
            ' or True; the same pattern is used throughout.
            If Device.Properties.Protection = False Then FileWriter.WriteLine(LNG("$045Schutz") & " : " & LNG("$004Aus"))
            If Device.Properties.Protection = True Then FileWriter.WriteLine(LNG("$045Schutz") & " : " & LNG("$005Ein"))
            FileWriter.WriteLine(sLine)

            FileWriter.WriteLine(LNG("$035Einstellungen"))
            FileWriter.WriteLine(LNG("$043Beschreibung") & " : " & Device.Properties.Description)
            FileWriter.WriteLine(LNG("$154Druck") & " : " & Device.Properties.PressureConst)
            ' Hidden combo boxes are left out of the report. A visible one with no selected item
            ' makes SelectedItem Nothing, which throws into the Catch and discards the whole
            ' protocol.
            If cbApo.Visible = True Then FileWriter.WriteLine(LNG("$317Apo") & " : " & cbApo.SelectedItem.Name)
            If cbInterval.Visible = True Then FileWriter.WriteLine(LNG("$067Interval") & " : " & cbInterval.SelectedItem.Name)
            If cbBattery.Visible = True Then FileWriter.WriteLine(LNG("$039Batt") & " : " & cbBattery.SelectedItem.Name)
            If cbBeeper.Visible = True Then FileWriter.WriteLine(LNG("$270Beeper") & " : " & cbBeeper.SelectedItem.Name)
            FileWriter.WriteLine(sLine)

            FileWriter.WriteLine(LNG("$031Ländereinstellungen"))
            FileWriter.WriteLine(LNG("$135Feuchte") & " : " & Device.Properties.UnitHumiString)
            ' A combo box without a selection gives an empty text.
            FileWriter.WriteLine(LNG("$136Temp") & " : " & cmbUnitTemperature.Text)
            FileWriter.WriteLine(LNG("$137Druck") & " : " & cmbUnitPressure.Text)
            FileWriter.WriteLine(LNG("$138Entalpie") & " : " & cmbUnitEnthalpie.Text)
            FileWriter.WriteLine(LNG("$139DichteV") & " : " & cmbUnitConcentration.Text)
            FileWriter.WriteLine(LNG("$140DichteG") & " : " & cmbUnitAbsHumi.Text)
            FileWriter.WriteLine(LNG("$200Zeit") & " : " & cbTime.Text)
            FileWriter.WriteLine(LNG("$201Datum") & " : " & cbDate.Text)
            FileWriter.WriteLine(LNG("$202Trenn") & " : " & Device.Properties.DateSeparator)
            FileWriter.WriteLine()

            ' With a probe count of zero the loop body never runs and no probe sections are
            ' written. The index i is 0-based, while the printed probe number is i + 1.
            For i = 0 To Device.MFG.ProbeCount - 1
                FileWriter.WriteLine(sLine)
                FileWriter.WriteLine(LNG("$032Fühler") & " " & Format(i + 1, "0"))
                ' Type 0 gets the full block with three alarm groups and two simulation values.
                ' Every other type is written as an analog input with voltage range, scaling
                ' range, unit and one alarm group.
                If Device.Properties.Probes(i).Type = 0 Then
                    FileWriter.WriteLine(LNG("$150Serienr") & " : " & Device.Measure.Probe(i).ProbeSerialnumber)
                    FileWriter.WriteLine(LNG("$151Version") & " : " & Device.Measure.Probe(i).ProbeVersion)
                    FileWriter.WriteLine(LNG("$152Beschreibung") & " : " & Device.Properties.Probes(i).Description)
                    ' The Calculation value is used as an index into cbCalc1's items for every
                    ' probe, so it has to lie within that list or the lookup throws and the
                    ' protocol is lost.
                    FileWriter.WriteLine(LNG("$153Berechnung") & " : " & cbCalc1.Items(Device.Properties.Probes(i).Calculation).Name)
                    If Device.Properties.Probes(i).Alarm1Enable = False Then
                        FileWriter.WriteLine(LNG("$155Feuchte") & " " & LNG("$158Lo") & " : " & LNG("$004Off"))
                        FileWriter.WriteLine(LNG("$155Feuchte") & " " & LNG("$159Hi") & " : " & LNG("$004Off"))
                        FileWriter.WriteLine(LNG("$155Feuchte") & " " & LNG("$160Hy") & " : " & LNG("$004Off"))
                    Else
                        FileWriter.WriteLine(LNG("$155Feuchte") & " " & LNG("$158Lo") & " : " & Device.Properties.Probes(i).Alarm1Low)
                        FileWriter.WriteLine(LNG("$155Feuchte") & " " & LNG("$159Hi") & " : " & Device.Properties.Probes(i).Alarm1Hi)
                        FileWriter.WriteLine(LNG("$155Feuchte") & " " & LNG("$160Hy") & " : " & Device.Properties.Probes(i).Alarm1Hy)
                    End If
                    If Device.Properties.Probes(i).Alarm2Enable = False Then
                        FileWriter.WriteLine(LNG("$156Temp") & " " & LNG("$158Lo") & " : " & LNG("$004Off"))
                        FileWriter.WriteLine(LNG("$156Temp") & " " & LNG("$159Hi") & " : " & LNG("$004Off"))
                        FileWriter.WriteLine(LNG("$156Temp") & " " & LNG("$160Hy") & " : " & LNG("$004Off"))
                    Else
                        FileWriter.WriteLine(LNG("$156Temp") & " " & LNG("$158Lo") & " : " & Device.Properties.Probes(i).Alarm2Low)
                        FileWriter.WriteLine(LNG("$156Temp") & " " & LNG("$159Hi") & " : " & Device.Properties.Probes(i).Alarm2Hi)
                        FileWriter.WriteLine(LNG("$156Temp") & " " & LNG("$160Hy") & " : " & Device.Properties.Probes(i).Alarm2Hy)
                    End If
                    If Device.Properties.Probes(i).Alarm3Enable = False Then
                        FileWriter.WriteLine(LNG("$157Calc") & " " & LNG("$158Lo") & " : " & LNG("$004Off"))
                        FileWriter.WriteLine(LNG("$157Calc") & " " & LNG("$159Hi") & " : " & LNG("$004Off"))
                        FileWriter.WriteLine(LNG("$157Calc") & " " & LNG("$160Hy") & " : " & LNG("$004Off"))
                    Else
                        FileWriter.WriteLine(LNG("$157Calc") & " " & LNG("$158Lo") & " : " & Device.Properties.Probes(i).Alarm3Low)
                        FileWriter.WriteLine(LNG("$157Calc") & " " & LNG("$159Hi") & " : " & Device.Properties.Probes(i).Alarm3Hi)
                        FileWriter.WriteLine(LNG("$157Calc") & " " & LNG("$160Hy") & " : " & Device.Properties.Probes(i).Alarm3Hy)
                    End If
                    If Device.Properties.Probes(i).FixValue1Enable = False Then FileWriter.WriteLine(LNG("$141SimulationF") & " : " & LNG("$004Aus"))
                    If Device.Properties.Probes(i).FixValue1Enable = True Then FileWriter.WriteLine(LNG("$141SimulationF") & " : " & LNG("$005Ein"))
                    ' The simulation value is printed even when the matching enable flag is off.
                    FileWriter.WriteLine(LNG("$143SimulationF") & " : " & Device.Properties.Probes(i).FixValue1)
                    If Device.Properties.Probes(i).FixValue2Enable = False Then FileWriter.WriteLine(LNG("$142SimulationT") & " : " & LNG("$004Aus"))
                    If Device.Properties.Probes(i).FixValue2Enable = True Then FileWriter.WriteLine(LNG("$142SimulationT") & " : " & LNG("$005Ein"))
                    FileWriter.WriteLine(LNG("$144SimulationT") & " : " & Device.Properties.Probes(i).FixValue2)
                    If Device.Properties.Probes(i).FixValueIfNoProbe = False Then FileWriter.WriteLine(LNG("$145FixIfNoProbe") & " : " & LNG("$004Aus"))
                    If Device.Properties.Probes(i).FixValueIfNoProbe = True Then FileWriter.WriteLine(LNG("$145FixIfNoProbe") & " : " & LNG("$005Ein"))


                Else
                    FileWriter.WriteLine(LNG("$152Beschreibung") & " : " & Device.Properties.Probes(i).Description)
                    ' Format "0" rounds to whole numbers, so a ULow of 3.6 prints as "4".
                    FileWriter.WriteLine(LNG("$212Spannung") & " " & Format(Device.Properties.Probes(i).ULow, "0") & " - " & Format(Device.Properties.Probes(i).UHigh, "0") & " [" & LNG("$215mV") & "]")
                    FileWriter.WriteLine(LNG("$213Bereich") & " " & Format(Device.Properties.Probes(i).RangeLow, "0") & " - " & Format(Device.Properties.Probes(i).RangeHigh, "0"))
                    FileWriter.WriteLine(LNG("$219Einheit") & " : " & Device.Properties.Probes(i).AnalogUnit)
                    If Device.Properties.Probes(i).Alarm1Enable = False Then
                        FileWriter.WriteLine(LNG("$155Feuchte") & " " & LNG("$158Lo") & " : " & LNG("$004Off"))
                        FileWriter.WriteLine(LNG("$155Feuchte") & " " & LNG("$159Hi") & " : " & LNG("$004Off"))
                        FileWriter.WriteLine(LNG("$155Feuchte") & " " & LNG("$160Hy") & " : " & LNG("$004Off"))
                    Else
                        FileWriter.WriteLine(LNG("$155Feuchte") & " " & LNG("$158Lo") & " : " & Device.Properties.Probes(i).Alarm1Low)
                        FileWriter.WriteLine(LNG("$155Feuchte") & " " & LNG("$159Hi") & " : " & Device.Properties.Probes(i).Alarm1Hi)
                        FileWriter.WriteLine(LNG("$155Feuchte") & " " & LNG("$160Hy") & " : " & Device.Properties.Probes(i).Alarm1Hy)
                    End If

                    If Device.Properties.Probes(i).FixValue1Enable = False Then FileWriter.WriteLine(LNG("$216Simulation") & " : " & LNG("$004Aus"))
                    If Device.Properties.Probes(i).FixValue1Enable = True Then FileWriter.WriteLine(LNG("$216Simulation") & " : " & LNG("$005Ein"))
                    FileWriter.WriteLine(LNG("$227Simulation") & " : " & Device.Properties.Probes(i).FixValue1)
                    If Device.Properties.Probes(i).FixValueIfNoProbe = False Then FileWriter.WriteLine(LNG("$145FixIfNoProbe") & " : " & LNG("$004Aus"))
                    If Device.Properties.Probes(i).FixValueIfNoProbe = True Then FileWriter.WriteLine(LNG("$145FixIfNoProbe") & " : " & LNG("$005Ein"))

                    If Device.Properties.Probes(i).IsPressure = False Then FileWriter.WriteLine(LNG("$218Druck") & " : " & LNG("$004Aus"))
                    If Device.Properties.Probes(i).IsPressure = True Then FileWriter.WriteLine(LNG("$218Druck") & " : " & LNG("$005Ein"))
                End If
                FileWriter.WriteLine()
            Next

            ' The analog section appears only when the device reports DAC outputs.
            If Device.MFG.DAC Then
                ' The names of the output quantities are taken from the list bound to cbOut1, so
                ' that combo box must be bound to a List(Of OutSelect) or the cast throws.
                Dim OutItems As List(Of OutSelect) = CType(cbOut1.DataSource, List(Of OutSelect))
                FileWriter.WriteLine(sLine)
                FileWriter.WriteLine(LNG("$033Analog"))
                FileWriter.WriteLine(LNG("$170Endstufe") & " : " & cbEndstufe.SelectedItem.Name)

                ' Writes a pair of lines for each DAC output, using each DAC's Out1Select as an
                ' index into OutItems.
                For i = 0 To Device.MFG.DACCount - 1
                    FileWriter.WriteLine()
                    ' "+" binds tighter than "&", so i + 1 is added numerically before it is
                    ' joined as text: for i = 0 the label ends in " 1 : ".
                    FileWriter.WriteLine(LNG("$172Messgrösse") & " " & i + 1 & " : " & OutItems(Device.Properties.DAC(i).Out1Select).Name)
                    FileWriter.WriteLine(LNG("$173Bereich") & " " & i + 1 & " : " & Device.Properties.DAC(i).Out1Low & "..." & Device.Properties.DAC(i).Out1Hi)
                Next
                FileWriter.WriteLine()
            End If

            FileWriter.WriteLine(sLine)
            FileWriter.WriteLine(LNG("$034Display"))
            ' Trim removes padding from the language text reported by the device.
            FileWriter.WriteLine(LNG("$130Sprache") & " : " & Device.StatusInfo.Language.Trim)
            ' These three lines print the combo boxes' displayed text, which is empty when nothing
            ' is selected.
            FileWriter.WriteLine(LNG("$184Backlight") & " : " & cbBacklight.Text)
            FileWriter.WriteLine(LNG("$187Font") & " : " & cbFont.Text)
            FileWriter.WriteLine(LNG("$188Genauig") & " : " & cbAccuracy.Text)
            FileWriter.WriteLine(LNG("$185Kontrast") & " : " & Device.Properties.LcdKontrast)
            If Device.Properties.TrendEnable = False Then FileWriter.WriteLine(LNG("$180Trend") & " : " & LNG("$004Aus"))
            If Device.Properties.TrendEnable = True Then FileWriter.WriteLine(LNG("$180Trend") & " : " & LNG("$005Ein"))
            If Device.Properties.MenuEnable = False Then FileWriter.WriteLine(LNG("$181Menu") & " : " & LNG("$004Aus"))
            If Device.Properties.MenuEnable = True Then FileWriter.WriteLine(LNG("$181Menu") & " : " & LNG("$005Ein"))
            If Device.Properties.ShowDiffProbe = False Then FileWriter.WriteLine(LNG("$183Diff") & " : " & LNG("$004Aus"))
            If Device.Properties.ShowDiffProbe = True Then FileWriter.WriteLine(LNG("$183Diff") & " : " & LNG("$005Ein"))

            FileWriter.WriteLine()

            ' The AWQ section is written only when the device reports that feature.
            If Device.MFG.AwQuick Then
                FileWriter.WriteLine(sLine)
                FileWriter.WriteLine(LNG("$029AWQ"))
                If Device.Properties.AWQEnable = False Then FileWriter.WriteLine(LNG("$220ShowAWQ") & " : " & LNG("$004Aus"))
                If Device.Properties.AWQEnable = True Then FileWriter.WriteLine(LNG("$220ShowAWQ") & " : " & LNG("$005Ein"))
                WriteBool(FileWriter, LNG("$280Beeper"), Device.Properties.AwBeepEnable)
                WriteBool(FileWriter, LNG("$281SaveResult"), Device.Properties.AwSaveResult)
                ' Only the AWE and AWQ values of AWMode write this line; AWE is reported as off
                ' and AWQ as on.
                If Device.Properties.AWMode = HP23Properties.eAWMode.AWE Then FileWriter.WriteLine(LNG("$221AWQ") & " : " & LNG("$004Aus"))
                If Device.Properties.AWMode = HP23Properties.eAWMode.AWQ Then FileWriter.WriteLine(LNG("$221AWQ") & " : " & LNG("$005Ein"))
                FileWriter.WriteLine(LNG("$222Dwell") & " : " & Device.Properties.DwellTime)
                FileWriter.WriteLine(LNG("$223") & " : " & Device.Properties.DeltaTQuick)
                ' The AWE line is written as on when AWMode is AWE and as off when it is AWQ.
                ' This is the reverse of the AWQ line above. Any other AWMode value writes neither
                ' line here nor above.
                If Device.Properties.AWMode = HP23Properties.eAWMode.AWQ Then FileWriter.WriteLine(LNG("$224AWE") & " : " & LNG("$004Aus"))
                If Device.Properties.AWMode = HP23Properties.eAWMode.AWE Then FileWriter.WriteLine(LNG("$224AWE") & " : " & LNG("$005Ein"))
                FileWriter.WriteLine(LNG("$225") & " : " & Device.Properties.DeltaHAWE)
                FileWriter.WriteLine(LNG("$223") & " : " & Device.Properties.DeltaTAWE)
                FileWriter.WriteLine(LNG("$226") & " : " & Device.Properties.DeltaTTrend)
                FileWriter.WriteLine()
            End If

            ' One block is written for each relay the device reports, numbered from 1.
            If Device.MFG.Relais Then
                FileWriter.WriteLine(sLine)
                For i = 0 To Device.MFG.RelaisCount - 1

                    FileWriter.WriteLine(LNG("$239Relais") & " " & i + 1)
                    WriteBool(FileWriter, LNG("$244Humi Alarm 1"), Device.Properties.Relais(i).OnHumiAlarm1)
                    WriteBool(FileWriter, LNG("$245Temp Alarm 1"), Device.Properties.Relais(i).OnTempAlarm1)
                    WriteBool(FileWriter, LNG("$246Calc Alarm 1"), Device.Properties.Relais(i).OnCalcAlarm1)
                    WriteBool(FileWriter, LNG("$247Humi Alarm 2"), Device.Properties.Relais(i).OnHumiAlarm2)
                    WriteBool(FileWriter, LNG("$248Temp Alarm 2"), Device.Properties.Relais(i).OnTempAlarm2)
                    WriteBool(FileWriter, LNG("$249Calc Alarm 2"), Device.Properties.Relais(i).OnCalcAlarm2)
                    WriteBool(FileWriter, LNG("$252Aus wenn Alarm endet"), Device.Properties.Relais(i).OffWhenAlarmEnds)
                    ' Both delays are printed in seconds with the unit text "[s]" appended
                    ' directly to the number.
                    FileWriter.WriteLine(LNG("$250OnDelay") & " : " & Device.Properties.Relais(i).OnDelay & "[s]")
                    FileWriter.WriteLine(LNG("$253OffDelay") & " : " & Device.Properties.Relais(i).Timeout & "[s]") 'Softwaremäsig ohne bedeutung
                    WriteBool(FileWriter, LNG("$254AktivZeit"), Device.Properties.Relais(i).EnableTimeWindow)
                    ' Weekdays and start and stop times are written only when the relay's time
                    ' window is enabled, so a disabled window shows a single off line.
                    If Device.Properties.Relais(i).EnableTimeWindow Then
                        WriteBool(FileWriter, LNG("$255Mo"), Device.Properties.Relais(i).Monday)
                        WriteBool(FileWriter, LNG("$256Di"), Device.Properties.Relais(i).Tuesday)
                        WriteBool(FileWriter, LNG("$257Mi"), Device.Properties.Relais(i).Wednesday)
                        WriteBool(FileWriter, LNG("$258Do"), Device.Properties.Relais(i).Thursday)
                        WriteBool(FileWriter, LNG("$259Fr"), Device.Properties.Relais(i).Friday)
                        WriteBool(FileWriter, LNG("$260Sa"), Device.Properties.Relais(i).Saturday)
                        WriteBool(FileWriter, LNG("$261So"), Device.Properties.Relais(i).Sunday)
                        ' "HH:mm" gives 24-hour time with leading zeros, e.g. 07:05 or 18:30.
                        FileWriter.WriteLine(LNG("$262Start Time") & " : " & Format(Device.Properties.Relais(i).TimeWindowBegin, "HH:mm"))
                        FileWriter.WriteLine(LNG("$263Stop Time") & " : " & Format(Device.Properties.Relais(i).TimeWindowEnd, "HH:mm"))
                    End If
                    FileWriter.WriteLine()
                Next
            End If

            ' Compares the firmware version as text, character by character, not as a number.
            ' "V2.1" is greater than "V2.0a", so the formula section is written; "V2.0a" itself is
            ' not greater, so it is skipped.
            If Device.Measure.Version > "V2.0a" Then
                FileWriter.WriteLine(sLine)
                FileWriter.WriteLine(LNG("$290Formel"))
                WriteBool(FileWriter, LNG("$291enable"), Device.FormulaInterpreter.Enable)

                ' The formula details appear only when the interpreter is enabled; otherwise the
                ' section holds the single enable line.
                If Device.FormulaInterpreter.Enable Then
                    FileWriter.WriteLine(LNG("$292Beschr") & " : " & Device.FormulaInterpreter.Description)
                    FileWriter.WriteLine(LNG("$293Formel1") & " : " & Device.FormulaInterpreter.Formula1)
                    FileWriter.WriteLine(LNG("$294Einheit") & " : " & Device.FormulaInterpreter.Unit1) 'New 3.7.178
                    FileWriter.WriteLine(LNG("$295Prefix") & " : " & Device.FormulaInterpreter.Prefix1) 'New 3.7.178
                    FileWriter.WriteLine(LNG("$296Formel2") & " : " & Device.FormulaInterpreter.Formula2)
                    FileWriter.WriteLine(LNG("$294Einheit") & " : " & Device.FormulaInterpreter.Unit2) 'New 3.7.178
                    FileWriter.WriteLine(LNG("$295Prefix") & " : " & Device.FormulaInterpreter.Prefix2) 'New 3.7.178
                End If
            End If

            FileWriter.WriteLine(sLine)
            ' The footer lists the program name and description, the program version and the
            ' license ID padded to two digits and the license serial number padded to eight.
            FileWriter.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000022") & sMeName)
            FileWriter.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000023") & sMeDescript)
            FileWriter.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000026"))
            FileWriter.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000015") & GetHW4Version())
            FileWriter.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000028") & Format(StrLiscense.ByLiscenseID, "00") & " " & Format(StrLiscense.lLiscenseSNR, "00000000"))
            ' When user control is on, the footer also names the user event file for the current
            ' year, e.g. HW4USER_2024.evt in the configured event folder.
            If StrHW4Set.bUserControl Then
                FileWriter.WriteLine(sLine)
                FileWriter.WriteLine(INI.ReadLanguageFile("[form.optionHW4]", "000319"))
                FileWriter.WriteLine(StrHW4Set.sDefaultPathSEventUserFile & "\HW4USER_" & Format(Now.Year, "0000") & ".evt")
            End If
            FileWriter.WriteLine(sLine)

            FileWriter.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000031"))
            ' Close flushes the buffered text and releases the file, so INI.AddChkSum, which
            ' receives only the path, works on the complete content.
            FileWriter.Close()

            ' The returned checksum text is kept so it can be written to the user event log below.
            Dim sHash As String = INI.AddChkSum(sReturn, False)

            Dim fFileInfoEvt As FileInfo = New FileInfo(sReturn)
            ' Assigning the attribute replaces every other attribute with ReadOnly alone. It is
            ' done after the checksum step, so that step is not blocked by the flag.
            If fFileInfoEvt.Exists Then fFileInfoEvt.Attributes = FileAttributes.ReadOnly

            ' The creation and checksum events share the same call to Now in each line, but they
            ' are two separate calls and can differ by a tick.
            If UserEvent Then
                INI.WriteUserEvt(Now, eUserEvent.ConfigFileCreate, sReturn)
                INI.WriteUserEvt(Now, eUserEvent.ConfigCheckSum, sHash)
            End If
        Catch ex As Exception
            ' A file that was partly written before the failure stays on disk; only the returned
            ' path is cleared.
            sReturn = ""
            Event_Logg(ex.Message, ex.StackTrace)
            ' Close is called again only to release the handle. Its own exception is logged in a
            ' nested Try so that it cannot escape the Catch.
            If FileWriter IsNot Nothing Then
                Try
                    FileWriter.Close()
                Catch exClose As Exception
                    Event_Logg(exClose.Message, exClose.StackTrace)
                End Try
            End If
        End Try
        Return sReturn
    End Function

    ''' <summary>
    ''' Writes one "Text : on/off" line with the localized words for off and on. Exceptions are
    ''' logged and not rethrown, so one failed line does not stop GenerateProtocoll from writing the
    ''' rest of the report.
    ''' </summary>
    Private Sub WriteBool(ByVal Writer As IO.StreamWriter, ByVal Text As String, ByVal Status As Boolean)
        Try
            If Status = False Then Writer.WriteLine(Text & " : " & LNG("$004Aus"))
            If Status = True Then Writer.WriteLine(Text & " : " & LNG("$005Ein"))
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

End Class
