' Writes a numbered configuration protocol for the connected unit, loads and saves device property
' files, and switches the display units between a metric and an imperial set. GenerateProtocoll
' reads Device.MFG, Device.Properties, the measurement data and the form's own combo boxes. It
' writes them section by section and closes the writer. Only after that does it append a checksum,
' mark the file read-only and optionally log user events. The open and save handlers share the
' same filter and initial-directory rule. Opening rebinds PropertiesBinding to the loaded
' properties, and saving first pushes the relay alarm source into the properties when online.
#Region " Imports "
Imports System.Drawing
Imports System.Windows.Forms
Imports IxlaVia
Imports IxlaVia.DeviceBase.DeviceMeasurement

Imports System.Text
#End Region

Partial Public Class frmPF4
  Inherits MyBaseForm

  ''' <summary>
  ''' Returns the full path of the written protocol, or an empty string when any step throws;
  ''' UserEvent only decides whether the file name and checksum are logged as user events
  ''' afterwards.
  ''' </summary>
  Private Function GenerateProtocoll(ByVal UserEvent As Boolean) As String
    Dim nr As Integer
    Dim w As IO.StreamWriter = Nothing
    Dim filename As String = ""
    Try
      ' The base name is the unit serial number plus "_CNF", so serial 12345 gives names such as
      ' 12345_CNF_0.txt.
      Dim sSNR As String = IniFile.StrUnit(INI_Index).sUnitSerialNumber & "_CNF"
      Dim ext As String
      ' Only the extension depends on this setting; the content is the same plain text lines
      ' either way.
      If IniFile.StrHW4Set.sNewProtocoOpenWith = "DOC" Then
        ext = ".doc"
      Else
        ext = ".txt"
      End If

      ' A backslash is added here, so the configured path is joined exactly as stored.
      Dim f_path As String = IniFile.StrHW4Set.sDefaultPathProtokollFile & "\"

      'get next possible filenumber
      For nr = 0 To 99999
        ' Str puts a leading space before non-negative numbers, and Trim removes it: Str(7) is "
        ' 7", which becomes "7".
        Dim snummer As String = Str(nr).Trim
        filename = f_path & sSNR & "_" & snummer & ext
        ' The first number with no existing file wins, so gaps are reused: with _0 and _2 present
        ' and _1 deleted, _1 is picked. If every number up to 99999 is taken, filename keeps the
        ' _99999 candidate.
        If IO.File.Exists(filename) = True Then Continue For
        Exit For
      Next

      ' Separator line written between sections.
      Dim scheider As String = "__________________________________________________"
      ' Append is False, so a file of the same name is overwritten; Encoding.Default writes in the
      ' system's ANSI code page.
      w = New IO.StreamWriter(filename, False, Encoding.Default)

      'main text
      w.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000000")) 'TRANSMITTER DATA
      w.WriteLine(scheider)
      w.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000010")) 'SystemInfo
      ' "Long date" and "Long time" follow the current culture, so the header text differs between
      ' machines.
      w.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000011") & Format(Now, "Long date"))
      w.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000012") & Format(Now, "Long time"))
      w.WriteLine(scheider)

      w.WriteLine(LNG("$030SystemInfo"))
      w.WriteLine(LNG("$040Gerät") & " : " & Device.MFG.DeviceName)
      ' The DirectCast throws if Device is not a DeviceBase, and the catch block then turns that
      ' into an empty return.
      w.WriteLine(LNG("$041Version") & " : " & DirectCast(Device, DeviceBase).Measure.Version)
      w.WriteLine(LNG("$048HW Version") & " : " & Device.MFG.HWVersion)
      w.WriteLine(LNG("$042Serienummer") & " : " & DirectCast(Device, DeviceBase).Measure.Serialnumber)
      w.WriteLine(LNG("$049RPC") & " : " & Device.MFG.ProdIDString)
      ' UpdateID is zero-padded to eight digits, so 1234 is written as 00001234.
      w.WriteLine(LNG("$066Update") & " : " & Device.FDA.UpdateDate.ToString & " / " & Format(Device.FDA.UpdateID, "00000000"))
      w.WriteLine(scheider)

      w.WriteLine(LNG("$035Einstellungen"))
      w.WriteLine(LNG("$043Beschreibung") & " : " & Device.Properties.Description)
      ' The value and unit name are joined with no space. Each SelectedItem.Name here and below is
      ' late bound, so a combo with no selection gives Nothing and aborts the whole protocol with
      ' an empty return.
      w.WriteLine(LNG("$154Druckkonst") & " : " & txtPressureConst.Text & cmbUnitPressure2.SelectedItem.Name)

      ' The two opposite tests on one Boolean always write exactly one protection line.
      If Device.Properties.Protection = False Then w.WriteLine(LNG("$045Schutz") & " : " & LNG("$004Aus"))
      If Device.Properties.Protection = True Then w.WriteLine(LNG("$045Schutz") & " : " & LNG("$005Ein"))
      w.WriteLine(scheider)

      w.WriteLine(LNG("$031Einheiten"))
      w.WriteLine(LNG("$135Feuchte") & " : " & Device.Properties.UnitHumiString)
      w.WriteLine(LNG("$136Temperatur") & " : " & cmbUnitTemperature2.SelectedItem.Name)
      w.WriteLine(LNG("$137Druck") & " : " & cmbUnitPressure3.SelectedItem.Name)
      w.WriteLine(LNG("$138Enthalpie") & " : " & cmbUnitEnthalpie.SelectedItem.Name)
      w.WriteLine(LNG("$139Dichte") & " : " & cmbUnitConcentration.SelectedItem.Name)
      w.WriteLine(LNG("$140Wasserdampfgehalt") & " : " & cmbUnitAbsHumi.SelectedItem.Name)

      'ext1
      If Device.MFG.DeviceType < 60 Then
        ' The differential pressure section is written only for device types below 60.
        w.WriteLine(scheider)
        w.WriteLine(LNG("$300Differenz Druck"))
        w.WriteLine(LNG("$301Beschreibung") & " : " & Device.Properties.DescriptionPressure)

        w.WriteLine(LNG("$302Einheit") & " : " & cmbUnitPressure.SelectedItem.name)
        w.WriteLine(LNG("$304Filter") & " : " & Device.Properties.DPressureFilter)
        ' When the fix value is disabled, the word Off is written in place of the stored number.
        If Device.Properties.FixValuePEnable = True Then
          w.WriteLine(LNG("$305Fixwert") & " : " & Device.Properties.FixValueP)
        Else
          w.WriteLine(LNG("$305Fixwert") & " : " & LNG("$004Off"))
        End If

        ' A disabled alarm still writes three Off lines, so the section has the same line count
        ' either way.
        If Device.Properties.AlarmPEnable = False Then
          w.WriteLine(LNG("$306Alarm") & " " & LNG("$158Lo") & " : " & LNG("$004Off"))
          w.WriteLine(LNG("$306Alarm") & " " & LNG("$159Hi") & " : " & LNG("$004Off"))
          w.WriteLine(LNG("$306Alarm") & " " & LNG("$160Hy") & " : " & LNG("$004Off"))
        Else
          w.WriteLine(LNG("$306Alarm") & " " & LNG("$158Lo") & " : " & Device.Properties.AlarmPLo)
          w.WriteLine(LNG("$306Alarm") & " " & LNG("$159Hi") & " : " & Device.Properties.AlarmPHi)
          w.WriteLine(LNG("$306Alarm") & " " & LNG("$160Hy") & " : " & Device.Properties.AlarmPHy)
        End If
      End If
      'ext2
      If Device.MFG.Pt100Enable Then
        ' Because of the ElseIf below, a device with both Pt100 and HC2 enabled reports only the
        ' Pt100 section.
        w.WriteLine(scheider)
        w.WriteLine(LNG("$330PT100"))
        w.WriteLine(LNG("$331Beschreibung") & " : " & Device.Properties.DescriptionPT100)
        w.WriteLine(LNG("$332Einheit") & " : " & cmbUnitTemperature.SelectedItem.name)

        If Device.Properties.FixValueTEnable = True Then
          w.WriteLine(LNG("$333Fixwert") & " : " & Device.Properties.FixValueT)
        Else
          w.WriteLine(LNG("$333Fixwert") & " : " & LNG("$004Off"))
        End If

        If Device.Properties.AlarmTEnable = False Then
          w.WriteLine(LNG("$306Alarm") & " " & LNG("$158Lo") & " : " & LNG("$004Off"))
          w.WriteLine(LNG("$306Alarm") & " " & LNG("$159Hi") & " : " & LNG("$004Off"))
          w.WriteLine(LNG("$306Alarm") & " " & LNG("$160Hy") & " : " & LNG("$004Off"))
        Else
          w.WriteLine(LNG("$306Alarm") & " " & LNG("$158Lo") & " : " & Device.Properties.AlarmTLo)
          w.WriteLine(LNG("$306Alarm") & " " & LNG("$159Hi") & " : " & Device.Properties.AlarmTHi)
          w.WriteLine(LNG("$306Alarm") & " " & LNG("$160Hy") & " : " & Device.Properties.AlarmTHy)
        End If
      ElseIf Device.MFG.HC2Enable Then
        'FühlerAnalog 1
        If Device.Properties.ADCEnable Then
          ' Analog probe branch; digital probe data is written only when ADCEnable is off.
          w.WriteLine(scheider)
          w.WriteLine(LNG("$609FühlerAnalog"))
          w.WriteLine(LNG("$152Beschreibung") & " : " & Device.Properties.DescriptionADC)
          ' The "0" format drops decimals by rounding, so 19.6 prints as 20. IIf evaluates both
          ' lookups and shows mA or mV from ADCCurrentEnable.
          w.WriteLine(LNG("$610Eingangsbereich") & " " & Format(Device.Properties.ADCRangeLow, "0") & " - " & Format(Device.Properties.ADCRangeHigh, "0") & " [" & IIf(Device.MFG.ADCCurrentEnable = True, LNG("$612mA"), LNG("$611mV")) & "]")
          w.WriteLine(LNG("$613Messbereich") & " " & Format(Device.Properties.ADCScaleLow, "0") & " - " & Format(Device.Properties.ADCScaleHigh, "0"))
          w.WriteLine(LNG("$614Einheit") & " : " & Device.Properties.ADCUnit)
          If Device.Properties.AlarmADCEnable = False Then
            w.WriteLine(LNG("$360AnalogIn") & " " & LNG("$158Lo") & " : " & LNG("$004Off"))
            w.WriteLine(LNG("$360AnalogIn") & " " & LNG("$159Hi") & " : " & LNG("$004Off"))
            w.WriteLine(LNG("$360AnalogIn") & " " & LNG("$160Hy") & " : " & LNG("$004Off"))
          Else
            w.WriteLine(LNG("$360AnalogIn") & " " & LNG("$158Lo") & " : " & Device.Properties.AlarmADCLo)
            w.WriteLine(LNG("$360AnalogIn") & " " & LNG("$159Hi") & " : " & Device.Properties.AlarmADCHi)
            w.WriteLine(LNG("$360AnalogIn") & " " & LNG("$160Hy") & " : " & Device.Properties.AlarmADCHy)
          End If

          ' The simulation state and the simulation value are both written, whether or not
          ' simulation is on.
          If Device.Properties.FixValueADCEnable = False Then w.WriteLine(LNG("$616Simulation") & " : " & LNG("$004Aus"))
          If Device.Properties.FixValueADCEnable = True Then w.WriteLine(LNG("$616Simulation") & " : " & LNG("$005Ein"))
          w.WriteLine(LNG("$174Simulation") & " : " & Device.Properties.FixValueADC)


        Else 'digital
          ' Only the first HC2 probe in the measurement list is reported. The serial and version
          ' lines are written only when such a probe exists.
          Dim ps As ProbeData = Nothing
          For Each probe As ProbeData In DirectCast(Device, DeviceBase).Measure.Probe
            If probe.Type = ProbeData.eProbeType.DIGITAL Then
              ps = probe
              Exit For
            End If
          Next

          w.WriteLine(scheider)
          w.WriteLine(LNG("$600FühlerDigital"))
          If ps IsNot Nothing Then
            w.WriteLine(LNG("$150Serienr") & " : " & ps.ProbeSerialnumber)
            w.WriteLine(LNG("$151Version") & " : " & ps.ProbeVersion)
          End If
          w.WriteLine(LNG("$152Beschreibung") & " : " & Device.Properties.DescriptionHC2)
          ' Calculation type is taken from the form's combo, not from Device.Properties.
          w.WriteLine(LNG("$153Berechnung") & " : " & cbCalc1.SelectedItem.Name)
          If Device.Properties.Alarm1Enable = False Then
            w.WriteLine(LNG("$155Feuchte") & " " & LNG("$158Lo") & " : " & LNG("$004Off"))
            w.WriteLine(LNG("$155Feuchte") & " " & LNG("$159Hi") & " : " & LNG("$004Off"))
            w.WriteLine(LNG("$155Feuchte") & " " & LNG("$160Hy") & " : " & LNG("$004Off"))
          Else
            w.WriteLine(LNG("$155Feuchte") & " " & LNG("$158Lo") & " : " & Device.Properties.Alarm1Low)
            w.WriteLine(LNG("$155Feuchte") & " " & LNG("$159Hi") & " : " & Device.Properties.Alarm1Hi)
            w.WriteLine(LNG("$155Feuchte") & " " & LNG("$160Hy") & " : " & Device.Properties.Alarm1Hy)
          End If
          If Device.Properties.Alarm2Enable = False Then
            w.WriteLine(LNG("$156Temp") & " " & LNG("$158Lo") & " : " & LNG("$004Off"))
            w.WriteLine(LNG("$156Temp") & " " & LNG("$159Hi") & " : " & LNG("$004Off"))
            w.WriteLine(LNG("$156Temp") & " " & LNG("$160Hy") & " : " & LNG("$004Off"))
          Else
            w.WriteLine(LNG("$156Temp") & " " & LNG("$158Lo") & " : " & Device.Properties.Alarm2Low)
            w.WriteLine(LNG("$156Temp") & " " & LNG("$159Hi") & " : " & Device.Properties.Alarm2Hi)
            w.WriteLine(LNG("$156Temp") & " " & LNG("$160Hy") & " : " & Device.Properties.Alarm2Hy)
          End If
          If Device.Properties.Alarm3Enable = False Then
            w.WriteLine(LNG("$157Calc") & " " & LNG("$158Lo") & " : " & LNG("$004Off"))
            w.WriteLine(LNG("$157Calc") & " " & LNG("$159Hi") & " : " & LNG("$004Off"))
            w.WriteLine(LNG("$157Calc") & " " & LNG("$160Hy") & " : " & LNG("$004Off"))
          Else
            w.WriteLine(LNG("$157Calc") & " " & LNG("$158Lo") & " : " & Device.Properties.Alarm3Low)
            w.WriteLine(LNG("$157Calc") & " " & LNG("$159Hi") & " : " & Device.Properties.Alarm3Hi)
            w.WriteLine(LNG("$157Calc") & " " & LNG("$160Hy") & " : " & Device.Properties.Alarm3Hy)
          End If

          ' Humidity and temperature simulation each write an on/off line plus the stored value,
          ' as in the analog branch.
          If Device.Properties.FixValue1Enable = False Then w.WriteLine(LNG("$141SimulationF") & " : " & LNG("$004Aus"))
          If Device.Properties.FixValue1Enable = True Then w.WriteLine(LNG("$141SimulationF") & " : " & LNG("$005Ein"))
          w.WriteLine(LNG("$143SimulationF") & " : " & Device.Properties.FixValue1)

          If Device.Properties.FixValue2Enable = False Then w.WriteLine(LNG("$142SimulationT") & " : " & LNG("$004Aus"))
          If Device.Properties.FixValue2Enable = True Then w.WriteLine(LNG("$142SimulationT") & " : " & LNG("$005Ein"))
          w.WriteLine(LNG("$144SimulationT") & " : " & Device.Properties.FixValue2)
          ' One line tells whether the fix values are used when no probe is connected.
          If Device.Properties.FixValueIfNoProbe = False Then w.WriteLine(LNG("$145FixIfNoProbe") & " : " & LNG("$004Aus"))
          If Device.Properties.FixValueIfNoProbe = True Then w.WriteLine(LNG("$145FixIfNoProbe") & " : " & LNG("$005Ein"))
        End If 'condition is digital or analog
      End If
      'ext 4
      If Device.MFG.DAC1Enable Or Device.MFG.DAC2Enable Then
        ' The analog output section appears when at least one of the two DAC outputs is enabled.
        w.WriteLine(scheider)
        w.WriteLine(LNG("$033Analog"))
        ' A visible combo with a selection supplies the name. A visible combo without a selection
        ' writes no line.
        If cbEndstufe.Visible = True And cbEndstufe.SelectedIndex >= 0 Then _
          w.WriteLine(LNG("$170Endstufe") & " : " & cbEndstufe.SelectedItem.Name)
        ' When the combo is hidden, the value comes from the unit's status info instead.
        If cbEndstufe.Visible = False Then w.WriteLine(LNG("$170Endstufe") & " : " & Device.StatusInfo.Endstufe)

        ' The output number is appended after the label, giving "label 1 : name".
        w.WriteLine(LNG("$172Messgrösse1") & " 1 : " & cbOut1.SelectedItem.Name)
        ' The range is printed as low...high from the stored properties, not from the form.
        w.WriteLine(LNG("$173Bereich1") & " 1 : " & Device.Properties.Out1Low & "..." & Device.Properties.Out1Hi)
        w.WriteLine(LNG("$172Messgrösse2") & " 2 : " & cbOut2.SelectedItem.Name)
        w.WriteLine(LNG("$173Bereich2") & " 2 : " & Device.Properties.Out2Low & "..." & Device.Properties.Out2Hi)
      End If

      'relais
      w.WriteLine(scheider)
      w.WriteLine(LNG("$350Relais"))
      w.WriteLine(LNG("$351Einschalten"))
      ' The relay source is taken from the form's combo, which is filled from the device only when
      ' online.
      w.WriteLine([String].Format("{0} : {1}", LNG("$405Quelle"), cbAlarmSource.SelectedItem.Name))
      ' The delay is held as a Date, and only its time part is printed in 24-hour HH:mm:ss.
      w.WriteLine(LNG("$354Verzögerung") & " : " & Format(Device.Properties.RelaisOnDelayAsDate, "HH:mm:ss"))
      ' A blank line separates the switch-on settings from the switch-off settings.
      w.WriteLine("")
      w.WriteLine(LNG("$356Ausschalten"))
      If Device.Properties.RelaisOffWhenAlarmEnds = False Then w.WriteLine(LNG("$357Alarmende") & " : " & LNG("$004Aus"))
      If Device.Properties.RelaisOffWhenAlarmEnds = True Then w.WriteLine(LNG("$357Alarmende") & " : " & LNG("$005Ein"))
      If Device.Properties.RelaisOffAfterTimeout = False Then w.WriteLine(LNG("$358Timeout") & " : " & LNG("$004Aus"))
      ' An enabled timeout is shown as its HH:mm:ss time instead of the word On.
      If Device.Properties.RelaisOffAfterTimeout = True Then w.WriteLine(LNG("$358Timeout") & " : " & Format(Device.Properties.RelaisTimeoutAsDate, "HH:mm:ss"))

      w.WriteLine(scheider)
      w.WriteLine(LNG("$034Display"))
      w.WriteLine(LNG("$130Sprache") & " : " & Device.StatusInfo.Language)
      w.WriteLine(LNG("$400Line1") & " : " & cbLine1.SelectedItem.Name)
      w.WriteLine(LNG("$401Line2") & " : " & cbLine2.SelectedItem.Name)
      w.WriteLine(LNG("$404Line3") & " : " & cbLine3.SelectedItem.Name)
      w.WriteLine(LNG("$184Backlight") & " : " & cbBacklight.SelectedItem.Name)
      w.WriteLine(LNG("$185Kontrast") & " : " & Device.Properties.Kontrast)

      If Device.Properties.TrendEnable = False Then w.WriteLine(LNG("$180Trend") & " : " & LNG("$004Aus"))
      If Device.Properties.TrendEnable = True Then w.WriteLine(LNG("$180Trend") & " : " & LNG("$005Ein"))
      If Device.Properties.MenuEnable = False Then w.WriteLine(LNG("$181Menu") & " : " & LNG("$004Aus"))
      If Device.Properties.MenuEnable = True Then w.WriteLine(LNG("$181Menu") & " : " & LNG("$005Ein"))

      w.WriteLine(scheider)
      ' The footer identifies the running program and its license. The license ID is padded to two
      ' digits and the serial to eight, so 5 and 42 give "05 00000042".
      w.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000022") & Var.sMeName)
      w.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000023") & Var.sMeDescript)
      w.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000026"))
      w.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000015") & Var.GetHW4Version)
      w.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000028") & Format(IniFile.StrLiscense.ByLiscenseID, "00") & " " & Format(IniFile.StrLiscense.lLiscenseSNR, "00000000"))

      ' With user control enabled, the path of the current year's user event file is listed.
      If IniFile.StrHW4Set.bUserControl Then
        w.WriteLine(scheider)
        w.WriteLine(INI.ReadLanguageFile("[form.optionHW4]", "000319")) 'userevent
        w.WriteLine(IniFile.StrHW4Set.sDefaultPathSEventUserFile & "\HW4USER_" & Format(Now.Year, "0000") & ".evt")
      End If
      w.WriteLine(scheider)
      ' This is the last line written by this method. AddChkSum adds to the file only after the
      ' writer is closed.
      w.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000031")) 'SystemChecksumm

      ' The writer must be closed before AddChkSum opens the file, so that all text is flushed and
      ' the file is not locked. The second Close in Finally is harmless.
      w.Close() 'finish writing

      ' The returned checksum string is kept for the user event below.
      Dim chksum As String = INI.AddChkSum(filename, False)
      Dim cfi As New IO.FileInfo(filename)
      ' The file becomes read-only only after the checksum is appended, because the checksum must
      ' be written first.
      If cfi.Exists Then cfi.Attributes = IO.FileAttributes.ReadOnly

      ' Two events are logged, one with the file name and one with the checksum.
      If UserEvent = True Then
        INI.WriteUserEvt(Now, CInt(Var.eUserEvents.Protokoll), filename)
        INI.WriteUserEvt(Now, CInt(Var.eUserEvents.Protokoll_File_Chksum), chksum)
      End If

      Return filename
    Catch ex As Exception
      ' Errors are logged and an empty string is returned, which callers must treat as no protocol
      ' written.
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Return ""
    Finally
      ' Releases the file handle when an exception skipped the normal Close.
      If w IsNot Nothing Then w.Close()
    End Try
  End Function


  ''' <summary>
  ''' Loads a property file into the device properties and rebinds the form to them.
  ''' </summary>
  Private Sub tsmOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmOpen.Click
    Dim odlg As New OpenFileDialog
    Try
      ' The filter offers .DAT files or all files.
      Dim strFil As String = "*.DAT|*.DAT| *.*|*.*"
      odlg.Filter = strFil
      ' An empty properties directory falls back to the default SYS path.
      If IniFile.StrHW4Set.DirectoryProperties = "" Then
        odlg.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
      Else
        odlg.InitialDirectory = IniFile.StrHW4Set.DirectoryProperties
      End If

      If odlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
        Dim fname As String = odlg.FileName
        ' devProps keeps the properties object held before loading, and its protection and
        ' password are copied back afterwards.
        Dim devProps As IxlaVia.PF4.DeviceProperties = Device.Properties
        If DeviceBase.LoadFromXML(fname, Device.Properties) = True Then
          ' The file holds no write protection: the device's protection and password stay.
          Device.Properties.Protection = devProps.Protection
          Device.Properties.Password = devProps.Password
          ' Reassigning DataSource rebinds every bound control to the current properties object.
          PropertiesBinding.DataSource = Device.Properties
          ' The relay alarm source is not bound: online its list is refilled from the loaded flags.
          If Not OfflineMode Then FillRelaisAlarmSource()
          lblStatus.Text = LNG("$002OK")
        Else
          ' A False result from LoadFromXML shows a file error in the status bar without throwing.
          lblStatus.Text = LNG("$058Fehler in der Datei")
        End If
      End If

    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' Saves the current device properties to a file, using the same filter and directory rule as
  ''' opening.
  ''' </summary>
  Private Sub tsmSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSaveAs.Click
    Dim sdlg As New SaveFileDialog
    Try
      Dim strFil As String = "*.DAT|*.DAT| *.*|*.*"
      sdlg.Filter = strFil
      If IniFile.StrHW4Set.DirectoryProperties = "" Then
        sdlg.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
      Else
        sdlg.InitialDirectory = IniFile.StrHW4Set.DirectoryProperties
      End If

      If sdlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
        Dim fname As String = sdlg.FileName
        ' Offline the relay list is empty (no unit read), so the file's relay flags stay as loaded.
        If Not OfflineMode Then ApplyRelaisAlarmSource()
        ' The result of SaveToXML is not checked, so only an exception reaches the log.
        DeviceBase.SaveToXML(fname, Device.Properties)
      End If
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub


  Private Sub tsmClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClose.Click
    Me.Close()
  End Sub

  ''' <summary>
  ''' Sets the imperial unit set: °F, BTU/lb, psi and the two concentration units. The units change
  ''' after the warning returns, since no result from it is checked.
  ''' </summary>
  Private Sub llUnitEnglish_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llUnitEnglish.LinkClicked
    Try
      ShowUnitChangeWarning()
      Device.Properties.UnitTemp = IxlaVia.PF4.DeviceProperties.eUnit.UNIT_F
      Device.Properties.UnitEnthalpy = IxlaVia.PF4.DeviceProperties.eUnit.UNIT_BTUlb
      Device.Properties.UnitPressure = IxlaVia.PF4.DeviceProperties.eUnit.UNIT_PSI
      Device.Properties.UnitConcentration1 = IxlaVia.PF4.DeviceProperties.eUnit.UNIT_grft3
      Device.Properties.UnitConcentration2 = IxlaVia.PF4.DeviceProperties.eUnit.UNIT_grlb
      ' ResetBindings(False) makes the bound controls re-read their values without rebuilding the
      ' binding metadata.
      PropertiesBinding.ResetBindings(False)
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' Metric counterpart of the imperial handler: °C, kJ/kg, hPa, g/m³ and g/kg.
  ''' </summary>
  Private Sub llUnitMetric_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llUnitMetric.LinkClicked
    Try
      ShowUnitChangeWarning()
      Device.Properties.UnitTemp = IxlaVia.PF4.DeviceProperties.eUnit.UNIT_C
      Device.Properties.UnitEnthalpy = IxlaVia.PF4.DeviceProperties.eUnit.UNIT_kJkg
      Device.Properties.UnitPressure = IxlaVia.PF4.DeviceProperties.eUnit.UNIT_hPa
      Device.Properties.UnitConcentration1 = IxlaVia.PF4.DeviceProperties.eUnit.UNIT_gm3
      Device.Properties.UnitConcentration2 = IxlaVia.PF4.DeviceProperties.eUnit.UNIT_gkg
      PropertiesBinding.ResetBindings(False)
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

End Class
