' Reads the full configuration and status of one measuring unit from the device and copies it into
' the controls of the system settings form. UnitReadProperties first applies the unit's port
' settings, then calls Device.ReadProperties, and only on eCODE.SUCCESS fills the controls in page
' order. Each block reads Device.Properties for configurable values and Device.StatusInfo for
' read-only facts such as firmware, probes, memory card and battery. Several controls are enabled,
' hidden or tagged according to the firmware release string. The form-level flag ComportIsUsed is
' cleared on the failure and exception paths and when no memory card is present, and a background
' thread is started to fetch free card space.
Imports IxlaVia
Imports IxlaVia.HygroLogBase

Partial Public Class frmsys
    Inherits HW4.MyBaseForm

#Region "READ DEVICE PROPERTIES"
    ''' <summary>
    ''' Returns the eCODE of the device read, or eCODE.UNDEFINED when the unit entry selected by
    ''' INI_Index is not marked available. Index selects the unit's INI entry for port settings,
    ''' title text, OPC flags and stored baud rate, while availability and the alarm-settings copy
    ''' use the form field INI_Index.
    ''' </summary>
    Public Function UnitReadProperties(ByVal Index As Integer) As eCODE
        Dim Answere As eCODE = eCODE.UNDEFINED
        Dim i As Int32
        Try
            ' Nothing is read or displayed unless this unit is flagged available; in that case
            ' Answere stays UNDEFINED and is returned as such.
            If IniFile.StrUnit(INI_Index).bAvailable = True Then
                ' Properties lesen
                SetComSettings(Index)
                ' All controls below are filled from the property and status blocks that this call
                ' loads, so it must come before any access to Device.Properties or
                ' Device.StatusInfo.
                Answere = Device.ReadProperties
                If Answere = eCODE.SUCCESS Then
                    ' The user data is one text block with one line per address field, split on
                    ' line feed. For example, three lines give an upper bound t2 of 2, so only
                    ' company, name and address are filled and the other boxes keep their previous
                    ' text.
                    Dim TmpArray() As String = Device.Properties.UserData.Split(CChar(vbLf))   ' Userdata zuweisen
                    Dim t2 As Integer = UBound(TmpArray)
                    ' The window title joins a language-file caption with the instrument name,
                    ' serial number and the unit's configured name, separated by slashes.
                    Me.Text = INI.ReadLanguageFile("[form.sys]", "000015") & " / " _
                    & Device.StatusInfo.InstrumentName _
                    & " / " & Device.StatusInfo.SerialNumber _
                    & " / " & IniFile.StrUnit(Index).sUnitsName

                    '-----------------------------------------------------------------------------------
                    '####################################################################################
                    '####  1.a) Geraeteinfo
                    '####################################################################################
                    If t2 >= 0 Then TxBCompany.Text = TmpArray(0).Trim
                    If t2 >= 1 Then TxBName.Text = TmpArray(1).Trim
                    If t2 >= 2 Then TxBAdr.Text = TmpArray(2).Trim
                    If t2 >= 3 Then TxBCip.Text = TmpArray(3).Trim
                    If t2 >= 4 Then TxBTown.Text = TmpArray(4).Trim
                    ' The country box takes the eighth line (index 7) and is checked before the
                    ' telephone line (index 5); line index 6 is not shown in any box.
                    If t2 >= 7 Then TxBCountry.Text = TmpArray(7).Trim
                    If t2 >= 5 Then TxBTel.Text = TmpArray(5).Trim
                    ChBx2.Checked = Device.Properties.LoggUserdata

                    LblResultGName.Text = Device.StatusInfo.InstrumentName
                    LblResultRelease.Text = Device.StatusInfo.FirmwareRelease
                    LblResultSnr.Text = Device.StatusInfo.SerialNumber

                    'text eingabe unter 1b)
                    txbUsertext.Text = Device.Properties.Usertext
                    ' In OPC mode, if the unit has any of its four OPC options set, the user text
                    ' is locked against editing and the unit index is kept in OpcIndex. CByte
                    ' raises an overflow for an index above 255, which lands in the Catch block.
                    If IniFile.StrHW4Set.bOpcMode = True AndAlso (IniFile.StrUnit(Index).bOpcAlert = True _
                                                            Or IniFile.StrUnit(Index).bOpcFile = True _
                                                            Or IniFile.StrUnit(Index).bOpcInfo = True _
                                                            Or IniFile.StrUnit(Index).bOpcMeasure = True) Then
                        txbUsertext.Enabled = False
                        OpcIndex = CByte(Index)
                    End If
                    lblConnectNr_result.Text = CStr(Device.StatusInfo.Address)
                    LblNewResult.Text = CStr(Device.StatusInfo.CurrentTime)
                    ' The second assignment replaces the first, so the label ends up with the long
                    ' date and long time formats joined by three spaces.
                    LblNewResult.Text = Format(Device.StatusInfo.CurrentTime, "Long date") & "   " & Format(Device.StatusInfo.CurrentTime, "Long time")
                    ' The lock state is cached in the form field DeviceLock, apart from the labels
                    ' set below.
                    DeviceLock = Device.StatusInfo.DeviceLock
                    ' Firmware releases are compared as text, character by character. For example,
                    ' "V1.3a" >= "V1.2b" holds because '3' sorts after '2' at the fourth
                    ' character, while "V1.2a" is below "V1.2b".
                    If Device.StatusInfo.FirmwareRelease >= "V1.2b" Then
                        If Device.StatusInfo.DeviceLock = False Then
                            lblDeviceLockStatus.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000016")
                            llDeviceLock.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000018")
                        Else
                            lblDeviceLockStatus.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000017")
                            llDeviceLock.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000019")
                        End If
                    Else
                        ' Older firmware has no device lock, so all three lock labels are blanked.
                        lblDeviceLock.Text = ""
                        lblDeviceLockStatus.Text = ""
                        llDeviceLock.Text = ""
                    End If

                    '####################################################################################
                    '####  1.b) PC-PROPERTIES
                    '####################################################################################
                    CBx1cTaste.Checked = Device.Properties.BuzzerAtKeyPress
                    CBx1c.SelectedIndex = Device.Properties.BuzzerFrequence
                    CBx1cSys.Checked = Device.Properties.BuzzerAtError
                    CBxAl.Checked = Device.Properties.BuzzerAtAlert

                    ' The thresholds run in ascending order and each later match overwrites the
                    ' earlier one, so the highest threshold not above the value wins. For example,
                    ' 10 passes 6 but not 12 and selects index 3. A value below 1 leaves the
                    ' current selection unchanged.
                    If Device.Properties.DisplayInterval >= 1 Then CBx1dDisp.SelectedIndex = 0
                    If Device.Properties.DisplayInterval >= 2 Then CBx1dDisp.SelectedIndex = 1
                    If Device.Properties.DisplayInterval >= 3 Then CBx1dDisp.SelectedIndex = 2
                    If Device.Properties.DisplayInterval >= 6 Then CBx1dDisp.SelectedIndex = 3
                    If Device.Properties.DisplayInterval >= 12 Then CBx1dDisp.SelectedIndex = 4
                    If Device.Properties.DisplayInterval >= 60 Then CBx1dDisp.SelectedIndex = 5
                    If Device.Properties.DisplayInterval >= 180 Then CBx1dDisp.SelectedIndex = 6
                    If Device.Properties.DisplayInterval >= 360 Then CBx1dDisp.SelectedIndex = 7
                    If Device.Properties.DisplayInterval >= 720 Then CBx1dDisp.SelectedIndex = 8

                    ' The same cascade is used as for the display interval: 0 selects index 0, and
                    ' for example 30 passes 1 and 12 but not 60 and selects index 2. A negative
                    ' value leaves the selection unchanged.
                    If Device.Properties.DisplayAutoOff = 0 Then CBx1dAutoOff.SelectedIndex = 0
                    If Device.Properties.DisplayAutoOff >= 1 Then CBx1dAutoOff.SelectedIndex = 1
                    If Device.Properties.DisplayAutoOff >= 12 Then CBx1dAutoOff.SelectedIndex = 2
                    If Device.Properties.DisplayAutoOff >= 60 Then CBx1dAutoOff.SelectedIndex = 3
                    If Device.Properties.DisplayAutoOff >= 120 Then CBx1dAutoOff.SelectedIndex = 4
                    If Device.Properties.DisplayAutoOff >= 240 Then CBx1dAutoOff.SelectedIndex = 5

                    ' Without a detected display, the title gets a second language-file text
                    ' appended and the link label is hidden.
                    If Device.StatusInfo.DisplayDetected = False Then
                        Lbl1dTitle.Text = INI.ReadLanguageFile("[form.sys1d]", "000001") & " " & INI.ReadLanguageFile("[form.sys1d]", "000002")
                        LLbl1d.Visible = False
                    Else
                        Lbl1dTitle.Text = INI.ReadLanguageFile("[form.sys1d]", "000001")
                        LLbl1d.Visible = True
                    End If
                    CBx1dHigh.SelectedIndex = Device.Properties.DisplayAccuracy
                    CBx1dVis.SelectedIndex = Device.Properties.DisplayMode
                    CBx1dTrend.Checked = Device.Properties.DisplayTrend
                    CBx1dAutoChange.Checked = Device.Properties.DisplayAutoSwitchMode

                    If Device.StatusInfo.FirmwareRelease >= "V1.3a" Then
                        ' A stored mode outside the combo list is reset to 0 in the device
                        ' properties themselves, so a later write sends 0 rather than the
                        ' out-of-range value.
                        If Device.Properties.BacklightMode >= cbBacklight.Items.Count Then Device.Properties.BacklightMode = 0
                        cbBacklight.SelectedIndex = Device.Properties.BacklightMode
                    Else
                        ' Firmware below "V1.3a" has no backlight setting, so the combo is shown
                        ' at its first entry and locked.
                        cbBacklight.SelectedIndex = 0
                        cbBacklight.Enabled = False
                    End If

                    ' Tag is 0 while the value is set from the device and back to 1 afterwards, so
                    ' code that checks the Tag can tell this load apart from a user change.
                    TrackBar1d.Tag = 0
                    ' Only values below the track bar minimum are raised to the minimum before
                    ' assignment.
                    If Device.Properties.DisplayKontrast < TrackBar1d.Minimum Then
                        TrackBar1d.Value = TrackBar1d.Minimum
                    Else
                        TrackBar1d.Value = Device.Properties.DisplayKontrast
                    End If
                    TrackBar1d.Tag = 1
                    ' The contrast percentage is the value's position within the track bar range.
                    ' For example, with a range of 10 to 50 and a value of 30, it gives 100 * 20 /
                    ' 40 = 50 %.
                    lbl1dKontrast.Text = INI.ReadLanguageFile("[form.sys1d]", "000024") & " [" & Format(100 * (TrackBar1d.Value - TrackBar1d.Minimum) / (TrackBar1d.Maximum - TrackBar1d.Minimum), "0") & " %]"

                    txtDispTempKomp.Text = Device.Properties.DisplayTempCompensation
                    txtDispProbeNr.Text = Device.Properties.DisplayProbeNr
                    ChkBx1eLedRed.Checked = Device.Properties.LedRedEnable
                    ChkBx1eLedGreen.Checked = Device.Properties.LedGreenEnable
                    rb1eHoldAlertOn.Checked = Device.Properties.LedRedHoldAlert

                    ckbEnableFlashAlert.Checked = Device.Properties.EnableFlashAlert
                    ckbEnablePowerSupplyAlert.Checked = Device.Properties.EnablePowerSupplyAlert
                    ckbEnableLowBattAlert.Checked = Device.Properties.EnableLowBattAlert

                    ChkBx1fclose1.Checked = Device.Properties.KeyDisable
                    ChkBx1fclose2.Checked = Device.Properties.KeyMenuReadOnly

                    ' The checks run in order. A unit with no stored interface address is shown as
                    ' RS485 before the port type is looked at. Then USB, TCP, the modem port, a
                    ' Bluetooth virtual port and finally plain RS232 are tried.
                    If IniFile.StrUnit(Index).sUnitInterfaceAdr = "" Then
                        lblInterfaceType.Text = "RS485"                    'keine Adresse: das Gerät ist einem Master zugeordnet
                    ElseIf Device.PortType = Communication.ePortType.USB Then   'USB 
                        lblInterfaceType.Text = "USB"
                    ElseIf Device.PortType = Communication.ePortType.TCP Then      'LanEth
                        lblInterfaceType.Text = "Ethernet (" & Device.PortAddress & ")"
                        ' The Tag marks the baud-rate combo as belonging to an Ethernet
                        ' connection.
                        cbBaudrate.Tag = "EthernetMaster"
                    ElseIf IniFile.StrHW4Set.ModemStatus And Val(Device.PortAddress) = IniFile.StrHW4Set.ModemPort Then
                        lblInterfaceType.Text = "Modem (COM" & Device.PortAddress & ")"
                        cbBaudrate.Enabled = False
                    ElseIf Var.INI.IsBluetooth(Val(Device.PortAddress)) Then
                        lblInterfaceType.Text = "Bluetooth  (Virtual COM" & Device.PortAddress & ")"
                        cbBaudrate.Enabled = False
                    Else
                        lblInterfaceType.Text = "RS232 (COM" & Device.PortAddress & ")"
                    End If
                    ' Only device baud codes 4 and 6 map to combo entries 0 and 1. Over TCP, the
                    ' matching rate text is also written back into the unit's INI record. Any
                    ' other code leaves the combo empty and disabled.
                    If Device.Properties.UartBaudrate = 4 Then
                        cbBaudrate.SelectedIndex = 0
                        If Device.PortType = Communication.ePortType.TCP Then
                            IniFile.StrUnit(Index).sUnitBaudrate = "19200"
                        End If
                    ElseIf Device.Properties.UartBaudrate = 6 Then
                        cbBaudrate.SelectedIndex = 1
                        If Device.PortType = Communication.ePortType.TCP Then
                            IniFile.StrUnit(Index).sUnitBaudrate = "57600"
                        End If
                    Else
                        cbBaudrate.SelectedIndex = -1
                        cbBaudrate.Enabled = False
                    End If
                    ' The serial numbers of the device's first seven probe slots (0 to 6) are
                    ' copied into the unit's alarm-settings table, which therefore needs at least
                    ' seven entries.
                    For i = 0 To 6 Step 1
                        Var.StrMyUnitDB(INI_Index).AlarmSettings(i).SerialNumber = Device.StatusInfo.Probe(i).SerialNumber
                    Next
                    ' Fuehler1
                    lblFtype_1_Answere.Text = INI.ReadLanguageFile("[Probe.type]", Device.StatusInfo.Probe(0).ProbeType)
                    ' A HYGROCLIP probe shows serial number and version. The adjustment date row
                    ' is shown only when the second character of the version string has a numeric
                    ' value from 2 to 8. For example, '4' gives 4 and shows the row, while '9' or
                    ' a letter (Val gives 0) hides it.
                    If Device.StatusInfo.Probe(0).ProbeType = eProbeType.HYGROCLIP Then
                        lblFSnr_1.Visible = True
                        lblFSnr_1_Answere.Text = Format(Device.StatusInfo.Probe(0).SerialNumber, "") & " / " & Device.StatusInfo.Probe(0).Version
                        If Val(Device.StatusInfo.Probe(0).Version(1)) >= 2 And Val(Device.StatusInfo.Probe(0).Version(1)) < 9 Then ' kapazitiv
                            lblFjus_1.Visible = True
                            lblFjus_1_Answere.Text = Format(Device.StatusInfo.Probe(0).LastAdjustDate, "d") & " / " & Format(Device.StatusInfo.Probe(0).LastAdjustId, "")
                        Else
                            lblFjus_1.Visible = False
                            lblFjus_1_Answere.Text = ""
                        End If
                    ElseIf Device.StatusInfo.Probe(0).ProbeType = eProbeType.PT100 Then 'Pt100
                        lblFjus_1.Visible = False
                        lblFjus_1_Answere.Text = ""
                        lblFSnr_1.Visible = True
                        lblFSnr_1_Answere.Text = Format(Device.StatusInfo.Probe(0).SerialNumber, "") & " / " & Device.StatusInfo.Probe(0).Version
                    Else
                        lblFSnr_1.Visible = False
                        lblFSnr_1_Answere.Text = ""
                        lblFjus_1.Visible = False
                        lblFjus_1_Answere.Text = ""
                    End If
                    ' The calculation and pressure-source codes are used directly as combo
                    ' indices, so their order must match the combo item lists.
                    CBxCalc_1.SelectedIndex = Device.Properties.Probe(0).Calc
                    CBxPress_1.SelectedIndex = Device.Properties.Probe(0).PressSource
                    TxBKonst_1.Text = Device.Properties.Probe(0).PressureConst
                    TxFName_1.Text = Device.Properties.Probe(0).Description

                    ' Each probe has three alert groups, each with an enable flag, high limit, low
                    ' limit and hysteresis, bound to the H, T and C rows.
                    CBxH_1.Checked = Device.Properties.Probe(0).Alert1Enable
                    TxBHH_1.Text = Device.Properties.Probe(0).Alert1High
                    TxBLH_1.Text = Device.Properties.Probe(0).Alert1Low
                    TxBHyH_1.Text = Device.Properties.Probe(0).Alert1Hysterese
                    CBxT_1.Checked = Device.Properties.Probe(0).Alert2Enable
                    TxBHT_1.Text = Device.Properties.Probe(0).Alert2High
                    TxBLT_1.Text = Device.Properties.Probe(0).Alert2Low
                    TxBHyT_1.Text = Device.Properties.Probe(0).Alert2Hysterese
                    CBxC_1.Checked = Device.Properties.Probe(0).Alert3Enable
                    TxBHC_1.Text = Device.Properties.Probe(0).Alert3High
                    TxBLC_1.Text = Device.Properties.Probe(0).Alert3Low
                    TxBHyC_1.Text = Device.Properties.Probe(0).Alert3Hysterese

                    ' Fuehler2
                    lblFtype_2_Answere.Text = INI.ReadLanguageFile("[Probe.type]", Device.StatusInfo.Probe(1).ProbeType)
                    ' The second probe uses the same display rules as the first, applied to probe
                    ' slot 1 and its own controls.
                    If Device.StatusInfo.Probe(1).ProbeType = eProbeType.HYGROCLIP Then
                        lblFSnr_2.Visible = True
                        lblFSnr_2_Answere.Text = Format(Device.StatusInfo.Probe(1).SerialNumber, "") & " / " & Device.StatusInfo.Probe(1).Version
                        If Val(Device.StatusInfo.Probe(1).Version(1)) >= 2 And Val(Device.StatusInfo.Probe(1).Version(1)) < 9 Then ' kapazitiv
                            lblFjus_2.Visible = True
                            lblFjus_2_Answere.Text = Format(Device.StatusInfo.Probe(1).LastAdjustDate, "d") & " / " & Format(Device.StatusInfo.Probe(1).LastAdjustId, "")
                        Else
                            lblFjus_2.Visible = False
                            lblFjus_2_Answere.Text = ""
                        End If
                    ElseIf Device.StatusInfo.Probe(1).ProbeType = eProbeType.PT100 Then 'Pt100
                        lblFjus_2.Visible = False
                        lblFjus_2_Answere.Text = ""
                        lblFSnr_2.Visible = True
                        lblFSnr_2_Answere.Text = Format(Device.StatusInfo.Probe(1).SerialNumber, "") & " / " & Device.StatusInfo.Probe(1).Version
                    Else
                        lblFSnr_2.Visible = False
                        lblFjus_2.Visible = False
                        lblFSnr_2_Answere.Text = ""
                        lblFjus_2_Answere.Text = ""
                    End If
                    CBxCalc_2.SelectedIndex = Device.Properties.Probe(1).Calc
                    CBxPress_2.SelectedIndex = Device.Properties.Probe(1).PressSource
                    TxBKonst_2.Text = Device.Properties.Probe(1).PressureConst
                    TxFName_2.Text = Device.Properties.Probe(1).Description

                    CBxH_2.Checked = Device.Properties.Probe(1).Alert1Enable
                    TxBHH_2.Text = Device.Properties.Probe(1).Alert1High
                    TxBLH_2.Text = Device.Properties.Probe(1).Alert1Low
                    TxBHyH_2.Text = Device.Properties.Probe(1).Alert1Hysterese
                    CBxT_2.Checked = Device.Properties.Probe(1).Alert2Enable
                    TxBHT_2.Text = Device.Properties.Probe(1).Alert2High
                    TxBLT_2.Text = Device.Properties.Probe(1).Alert2Low
                    TxBHyT_2.Text = Device.Properties.Probe(1).Alert2Hysterese
                    CBxC_2.Checked = Device.Properties.Probe(1).Alert3Enable
                    TxBHC_2.Text = Device.Properties.Probe(1).Alert3High
                    TxBLC_2.Text = Device.Properties.Probe(1).Alert3Low
                    TxBHyC_2.Text = Device.Properties.Probe(1).Alert3Hysterese

                    ' Fuehler3
                    lblFtype_3_Answere.Text = INI.ReadLanguageFile("[Probe.type]", Device.StatusInfo.Probe(2).ProbeType)
                    ' The third probe uses the same display rules again, applied to probe slot 2.
                    If Device.StatusInfo.Probe(2).ProbeType = eProbeType.HYGROCLIP Then
                        lblFSnr_3.Visible = True
                        lblFSnr_3_Answere.Text = Format(Device.StatusInfo.Probe(2).SerialNumber, "") & " / " & Device.StatusInfo.Probe(2).Version
                        If Val(Device.StatusInfo.Probe(2).Version(1)) >= 2 And Val(Device.StatusInfo.Probe(2).Version(1)) < 9 Then ' kapazitiv
                            lblFjus_3.Visible = True
                            lblFjus_3_Answere.Text = Format(Device.StatusInfo.Probe(2).LastAdjustDate, "d") & " / " & Format(Device.StatusInfo.Probe(2).LastAdjustId, "")
                        Else
                            lblFjus_3.Visible = False
                            lblFjus_3_Answere.Text = ""
                        End If
                    ElseIf Device.StatusInfo.Probe(2).ProbeType = eProbeType.PT100 Then 'Pt100
                        lblFjus_3.Visible = False
                        lblFjus_3_Answere.Text = ""
                        lblFSnr_3.Visible = True
                        lblFSnr_3_Answere.Text = Format(Device.StatusInfo.Probe(2).SerialNumber, "") & " / " & Device.StatusInfo.Probe(2).Version
                    Else
                        lblFSnr_3.Visible = False
                        lblFjus_3.Visible = False
                        lblFSnr_3_Answere.Text = ""
                        lblFjus_3_Answere.Text = ""
                    End If
                    CBxCalc_3.SelectedIndex = Device.Properties.Probe(2).Calc
                    CBxPress_3.SelectedIndex = Device.Properties.Probe(2).PressSource
                    TxBKonst_3.Text = Device.Properties.Probe(2).PressureConst
                    TxFName_3.Text = Device.Properties.Probe(2).Description

                    CBxH_3.Checked = Device.Properties.Probe(2).Alert1Enable
                    TxBHH_3.Text = Device.Properties.Probe(2).Alert1High
                    TxBLH_3.Text = Device.Properties.Probe(2).Alert1Low
                    TxBHyH_3.Text = Device.Properties.Probe(2).Alert1Hysterese
                    CBxT_3.Checked = Device.Properties.Probe(2).Alert2Enable
                    TxBHT_3.Text = Device.Properties.Probe(2).Alert2High
                    TxBLT_3.Text = Device.Properties.Probe(2).Alert2Low
                    TxBHyT_3.Text = Device.Properties.Probe(2).Alert2Hysterese
                    CBxC_3.Checked = Device.Properties.Probe(2).Alert3Enable
                    TxBHC_3.Text = Device.Properties.Probe(2).Alert3High
                    TxBLC_3.Text = Device.Properties.Probe(2).Alert3Low
                    TxBHyC_3.Text = Device.Properties.Probe(2).Alert3Hysterese

                    ' OPTION FW-Version
                    If Device.StatusInfo.OptionType <> eOptionType.None_ Then
                        lblOptFwTxt.Text = INI.ReadLanguageFile("[form.sys1b]", "000003")
                        lblOptSerTxt.Text = INI.ReadLanguageFile("[form.sys1b]", "000004")
                        lblOptFw.Text = Device.StatusInfo.OptionFWRelease
                        lblOptSer.Text = Device.StatusInfo.OptionSerialNumber
                    End If
                    ' Option Relais
                    If Device.StatusInfo.OptionType = eOptionType.OPTION_RELAIS Or IniFile.StrUnit(INI_Index).bSeeRelais1 = True Then
                        If IniFile.StrUnit(INI_Index).bSeeRelais1 = True Then TrvSYS.Nodes(11).Nodes.Add(INI.ReadLanguageFile("[form.sys1r]", "000031"))
                    End If
                    If Device.StatusInfo.OptionType = eOptionType.OPTION_RELAIS Or IniFile.StrUnit(INI_Index).bSeeRelais2 = True Then
                        If IniFile.StrUnit(INI_Index).bSeeRelais2 = True Then TrvSYS.Nodes(11).Nodes.Add(INI.ReadLanguageFile("[form.sys1r]", "000032"))
                    End If

                    ' Option Fuehler
                    OptionProbe(0).ShowData(Device.Properties.Probe(eInput.OPTION1), Device.StatusInfo.Probe(eInput.OPTION1))
                    OptionProbe(1).ShowData(Device.Properties.Probe(eInput.OPTION2), Device.StatusInfo.Probe(eInput.OPTION2))
                    OptionProbe(2).ShowData(Device.Properties.Probe(eInput.OPTION3), Device.StatusInfo.Probe(eInput.OPTION3))
                    OptionProbe(3).ShowData(Device.Properties.Probe(eInput.OPTION4), Device.StatusInfo.Probe(eInput.OPTION4))

                    ' The first digital input's description, enable flag and alert selection come
                    ' from the INPUT1 entry, with Alert1High used as a combo index.
                    txtInput1.Text = Device.Properties.Probe(eInput.INPUT1).Description
                    ckbInput1Enable.Checked = Device.Properties.Probe(eInput.INPUT1).Alert1Enable
                    cbDIAlert1.SelectedIndex = Device.Properties.Probe(eInput.INPUT1).Alert1High

                    ' The second enable/alert pair is also filled from the INPUT1 entry, using its
                    ' Alert2 fields.
                    ckbInput2Enable.Checked = Device.Properties.Probe(eInput.INPUT1).Alert2Enable
                    cbDIAlert2.SelectedIndex = Device.Properties.Probe(eInput.INPUT1).Alert2High

                    '----------------------------------------------------------------------------------------
                    TxBHH_1.Enabled = CBxH_1.Checked
                    TxBLH_1.Enabled = CBxH_1.Checked
                    TxBHyH_1.Enabled = CBxH_1.Checked
                    TxBHH_2.Enabled = CBxH_2.Checked
                    TxBLH_2.Enabled = CBxH_2.Checked
                    TxBHyH_2.Enabled = CBxH_2.Checked
                    TxBHH_3.Enabled = CBxH_3.Checked
                    TxBLH_3.Enabled = CBxH_3.Checked
                    TxBHyH_3.Enabled = CBxH_3.Checked
                    TxBHT_1.Enabled = CBxT_1.Checked
                    TxBLT_1.Enabled = CBxT_1.Checked
                    TxBHyT_1.Enabled = CBxT_1.Checked
                    TxBHT_2.Enabled = CBxT_2.Checked
                    TxBLT_2.Enabled = CBxT_2.Checked
                    TxBHyT_2.Enabled = CBxT_2.Checked
                    TxBHT_3.Enabled = CBxT_3.Checked
                    TxBLT_3.Enabled = CBxT_3.Checked
                    TxBHyT_3.Enabled = CBxT_3.Checked
                    TxBHC_1.Enabled = CBxC_1.Checked
                    TxBLC_1.Enabled = CBxC_1.Checked
                    TxBHyC_1.Enabled = CBxC_1.Checked
                    TxBHC_2.Enabled = CBxC_2.Checked
                    TxBLC_2.Enabled = CBxC_2.Checked
                    TxBHyC_2.Enabled = CBxC_2.Checked
                    TxBHC_3.Enabled = CBxC_3.Checked
                    TxBLC_3.Enabled = CBxC_3.Checked
                    TxBHyC_3.Enabled = CBxC_3.Checked

                    '----------------------------------------------------------------------------------------
                    '####  1.e) Logging
                    RBt1i1.Checked = False 'Zyklisches Loggen 
                    RBt1i2.Checked = False 'Alarm Triggered Loggen
                    If Device.Properties.LoggfileMode = eLOGGFILE_MODE.CYCLE Then
                        RBt1i1.Checked = True
                        RBt1i2.Checked = False
                    Else
                        RBt1i1.Checked = False
                        RBt1i2.Checked = True
                    End If
                    ' A value of 0 means old files are kept; any other value is the maximum file
                    ' count, shown in the text box that appears only in that case.
                    If Device.Properties.DeleteOldFiles = 0 Then
                        ckbDeleteOldFiles.Checked = False
                        txtMaxLogFiles.Visible = False
                        lblMaxLogFiles.Visible = False
                    Else
                        ckbDeleteOldFiles.Checked = True
                        txtMaxLogFiles.Visible = True
                        txtMaxLogFiles.Text = Device.Properties.DeleteOldFiles
                        lblMaxLogFiles.Visible = True
                    End If

                    ' Memory Card
                    If Device.StatusInfo.CF_Status = True Then
                        lbl1iTitle.Text = INI.ReadLanguageFile("[form.sys1i]", "000001")
                        lbl1iSerieNr_Answere.Text = Device.StatusInfo.CF_Serial
                        lbl1iMemMAX_result.Text = Format(Device.StatusInfo.CF_Size / 1048576, "0.00") & "MB"
                        lbl1iMem_rest_result.Text = " ?? MB"
                        lbl1iMem_result.Text = "?? MB"
                        lblMemVis.Text = INI.ReadLanguageFile("[form.sys1i]", "000008") & ":  ??%"
                        Dim t As New System.Threading.Thread(AddressOf GetFreeCFSpace)
                        t.Name = "CF Thread"
                        t.Start()
                    Else
                        ' Only in the no-card branch is ComportIsUsed cleared here. All memory
                        ' labels show dashes and the memory bar is reset to 0 of 100.
                        ComportIsUsed = False
                        lbl1iTitle.Text = INI.ReadLanguageFile("[form.sys1i]", "000001") & " " & INI.ReadLanguageFile("[form.sys1i]", "000002")
                        lblMemVis.Text = INI.ReadLanguageFile("[form.sys1i]", "000008")
                        lbl1iSerieNr_Answere.Text = "---"
                        lbl1iMemMAX_result.Text = "---"
                        lbl1iMem_rest_result.Text = "---"
                        lbl1iMem_result.Text = "---"
                        PBar1i.Minimum = 0
                        PBar1i.Maximum = 100
                        PBar1i.Value = 0
                    End If

                    ' Batterie
                    CBx1j.SelectedIndex = Device.Properties.BattTyp
                    If Device.Properties.BattTyp = IxlaVia.HygroLogNT.tsProperties.eBattTyp.Batterie Then
                        PBar1j.Minimum = 6500
                        PBar1j.Maximum = 9000
                    Else
                        If Device.StatusInfo.AccuCharge = False Then
                            PBar1j.Minimum = 8000
                            PBar1j.Maximum = 10000
                        Else
                            PBar1j.Minimum = 8500
                            PBar1j.Maximum = 10500
                        End If
                    End If
                    ' The reported voltage is clamped into the bar range before display. For
                    ' example, in the 6500 to 9000 range, a reading of 7750 is shown as is, and a
                    ' reading of 6000 is shown as 6500.
                    If Device.StatusInfo.BatteryVoltage > PBar1j.Maximum Then
                        PBar1j.Value = PBar1j.Maximum
                    ElseIf Device.StatusInfo.BatteryVoltage > PBar1j.Minimum Then
                        PBar1j.Value = Device.StatusInfo.BatteryVoltage
                    Else
                        PBar1j.Value = PBar1j.Minimum
                    End If
                    ' The charge percentage is the clamped value's position in the range. For
                    ' example, 7750 in 6500 to 9000 gives 100 * 1250 / 2500 = 50 %.
                    lblVis1j.Text = INI.ReadLanguageFile("[form.sys1j]", "000009") & " " & Format(100 * (PBar1j.Value - PBar1j.Minimum) / (PBar1j.Maximum - PBar1j.Minimum), "0") & " %"
                    If Device.StatusInfo.PowerSupplyDetected = True Then
                        lbl1jExPower_answere.Text = INI.ReadLanguageFile("[form.sys1j]", "000014")
                    Else
                        lbl1jExPower_answere.Text = INI.ReadLanguageFile("[form.sys1j]", "000015")
                    End If

                    ' Datum+Uhrzeit
                    cmb1kData.SelectedIndex = Device.Properties.DateFormat
                    lbl1kTime_result.Text = INI.ReadLanguageFile("[form.sys1k]", "000010").Trim 'zeit format
                    ' The time format text from the language file has its spaces turned into
                    ' colons. For example, "hh mm ss" becomes "hh:mm:ss".
                    lbl1kTime_result.Text = lbl1kTime_result.Text.Replace(" ", ":")       'Replaces all occurrences of space

                    ' Index 0 is the default. Only "/" and "-" select entries 1 and 2, so any
                    ' other separator shows as entry 0.
                    cb1kchardata_result.SelectedIndex = 0
                    If Device.Properties.DateSeparator = "/" Then cb1kchardata_result.SelectedIndex = 1
                    If Device.Properties.DateSeparator = "-" Then cb1kchardata_result.SelectedIndex = 2
                    lbl1kcharTime_result.Text = Device.Properties.TimeSeparator

                    ' Table Units
                    cmbUnitHumidity.SelectedIndex = Device.Properties.UnitHumidity - 1
                    cmbUnitTemperature.SelectedIndex = Device.Properties.UnitTemperature - 3
                    cmbUnitPressure.SelectedIndex = Device.Properties.UnitPressure - 5
                    cmbUnitEnthalpie.SelectedIndex = Device.Properties.UnitEnthalpie - 8
                    cmbUnitAbsHumi.SelectedIndex = Device.Properties.UnitAbsHumi - 12
                    cmbUnitConcentration.SelectedIndex = Device.Properties.UnitConcentration - 10
                    lbl1kUnitH_result.Text = Device.Properties.UnitHumidityString

                    ' Decimals Separator
                    cb1kDecimalSeparator.SelectedIndex = 0
                    If Device.Properties.DecimalSeparator = "," Then cb1kDecimalSeparator.SelectedIndex = 1

                    ' Relais
                    Relais1.SetProperties(Device.Properties.Relais(eRELAIS.RELAIS1))
                    Relais2.SetProperties(Device.Properties.Relais(eRELAIS.RELAIS2))

                    ' For firmware below "V1.2a", compared as text, the relay and alert controls
                    ' are tagged "FW-INVALID". The tags are only set here and never cleared, so a
                    ' later read of newer firmware in the same form keeps them.
                    If Device.StatusInfo.FirmwareRelease < "V1.2a" Then
                        Relais1.Tag = "FW-INVALID"
                        Relais2.Tag = "FW-INVALID"
                        ckbEnableFlashAlert.Tag = "FW-INVALID"
                        ckbEnablePowerSupplyAlert.Tag = "FW-INVALID"
                        ckbEnableLowBattAlert.Tag = "FW-INVALID"
                        ckbInput1Enable.Tag = "FW-INVALID"
                        ckbInput2Enable.Tag = "FW-INVALID"
                        cbDIAlert1.Tag = "FW-INVALID"
                        cbDIAlert2.Tag = "FW-INVALID"
                        ckbDeleteOldFiles.Tag = "FW-INVALID"
                    End If
                    ' The cursor is reset to default only on the success path.
                    Me.Cursor = Cursors.Default
                Else ' SerialPort geöffnet und keine Antwort -> Geräteabgesteckt etc.
                    UnitReadProperties = Answere
                    ComportIsUsed = False
                    Exit Function
                End If
            End If
            ' Reached on success, or when the unit is not available, in which case UNDEFINED is
            ' returned.
            UnitReadProperties = Answere
        Catch ex As Exception
            ' An exception is logged with its stack trace and ComportIsUsed is cleared. The
            ' function then returns its default value rather than Answere, because the assignment
            ' above is skipped.
            Var.Event_Logg(ex.Message, ex.StackTrace)
            ComportIsUsed = False
        End Try
    End Function
#End Region

End Class
