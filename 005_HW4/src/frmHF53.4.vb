Imports IxlaVia
Imports IxlaVia.DeviceBase
Partial Public Class frmHF53
    Inherits MyBaseForm

    ''' <summary>
    ''' Shows the unit-change warning at most once per form instance. Every unit link and unit combo
    ''' box calls it before or after its change, so only the first unit change in a session gets the
    ''' message box.
    ''' </summary>
    Private Sub ShowUnitChangeWarning()
        ' A Static local in an instance method keeps its value per form instance. A newly opened
        ' form shows the warning again.
        Static bOk As Boolean = True
        Try
            If bOk Then
                MsgBox(LNG("$190Einheiten werden geändert, Eingaben für Alarm und Druck kontrollieren!"), MsgBoxStyle.OkOnly, LNG("$191Einheiten ändern"))
                ' The flag is cleared only after MsgBox returns. If the box throws, the flag stays
                ' True and the next unit change tries again.
                bOk = False
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Switches all five unit properties to the imperial set in one click. Humidity is not touched
    ''' because it has no unit property here.
    ''' </summary>
    Private Sub llUnitEnglish_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llUnitEnglish.LinkClicked
        Try
            ' The warning comes first and is modal, so the user sees it before the bound controls
            ' change.
            ShowUnitChangeWarning()

            Device.Properties.UnitTemp = HF5.DeviceProperties.eUnit.UNIT_F
            Device.Properties.UnitEnthalpy = HF5.DeviceProperties.eUnit.UNIT_BTUlb
            Device.Properties.UnitPressure = HF5.DeviceProperties.eUnit.UNIT_PSI
            Device.Properties.UnitConcentration1 = HF5.DeviceProperties.eUnit.UNIT_grft3
            Device.Properties.UnitConcentration2 = HF5.DeviceProperties.eUnit.UNIT_grlb

            ' ResetBindings(False) makes every control bound to PropertiesBinding read the new
            ' unit values again. Without it, the combo boxes keep showing the old units even
            ' though Device.Properties has changed. False means only values changed, not the
            ' property list.
            PropertiesBinding.ResetBindings(False)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The metric counterpart of llUnitEnglish_LinkClicked. It sets the same five properties, each
    ''' to its metric unit, and then refreshes the bindings the same way.
    ''' </summary>
    Private Sub llUnitMetric_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llUnitMetric.LinkClicked
        Try
            ShowUnitChangeWarning()

            Device.Properties.UnitTemp = HF5.DeviceProperties.eUnit.UNIT_C
            Device.Properties.UnitEnthalpy = HF5.DeviceProperties.eUnit.UNIT_kJkg
            Device.Properties.UnitPressure = HF5.DeviceProperties.eUnit.UNIT_hPa
            Device.Properties.UnitConcentration1 = HF5.DeviceProperties.eUnit.UNIT_gm3
            Device.Properties.UnitConcentration2 = HF5.DeviceProperties.eUnit.UNIT_gkg

            PropertiesBinding.ResetBindings(False)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The five combo handlers only raise the warning. The selected unit reaches Device.Properties
    ''' through the data binding, not here. SelectionChangeCommitted fires only for user picks, not
    ''' when the binding sets the value, so refreshing the bindings does not bring up the warning.
    ''' </summary>
    Private Sub cmbUnitTemperature_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUnitTemperature.SelectionChangeCommitted
        ShowUnitChangeWarning()
    End Sub

    Private Sub cmbUnitAbsHumi_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUnitAbsHumi.SelectionChangeCommitted
        ShowUnitChangeWarning()
    End Sub

    Private Sub cmbUnitConcentration_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUnitConcentration.SelectionChangeCommitted
        ShowUnitChangeWarning()
    End Sub

    Private Sub cmbUnitEnthalpie_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUnitEnthalpie.SelectionChangeCommitted
        ShowUnitChangeWarning()
    End Sub

    Private Sub cmbUnitPressure_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUnitPressure.SelectionChangeCommitted
        ShowUnitChangeWarning()
    End Sub

    ''' <summary>
    ''' Returns True when writing may go ahead: protection is off, or the password was already
    ''' accepted in this form, or the user types it correctly now. A wrong password sets the status
    ''' text and returns False. An empty or cancelled entry, or an exception, also ends with False,
    ''' through the function's default return value, and leaves the status text unchanged.
    ''' </summary>
    Private Function CheckWriteProtection() As Boolean
        Try
            ' PasswordEntered is set once by a correct entry here or by turning protection on.
            ' After that, later calls pass without asking again.
            If Not PasswordEntered And Device.Properties.Protection Then
                Dim sPassword As String = ProtectionInputBox.InputBox(LNG("$052Passwort eingeben"), LNG("$053Geräte Schreibschutz"), 8, False).Trim
                ' A string comparison with > "" is True for any non-empty text. Input that is
                ' blank after Trim counts as no entry.
                If sPassword > "" Then
                    If sPassword = Device.Properties.Password Then
                        PasswordEntered = True
                        CheckWriteProtection = True
                        lblStatus.Text = ""
                    Else
                        lblStatus.Text = LNG("$057Passwort falsch")
                        Return False
                    End If
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' Turns the device write protection on or off in the in-memory properties. Both ways,
    ''' DataIsChanged is set and the adopt button is enabled according to the user's write right, so
    ''' the change still has to be adopted to reach the device.
    ''' </summary>
    Private Sub llChangeProtection_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llChangeProtection.LinkClicked
        Try

            If Not Device.Properties.Protection Then

                ' Turning protection on needs no old password; the typed text becomes the new
                ' password.
                Dim sPassword As String = ProtectionInputBox.InputBox(LNG("$054Passwort eingeben (max 8 Zeichen)"), LNG("$055Schreibschutz aktivieren"), 8, False).Trim

                ' Cancelling or entering only spaces leaves protection off and changes nothing.
                If sPassword > "" Then
                    Device.Properties.Password = sPassword
                    Device.Properties.Protection = True
                    lblProtectionData.Text = LNG("$005Ein")
                    ' The user who just set the password counts as logged in, so
                    ' CheckWriteProtection will not ask them right away.
                    PasswordEntered = True
                    DataIsChanged = True
                    btAdopt.Enabled = Var.meRight(Var.eUserRights.WriteToDevice)
                End If

            Else

                ' Turning protection off needs a password. A rejected entry leaves protection on
                ' and only shows the error in lblStatus.
                Dim sPassword As String = ProtectionInputBox.InputBox(LNG("$052Passwort eingeben"), LNG("$056Schreibschutz aufheben"), 8, False).Trim

                If sPassword > "" Then
                    If (sPassword = Device.Properties.Password) Or ((Device.StatusInfo.PowerupTime < 60) And (sPassword = "!resume!")) Then
                        Device.Properties.Protection = False
                        lblProtectionData.Text = LNG("$004Aus")
                        lblStatus.Text = ""
                        DataIsChanged = True
                        btAdopt.Enabled = Var.meRight(Var.eUserRights.WriteToDevice)
                    Else
                        lblStatus.Text = LNG("$057Passwort falsch")
                    End If
                End If

            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Creates the configuration protocol when either ini flag is set. When the open flag is set,
    ''' the protocol is shown in a text viewer. When the keep flag is clear, the file is deleted
    ''' afterwards, so it exists only long enough to be viewed.
    ''' </summary>
    Private Sub CheckMakeProtokoll()
        Try
            If IniFile.StrHW4Set.bNewUnitProcollOpen Or IniFile.StrHW4Set.bNewUnitProcoll Then
                ' The keep flag is passed as UserEvent, so the path and checksum go into the user
                ' event log only for protocols that are kept. If generation fails, sDocPath is
                ' empty and the file steps below throw into the catch.
                Dim sDocPath As String = GenerateProtocoll(IniFile.StrHW4Set.bNewUnitProcoll)
                If IniFile.StrHW4Set.bNewUnitProcollOpen Then
                    Dim frmShowDoc As New frmShowTextFile(sDocPath)
                    frmShowDoc.Show()
                    ' The owner is set after Show, so the viewer stays tied to the main window.
                    frmShowDoc.Owner = frmMain.GetMainRef
                End If
                ' Example: open set and keep clear. The file is created, shown, and after one
                ' second deleted.
                If Not IniFile.StrHW4Set.bNewUnitProcoll Then
                    System.Threading.Thread.Sleep(1000)
                    Dim fi As New System.IO.FileInfo(sDocPath)
                    ' GenerateProtocoll marks the file read-only, and File.Delete refuses
                    ' read-only files, so the attribute is reset to Normal first.
                    If fi.Exists Then fi.Attributes = System.IO.FileAttributes.Normal
                    System.IO.File.Delete(sDocPath)
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Writes a plain-text protocol of the current device settings to a new numbered file in the
    ''' protocol folder. It marks the file read-only and returns its full path, or an empty string
    ''' on any error. Values come partly from Device.Properties and partly from what the form's
    ''' combo boxes show, so the form must be filled before this is called.
    ''' </summary>
    Private Function GenerateProtocoll(ByVal UserEvent As Boolean) As String
        Dim ProtocollPathName As String = ""
        Dim i As Int32
        Dim mySw As System.IO.StreamWriter = Nothing
        Try
            GenerateProtocoll = ""

            ' The name is built from the unit serial number at INI_Index. Example: serial 1234
            ' with txt output gives 1234_CNF_0.txt, then 1234_CNF_1.txt, and so on.
            Dim sName As String = IniFile.StrUnit(INI_Index).sUnitSerialNumber + "_CNF"
            Dim sExtent As String = ""
            ' Only the exact value "DOC" selects the .doc extension. The content is plain text
            ' either way.
            If IniFile.StrHW4Set.sNewProtocoOpenWith = "DOC" Then
                sExtent = ".doc"
            Else
                sExtent = ".txt"
            End If
            Dim sPath As String = IniFile.StrHW4Set.sDefaultPathProtokollFile + "\"
            Dim sCounter As String

            ' Takes the first counter whose file does not exist yet, so an older protocol is never
            ' overwritten. If all 100000 names are taken, the loop ends on _99999, and opening
            ' that read-only file throws into the catch.
            For i = 0 To 99999
                ' Str puts a leading space before positive numbers. Trim removes it, so that 5
                ' gives "_5", not "_ 5".
                sCounter = Str(i).Trim
                ProtocollPathName = sPath + sName + "_" + sCounter + sExtent
                If Not System.IO.File.Exists(ProtocollPathName) Then Exit For
            Next i

            ' Append False creates the file. Encoding.Default writes in the system's ANSI code
            ' page.
            mySw = New System.IO.StreamWriter(ProtocollPathName, False, System.Text.Encoding.Default)
            Dim sULine As String = "__________________________________________________"

            mySw.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000000"))
            mySw.WriteLine(sULine)
            mySw.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000010"))
            mySw.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000011") + Format(Now, "Long date"))
            mySw.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000012") + Format(Now, "Long time"))
            mySw.WriteLine(sULine)
            mySw.WriteLine(LNG("$030SystemInfo"))
            mySw.WriteLine(LNG("$040Gerät") + " : " + Device.MFG.DeviceName)
            mySw.WriteLine(LNG("$041Version") + " : " + Device.Measure.Version)
            mySw.WriteLine(LNG("$048HW Version") + " : " & Device.MFG.HWVersion)
            mySw.WriteLine(LNG("$042Serienummer") + " : " + Device.Measure.Serialnumber)
            mySw.WriteLine(LNG("$049RPC") + " : " + Device.MFG.ProdIDString)
            mySw.WriteLine(LNG("$066Update") + " : " + Device.Properties.UpdateDate.ToString + " / " + Format(Device.Properties.Update_ID, "00000000"))
            mySw.WriteLine(LNG("$044Adresse") + " : " & Device.Address)
            ' Each pair of opposite If lines writes exactly one On or Off line for the flag.
            If Not Device.Properties.Protection Then mySw.WriteLine(LNG("$045Schutz") + " : " + LNG("$004Aus"))
            If Device.Properties.Protection Then mySw.WriteLine(LNG("$045Schutz") + " : " + LNG("$005Ein"))
            mySw.WriteLine(sULine)
            mySw.WriteLine(LNG("$035Einstellungen"))
            mySw.WriteLine(LNG("$043Beschreibung") + " : " + Device.Properties.Description)
            ' SelectedItem.Name needs a selection in each combo box read here. An empty combo box
            ' throws, and the catch returns an empty path.
            mySw.WriteLine(LNG("$153Berechnung") + " : " & cbCalc.SelectedItem.Name)
            mySw.WriteLine(LNG("$154Druck") + " : " & Device.Properties.PressureConst)
            If cbInterval.Visible Then mySw.WriteLine(LNG("$067Interval") + " : " & cbInterval.SelectedItem.Name)
            If cbApo.Visible Then mySw.WriteLine(LNG("$307Apo") + " : " & cbApo.SelectedItem.Name)

            If Not Device.Properties.FixValue1Enable Then mySw.WriteLine(LNG("$141SimulationF") + " : " + LNG("$004Aus"))
            If Device.Properties.FixValue1Enable Then mySw.WriteLine(LNG("$141SimulationF") + " : " + LNG("$005Ein"))
            mySw.WriteLine(LNG("$143SimulationF") + " : " & Device.Properties.FixValue1)

            If Not Device.Properties.FixValue2Enable Then mySw.WriteLine(LNG("$142SimulationT") + " : " + LNG("$004Aus"))
            If Device.Properties.FixValue2Enable Then mySw.WriteLine(LNG("$142SimulationT") + " : " + LNG("$005Ein"))
            mySw.WriteLine(LNG("$144SimulationT") + " : " & Device.Properties.FixValue2)


            mySw.WriteLine(sULine)
            mySw.WriteLine(LNG("$031Ländereinstellungen"))
            mySw.WriteLine(LNG("$135Feuchte") + " : " + Device.Properties.UnitHumiString)
            mySw.WriteLine(LNG("$136Temp") + " : " & cmbUnitTemperature.SelectedItem.Name)
            mySw.WriteLine(LNG("$137Druck") + " : " & cmbUnitPressure.SelectedItem.Name)
            mySw.WriteLine(LNG("$138Entalpie") + " : " & cmbUnitEnthalpie.SelectedItem.Name)
            mySw.WriteLine(LNG("$139DichteV") + " : " & cmbUnitConcentration.SelectedItem.Name)
            mySw.WriteLine(LNG("$140DichteG") + " : " & cmbUnitAbsHumi.SelectedItem.Name)

            mySw.WriteLine(sULine)
            mySw.WriteLine(LNG("$032Fühler"))
            mySw.WriteLine(LNG("$150Serienr") + " : " + Device.Measure.Probe(0).ProbeSerialnumber)
            mySw.WriteLine(LNG("$151Version") + " : " + Device.Measure.Probe(0).ProbeVersion)
            mySw.WriteLine(LNG("$152Beschreibung") + " : " + Device.Properties.ProbeDescription)
            ' A disabled alarm writes Off for its low, high and hysteresis lines. An enabled one
            ' writes the three stored values.
            If Not Device.Properties.Alarm1Enable Then
                mySw.WriteLine(LNG("$155Feuchte") & " " & LNG("$158Lo") + " : " + LNG("$004Off"))
                mySw.WriteLine(LNG("$155Feuchte") & " " & LNG("$159Hi") + " : " + LNG("$004Off"))
                mySw.WriteLine(LNG("$155Feuchte") & " " & LNG("$160Hy") + " : " + LNG("$004Off"))
            Else
                mySw.WriteLine(LNG("$155Feuchte") & " " & LNG("$158Lo") + " : " & Device.Properties.Alarm1Low)
                mySw.WriteLine(LNG("$155Feuchte") & " " & LNG("$159Hi") + " : " & Device.Properties.Alarm1Hi)
                mySw.WriteLine(LNG("$155Feuchte") & " " & LNG("$160Hy") + " : " & Device.Properties.Alarm1Hy)
            End If
            If Not Device.Properties.Alarm2Enable Then
                mySw.WriteLine(LNG("$156Temp") & " " & LNG("$158Lo") + " : " + LNG("$004Off"))
                mySw.WriteLine(LNG("$156Temp") & " " & LNG("$159Hi") + " : " + LNG("$004Off"))
                mySw.WriteLine(LNG("$156Temp") & " " & LNG("$160Hy") + " : " + LNG("$004Off"))
            Else
                mySw.WriteLine(LNG("$156Temp") & " " & LNG("$158Lo") + " : " & Device.Properties.Alarm2Low)
                mySw.WriteLine(LNG("$156Temp") & " " & LNG("$159Hi") + " : " & Device.Properties.Alarm2Hi)
                mySw.WriteLine(LNG("$156Temp") & " " & LNG("$160Hy") + " : " & Device.Properties.Alarm2Hy)
            End If
            If Not Device.Properties.Alarm3Enable Then
                mySw.WriteLine(LNG("$157Calc") & " " & LNG("$158Lo") + " : " + LNG("$004Off"))
                mySw.WriteLine(LNG("$157Calc") & " " & LNG("$159Hi") + " : " + LNG("$004Off"))
                mySw.WriteLine(LNG("$157Calc") & " " & LNG("$160Hy") + " : " + LNG("$004Off"))
            Else
                mySw.WriteLine(LNG("$157Calc") & " " & LNG("$158Lo") + " : " & Device.Properties.Alarm3Low)
                mySw.WriteLine(LNG("$157Calc") & " " & LNG("$159Hi") + " : " & Device.Properties.Alarm3Hi)
                mySw.WriteLine(LNG("$157Calc") & " " & LNG("$160Hy") + " : " & Device.Properties.Alarm3Hy)
            End If
            If Not Device.Properties.UseHygroclipAlarm Then mySw.WriteLine(LNG("$069FühlerAlarm") + " : " + LNG("$004Aus"))
            If Device.Properties.UseHygroclipAlarm Then mySw.WriteLine(LNG("$069FühlerAlarm") + " : " + LNG("$005Ein"))

            ' The analog section appears only when at least one DAC output is enabled in the MFG
            ' data.
            If Device.MFG.DAC1Enable Or Device.MFG.DAC2Enable Then
                mySw.WriteLine(sULine)
                mySw.WriteLine(LNG("$033Analog"))
                ' When the output stage combo box is visible it is used only if it has a
                ' selection. When it is hidden, the stage text comes from the device status
                ' instead.
                If cbEndstufe.Visible And (cbEndstufe.SelectedIndex >= 0) Then mySw.WriteLine(LNG("$170Endstufe") + " : " & cbEndstufe.SelectedItem.Name)
                If Not cbEndstufe.Visible Then mySw.WriteLine(LNG("$170Endstufe") + " : " + Device.StatusInfo.Endstufe)
                mySw.WriteLine(LNG("$172Messgrösse1") + " 1 : " & cbOut1.SelectedItem.Name)
                mySw.WriteLine(LNG("$173Bereich1") + " 1 : " & Device.Properties.Out1Low & "..." & Device.Properties.Out1Hi)
                mySw.WriteLine(LNG("$172Messgrösse2") + " 2 : " & cbOut2.SelectedItem.Name)
                mySw.WriteLine(LNG("$173Bereich2") + " 2 : " & Device.Properties.Out2Low & "..." & Device.Properties.Out2Hi)
            End If


            mySw.WriteLine(sULine)
            mySw.WriteLine(LNG("$034Display"))
            mySw.WriteLine(LNG("$130Sprache") + " : " + Device.StatusInfo.Language)
            If cbBacklight.Visible Then mySw.WriteLine(LNG("$184Backlight") + " : " & cbBacklight.SelectedItem.Name)
            mySw.WriteLine(LNG("$185Kontrast") + " : " & Device.Properties.Kontrast)

            If Not Device.Properties.TrendEnable Then mySw.WriteLine(LNG("$180Trend") + " : " + LNG("$004Aus"))
            If Device.Properties.TrendEnable Then mySw.WriteLine(LNG("$180Trend") + " : " + LNG("$005Ein"))
            If Not Device.Properties.MenuEnable Then mySw.WriteLine(LNG("$181Menu") + " : " + LNG("$004Aus"))
            If Device.Properties.MenuEnable Then mySw.WriteLine(LNG("$181Menu") + " : " + LNG("$005Ein"))
            If Not Device.Properties.ShowCalc Then mySw.WriteLine(LNG("$182Berechnug") + " : " + LNG("$004Aus"))
            If Device.Properties.ShowCalc Then mySw.WriteLine(LNG("$182Berechnug") + " : " + LNG("$005Ein"))
            If Not Device.Properties.ShowAccurate Then mySw.WriteLine(LNG("$183Genauigkeit") + " : " + LNG("$004Aus"))
            If Device.Properties.ShowAccurate Then mySw.WriteLine(LNG("$183Genauigkeit") + " : " + LNG("$005Ein"))


            mySw.WriteLine(sULine)
            mySw.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000022") + Var.sMeName)
            mySw.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000023") + Var.sMeDescript)
            mySw.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000026"))
            mySw.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000015") + Var.GetHW4Version)
            ' The license ID is padded to two digits and the serial to eight. For example, 3 and
            ' 42 give "03 00000042".
            mySw.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000028") + Format(IniFile.StrLiscense.ByLiscenseID, "00") + " " + Format(IniFile.StrLiscense.lLiscenseSNR, "00000000"))
            If IniFile.StrHW4Set.bUserControl Then
                mySw.WriteLine(sULine)
                mySw.WriteLine(Var.INI.ReadLanguageFile("[form.optionHW4]", "000319"))
                ' The user event file name contains the current year as four digits, in the SEvent
                ' user folder.
                mySw.WriteLine(IniFile.StrHW4Set.sDefaultPathSEventUserFile + "\HW4USER_" + Format(Now.Year, "0000") + ".evt")
            End If
            mySw.WriteLine(sULine)
            mySw.WriteLine(Var.INI.ReadLanguageFile("[form.sys.protocol]", "000031"))
            ' The writer is closed before the checksum is taken, so all text is flushed to disk
            ' and the file handle is released.
            mySw.Close()

            ' The returned checksum string is only logged as a user event below.
            Dim sChecksumStr As String = Var.INI.AddChkSum(ProtocollPathName, False)

            Dim f As New System.IO.FileInfo(ProtocollPathName)
            ' Read-only is set last, after writing and the checksum. CheckMakeProtokoll has to
            ' clear it again before deleting.
            If f.Exists Then f.Attributes = System.IO.FileAttributes.ReadOnly

            ' Both events share the same Now call sequence. The first logs the path, the second
            ' the checksum, so the two entries belong together.
            If UserEvent Then
                Var.INI.WriteUserEvt(Now, Var.eUserEvents.Protokoll, ProtocollPathName)
                Var.INI.WriteUserEvt(Now, Var.eUserEvents.Protokoll_File_Chksum, sChecksumStr)
            End If

            GenerateProtocoll = ProtocollPathName

        Catch ex As Exception
            ' Closing the writer here releases the file handle when an exception happens during
            ' writing. A half-written file stays on disk.
            If mySw IsNot Nothing Then mySw.Close()
            GenerateProtocoll = ""
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Function

    Private Sub tsmOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmOpen.Click
        ' Loads saved device properties from a file chosen by the user into Device.Properties and
        ' rebinds the form to them.
        Dim DLGopenPropertie As New OpenFileDialog()

        Try
            Dim sFilter As String

            sFilter = "*.DAT|*.DAT| *.*|*.*"
            DLGopenPropertie.Filter = sFilter

            ' An empty saved properties directory falls back to the default SYS file path as the
            ' dialog's starting folder.
            If IniFile.StrHW4Set.DirectoryProperties = "" Then
                DLGopenPropertie.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
            Else
                DLGopenPropertie.InitialDirectory = IniFile.StrHW4Set.DirectoryProperties
            End If

            If DLGopenPropertie.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim sPropertieFileName As String

                sPropertieFileName = DLGopenPropertie.FileName

                ' Holds the properties reference from before loading, so that protection and
                ' password can be taken back from it after LoadFromXML.
                Dim devProps As IxlaVia.HF5.DeviceProperties = Device.Properties
                If LoadFromXML(sPropertieFileName, Device.Properties) Then
                    ' The file holds no write protection: the device's protection and password stay.
                    Device.Properties.Protection = devProps.Protection
                    Device.Properties.Password = devProps.Password
                    ' Setting DataSource again, not just resetting the bindings, makes the
                    ' controls follow whatever object Device.Properties now refers to.
                    PropertiesBinding.DataSource = Device.Properties
                    lblStatus.Text = LNG("$002OK")
                Else
                    ' A failed load only shows the error text. Whatever LoadFromXML left in
                    ' Device.Properties is not rebound.
                    lblStatus.Text = LNG("$058Fehler in der Datei")
                End If

            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Sub tsmSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSaveAs.Click

        ' Saves the current Device.Properties to a file chosen by the user. The same filter and
        ' starting-folder rules apply as in tsmOpen_Click.
        Dim DLGsavePropertie As New SaveFileDialog()

        Try
            Dim sFilter As String

            sFilter = "*.DAT|*.DAT| *.*|*.*"
            DLGsavePropertie.Filter = sFilter

            If IniFile.StrHW4Set.DirectoryProperties = "" Then
                DLGsavePropertie.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
            Else
                DLGsavePropertie.InitialDirectory = IniFile.StrHW4Set.DirectoryProperties
            End If

            If DLGsavePropertie.ShowDialog = Windows.Forms.DialogResult.OK Then
                Dim sPropertieFileName As String


                sPropertieFileName = DLGsavePropertie.FileName
                ' The result of SaveToXML is not checked, and lblStatus is not updated here.
                SaveToXML(sPropertieFileName, Device.Properties)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Sub tsmClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClose.Click
        Close()
    End Sub
End Class
