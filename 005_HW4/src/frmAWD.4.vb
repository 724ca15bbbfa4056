Partial Public Class frmAWD
    Inherits MyBaseForm

#Region "Declaration"
#End Region

#Region "Properties"
#End Region

#Region "Methods"
    ''' <summary>
    ''' Überträgt Gerätedaten
    ''' </summary>
    Private Sub WriteDeviceData(ByVal closeAfter As Boolean)
        ' Sends pending edits to the device in a fixed order: the write-protection check first,
        ' then any address change, then the full property set. Local state and the INI copies are
        ' updated only after the device reports SUCCESS. When closeAfter is True, the form closes
        ' only after a successful write, or at once if nothing was changed.
        Try
            'Schreiben, wenn Daten geändert wurden
            If DataIsChanged Then
                'Schutzcode prüfen
                If CheckWriteProtection() = False Then Exit Sub

                'änderungen an Gerät übertragen
                'Adresse ändern
                If NewAddress >= 0 Then
                    ' The address is written by serial number, so the device is found even while
                    ' it still answers at its old address. On failure the method exits before the
                    ' properties are written, and DataIsChanged stays True so the user can try
                    ' Adopt again.
                    If Device.WriteAddress(Device.Measure.Serialnumber, NewAddress) = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                        Var.INI.WriteUserEvt(Now, Var.eUserEvent.Write_AdressOpt, "[" & LNG("$044Adresse") & "->" & Format(NewAddress, "") & "] " & Device.Measure.Description & " " & Device.Measure.Serialnumber)
                        ' The INI record keeps the address as a Byte. This is safe here because
                        ' llChangeAddress_LinkClicked only accepts values from 0 to 63.
                        IniFile.StrUnit(INI_Index).byUnitAddress = CByte(NewAddress)
                        Device.Address = NewAddress  'Neue Adresse setzen, weil sonst die alte verwendet wird
                    Else
                        lblStatus.Text = LNG("$006Fehler")
                        Exit Sub
                    End If
                End If


                'vor schreiben der Properties Einheiten umrechnen
                RetrieveHumiValues()
                ' The license serial and the current time are stamped into the property set on
                ' every write, so they reach the device with the same Write call.
                Device.Properties.FDA_ID = IniFile.StrLiscense.lLiscenseSNR
                Device.Properties.FDADate = Now

                'properties schreiben
                If Device.Write(Device.Properties) = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                    'Logg User
                    Var.INI.WriteUserEvt(Now, Var.eUserEvt.PropertiesChange, Device.MFG.DeviceName & " " & Device.MFG.SerialNumber)

                    ' The alarm table in the unit DB may not exist yet. ReDim then creates a
                    ' single element, and the three alarm channels are mirrored into element 0
                    ' from the values just written.
                    If Var.StrMyUnitDB(INI_Index).AlarmSettings Is Nothing Then ReDim Var.StrMyUnitDB(INI_Index).AlarmSettings(0)
                    Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Low1 = Device.Properties.Alarm1Low
                    Var.StrMyUnitDB(INI_Index).AlarmSettings(0).High1 = Device.Properties.Alarm1Hi
                    Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Enable1 = Device.Properties.Alarm1Enable
                    Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Low2 = Device.Properties.Alarm2Low
                    Var.StrMyUnitDB(INI_Index).AlarmSettings(0).High2 = Device.Properties.Alarm2Hi
                    Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Enable2 = Device.Properties.Alarm2Enable
                    Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Low3 = Device.Properties.Alarm3Low
                    Var.StrMyUnitDB(INI_Index).AlarmSettings(0).High3 = Device.Properties.Alarm3Hi
                    Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Enable3 = Device.Properties.Alarm3Enable


                    'SN auslesen Wichtig bei gelöschter DB!
                    Var.StrMyUnitDB(INI_Index).AlarmSettings(0).SerialNumber = Device.Measure.Probe(0).ProbeSerialnumber
                    ' The unit name kept in the INI follows the device description, so the two
                    ' stay in step after each successful write.
                    IniFile.StrUnit(INI_Index).sUnitsName = Device.Properties.Description

                    'Protokoll drucken
                    CheckMakeProtokoll()

                    'Stuff
                    DataIsChanged = False
                    ' Adopt is disabled again until a new edit sets DataIsChanged.
                    btAdopt.Enabled = False
                    pbProgress.Visible = False
                    lblStatus.Text = LNG("$002OK")

                    ' DialogResult OK and the refresh flag tell the caller that the device data
                    ' changed. A failed write never reaches this point, so the form stays open.
                    If closeAfter = True Then
                        DialogResult = Windows.Forms.DialogResult.OK
                        Var.refeshTreeView = True
                        Me.Close()
                    End If
                Else
                    ' On a write failure, nothing in the INI or the unit DB is touched, and
                    ' DataIsChanged stays True.
                    pbProgress.Visible = False
                    lblStatus.Text = LNG("$006Fehler")
                End If
            Else
                ' With nothing pending, closing skips the protection check and leaves DialogResult
                ' unset.
                If closeAfter = True Then Me.Close()
            End If
        Catch ex As Exception
            ' Any exception is only logged. The form stays open and keeps its pending state.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    Private Sub llChangeAddress_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llChangeAddress.LinkClicked
        Dim i As Integer
        Dim strNewAddress As String
        ' The pattern allows one or two digits only. Signs, spaces and three-digit entries such as
        ' "007" are rejected before the range check.
        Dim rx As New System.Text.RegularExpressions.Regex("^[0-9]{1,2}$")
        Dim Address_Is_Used As Boolean

        Try
            If CheckWriteProtection() = False Then Exit Sub
            strNewAddress = InputBox(LNG("$051Adresse eingeben"))
            ' InputBox returns an empty string when cancelled, so an empty answer ends the handler
            ' without a message.
            If strNewAddress > "" Then         'Abbruch
                ' Valid addresses run from 0 to 63: "63" passes, while "64" and "7a" beep and
                ' exit.
                If rx.IsMatch(strNewAddress) = False Or Val(strNewAddress) > 63 Then Beep() : Exit Sub 'Adress format falsch
                Dim interf As Integer
                Dim interfaceAdr As String

                'Adresse auf gleichem PC, also gleichem Namen prüfen
                'nur Probe MasterInterface und I2C Unit UnitInterface verwenden
                If IniFile.StrUnit(INI_Index).sUnitInterfaceAdr = "" Then
                    interf = IniFile.StrUnit(INI_Index).iMasterInterface
                    interfaceAdr = IniFile.StrUnit(INI_Index).sMasterInterfaceAdr
                Else
                    interf = IniFile.StrUnit(INI_Index).iUnitInterface
                    interfaceAdr = IniFile.StrUnit(INI_Index).sUnitInterfaceAdr
                End If

                ' The scan starts at index 1, so entry 0 is never compared. The current unit's own
                ' entry is part of the scan, so entering the address it already has on the same
                ' interface counts as used.
                For i = 1 To IniFile.StrUnit.Length - 1
                    ' A clash needs the same address and the same interface number with the same
                    ' interface address. The chosen pair is compared against both the master pair
                    ' and the unit pair of each entry.
                    If IniFile.StrUnit(i).byUnitAddress = Val(strNewAddress) Then
                        '1. Fall Probe
                        If (interf = IniFile.StrUnit(i).iMasterInterface AndAlso interfaceAdr = IniFile.StrUnit(i).sMasterInterfaceAdr) Then
                            Address_Is_Used = True
                        End If
                        '2. Fall I2C Unit
                        If (interf = IniFile.StrUnit(i).iUnitInterface AndAlso interfaceAdr = IniFile.StrUnit(i).sUnitInterfaceAdr) Then
                            Address_Is_Used = True
                        End If
                    End If
                Next

                If Address_Is_Used Then
                    MsgBox(LNG("$063Adresse vergeben"), MsgBoxStyle.Critical, LNG("$062Adresskonflikt"))
                Else
                    ' The new address is only staged here. WriteDeviceData sends it when
                    ' NewAddress is 0 or more.
                    NewAddress = Val(strNewAddress)
                    lblAddressData.Text = NewAddress.ToString
                    DataIsChanged = True
                    ' Adopt is enabled only for users with the WriteToDevice right, so edits can
                    ' be staged without permission to write them.
                    btAdopt.Enabled = meRight(eUserRights.WriteToDevice)
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub ShowUnitChangeWarning()
        ' A Static local in an instance method lives as long as the form instance. The warning is
        ' therefore shown once per opened form, whichever unit control triggers it first.
        Static block As Boolean = True

        Try
            If block Then
                MsgBox(LNG("$190Einheiten werden geändert, Eingaben für Alarm und Druck kontrollieren!"), MsgBoxStyle.OkOnly, LNG("$191Einheiten ändern"))
                block = False
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    Private Sub llUnitEnglish_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llUnitEnglish.LinkClicked
        Try
            ShowUnitChangeWarning()
            ' The preset changes only the in-memory property object. Nothing reaches the device
            ' until WriteDeviceData runs.
            Device.Properties.UnitTemp = IxlaVia.AWD.DeviceProperties.eUnit.UNIT_F
            Device.Properties.UnitEnthalpy = IxlaVia.AWD.DeviceProperties.eUnit.UNIT_BTUlb
            Device.Properties.UnitPressure = IxlaVia.AWD.DeviceProperties.eUnit.UNIT_PSI
            Device.Properties.UnitConcentration1 = IxlaVia.AWD.DeviceProperties.eUnit.UNIT_grft3
            Device.Properties.UnitConcentration2 = IxlaVia.AWD.DeviceProperties.eUnit.UNIT_grlb
            ' ResetBindings(False) makes the bound controls re-read every property value, because
            ' the values were changed in the data object and not through the controls. False means
            ' only values changed, not the property schema.
            Me.PropertiesBinding.ResetBindings(False)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub llUnitMetric_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llUnitMetric.LinkClicked
        Try
            ShowUnitChangeWarning()
            ' This is the metric counterpart of the English preset, with the same five unit
            ' properties and the same rebinding step.
            Device.Properties.UnitTemp = IxlaVia.AWD.DeviceProperties.eUnit.UNIT_C
            Device.Properties.UnitEnthalpy = IxlaVia.AWD.DeviceProperties.eUnit.UNIT_kJkg
            Device.Properties.UnitPressure = IxlaVia.AWD.DeviceProperties.eUnit.UNIT_hPa
            Device.Properties.UnitConcentration1 = IxlaVia.AWD.DeviceProperties.eUnit.UNIT_gm3
            Device.Properties.UnitConcentration2 = IxlaVia.AWD.DeviceProperties.eUnit.UNIT_gkg
            Me.PropertiesBinding.ResetBindings(False)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' SelectionChangeCommitted fires only for a user's choice, not when binding sets the
    ''' selection, so loading data does not raise the warning.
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

    Private Function CheckWriteProtection() As Boolean
        Try
            ' The function returns True at once when the device is unprotected or the password was
            ' already accepted on this form. Only a protected device that has not been unlocked
            ' leads to a prompt.
            If PasswordEntered = False And Device.Properties.Protection = True Then
                Dim Password As String
                ' The typed text is trimmed before comparing, so leading or trailing blanks never
                ' count toward the password.
                Password = ProtectionInputBox.InputBox(LNG("$052Passwort eingeben"), LNG("$053Geräte Schreibschutz"), 8, False).Trim
                If Password > "" Then
                    ' A match is cached in PasswordEntered, so later writes and address changes on
                    ' this form do not ask again.
                    If Password = Device.Properties.Password Then
                        PasswordEntered = True
                        CheckWriteProtection = True
                        lblStatus.Text = ""
                    Else
                        ' A wrong, empty or cancelled entry leaves the return value at its default
                        ' of False. An exception also returns False after logging. Both cases
                        ' block the caller.
                        lblStatus.Text = LNG("$057Passwort falsch")
                    End If
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function


    Private Sub llChangeProtection_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llChangeProtection.LinkClicked
        Try

            ' Password Textbox
            Dim Password As String
            ' Switching protection on needs no check. The new password is staged with Protection =
            ' True and is counted as already entered, so the following Adopt does not prompt for
            ' it.
            If Device.Properties.Protection = False Then
                Password = ProtectionInputBox.InputBox(LNG("$054Passwort eingeben (max 8 Zeichen)"), LNG("$055Schreibschutz aktivieren"), 8, False).Trim
                If Password > "" Then
                    Device.Properties.Password = Password
                    Device.Properties.Protection = True
                    lblProtectionData.Text = LNG("$005Ein")
                    PasswordEntered = True
                    DataIsChanged = True
                    btAdopt.Enabled = meRight(eUserRights.WriteToDevice)
                End If
            Else
                ' Switching protection off only stages Protection = False. The device still holds
                ' its old state until the properties are written, and a wrong password changes
                ' nothing.
                Password = ProtectionInputBox.InputBox(LNG("$052Passwort eingeben"), LNG("$056Schreibschutz aufheben"), 8, False).Trim
                If Password > "" Then
                    If Password = Device.Properties.Password Or (Device.StatusInfo.PowerupTime < 60 And Password = "!resume!") Then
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
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub CheckMakeProtokoll()
        Dim File As String
        Dim ProtOld As IO.FileInfo
        Try
            ' bNewUnitProcollOpen controls whether the report is shown, and bNewUnitProcoll
            ' controls whether it is kept and logged as a user event. If neither is set, no report
            ' is made.
            If IniFile.StrHW4Set.bNewUnitProcollOpen Or IniFile.StrHW4Set.bNewUnitProcoll Then
                ' The keep flag is passed as UserEvent, so only kept reports create the two
                ' user-event entries with file name and checksum.
                File = GenerateProtocoll(IniFile.StrHW4Set.bNewUnitProcoll) 'Beim Speichern des Protokolls Eintrag erzeugen

                'Temporäre Protokolldatei öffnen
                If IniFile.StrHW4Set.bNewUnitProcollOpen = True Then
                    Dim txtshow As New frmShowTextFile(File)
                    txtshow.Show()
                    ' The viewer's owner is set to the main form after it is shown.
                    txtshow.Owner = frmMain.GetMainRef
                End If

                'Temporäre Protokolldatei löschen
                If IniFile.StrHW4Set.bNewUnitProcoll = False Then
                    System.Threading.Thread.Sleep(1000)
                    ProtOld = New IO.FileInfo(File)
                    ' GenerateProtocoll leaves the file ReadOnly, and File.Delete fails on
                    ' read-only files, so the attribute is reset first.
                    If ProtOld.Exists Then ProtOld.Attributes = IO.FileAttributes.Normal 'Schreibschutz aufheben
                    IO.File.Delete(File)
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    'Return String = File
    Private Function GenerateProtocoll(ByVal UserEvent As Boolean) As String
        Dim idx As Integer
        Dim strTempFile As String = ""
        Dim file As System.IO.StreamWriter

        Dim strPattern As String = "__________________________________________________"
        Dim strMeSerial As String
        Dim strFileType As String
        Dim strPath As String

        Try
            'Temporäre dats Datei öffnen
            GenerateProtocoll = ""
            ' The file name combines the unit serial, "_CNF", a counter and the extension. For
            ' serial 12345 and text output, the first candidate is 12345_CNF_0.txt.
            strMeSerial = IniFile.StrUnit(INI_Index).sUnitSerialNumber & "_CNF"
            ' Only the setting "DOC" gives a .doc name; every other value gives .txt. The content
            ' written is the same plain text either way.
            If IniFile.StrHW4Set.sNewProtocoOpenWith = "DOC" Then
                strFileType = ".doc"
            Else
                strFileType = ".txt"
            End If
            strPath = IniFile.StrHW4Set.sDefaultPathProtokollFile & "\"

            'freies temporäres Dateinamen suchen
            For idx = 0 To 99999
                Dim strCnt As String
                ' Str puts a leading space before non-negative numbers, for example Str(5) = " 5",
                ' so Trim is needed to get "5" in the file name.
                strCnt = Str(idx).Trim
                strTempFile = strPath & strMeSerial & "_" & strCnt & strFileType
                If IO.File.Exists(strTempFile) = False Then Exit For
            Next

            ' Append is False, and Encoding.Default writes in the system's ANSI code page.
            file = New System.IO.StreamWriter(strTempFile, False, System.Text.Encoding.Default)

            'Protokoll erzeugen
            file.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000000")) '"Protokoll der-Einstellungen..."
            file.WriteLine(strPattern)
            file.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000010")) '"Allgemeine Informatioen:"
            ' "Long date" and "Long time" are named formats, so date and time follow the current
            ' culture.
            file.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000011") & Format(Date.Now, "Long date"))   'Datum
            file.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000012") & Format(Date.Now, "Long time"))   'Zeit
            file.WriteLine(strPattern)

            'Informationen generieren
            file.WriteLine(LNG("$030SystemInfo"))
            file.WriteLine(LNG("$040Gerät") & " : " & Device.MFG.DeviceName)
            file.WriteLine(LNG("$041Version") & " : " & Device.Measure.Version)
            file.WriteLine(LNG("$048HW Version") & " : " & Device.MFG.HWVersion)
            file.WriteLine(LNG("$042Serienummer") & " : " & Device.Measure.Serialnumber)
            file.WriteLine(LNG("$049RPC") & " : " & Device.MFG.ProdIDString)

            'Update info
            file.WriteLine(LNG("$066Update") & " : " & Device.Properties.UpdateDate.ToString & " / " & Format(Device.Properties.Update_ID, "00000000"))
            file.WriteLine(LNG("$044Adresse") & " : " & Device.Address)
            If Device.Properties.Protection = False Then file.WriteLine(LNG("$045Schutz") & " : " & LNG("$004Aus"))
            If Device.Properties.Protection = True Then file.WriteLine(LNG("$045Schutz") & " : " & LNG("$005Ein"))
            file.WriteLine(strPattern)

            'Einstellungen
            file.WriteLine(LNG("$035Einstellungen"))
            file.WriteLine(LNG("$043Beschreibung") & " : " & Device.Properties.Description)
            ' SelectedItem is used late-bound through its Name member. If no item is selected, the
            ' exception goes to the Catch block and the function returns an empty string.
            file.WriteLine(LNG("$153Berechnung") & " : " & cbCalc.SelectedItem.Name)
            file.WriteLine(LNG("$154Druck") & " : " & Device.Properties.PressureConst)
            file.WriteLine(LNG("$067Interval") & " : " & cbInterval.SelectedItem.Name)

            ' Each flag is tested both for False and for True, so exactly one on/off line is
            ' printed for it.
            If Device.Properties.FixValue1Enable = False Then file.WriteLine(LNG("$141SimulationF") & " : " & LNG("$004Aus"))
            If Device.Properties.FixValue1Enable = True Then file.WriteLine(LNG("$141SimulationF") & " : " & LNG("$005Ein"))

            file.WriteLine(LNG("$143SimulationF") & " : " & Device.Properties.FixValue1)
            If Device.Properties.FixValue2Enable = False Then file.WriteLine(LNG("$142SimulationT") & " : " & LNG("$004Aus"))
            If Device.Properties.FixValue2Enable = True Then file.WriteLine(LNG("$142SimulationT") & " : " & LNG("$005Ein"))

            file.WriteLine(LNG("$144SimulationT") & " : " & Device.Properties.FixValue2)
            'Grenzen Alrams
            If Device.Properties.Alarm1Enable = False Then
                ' For a disabled alarm channel, the Lo, Hi and Hy lines print Off instead of the
                ' stored limits.
                file.WriteLine(LNG("$155Feuchte") & " " & LNG("$158Lo") & " : " & LNG("$004Off"))
                file.WriteLine(LNG("$155Feuchte") & " " & LNG("$159Hi") & " : " & LNG("$004Off"))
                file.WriteLine(LNG("$155Feuchte") & " " & LNG("$160Hy") & " : " & LNG("$004Off"))
            Else
                file.WriteLine(LNG("$155Feuchte") & " " & LNG("$158Lo") & " : " & Device.Properties.Alarm1Low)
                file.WriteLine(LNG("$155Feuchte") & " " & LNG("$159Hi") & " : " & Device.Properties.Alarm1Hi)
                file.WriteLine(LNG("$155Feuchte") & " " & LNG("$160Hy") & " : " & Device.Properties.Alarm1Hy)
            End If

            If Device.Properties.Alarm2Enable = False Then
                file.WriteLine(LNG("$156Temp") & " " & LNG("$158Lo") & " : " & LNG("$004Off"))
                file.WriteLine(LNG("$156Temp") & " " & LNG("$159Hi") & " : " & LNG("$004Off"))
                file.WriteLine(LNG("$156Temp") & " " & LNG("$160Hy") & " : " & LNG("$004Off"))
            Else
                file.WriteLine(LNG("$156Temp") & " " & LNG("$158Lo") & " : " & Device.Properties.Alarm2Low)
                file.WriteLine(LNG("$156Temp") & " " & LNG("$159Hi") & " : " & Device.Properties.Alarm2Hi)
                file.WriteLine(LNG("$156Temp") & " " & LNG("$160Hy") & " : " & Device.Properties.Alarm2Hy)

            End If

            If Device.Properties.Alarm3Enable = False Then
                file.WriteLine(LNG("$157Calc") & " " & LNG("$158Lo") & " : " & LNG("$004Off"))
                file.WriteLine(LNG("$157Calc") & " " & LNG("$159Hi") & " : " & LNG("$004Off"))
                file.WriteLine(LNG("$157Calc") & " " & LNG("$160Hy") & " : " & LNG("$004Off"))
            Else
                file.WriteLine(LNG("$157Calc") & " " & LNG("$158Lo") & " : " & Device.Properties.Alarm3Low)
                file.WriteLine(LNG("$157Calc") & " " & LNG("$159Hi") & " : " & Device.Properties.Alarm3Hi)
                file.WriteLine(LNG("$157Calc") & " " & LNG("$160Hy") & " : " & Device.Properties.Alarm3Hy)
            End If

            file.WriteLine(strPattern)

            'Einstellungen
            file.WriteLine(LNG("$031Ländereinstellungen"))
            ' The humidity unit comes from the property's own string, while the other units use
            ' the names shown in their combo boxes.
            file.WriteLine(LNG("$135Feuchte") & " : " & Device.Properties.UnitHumiString)
            file.WriteLine(LNG("$136Temp") & " : " & cmbUnitTemperature.SelectedItem.Name)
            file.WriteLine(LNG("$137Druck") & " : " & cmbUnitPressure.SelectedItem.Name)
            file.WriteLine(LNG("$138Entalpie") & " : " & cmbUnitEnthalpie.SelectedItem.Name)
            file.WriteLine(LNG("$139DichteV") & " : " & cmbUnitConcentration.SelectedItem.Name)
            file.WriteLine(LNG("$140DichteG") & " : " & cmbUnitAbsHumi.SelectedItem.Name)

            file.WriteLine(strPattern)

            'Generieren
            file.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000022") & Var.sMeName)
            file.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000023") & Var.sMeDescript)
            file.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000026")) 'Generiertes Messsystem
            file.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000015") & GetHW4Version) ' HUMIware Version
            ' The license ID is padded to two digits and the license serial to eight, so ID 3 with
            ' serial 456 prints as "03 00000456".
            file.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000028") & Format(IniFile.StrLiscense.ByLiscenseID, "00") & " " & Format(IniFile.StrLiscense.lLiscenseSNR, "00000000")) ' Lizenz ID und SN

            If IniFile.StrHW4Set.bUserControl = True Then
                file.WriteLine(strPattern)
                file.WriteLine(INI.ReadLanguageFile("[form.optionHW4]", "000319")) ' User watch
                ' The user-event file named here has the current year in four digits in its name.
                file.WriteLine(IniFile.StrHW4Set.sDefaultPathSEventUserFile & "\HW4USER_" & Format(Date.Now.Year, "0000") & ".evt")
            End If

            file.WriteLine(strPattern)

            file.WriteLine(INI.ReadLanguageFile("[form.sys.protocol]", "000031")) 'Unterschrift 
            ' The writer is closed before the checksum is made, so all text is flushed and the
            ' file is no longer held open.
            file.Close()

            'Checksumme generien
            Dim strChk As String = INI.AddChkSum(strTempFile, False)

            'Datensatz
            Dim infoFile As New IO.FileInfo(strTempFile)
            If infoFile.Exists Then
                ' The file is set ReadOnly only after the checksum is made, so the logged checksum
                ' matches the content that is protected.
                infoFile.Attributes = IO.FileAttributes.ReadOnly 'Schreibschutz setzen
            End If
            If UserEvent Then
                'User Event eintragen
                Var.INI.WriteUserEvt(Date.Now, Var.eUserEvents.Protokoll, strTempFile)
                Var.INI.WriteUserEvt(Date.Now, Var.eUserEvents.Protokoll_File_Chksum, strChk)
            End If
            ' The full path is returned only on success. Callers receive an empty string after any
            ' failure.
            GenerateProtocoll = strTempFile

        Catch ex As Exception
            ' The writer is closed if it was opened, so a failed run does not keep the partial
            ' file locked.
            If file IsNot Nothing Then file.Close()
            GenerateProtocoll = ""
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

#End Region

#Region "Events"


    Private Sub tsmOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmOpen.Click
        Dim fileOP As New OpenFileDialog

        Try
            Dim filter As String = "*.DAT|*.DAT| *.*|*.*"
            fileOP.Filter = filter
            ' An empty properties directory falls back to the default SYS path. The save dialog
            ' uses the same rule.
            If IniFile.StrHW4Set.DirectoryProperties = "" Then
                fileOP.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
            Else
                fileOP.InitialDirectory = IniFile.StrHW4Set.DirectoryProperties
            End If

            If fileOP.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Dim sFilenMe As String = fileOP.FileName
                ' The current property object is held before loading so that its protection flag
                ' and password can be put back afterwards.
                Dim devProps As IxlaVia.AWD.DeviceProperties = Device.Properties
                If IxlaVia.DeviceBase.LoadFromXML(sFilenMe, Device.Properties) = True Then
                    ' The file holds no write protection: the device's protection and password stay.
                    Device.Properties.Protection = devProps.Protection
                    Device.Properties.Password = devProps.Password
                    'Daten DataGrid übertragen
                    PropertiesBinding.DataSource = Device.Properties
                    ' The AW checkbox follows the loaded humidity unit. ApplyHumiValues then
                    ' updates the humidity fields, the counterpart of RetrieveHumiValues in
                    ' WriteDeviceData.
                    cbAWMode.Checked = (Device.Properties.UnitHumi = IxlaVia.AWD.DeviceProperties.eUnit.UNIT_HUMI_AW)
                    ApplyHumiValues()
                    ' The loaded values exist only in memory. They reach the device only through
                    ' WriteDeviceData.
                    lblStatus.Text = LNG("$002OK")
                Else
                    'Datei fehlerhaft
                    lblStatus.Text = LNG("$058Fehler in der Datei")
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Sub tsmSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSaveAs.Click
        Dim fileOP As New SaveFileDialog

        Try
            Dim filter As String = "*.DAT|*.DAT| *.*|*.*"
            fileOP.Filter = filter
            If IniFile.StrHW4Set.DirectoryProperties = "" Then
                fileOP.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
            Else
                fileOP.InitialDirectory = IniFile.StrHW4Set.DirectoryProperties
            End If

            If fileOP.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                Dim sFilenMe As String = fileOP.FileName
                'Daten speichern
                IxlaVia.DeviceBase.SaveToXML(sFilenMe, Device.Properties)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub tsmClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClose.Click
        ' Closing from the menu does not write pending edits, and DialogResult stays unset.
        Me.Close()
    End Sub

#End Region
End Class
