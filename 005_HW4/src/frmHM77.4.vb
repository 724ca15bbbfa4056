Imports IxlaVia
Imports IxlaVia.HM77
Imports System.IO
Partial Public Class frmHM77
    Inherits MyBaseForm

    ''' <summary>
    ''' Switches every unit setting to the metric set in one step: °C, kJ/kg, hPa, g/m³ and g/kg.
    ''' The warning is shown before anything is assigned. Only the property object is changed here,
    ''' so the bound controls still show the old units until the bindings are refreshed below.
    ''' </summary>
    Private Sub llUnitMetric_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llUnitMetric.LinkClicked
        Try
            Call ShowUnitChangeWarning()
            Device.Properties.UnitTemp = HM77Properties.eUnit.UNIT_C
            Device.Properties.UnitEnthalpy = HM77Properties.eUnit.UNIT_kJkg
            Device.Properties.UnitPressure = HM77Properties.eUnit.UNIT_hPa
            Device.Properties.UnitConcentration1 = HM77Properties.eUnit.UNIT_gm3
            Device.Properties.UnitConcentration2 = HM77Properties.eUnit.UNIT_gkg
            ' ResetBindings(False) re-reads every property value into the bound controls without
            ' treating the property list as changed. Without it, the unit combos would keep
            ' showing the units chosen before the link was clicked.
            PropertiesBinding.ResetBindings(False)
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Walks the whole control tree from the given control and rewrites only the temperature symbol
    ''' in Label texts to match UnitTemp. For example, a label "Temp [°F]" becomes "Temp [°C]" when
    ''' UnitTemp is UNIT_C. Labels for other units are never touched, and non-label containers are
    ''' only descended into.
    ''' </summary>
    Private Sub UpdateUnits(ByVal contr As Control)
        If TypeOf contr Is Label Then
            ' The And here does not short-circuit, so contr.Text is read even when the unit test
            ' already fails. A label that already carries the right symbol is left unchanged.
            If Device.Properties.UnitTemp = HM77Properties.eUnit.UNIT_C And contr.Text.Contains("°F") Then
                contr.Text = contr.Text.Replace("°F", "°C")
            ElseIf Device.Properties.UnitTemp = HM77Properties.eUnit.UNIT_F And contr.Text.Contains("°C") Then
                contr.Text = contr.Text.Replace("°C", "°F")
            End If
        End If
        ' Recursion reaches labels nested inside group boxes, tabs and panels. The Count check
        ' only skips the loop for leaf controls.
        If contr.Controls.Count > 0 Then For Each ctr As Control In contr.Controls : Call UpdateUnits(ctr) : Next
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires only when the user picks an entry, not when code or binding
    ''' changes the index. So the warning appears only for user choices. The same pattern is used
    ''' for all five unit combos.
    ''' </summary>
    Private Sub cmbUnitTemperature_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUnitTemperature.SelectionChangeCommitted
        Call ShowUnitChangeWarning()
    End Sub

    Private Sub cmbUnitTemperature_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUnitTemperature.SelectedIndexChanged
        ' SelectedIndexChanged also fires for programmatic and binding changes, so the labels
        ' follow the unit however it was set. The Device check skips calls made while no device is
        ' assigned yet.
        If Device IsNot Nothing Then Call UpdateUnits(Me)
    End Sub

    Private Sub cmbUnitAbsHumi_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUnitAbsHumi.SelectionChangeCommitted
        Call ShowUnitChangeWarning()
    End Sub

    Private Sub cmbUnitConcentration_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUnitConcentration.SelectionChangeCommitted
        Call ShowUnitChangeWarning()
    End Sub

    Private Sub cmbUnitEnthalpie_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUnitEnthalpie.SelectionChangeCommitted
        Call ShowUnitChangeWarning()
    End Sub

    Private Sub cmbUnitPressure_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUnitPressure.SelectionChangeCommitted
        Call ShowUnitChangeWarning()
    End Sub

    ''' <summary>
    ''' Returns True when writing is allowed: either protection is off, or the password was already
    ''' entered in this form. Otherwise it asks once for the password. Blank input, a wrong password
    ''' or any exception leaves the function at its default False. A wrong entry also shows a status
    ''' message.
    ''' </summary>
    Private Function CheckWriteProtection() As Boolean
        Try
            If PasswordEntered = False And Device.Properties.Protection = True Then
                Dim Password As String = ProtectionInputBox.InputBox(LNG("$052Passwort eingeben"), LNG("$053Geräte Schreibschutz"), 8, False).Trim
                If Password > "" Then
                    If Password = Device.Properties.Password Then
                        ' Remembering the successful entry means later checks pass without
                        ' prompting again while this form lives.
                        PasswordEntered = True
                        CheckWriteProtection = True
                        lblStatus.Text = ""
                    Else
                        lblStatus.Text = LNG("$057Passwort falsch")
                    End If
                End If
            Else
                CheckWriteProtection = True
            End If
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Toggles the device write protection. When it is off, a new password of up to 8 characters is
    ''' asked for and protection is switched on. When it is on, the password is asked for and
    ''' protection is switched off. Both branches only change the in-memory properties and mark the
    ''' data as changed; the Adopt button, enabled only for users with the WriteToDevice right, is
    ''' what carries them further.
    ''' </summary>
    Private Sub llChangeProtection_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llChangeProtection.LinkClicked
        Try
            If Device.Properties.Protection = False Then
                Dim SetPassword As String = ProtectionInputBox.InputBox(LNG("$054Passwort eingeben (max 8 Zeichen)"), LNG("$055Schreibschutz aktivieren"), 8, False).Trim
                If SetPassword > "" Then
                    Device.Properties.Password = SetPassword
                    Device.Properties.Protection = True
                    lblProtectionData.Text = LNG("$005Ein")
                    ' The user who just set the password counts as having entered it, so
                    ' CheckWriteProtection will not prompt right after.
                    PasswordEntered = True
                    DataIsChanged = True
                    btAdopt.Enabled = meRight(eUserRights.WriteToDevice)
                End If
            Else
                Dim Password As String = ProtectionInputBox.InputBox(LNG("$052Passwort eingeben"), LNG("$056Schreibschutz aufheben"), 8, False).Trim
                If Password > "" Then
                    ' And binds tighter than Or, so this reads: the stored password matches, or
                    ' (PowerupTime is below 60 and the entry equals the fixed text). Neither
                    ' operator short-circuits, so all three comparisons are evaluated.
                    If Password = Device.Properties.Password Or Device.StatusInfo.PowerupTime < 60 And Password = "!resume!" Then
                        Device.Properties.Protection = False
                        lblProtectionData.Text = LNG("$004Aus")
                        lblStatus.Text = ""
                        DataIsChanged = True
                        btAdopt.Enabled = meRight(eUserRights.WriteToDevice)
                    Else
                        lblStatus.Text = LNG("$057Passwort falsch")
                    End If
                End If
            End If
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Produces the configuration protocol when either ini flag asks for it. bNewUnitProcoll
    ''' decides whether the file is kept and user events are logged. bNewUnitProcollOpen decides
    ''' whether it is shown. When only the viewer flag is set, the file is a temporary one that is
    ''' deleted after being shown.
    ''' </summary>
    Private Sub CheckMakeProtokoll()
        Try
            If IniFile.StrHW4Set.bNewUnitProcollOpen = True Or IniFile.StrHW4Set.bNewUnitProcoll = True Then
                Dim Filename As String = GenerateProtocoll(IniFile.StrHW4Set.bNewUnitProcoll)
                If IniFile.StrHW4Set.bNewUnitProcollOpen = True Then
                    Dim Protokoll As New frmShowTextFile(Filename)
                    Protokoll.Show()
                    ' The owner is set after Show, tying the viewer to the main form rather than
                    ' to this one.
                    Protokoll.Owner = frmMain.GetMainRef
                End If
                ' Not keeping the file means deleting it. GenerateProtocoll marks it read-only,
                ' and File.Delete throws on read-only files, so the attribute is reset to Normal
                ' first. The one-second pause blocks the UI thread before the delete. If
                ' generation failed and returned an empty name, FileInfo throws and the exception
                ' is logged.
                If IniFile.StrHW4Set.bNewUnitProcoll = False Then
                    System.Threading.Thread.Sleep(1000)
                    Dim myFile As New System.IO.FileInfo(Filename)
                    If (myFile.Exists) Then myFile.Attributes = System.IO.FileAttributes.Normal
                    System.IO.File.Delete(Filename)
                End If
            End If
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Writes a text report of device identity, settings, units, alarms, analog outputs, heating,
    ''' cleaning and check schedules, and licence data into a new numbered file. It then stamps the
    ''' file with a checksum and sets it read-only. It returns the file name, or "" on any
    ''' exception. Several combo texts are read through SelectedItem.Name, so an empty selection
    ''' raises an exception and ends in the "" result.
    ''' </summary>
    Private Function GenerateProtocoll(ByVal UserEvent As Boolean) As String
        Dim Filename As String = ""
        Dim Linestring As String = "__________________________________________________"
        Dim Sw As StreamWriter = Nothing
        Try
            GenerateProtocoll = ""
            ' The name is built as serial + "_CNF_" + counter + extension. For serial 1234 with
            ' DOC selected, the first free name of 1234_CNF_0.doc, 1234_CNF_1.doc and so on is
            ' taken. The .doc choice changes only the extension; the content is the same plain
            ' text.
            Dim FileName_PRT As String = IniFile.StrUnit(INI_Index).sUnitSerialNumber + "_CNF"
            Dim sEnd As String
            If IniFile.StrHW4Set.sNewProtocoOpenWith = "DOC" Then sEnd = ".doc" Else sEnd = ".txt"
            Dim sFolder As String = IniFile.StrHW4Set.sDefaultPathProtokollFile + "\"
            Dim i As Integer
            For i = 0 To 99999 'maximal 99999 Dateien
                ' Str puts a leading space before non-negative numbers, so Trim is needed to get
                ' "0" and not " 0".
                Dim itext As String = Str(i).Trim
                Filename = sFolder + FileName_PRT + "_" + itext + sEnd
                If Not File.Exists(Filename) Then Exit For
            Next
            ' Encoding.Default writes in the system ANSI code page, and append=False replaces any
            ' content at that path.
            Sw = New StreamWriter(Filename, False, System.Text.Encoding.Default)
            Sw.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000000"))
            Sw.WriteLine(Linestring)
            Sw.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000010"))
            Sw.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000011") + Format(Now, "Long date"))
            Sw.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000012") + Format(Now, "Long time"))
            Sw.WriteLine(Linestring)
            Sw.WriteLine(LNG("$030SystemInfo"))
            Sw.WriteLine(LNG("$040Gerät") + " : " + Device.MFG.DeviceName)
            Sw.WriteLine(LNG("$041Version") + " : " + Device.Measure.Version)
            Sw.WriteLine(LNG("$048HW Version") + " : " + CStr(Device.MFG.HWVersion))
            Sw.WriteLine(LNG("$042Serienummer") + " : " + Device.Measure.Serialnumber)
            Sw.WriteLine(LNG("$049RPC") + " : " + Device.MFG.ProdIDString)
            Sw.WriteLine(LNG("$066Update") + " : " + Device.FDAInfo.UpdateDate.ToString + " / " + Format(Device.FDAInfo.UpdateID, "00000000"))
            Sw.WriteLine(LNG("$044Adresse") + " : " + CStr(Device.Address))
            If Device.Properties.Protection = False Then Sw.WriteLine(LNG("$045Schutz") + " : " + LNG("$004Aus"))
            If Device.Properties.Protection = True Then Sw.WriteLine(LNG("$045Schutz") + " : " + LNG("$005Ein"))
            Sw.WriteLine(Linestring)
            Sw.WriteLine(LNG("$035Einstellungen"))
            Sw.WriteLine(LNG("$043Beschreibung") + " : " + Device.Properties.Description)
            Sw.WriteLine(LNG("$153Berechnung") + " : " & cbCalc.SelectedItem.Name)
            Sw.WriteLine(LNG("$154Druck") + " : " + CStr(Device.Properties.PressureConst))
            If Device.Properties.FixValue1Enable = False Then Sw.WriteLine(LNG("$141SimulationF") + " : " + LNG("$004Aus"))
            If Device.Properties.FixValue1Enable = True Then Sw.WriteLine(LNG("$141SimulationF") + " : " + LNG("$005Ein"))
            Sw.WriteLine(LNG("$143SimulationF") + " : " + CStr(Device.Properties.FixValue1))
            If Device.Properties.FixValue2Enable = False Then Sw.WriteLine(LNG("$142SimulationT") + " : " + LNG("$004Aus"))
            If Device.Properties.FixValue2Enable = True Then Sw.WriteLine(LNG("$142SimulationT") + " : " + LNG("$005Ein"))
            Sw.WriteLine(LNG("$144SimulationT") + " : " + CStr(Device.Properties.FixValue2))
            Sw.WriteLine(Linestring)
            Sw.WriteLine(LNG("$031Ländereinstellungen"))
            Sw.WriteLine(LNG("$135Feuchte") + " : " + Device.Properties.UnitHumiString)
            Sw.WriteLine(LNG("$136Temp") + " : " & cmbUnitTemperature.SelectedItem.Name)
            Sw.WriteLine(LNG("$137Druck") + " : " & cmbUnitPressure.SelectedItem.Name)
            Sw.WriteLine(LNG("$138Entalpie") + " : " & cmbUnitEnthalpie.SelectedItem.Name)
            Sw.WriteLine(LNG("$139DichteV") + " : " & cmbUnitConcentration.SelectedItem.Name)
            Sw.WriteLine(LNG("$140DichteG") + " : " & cmbUnitAbsHumi.SelectedItem.Name)
            Sw.WriteLine(Linestring)
            Sw.WriteLine(LNG("$032Fühler"))
            If Device.Properties.Alarm1Enable = False Then
                Sw.WriteLine(LNG("$155Feuchte") + " " + LNG("$158Lo") + " : " + LNG("$004Off"))
                Sw.WriteLine(LNG("$155Feuchte") + " " + LNG("$159Hi") + " : " + LNG("$004Off"))
                Sw.WriteLine(LNG("$155Feuchte") + " " + LNG("$160Hy") + " : " + LNG("$004Off"))
            Else
                Sw.WriteLine(LNG("$155Feuchte") + " " + LNG("$158Lo") + " : " + CStr(Device.Properties.Alarm1Low))
                Sw.WriteLine(LNG("$155Feuchte") + " " + LNG("$159Hi") + " : " + CStr(Device.Properties.Alarm1Hi))
                Sw.WriteLine(LNG("$155Feuchte") + " " + LNG("$160Hy") + " : " + CStr(Device.Properties.Alarm1Hy))
            End If
            If Device.Properties.Alarm2Enable = False Then
                Sw.WriteLine(LNG("$156Temp") + " " + LNG("$158Lo") + " : " + LNG("$004Off"))
                Sw.WriteLine(LNG("$156Temp") + " " + LNG("$159Hi") + " : " + LNG("$004Off"))
                Sw.WriteLine(LNG("$156Temp") + " " + LNG("$160Hy") + " : " + LNG("$004Off"))
            Else
                Sw.WriteLine(LNG("$156Temp") + " " + LNG("$158Lo") + " : " + CStr(Device.Properties.Alarm2Low))
                Sw.WriteLine(LNG("$156Temp") + " " + LNG("$159Hi") + " : " + CStr(Device.Properties.Alarm2Hi))
                Sw.WriteLine(LNG("$156Temp") + " " + LNG("$160Hy") + " : " + CStr(Device.Properties.Alarm2Hy))
            End If
            If Device.Properties.Alarm3Enable = False Then
                Sw.WriteLine(LNG("$157Calc") + " " + LNG("$158Lo") + " : " + LNG("$004Off"))
                Sw.WriteLine(LNG("$157Calc") + " " + LNG("$159Hi") + " : " + LNG("$004Off"))
                Sw.WriteLine(LNG("$157Calc") + " " + LNG("$160Hy") + " : " + LNG("$004Off"))
            Else
                Sw.WriteLine(LNG("$157Calc") + " " + LNG("$158Lo") + " : " + CStr(Device.Properties.Alarm3Low))
                Sw.WriteLine(LNG("$157Calc") + " " + LNG("$159Hi") + " : " + CStr(Device.Properties.Alarm3Hi))
                Sw.WriteLine(LNG("$157Calc") + " " + LNG("$160Hy") + " : " + CStr(Device.Properties.Alarm3Hy))
            End If
            If Device.MFG.DAC1Enable = True Or Device.MFG.DAC2Enable = True Then
                Sw.WriteLine(Linestring)
                Sw.WriteLine(LNG("$033Analog"))
                ' cbEndstufe is the only combo here whose selection is checked before reading
                ' SelectedItem. Its line is simply omitted when nothing is selected.
                If cbEndstufe.SelectedIndex >= 0 Then
                    Sw.WriteLine(LNG("$170Endstufe") + " : " & cbEndstufe.SelectedItem.Name)
                End If
                Sw.WriteLine(LNG("$172Messgrösse1") + " 1 : " & cbOut1.SelectedItem.Name)
                ' CInt rounds the range limits to whole numbers using banker's rounding. For
                ' example, 4.5 prints as 4 and 20.6 as 21.
                Sw.WriteLine(LNG("$173Bereich1") + " 1 : " + CStr(CInt(Device.Properties.Out1Low)) + "..." + CStr(CInt(Device.Properties.Out1Hi)))
                Sw.WriteLine(LNG("$172Messgrösse2") + " 2 : " & cbOut2.SelectedItem.Name)
                Sw.WriteLine(LNG("$173Bereich2") + " 2 : " + CStr(CInt(Device.Properties.Out2Low)) + "..." + CStr(CInt(Device.Properties.Out2Hi)))
            End If
            Sw.WriteLine(Linestring)
            Sw.WriteLine(LNG("$036Heizung"))
            ' BoolText already supplies the ": " separator, which is why none is added here.
            Sw.WriteLine(LNG("$300Immer Heizen") + BoolText(Device.Properties.HeatAllwaysEnable))
            If Device.Properties.HeatIntervalEnable = True Then
                Sw.WriteLine(LNG("$301Intervall") + ": " & ComboBox1.SelectedItem.Name)
                ' Only the time of day of the first heating date is printed, as "HH:mm", for
                ' example 06:30. The interval and time lines appear only when interval heating is
                ' enabled, and the same rule applies to cleaning and check below.
                Sw.WriteLine(LNG("$302Zeitpunkt") + ": " + Format(Device.Properties.HeatFistDate, "HH:mm"))
            End If
            If Device.Properties.HeatHumiLowEnable = True Then Sw.WriteLine(LNG("$303Wenn Humi") + " < " + CStr(Device.Properties.HeatHumiLowThreshold))
            If Device.Properties.HeatHumiHighEnable = True Then Sw.WriteLine(LNG("$303Wenn Humi") + " > " + CStr(Device.Properties.HeatHumiHighThreshold))
            If Device.Properties.HeatTempLowEnable = True Then Sw.WriteLine(LNG("$304Wenn Temp") + " < " + CStr(Device.Properties.HeatTempLowThreshold))
            If Device.Properties.HeatTempHighEnable = True Then Sw.WriteLine(LNG("$304Wenn Temp") + " > " + CStr(Device.Properties.HeatTempHighThreshold))
            Sw.WriteLine(LNG("$306Dauer") + "  : " + CStr(Device.Properties.HeatDuration))
            Sw.WriteLine(LNG("$307Temp") + "  : " + CStr(Device.Properties.HeatTemp))
            Sw.WriteLine(Linestring)
            Sw.WriteLine(LNG("$037Reinigung"))
            If Device.Properties.CleanIntervalEnable = True Then
                Sw.WriteLine(LNG("$310Intervall") + ": " & ComboBox2.SelectedItem.Name)
                Sw.WriteLine(LNG("$311Zeitpunkt") + ": " + Format(Device.Properties.CleanFistDate, "HH:mm"))
            End If
            Sw.WriteLine(LNG("$315Dauer") + "  : " + CStr(Device.Properties.CleanDuration))
            Sw.WriteLine(LNG("$316Temp") + "  : " + CStr(Device.Properties.CleanTemp))
            Sw.WriteLine(Linestring)
            Sw.WriteLine(LNG("$038Kontr"))
            If Device.Properties.CheckIntervalEnable = True Then
                Sw.WriteLine(LNG("$322Intervall") + ": " & ComboBox3.SelectedItem.Name)
                Sw.WriteLine(LNG("$323Zeitpunkt") + ": " + Format(Device.Properties.CheckFistDate, "HH:mm"))
            End If
            Sw.WriteLine(Linestring)
            Sw.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000022") + sMeName)
            Sw.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000023") + sMeDescript)
            Sw.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000026"))
            Sw.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000015") + Var.GetHW4Version)
            ' Format pads the licence values with zeros. For example, ID 7 becomes "07" and serial
            ' 123 becomes "00000123".
            Sw.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000028") + Format(IniFile.StrLiscense.ByLiscenseID, "00") + " " + Format(IniFile.StrLiscense.lLiscenseSNR, "00000000"))
            If IniFile.StrHW4Set.bUserControl = True Then
                Sw.WriteLine(Linestring)
                Sw.WriteLine(INI.ReadLanguageFile("[form.optionHW4]", "000319"))
                ' Prints the user event file path for the current year: HW4USER_ plus the
                ' four-digit year plus ".evt" in the configured folder.
                Sw.WriteLine(IniFile.StrHW4Set.sDefaultPathSEventUserFile + "\HW4USER_" + Format(Now.Year, "0000") + ".evt")
            End If
            Sw.WriteLine(Linestring)
            Sw.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000031"))
            ' The writer is closed first so all text is flushed to disk before AddChkSum is given
            ' the file name.
            Sw.Close()
            Dim ChkSum As String = INI.AddChkSum(Filename, False)
            Dim myFile As New System.IO.FileInfo(Filename)
            ' Read-only is set after the checksum is added. CheckMakeProtokoll must reset it
            ' before it can delete the file.
            If myFile.Exists Then myFile.Attributes = FileAttributes.ReadOnly
            ' Two user events are logged, one with the file name and one with its checksum, only
            ' when the caller asks for it.
            If UserEvent = True Then
                INI.WriteUserEvt(Now, eUserEvtTask.UNIT_Config_to_File, Filename)
                INI.WriteUserEvt(Now, eUserEvtTask.UNIT_Config_to_File_CSM, ChkSum)
            End If
            Return Filename
        Catch ex As Exception
            ' On failure the writer is closed so the file handle is released. Any partly written
            ' file stays on disk, and the caller gets "".
            If Sw IsNot Nothing Then Sw.Close()
            GenerateProtocoll = ""
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Returns ": " followed by the localized on or off text. Callers append it directly to a label
    ''' text.
    ''' </summary>
    Private Function BoolText(ByVal boolValue As Boolean) As String
        If boolValue = True Then Return ": " + LNG("$005Ein") Else Return ": " + LNG("$004Aus")
    End Function

    ''' <summary>
    ''' Loads a property set from a DAT file chosen by the user. The dialog starts in the last
    ''' properties folder, or in the default system folder when none is stored.
    ''' </summary>
    Private Sub tsmOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmOpen.Click
        Dim MyFileDialog As New OpenFileDialog()
        Try
            Dim M_strFilter As String = "*.DAT|*.DAT| *.*|*.*"
            MyFileDialog.Filter = M_strFilter
            If IniFile.StrHW4Set.DirectoryProperties = "" Then
                MyFileDialog.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
            Else
                MyFileDialog.InitialDirectory = IniFile.StrHW4Set.DirectoryProperties
            End If
            If MyFileDialog.ShowDialog() = DialogResult.OK Then
                Dim strFName As String = MyFileDialog.FileName
                Dim devProps As IxlaVia.HM77.HM77Properties = Device.Properties
                ' LoadFromXML returns False for a file it cannot read. In that case only an error
                ' status is shown, and the data source is not re-set.
                If DeviceBase.LoadFromXML(strFName, Device.Properties) = True Then
                    ' The file holds no write protection: the device's protection and password stay.
                    Device.Properties.Protection = devProps.Protection
                    Device.Properties.Password = devProps.Password
                    ' Re-assigning the data source makes every bound control show the loaded
                    ' values.
                    PropertiesBinding.DataSource = Device.Properties
                    lblStatus.Text = LNG("$002OK")
                Else
                    lblStatus.Text = LNG("$058Fehler in der Datei")
                End If
            End If
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the current in-memory Device.Properties to a user-chosen DAT file. Any edits not yet
    ''' adopted are saved as well. The chosen folder is not written back to DirectoryProperties.
    ''' </summary>
    Private Sub tsmSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSaveAs.Click
        Dim MyFileDialog As New SaveFileDialog()
        Try
            Dim M_strFilter As String = "*.DAT|*.DAT| *.*|*.*"
            MyFileDialog.Filter = M_strFilter
            If IniFile.StrHW4Set.DirectoryProperties = "" Then
                MyFileDialog.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
            Else
                MyFileDialog.InitialDirectory = IniFile.StrHW4Set.DirectoryProperties
            End If
            If MyFileDialog.ShowDialog() = DialogResult.OK Then
                Dim strFName As String = MyFileDialog.FileName
                DeviceBase.SaveToXML(strFName, Device.Properties)
            End If
        Catch ex As Exception
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Closing goes through the normal form close path, so any closing handlers of the form still
    ''' run.
    ''' </summary>
    Private Sub tsmClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClose.Click
        Me.Close()
    End Sub

End Class
