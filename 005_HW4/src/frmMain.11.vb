' Reads the alarm thresholds stored in a connected unit and caches them in Var.StrMyUnitDB(Index),
' which other code reads. ReadAlarmSettings picks a branch from the unit's device ID character
' and, for some IDs, the numeric unit type in IniFile.StrUnit(Index). Each branch asks the device
' for its properties over its own protocol, or does a table lookup, and copies the values into
' fixed slots of the cached arrays. A read happens only when the cached array is still Nothing or
' Refresh is True. A failed read leaves the old cache in place, and any exception is logged rather
' than passed to the caller.
Imports IxlaVia
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Index must be valid for Var.StrMyUnitDB, and for IniFile.StrUnit in the branches that test
    ''' the unit type. ComSettings is passed only to the Cmd and Flex reads. Every other device
    ''' object gets its port from the matching form's Set…PortSettings call. Each cached slot holds
    ''' up to three alarm sets, and each set has a Low, High, Hysterese and Enable field.
    ''' </summary>
    Private Sub ReadAlarmSettings(ByVal ComSettings As Protocol.tsCommSettings, ByVal Index As Integer, ByVal Refresh As Boolean)
        ' All exceptions are caught below, including a bad Index, a CUInt overflow or a device
        ' object error. So a caller never sees a failure, only a cache that was not updated or was
        ' only partly filled.
        Try
            ' The If/ElseIf chain is checked in order, and the first match wins. The order matters
            ' for "H" and "P". Type 8x "H" and type 23 "P" go to the HP23 branch, and type 78 "H"
            ' goes to the HM77 branch. Any other "H" and type 22 "P" go to the HF5 branch. Every
            ' other "P" falls through to the final Else.
            If Var.StrMyUnitDB(Index).MyData.DeviceID = "L" Or Var.StrMyUnitDB(Index).MyData.DeviceID = "K" Then
                ' This is the cache guard used in almost every branch. When settings already exist
                ' and Refresh is False, no device traffic happens. VB's Or evaluates both
                ' operands, which is harmless here because both are plain reads.
                If Var.StrMyUnitDB(Index).AlarmSettings Is Nothing Or Refresh = True Then
                    Dim ProbeIndex As Integer
                    Dim CmdProperties As Command.tsProperties
                    Dim CmdStatus As Command.tsStatus
                    ' On any result other than NoError the If body is skipped. The previous
                    ' AlarmSettings and LogicAlarmSettings then stay as they were, which can still
                    ' be Nothing.
                    If Cmd.ReadProperties(ComSettings, Var.StrMyUnitDB(Index).MyData.DeviceID, CByte(Var.StrMyUnitDB(Index).MyData.Address), CmdProperties, CmdStatus) = Cmd.eCommError.NoError Then

                        ' ReDim without Preserve replaces the array, so every field of every slot
                        ' starts at its default before being filled. The bound 6 gives seven
                        ' slots, 0 to 6, one per probe index read below.
                        ReDim Var.StrMyUnitDB(Index).AlarmSettings(6)
                        For ProbeIndex = 0 To 6

                            ' A serial of -1 is shown as "?", and any other value is formatted as
                            ' text.
                            If CmdStatus.Probe(ProbeIndex).SerialNumber = -1 Then
                                Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).SerialNumber = "?"
                            Else
                                ' The "0000000000" format zero-pads to ten digits, so 12345 is
                                ' stored as "0000012345". The "D" branch uses CStr instead and
                                ' would store "12345".
                                Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).SerialNumber = Format(CmdStatus.Probe(ProbeIndex).SerialNumber, "0000000000")
                            End If

                            ' Only probe indexes 3 to 6 have their type checked. Slots 0 to 2 keep
                            ' IsAnalogProbe False from the ReDim. A probe counts as analog when
                            ' its type is either ANALOG or PRESSURE.
                            If ProbeIndex > 2 Then Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).IsAnalogProbe = (CmdProperties.Probe(ProbeIndex).ProbeType = Command.eProbeType.ANALOG Or CmdProperties.Probe(ProbeIndex).ProbeType = Command.eProbeType.PRESSURE)

                            ' The three alert sets of each probe map one to one onto sets 1, 2 and
                            ' 3 of its slot.
                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Low1 = CmdProperties.Probe(ProbeIndex).Alert1Low
                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).High1 = CmdProperties.Probe(ProbeIndex).Alert1High
                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Hysterese1 = CmdProperties.Probe(ProbeIndex).Alert1Hysterese
                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Enable1 = CmdProperties.Probe(ProbeIndex).Alert1Enable

                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Low2 = CmdProperties.Probe(ProbeIndex).Alert2Low
                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).High2 = CmdProperties.Probe(ProbeIndex).Alert2High
                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Hysterese2 = CmdProperties.Probe(ProbeIndex).Alert2Hysterese
                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Enable2 = CmdProperties.Probe(ProbeIndex).Alert2Enable

                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Low3 = CmdProperties.Probe(ProbeIndex).Alert3Low
                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).High3 = CmdProperties.Probe(ProbeIndex).Alert3High
                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Hysterese3 = CmdProperties.Probe(ProbeIndex).Alert3Hysterese
                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Enable3 = CmdProperties.Probe(ProbeIndex).Alert3Enable
                        Next

                        ' Probe index 7 of the properties is not copied into AlarmSettings. Its
                        ' Alert1 and Alert2 values fill the two LogicAlarmSettings entries
                        ' instead.
                        ReDim Var.StrMyUnitDB(Index).LogicAlarmSettings(1)
                        Var.StrMyUnitDB(Index).LogicAlarmSettings(0).Enable = CmdProperties.Probe(7).Alert1Enable
                        ' CInt rounds to the nearest even number on .5 ties, so an Alert1High of
                        ' 1.0 becomes 1 and 0.5 becomes 0.
                        Var.StrMyUnitDB(Index).LogicAlarmSettings(0).Value = CInt(CmdProperties.Probe(7).Alert1High)
                        Var.StrMyUnitDB(Index).LogicAlarmSettings(1).Enable = CmdProperties.Probe(7).Alert2Enable
                        Var.StrMyUnitDB(Index).LogicAlarmSettings(1).Value = CInt(CmdProperties.Probe(7).Alert2High)
                    End If
                End If
                ' This call sits outside the cache guard, so it runs on every call for "L" and "K"
                ' units, even when no read took place or the read failed.
                Call RefreshProbeSerialnumber(Index)
            ElseIf Var.StrMyUnitDB(Index).MyData.DeviceID = "D" Then
                ' This branch follows the same pattern as "L" and "K", but uses the
                ' Cmd.ReadDigiInterface read and only two probe slots. It has no analog flag and
                ' no logic alarms.
                If Var.StrMyUnitDB(Index).AlarmSettings Is Nothing Or Refresh = True Then
                    Dim ProbeIndex As Integer
                    Dim DigiProperties As frmDigiInterface.tsProperties
                    Dim DigiStatus As frmDigiInterface.tsStatus
                    ' The device ID is passed as the fixed character "D"c rather than taken from
                    ' MyData.
                    If Cmd.ReadDigiInterface(ComSettings, "D"c, CByte(Var.StrMyUnitDB(Index).MyData.Address), DigiProperties, DigiStatus) = Cmd.eCommError.NoError Then
                        ' The bound 1 gives two slots, 0 and 1, matching the loop below.
                        ReDim Var.StrMyUnitDB(Index).AlarmSettings(1)
                        For ProbeIndex = 0 To 1

                            If DigiStatus.Probe(ProbeIndex).SerialNumber = -1 Then
                                Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).SerialNumber = "?"
                            Else
                                ' The number is stored without padding, so 12345 stays "12345" and
                                ' -1 still becomes "?".
                                Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).SerialNumber = CStr(DigiStatus.Probe(ProbeIndex).SerialNumber)
                            End If


                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Low1 = DigiProperties.Probe(ProbeIndex).Alert1Low
                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).High1 = DigiProperties.Probe(ProbeIndex).Alert1High
                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Hysterese1 = DigiProperties.Probe(ProbeIndex).Alert1Hysterese
                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Enable1 = DigiProperties.Probe(ProbeIndex).Alert1Enable

                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Low2 = DigiProperties.Probe(ProbeIndex).Alert2Low
                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).High2 = DigiProperties.Probe(ProbeIndex).Alert2High
                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Hysterese2 = DigiProperties.Probe(ProbeIndex).Alert2Hysterese
                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Enable2 = DigiProperties.Probe(ProbeIndex).Alert2Enable

                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Low3 = DigiProperties.Probe(ProbeIndex).Alert3Low
                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).High3 = DigiProperties.Probe(ProbeIndex).Alert3High
                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Hysterese3 = DigiProperties.Probe(ProbeIndex).Alert3Hysterese
                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Enable3 = DigiProperties.Probe(ProbeIndex).Alert3Enable
                        Next

                    End If
                End If
                Call RefreshProbeSerialnumber(Index)
            ElseIf Var.StrMyUnitDB(Index).MyData.DeviceID = "A" Then


                ' This branch fills RelaisAlarmSettings and LogicAlarmSettings only. Its cache
                ' guard tests RelaisAlarmSettings, and AlarmSettings is left untouched for "A"
                ' units.
                If Var.StrMyUnitDB(Index).RelaisAlarmSettings Is Nothing Or Refresh = True Then
                    Dim ProbeIndex As Integer

                    Dim Properties As frmAlarmCard2.tsAlarmConfig
                    If Cmd.ReadAlarmConfig(ComSettings, "A"c, CByte(Var.StrMyUnitDB(Index).MyData.Address), Properties) = Cmd.eCommError.NoError Then
                        ' There are four relay entries, 0 to 3. Each copies an enable flag and a
                        ' value from the matching position in the alarm config.
                        ReDim Var.StrMyUnitDB(Index).RelaisAlarmSettings(3)
                        For ProbeIndex = 0 To 3
                            Var.StrMyUnitDB(Index).RelaisAlarmSettings(ProbeIndex).Enable = Properties.RelaisAlertEnable(ProbeIndex)
                            Var.StrMyUnitDB(Index).RelaisAlarmSettings(ProbeIndex).Value = Properties.RelaisAlert(ProbeIndex)
                        Next

                        ' There are two logic entries, 0 and 1, one per input, taken from the
                        ' InputAlert arrays of the same config.
                        ReDim Var.StrMyUnitDB(Index).LogicAlarmSettings(1)
                        For ProbeIndex = 0 To 1
                            Var.StrMyUnitDB(Index).LogicAlarmSettings(ProbeIndex).Enable = Properties.InputAlertEnable(ProbeIndex)
                            Var.StrMyUnitDB(Index).LogicAlarmSettings(ProbeIndex).Value = Properties.InputAlert(ProbeIndex)
                        Next
                    End If
                End If
            ElseIf Var.StrMyUnitDB(Index).MyData.DeviceID = "S" Then
                ' A single read of the HygroStat config provides one slot.
                If Var.StrMyUnitDB(Index).AlarmSettings Is Nothing Or Refresh = True Then
                    Dim HygroStatProperties As frmHygroStat.tsIM_Config
                    If Cmd.ReadHygroStat(ComSettings, "S"c, CByte(Var.StrMyUnitDB(Index).MyData.Address), HygroStatProperties) = Cmd.eCommError.NoError Then
                        ' The bound 0 gives exactly one slot.
                        ReDim Var.StrMyUnitDB(Index).AlarmSettings(0)



                        ' The probe's SNR is converted with CStr and has no "?" case, unlike the
                        ' "L", "K" and "D" branches.
                        Var.StrMyUnitDB(Index).AlarmSettings(0).SerialNumber = CStr(HygroStatProperties.Probe.SNR)

                        ' The H fields of the probe go to set 1, the T fields to set 2 and the C
                        ' fields to set 3, following the suffixes of the property names.
                        Var.StrMyUnitDB(Index).AlarmSettings(0).Low1 = HygroStatProperties.Probe.AlertHDown
                        Var.StrMyUnitDB(Index).AlarmSettings(0).High1 = HygroStatProperties.Probe.AlertHUp
                        Var.StrMyUnitDB(Index).AlarmSettings(0).Hysterese1 = HygroStatProperties.Probe.AlertHHys
                        Var.StrMyUnitDB(Index).AlarmSettings(0).Enable1 = HygroStatProperties.Probe.AlertHumi

                        Var.StrMyUnitDB(Index).AlarmSettings(0).Low2 = HygroStatProperties.Probe.AlertTDown
                        Var.StrMyUnitDB(Index).AlarmSettings(0).High2 = HygroStatProperties.Probe.AlertTUp
                        Var.StrMyUnitDB(Index).AlarmSettings(0).Hysterese2 = HygroStatProperties.Probe.AlertTHys
                        Var.StrMyUnitDB(Index).AlarmSettings(0).Enable2 = HygroStatProperties.Probe.AlertTemp

                        Var.StrMyUnitDB(Index).AlarmSettings(0).Low3 = HygroStatProperties.Probe.AlertCDown
                        Var.StrMyUnitDB(Index).AlarmSettings(0).High3 = HygroStatProperties.Probe.AlertCUp
                        Var.StrMyUnitDB(Index).AlarmSettings(0).Hysterese3 = HygroStatProperties.Probe.AlertCHys
                        Var.StrMyUnitDB(Index).AlarmSettings(0).Enable3 = HygroStatProperties.Probe.AlertCalc
                    End If
                End If
                Call RefreshProbeSerialnumber(Index)
            ElseIf ((Var.StrMyUnitDB(Index).MyData.DeviceID = "P" And Val(IniFile.StrUnit(Index).sUnitType) = 23) Or (Var.StrMyUnitDB(Index).MyData.DeviceID = "H" And Val(IniFile.StrUnit(Index).sUnitType) \ 10 = 8)) Then
                If (Var.StrMyUnitDB(Index).AlarmSettings Is Nothing) Or (Refresh = True) Then
                    ' The device object is built from the unit's own ID character, so one class
                    ' serves both the "P" and "H" IDs that reach this branch.
                    Dim Hp23Device As New HP23(Var.StrMyUnitDB(Index).MyData.DeviceID)
                    ' The port settings for this unit are applied to the object before any Read,
                    ' so the reads below go through the port configured for Index.
                    frmHP23.SetHP23PortSettings(Index, Hp23Device)
                    With Hp23Device
                        ' Only a SUCCESS result from the properties read replaces the cache. Any
                        ' other code leaves the previous AlarmSettings as they were.
                        If .Read(.Properties) = AsciiProtocol.eCODE.SUCCESS Then

                            ' There are two probe slots, 0 and 1. Their serial numbers are filled
                            ' only after the loop, from a separate measurement read.
                            ReDim Var.StrMyUnitDB(Index).AlarmSettings(1)
                            Dim ProbeIndex As Integer
                            For ProbeIndex = 0 To 1


                                ' A probe is marked analog only when its type is exactly
                                ' PROBE_ANALOG.
                                Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).IsAnalogProbe = (.Properties.Probes(ProbeIndex).Type = HP23.ProbeSettings.eProbeType.PROBE_ANALOG)

                                Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Low1 = .Properties.Probes(ProbeIndex).Alarm1Low
                                Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).High1 = .Properties.Probes(ProbeIndex).Alarm1Hi
                                Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Hysterese1 = .Properties.Probes(ProbeIndex).Alarm1Hy
                                Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Enable1 = .Properties.Probes(ProbeIndex).Alarm1Enable

                                Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Low2 = .Properties.Probes(ProbeIndex).Alarm2Low
                                Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).High2 = .Properties.Probes(ProbeIndex).Alarm2Hi
                                Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Hysterese2 = .Properties.Probes(ProbeIndex).Alarm2Hy
                                Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Enable2 = .Properties.Probes(ProbeIndex).Alarm2Enable

                                Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Low3 = .Properties.Probes(ProbeIndex).Alarm3Low
                                Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).High3 = .Properties.Probes(ProbeIndex).Alarm3Hi
                                Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Hysterese3 = .Properties.Probes(ProbeIndex).Alarm3Hy
                                Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Enable3 = .Properties.Probes(ProbeIndex).Alarm3Enable
                                ' The probe node is updated inside the loop, after this slot's
                                ' analog flag and alarm sets are set, once for each of the two
                                ' probes.
                                Call UpdateProbeNode(Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).IsAnalogProbe, Index, ProbeIndex)
                            Next

                            ' The result of the measurement read is not checked. The serial
                            ' numbers below are copied from whatever .Measure holds after the
                            ' call.
                            Call .Read(.Measure)

                            Var.StrMyUnitDB(Index).AlarmSettings(0).SerialNumber = .Measure.Probe(0).ProbeSerialnumber
                            Var.StrMyUnitDB(Index).AlarmSettings(1).SerialNumber = .Measure.Probe(1).ProbeSerialnumber
                        End If
                    End With
                End If

            ElseIf Var.StrMyUnitDB(Index).MyData.DeviceID = "H" And Val(IniFile.StrUnit(Index).sUnitType) = 78 Then

                ' Type 78 "H" units reach this branch because the check above only accepts types
                ' whose tens digit is 8.
                If (Var.StrMyUnitDB(Index).AlarmSettings Is Nothing) Or (Refresh = True) Then
                    Dim Hm77Device As New HM77("H"c)
                    frmHM77.SetPortSettings(Index, Hm77Device)
                    With Hm77Device


                        If .Read(.Properties) = AsciiProtocol.eCODE.SUCCESS Then

                            ' The bound 2 creates three slots, but only slot 0 is filled. Slots 1
                            ' and 2 keep default values.
                            ReDim Var.StrMyUnitDB(Index).AlarmSettings(2)


                            ' The HM77 properties carry no hysteresis values, so Hysterese1 to
                            ' Hysterese3 stay at their ReDim default of 0.
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Low1 = .Properties.Alarm1Low
                            Var.StrMyUnitDB(Index).AlarmSettings(0).High1 = .Properties.Alarm1Hi
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Enable1 = .Properties.Alarm1Enable

                            Var.StrMyUnitDB(Index).AlarmSettings(0).Low2 = .Properties.Alarm2Low
                            Var.StrMyUnitDB(Index).AlarmSettings(0).High2 = .Properties.Alarm2Hi
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Enable2 = .Properties.Alarm2Enable

                            Var.StrMyUnitDB(Index).AlarmSettings(0).Low3 = .Properties.Alarm3Low
                            Var.StrMyUnitDB(Index).AlarmSettings(0).High3 = .Properties.Alarm3Hi
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Enable3 = .Properties.Alarm3Enable

                            Call .Read(.Measure)

                            ' The unit's serial comes from .Measure.Serialnumber, not from a
                            ' per-probe entry.
                            Var.StrMyUnitDB(Index).AlarmSettings(0).SerialNumber = .Measure.Serialnumber


                        End If
                    End With
                End If

            ElseIf (Var.StrMyUnitDB(Index).MyData.DeviceID = "H" Or (Var.StrMyUnitDB(Index).MyData.DeviceID = "P" And Val(IniFile.StrUnit(Index).sUnitType) = 22)) Then
                ' This branch catches every "H" unit whose type did not match the two branches
                ' above, and "P" units of type 22.
                If (Var.StrMyUnitDB(Index).AlarmSettings Is Nothing) Or (Refresh = True) Then
                    ' The device is built from the unit's ID character, so "H" and "P" units share
                    ' the HF5 class.
                    Dim Hf5Device As New HF5(Var.StrMyUnitDB(Index).MyData.DeviceID)
                    frmHF53.SetHF53PortSettings(Index, Hf5Device)
                    With Hf5Device
                        If .Read(.Properties) = AsciiProtocol.eCODE.SUCCESS Then

                            ' One slot holds all three alarm sets of the device.
                            ReDim Var.StrMyUnitDB(Index).AlarmSettings(0)


                            Var.StrMyUnitDB(Index).AlarmSettings(0).Low1 = .Properties.Alarm1Low
                            Var.StrMyUnitDB(Index).AlarmSettings(0).High1 = .Properties.Alarm1Hi
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Hysterese1 = .Properties.Alarm1Hy
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Enable1 = .Properties.Alarm1Enable

                            Var.StrMyUnitDB(Index).AlarmSettings(0).Low2 = .Properties.Alarm2Low
                            Var.StrMyUnitDB(Index).AlarmSettings(0).High2 = .Properties.Alarm2Hi
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Hysterese2 = .Properties.Alarm2Hy
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Enable2 = .Properties.Alarm2Enable

                            Var.StrMyUnitDB(Index).AlarmSettings(0).Low3 = .Properties.Alarm3Low
                            Var.StrMyUnitDB(Index).AlarmSettings(0).High3 = .Properties.Alarm3Hi
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Hysterese3 = .Properties.Alarm3Hy
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Enable3 = .Properties.Alarm3Enable

                            Call .Read(.Measure)

                            ' As in the HP23 branch, the result of the measurement read is not
                            ' checked before the serial of probe 0 is copied.
                            Var.StrMyUnitDB(Index).AlarmSettings(0).SerialNumber = .Measure.Probe(0).ProbeSerialnumber
                        End If
                    End With
                End If

            ElseIf (Var.StrMyUnitDB(Index).MyData.DeviceID = "F") Then
                ' This is the same one-slot pattern as the HF5 branch, using a HygroClip object
                ' and that form's port setup.
                If (Var.StrMyUnitDB(Index).AlarmSettings Is Nothing) Or (Refresh = True) Then
                    Dim ClipDevice As New HygroClip("F"c)
                    ' The ClipDevice port is configured from unit Index before the properties read
                    ' below.
                    frmRoPcb.SetRoPcbPortSettings(Index, ClipDevice)
                    With ClipDevice
                        If .Read(.Properties) = AsciiProtocol.eCODE.SUCCESS Then
                            ReDim Var.StrMyUnitDB(Index).AlarmSettings(0)


                            Var.StrMyUnitDB(Index).AlarmSettings(0).Low1 = .Properties.Alarm1Low
                            Var.StrMyUnitDB(Index).AlarmSettings(0).High1 = .Properties.Alarm1Hi
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Hysterese1 = .Properties.Alarm1Hy
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Enable1 = .Properties.Alarm1Enable

                            Var.StrMyUnitDB(Index).AlarmSettings(0).Low2 = .Properties.Alarm2Low
                            Var.StrMyUnitDB(Index).AlarmSettings(0).High2 = .Properties.Alarm2Hi
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Hysterese2 = .Properties.Alarm2Hy
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Enable2 = .Properties.Alarm2Enable

                            Var.StrMyUnitDB(Index).AlarmSettings(0).Low3 = .Properties.Alarm3Low
                            Var.StrMyUnitDB(Index).AlarmSettings(0).High3 = .Properties.Alarm3Hi
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Hysterese3 = .Properties.Alarm3Hy
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Enable3 = .Properties.Alarm3Enable

                            Call .Read(.Measure)
                            ' This branch takes the unit-level Serialnumber, not
                            ' .Measure.Probe(0).ProbeSerialnumber as in the HF5 branch.
                            Var.StrMyUnitDB(Index).AlarmSettings(0).SerialNumber = .Measure.Serialnumber

                        End If
                    End With
                End If

            ElseIf (Var.StrMyUnitDB(Index).MyData.DeviceID = "G") Then
                If (Var.StrMyUnitDB(Index).AlarmSettings Is Nothing) Or (Refresh = True) Then
                    ' No port communication happens for this type. Settings are looked up in the
                    ' already populated DalreFen.Devices table, keyed by the unit's serial
                    ' number. CUInt raises OverflowException for a negative number, which ends in
                    ' the log in the Catch block. An unknown serial leaves the cache unchanged.
                    Dim TempSerial As UInteger = CUInt(Val(Var.StrMyUnitDB(Index).MySerieNummer))
                    If DalreFen.Devices.ContainsKey(TempSerial) Then
                        ' There are two slots. Slot 0 takes the Humi, Temp and Calc fields in sets
                        ' 1 to 3. Slot 1 uses only set 1, for the CO2 fields, and its sets 2 and 3
                        ' stay at defaults.
                        ReDim Var.StrMyUnitDB(Index).AlarmSettings(1)

                        Var.StrMyUnitDB(Index).AlarmSettings(0).Low1 = DalreFen.Devices(TempSerial).AlarmHumiLo
                        Var.StrMyUnitDB(Index).AlarmSettings(0).High1 = DalreFen.Devices(TempSerial).AlarmHumiHi
                        Var.StrMyUnitDB(Index).AlarmSettings(0).Hysterese1 = DalreFen.Devices(TempSerial).AlarmHumiHyst
                        Var.StrMyUnitDB(Index).AlarmSettings(0).Enable1 = DalreFen.Devices(TempSerial).AlarmHumiEnable

                        Var.StrMyUnitDB(Index).AlarmSettings(0).Low2 = DalreFen.Devices(TempSerial).AlarmTempLo
                        Var.StrMyUnitDB(Index).AlarmSettings(0).High2 = DalreFen.Devices(TempSerial).AlarmTempHi
                        Var.StrMyUnitDB(Index).AlarmSettings(0).Hysterese2 = DalreFen.Devices(TempSerial).AlarmTempHyst
                        Var.StrMyUnitDB(Index).AlarmSettings(0).Enable2 = DalreFen.Devices(TempSerial).AlarmTempEnable

                        Var.StrMyUnitDB(Index).AlarmSettings(0).Low3 = DalreFen.Devices(TempSerial).AlarmCalcLo
                        Var.StrMyUnitDB(Index).AlarmSettings(0).High3 = DalreFen.Devices(TempSerial).AlarmCalcHi
                        Var.StrMyUnitDB(Index).AlarmSettings(0).Hysterese3 = DalreFen.Devices(TempSerial).AlarmCalcHyst
                        Var.StrMyUnitDB(Index).AlarmSettings(0).Enable3 = DalreFen.Devices(TempSerial).AlarmCalcEnable

                        ' The CO2 thresholds live in set 1 of slot 1, not in a fourth set of slot
                        ' 0.
                        Var.StrMyUnitDB(Index).AlarmSettings(1).Low1 = DalreFen.Devices(TempSerial).AlarmCO2Lo
                        Var.StrMyUnitDB(Index).AlarmSettings(1).High1 = DalreFen.Devices(TempSerial).AlarmCO2Hi
                        Var.StrMyUnitDB(Index).AlarmSettings(1).Hysterese1 = DalreFen.Devices(TempSerial).AlarmCO2Hyst
                        Var.StrMyUnitDB(Index).AlarmSettings(1).Enable1 = DalreFen.Devices(TempSerial).AlarmCO2Enable
                    End If
                End If
            ElseIf (Var.StrMyUnitDB(Index).MyData.DeviceID = "g") Then
                If (Var.StrMyUnitDB(Index).AlarmSettings Is Nothing) Or (Refresh = True) Then
                    ' This is the same lookup as the "G" branch, but against the DalreFenFG2
                    ' table, which is keyed the same way.
                    Dim TempSerial As UInteger = CUInt(Val(Var.StrMyUnitDB(Index).MySerieNummer))
                    ' As in the "G" branch, a serial missing from the table leaves the existing
                    ' cache unchanged, and a negative serial ends in the Catch block through
                    ' CUInt.
                    If DalreFenFG2.Devices.ContainsKey(TempSerial) Then
                        ReDim Var.StrMyUnitDB(Index).AlarmSettings(1)

                        Var.StrMyUnitDB(Index).AlarmSettings(0).Low1 = DalreFenFG2.Devices(TempSerial).AlarmHumiLo
                        Var.StrMyUnitDB(Index).AlarmSettings(0).High1 = DalreFenFG2.Devices(TempSerial).AlarmHumiHi
                        Var.StrMyUnitDB(Index).AlarmSettings(0).Hysterese1 = DalreFenFG2.Devices(TempSerial).AlarmHumiHyst
                        Var.StrMyUnitDB(Index).AlarmSettings(0).Enable1 = DalreFenFG2.Devices(TempSerial).AlarmHumiEnable

                        Var.StrMyUnitDB(Index).AlarmSettings(0).Low2 = DalreFenFG2.Devices(TempSerial).AlarmTempLo
                        Var.StrMyUnitDB(Index).AlarmSettings(0).High2 = DalreFenFG2.Devices(TempSerial).AlarmTempHi
                        Var.StrMyUnitDB(Index).AlarmSettings(0).Hysterese2 = DalreFenFG2.Devices(TempSerial).AlarmTempHyst
                        Var.StrMyUnitDB(Index).AlarmSettings(0).Enable2 = DalreFenFG2.Devices(TempSerial).AlarmTempEnable

                        Var.StrMyUnitDB(Index).AlarmSettings(0).Low3 = DalreFenFG2.Devices(TempSerial).AlarmCalcLo
                        Var.StrMyUnitDB(Index).AlarmSettings(0).High3 = DalreFenFG2.Devices(TempSerial).AlarmCalcHi
                        Var.StrMyUnitDB(Index).AlarmSettings(0).Hysterese3 = DalreFenFG2.Devices(TempSerial).AlarmCalcHyst
                        Var.StrMyUnitDB(Index).AlarmSettings(0).Enable3 = DalreFenFG2.Devices(TempSerial).AlarmCalcEnable

                        Var.StrMyUnitDB(Index).AlarmSettings(1).Low1 = DalreFenFG2.Devices(TempSerial).AlarmCO2Lo
                        Var.StrMyUnitDB(Index).AlarmSettings(1).High1 = DalreFenFG2.Devices(TempSerial).AlarmCO2Hi
                        Var.StrMyUnitDB(Index).AlarmSettings(1).Hysterese1 = DalreFenFG2.Devices(TempSerial).AlarmCO2Hyst
                        Var.StrMyUnitDB(Index).AlarmSettings(1).Enable1 = DalreFenFG2.Devices(TempSerial).AlarmCO2Enable
                    End If
                End If

            ElseIf (Var.StrMyUnitDB(Index).MyData.DeviceID = "T") Then
                ' This branch needs both reads to succeed, because serial numbers come from the
                ' measurement. If either read fails the cache stays as it was.
                If (Var.StrMyUnitDB(Index).AlarmSettings Is Nothing) Or (Refresh = True) Then
                    Dim LabDevice As New HygroLab(Var.StrMyUnitDB(Index).MyData.DeviceID)
                    frmHygroLab.SetHygroLabPortSettings(Index, LabDevice)
                    With LabDevice
                        If .Read(.Properties) = AsciiProtocol.eCODE.SUCCESS Then
                            ' The array is replaced only after the measurement also reads
                            ' successfully, so a failed measurement read never leaves a
                            ' half-filled new array.
                            If .Read(.Measure) = AsciiProtocol.eCODE.SUCCESS Then
                                ' The bound 3 gives four probe slots, 0 to 3. Each takes all three
                                ' alarm sets and its own probe serial.
                                ReDim Var.StrMyUnitDB(Index).AlarmSettings(3)
                                Dim ProbeIndex As Integer
                                For ProbeIndex = 0 To 3


                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Low1 = .Properties.Probes(ProbeIndex).Alarm1Low
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).High1 = .Properties.Probes(ProbeIndex).Alarm1Hi
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Hysterese1 = .Properties.Probes(ProbeIndex).Alarm1Hy
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Enable1 = .Properties.Probes(ProbeIndex).Alarm1Enable

                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Low2 = .Properties.Probes(ProbeIndex).Alarm2Low
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).High2 = .Properties.Probes(ProbeIndex).Alarm2Hi
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Hysterese2 = .Properties.Probes(ProbeIndex).Alarm2Hy
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Enable2 = .Properties.Probes(ProbeIndex).Alarm2Enable

                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Low3 = .Properties.Probes(ProbeIndex).Alarm3Low
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).High3 = .Properties.Probes(ProbeIndex).Alarm3Hi
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Hysterese3 = .Properties.Probes(ProbeIndex).Alarm3Hy
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Enable3 = .Properties.Probes(ProbeIndex).Alarm3Enable

                                    ' Each slot's serial comes from the matching Measure.Probe
                                    ' entry, so the measurement must have at least four probe
                                    ' entries.
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).SerialNumber = .Measure.Probe(ProbeIndex).ProbeSerialnumber
                                Next
                            End If
                        End If
                    End With
                End If


            ElseIf (Var.StrMyUnitDB(Index).MyData.DeviceID = "E") Then
                If (Var.StrMyUnitDB(Index).AlarmSettings Is Nothing) Or (Refresh = True) Then
                    Dim Pf4Device As New PF4(Var.StrMyUnitDB(Index).MyData.DeviceID)
                    frmPF4.SetPF4PortSettings(Index, Pf4Device)
                    With Pf4Device
                        ' Result carries the first failure. If the properties read fails, the
                        ' measurement read is skipped and the check below sees that failure code.
                        Dim Result As AsciiProtocol.eCODE = .Read(.Properties)
                        If Result = AsciiProtocol.eCODE.SUCCESS Then Result = .Read(.Measure)
                        If Result = AsciiProtocol.eCODE.SUCCESS Then
                            ' The slot count follows the device's reported probes rather than a
                            ' fixed number. Three probes give ReDim AlarmSettings(2), which is
                            ' slots 0 to 2.
                            Dim ProbeLen As Integer = .Measure.Probe.Length
                            ' With zero probes the bound is -1, which gives an empty array, and
                            ' the loop below does not run.
                            ReDim Var.StrMyUnitDB(Index).AlarmSettings(ProbeLen - 1)
                            For ProbeIndex As Integer = 0 To ProbeLen - 1


                                ' Each probe type fills a different part of its slot. Pressure
                                ' uses set 1 and clears the other two enables, PT100 uses set 2,
                                ' analog uses set 1, and digital uses all three sets. A probe of
                                ' any other type keeps the ReDim defaults.
                                If .Measure.Probe(ProbeIndex).Type = DeviceBase.DeviceMeasurement.ProbeData.eProbeType.PRESSURE Then
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).IsAnalogProbe = False
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).SerialNumber = .Measure.Serialnumber
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Low1 = .Properties.AlarmPLo
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).High1 = .Properties.AlarmPHi
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Hysterese1 = .Properties.AlarmPHy
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Enable1 = .Properties.AlarmPEnable
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Enable2 = False
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Enable3 = False
                                ' PT100 values go into set 2, not set 1. Their thresholds are the
                                ' device's T properties, and sets 1 and 3 are disabled.
                                ElseIf .Measure.Probe(ProbeIndex).Type = DeviceBase.DeviceMeasurement.ProbeData.eProbeType.PT100 Then
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).IsAnalogProbe = False
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).SerialNumber = .Measure.Serialnumber
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Low2 = .Properties.AlarmTLo
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).High2 = .Properties.AlarmTHi
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Hysterese2 = .Properties.AlarmTHy
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Enable2 = .Properties.AlarmTEnable
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Enable1 = False
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Enable3 = False
                                ' The analog probe uses the ADC thresholds in set 1, and only this
                                ' branch marks the slot as analog.
                                ElseIf .Measure.Probe(ProbeIndex).Type = DeviceBase.DeviceMeasurement.ProbeData.eProbeType.ANALOG Then
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).IsAnalogProbe = True
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).SerialNumber = .Measure.Serialnumber
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Low1 = .Properties.AlarmADCLo
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).High1 = .Properties.AlarmADCHi
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Hysterese1 = .Properties.AlarmADCHy
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Enable1 = .Properties.AlarmADCEnable
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Enable2 = False
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Enable3 = False
                                    ' Only the ANALOG and DIGITAL branches update the probe node.
                                    ' Pressure and PT100 slots are cached without this call.
                                    UpdateProbeNode(Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).IsAnalogProbe, Index, ProbeIndex)
                                ' A digital probe is the only type that takes its serial from its
                                ' own Measure.Probe entry. The other types use the unit-level
                                ' Serialnumber.
                                ElseIf .Measure.Probe(ProbeIndex).Type = DeviceBase.DeviceMeasurement.ProbeData.eProbeType.DIGITAL Then
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).IsAnalogProbe = False
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).SerialNumber = .Measure.Probe(ProbeIndex).ProbeSerialnumber
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Low1 = .Properties.Alarm1Low
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).High1 = .Properties.Alarm1Hi
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Hysterese1 = .Properties.Alarm1Hy

                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Low2 = .Properties.Alarm2Low
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).High2 = .Properties.Alarm2Hi
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Hysterese2 = .Properties.Alarm2Hy

                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Low3 = .Properties.Alarm3Low
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).High3 = .Properties.Alarm3Hi
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Hysterese3 = .Properties.Alarm3Hy

                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Enable1 = .Properties.Alarm1Enable
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Enable2 = .Properties.Alarm2Enable
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Enable3 = .Properties.Alarm3Enable
                                    UpdateProbeNode(Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).IsAnalogProbe, Index, ProbeIndex)
                                End If

                            Next
                        End If
                    End With
                End If

            ElseIf (Var.StrMyUnitDB(Index).MyData.DeviceID = "f") Then
                ' This is the one-slot pattern again, for a LowDp object created with the fixed ID
                ' "f"c.
                If (Var.StrMyUnitDB(Index).AlarmSettings Is Nothing) Or (Refresh = True) Then
                    Dim LowDpDevice As New LowDp("f"c)
                    frmLowDp.SetLowDpPortSettings(Index, LowDpDevice)
                    With LowDpDevice
                        If .Read(.Properties) = AsciiProtocol.eCODE.SUCCESS Then

                            ReDim Var.StrMyUnitDB(Index).AlarmSettings(0)


                            Var.StrMyUnitDB(Index).AlarmSettings(0).Low1 = .Properties.Alarm1Low
                            Var.StrMyUnitDB(Index).AlarmSettings(0).High1 = .Properties.Alarm1Hi
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Hysterese1 = .Properties.Alarm1Hy
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Enable1 = .Properties.Alarm1Enable

                            Var.StrMyUnitDB(Index).AlarmSettings(0).Low2 = .Properties.Alarm2Low
                            Var.StrMyUnitDB(Index).AlarmSettings(0).High2 = .Properties.Alarm2Hi
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Hysterese2 = .Properties.Alarm2Hy
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Enable2 = .Properties.Alarm2Enable

                            Var.StrMyUnitDB(Index).AlarmSettings(0).Low3 = .Properties.Alarm3Low
                            Var.StrMyUnitDB(Index).AlarmSettings(0).High3 = .Properties.Alarm3Hi
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Hysterese3 = .Properties.Alarm3Hy
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Enable3 = .Properties.Alarm3Enable

                            Call .Read(.Measure)

                            ' The result of the measurement read is not checked before its
                            ' Serialnumber is copied.
                            Var.StrMyUnitDB(Index).AlarmSettings(0).SerialNumber = .Measure.Serialnumber
                        End If
                    End With
                End If

            ElseIf (Var.StrMyUnitDB(Index).MyData.DeviceID = "d") Then
                ' This is the one-slot pattern for an AWD object created with the fixed ID "d"c.
                If (Var.StrMyUnitDB(Index).AlarmSettings Is Nothing) Or (Refresh = True) Then
                    Dim AwdDevice As New AWD("d"c)
                    frmAWD.SetAWDPortSettings(Index, AwdDevice)
                    With AwdDevice
                        If .Read(.Properties) = AsciiProtocol.eCODE.SUCCESS Then
                            ReDim Var.StrMyUnitDB(Index).AlarmSettings(0)


                            Var.StrMyUnitDB(Index).AlarmSettings(0).Low1 = .Properties.Alarm1Low
                            Var.StrMyUnitDB(Index).AlarmSettings(0).High1 = .Properties.Alarm1Hi
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Hysterese1 = .Properties.Alarm1Hy
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Enable1 = .Properties.Alarm1Enable

                            Var.StrMyUnitDB(Index).AlarmSettings(0).Low2 = .Properties.Alarm2Low
                            Var.StrMyUnitDB(Index).AlarmSettings(0).High2 = .Properties.Alarm2Hi
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Hysterese2 = .Properties.Alarm2Hy
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Enable2 = .Properties.Alarm2Enable

                            Var.StrMyUnitDB(Index).AlarmSettings(0).Low3 = .Properties.Alarm3Low
                            Var.StrMyUnitDB(Index).AlarmSettings(0).High3 = .Properties.Alarm3Hi
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Hysterese3 = .Properties.Alarm3Hy
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Enable3 = .Properties.Alarm3Enable

                            Call .Read(.Measure)

                            ' As with the other one-slot devices, the serial is copied even when
                            ' the measurement read did not succeed.
                            Var.StrMyUnitDB(Index).AlarmSettings(0).SerialNumber = .Measure.Serialnumber
                        End If
                    End With
                End If

            ElseIf (Var.StrMyUnitDB(Index).MyData.DeviceID = "a") Then
                If (Var.StrMyUnitDB(Index).AlarmSettings Is Nothing) Or (Refresh = True) Then
                    ' The HL1 device is created with a COM port type and an empty string. The port
                    ' details come from the SetAZHLPortSettings call that follows.
                    Dim Az = New IxlaVia.HL1.HL1Device(IxlaVia.Communication.ePortType.COM, "")
                    Dim AzProp = New IxlaVia.HL1.HL1DeviceProperties()
                    ' The port settings must be applied here, before the Read, because the object
                    ' was created without any of this unit's port details.
                    frmAZHL.SetAZHLPortSettings(Index, Az)
                    If Az.Read(AzProp) = AsciiProtocol.eCODE.SUCCESS Then
                        ReDim Var.StrMyUnitDB(Index).AlarmSettings(0)

                        Var.StrMyUnitDB(Index).AlarmSettings(0).Low1 = AzProp.Alarm1Low
                        Var.StrMyUnitDB(Index).AlarmSettings(0).High1 = AzProp.Alarm1Hi
                        Var.StrMyUnitDB(Index).AlarmSettings(0).Hysterese1 = AzProp.Alarm1Hy
                        Var.StrMyUnitDB(Index).AlarmSettings(0).Enable1 = AzProp.Alarm1Enable

                        ' The handling of Alarm2 depends on the unit's DeviceType. For AP1 units
                        ' it goes into set 2. Every other type writes Alarm2 over set 1, so set 1
                        ' ends up holding the Alarm2 values and set 2 stays at defaults.
                        If Var.StrMyUnitDB(Index).MyData.DeviceType = HL1.eUnitType.AP1 Then
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Low2 = AzProp.Alarm2Low
                            Var.StrMyUnitDB(Index).AlarmSettings(0).High2 = AzProp.Alarm2Hi
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Hysterese2 = AzProp.Alarm2Hy
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Enable2 = AzProp.Alarm2Enable
                        Else
                            ' For non-AP1 types this overwrites the Alarm1 values assigned just
                            ' above. The SerialNumber of this branch is never set and keeps its
                            ' ReDim default.
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Low1 = AzProp.Alarm2Low
                            Var.StrMyUnitDB(Index).AlarmSettings(0).High1 = AzProp.Alarm2Hi
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Hysterese1 = AzProp.Alarm2Hy
                            Var.StrMyUnitDB(Index).AlarmSettings(0).Enable1 = AzProp.Alarm2Enable
                        End If
                    End If
                End If
            ElseIf (Var.StrMyUnitDB(Index).MyData.DeviceID = "C") Then
                ' The device object is built from the unit's ID, and its properties are read into
                ' a separate CRP.DeviceProperties instance.
                If (Var.StrMyUnitDB(Index).AlarmSettings Is Nothing) Or (Refresh = True) Then
                    Dim CrpDevice = New CRP(Var.StrMyUnitDB(Index).MyData.DeviceID)
                    frmCRP.SetCRPPortSettings(Index, CrpDevice)
                    Dim Crp As New CRP.DeviceProperties
                    If CrpDevice.Read(Crp) = AsciiProtocol.eCODE.SUCCESS Then
                        ' Seven slots, 0 to 6, are created. Slots 0 to 3 hold analog values, slots
                        ' 5 and 6 hold the two digital inputs, and slot 4 is never assigned, so it
                        ' keeps default values.
                        ReDim Var.StrMyUnitDB(Index).AlarmSettings(6)

                        ' Slot 0 has one set, for the DP thresholds.
                        With Var.StrMyUnitDB(Index).AlarmSettings(0)
                            .Low1 = Crp.AlarmDPLow
                            .High1 = Crp.AlarmDPHi
                            .Hysterese1 = Crp.AlarmDPHy
                            .Enable1 = Crp.AlarmDPEnable
                        End With


                        ' Slot 1 carries the Humi, Temp and Calc thresholds in sets 1, 2 and 3.
                        With Var.StrMyUnitDB(Index).AlarmSettings(1)
                            .Low1 = Crp.AlarmHumiLow
                            .High1 = Crp.AlarmHumiHi
                            .Hysterese1 = Crp.AlarmHumiHy
                            .Enable1 = Crp.AlarmHumiEnable

                            .Low2 = Crp.AlarmTempLow
                            .High2 = Crp.AlarmTempHi
                            .Hysterese2 = Crp.AlarmTempHy
                            ' Set 2 takes the temperature limits and hysteresis, with its enable
                            ' flag read from Crp.AlarmTempEnable.
                            .Enable2 = Crp.AlarmTempEnable

                            .Low3 = Crp.AlarmCalcLow
                            .High3 = Crp.AlarmCalcHi
                            .Hysterese3 = Crp.AlarmCalcHy
                            .Enable3 = Crp.AlarmCalcEnable
                        End With

                        ' Slots 2 and 3 each use only set 1, for analog inputs 1 and 2.
                        With Var.StrMyUnitDB(Index).AlarmSettings(2)
                            .Low1 = Crp.AlarmAnalogIn1Low
                            .High1 = Crp.AlarmAnalogIn1Hi
                            .Hysterese1 = Crp.AlarmAnalogIn1Hy
                            .Enable1 = Crp.AlarmAnalogIn1Enable
                        End With

                        With Var.StrMyUnitDB(Index).AlarmSettings(3)
                            .Low1 = Crp.AlarmAnalogIn2Low
                            .High1 = Crp.AlarmAnalogIn2Hi
                            .Hysterese1 = Crp.AlarmAnalogIn2Hy
                            .Enable1 = Crp.AlarmAnalogIn2Enable
                        End With

                        ' The digital inputs are stored in the same threshold shape. Low1 is -2,
                        ' Hysterese1 is 0, and High1 holds the configured state.
                        With Var.StrMyUnitDB(Index).AlarmSettings(5)
                            .Low1 = -2
                            ' IIf turns the boolean into a threshold, so True gives High1 = 0 and
                            ' False gives High1 = -1. Both results are evaluated and returned as
                            ' Object, which is why CSng converts them.
                            .High1 = CSng(IIf(Crp.AlarmDigitalIn1, 0, -1))
                            .Hysterese1 = 0
                            .Enable1 = Crp.AlarmDigitalIn1Enable
                        End With


                        With Var.StrMyUnitDB(Index).AlarmSettings(6)
                            .Low1 = -2
                            .High1 = CSng(IIf(Crp.AlarmDigitalIn2, 0, -1))
                            .Hysterese1 = 0
                            .Enable1 = Crp.AlarmDigitalIn2Enable
                        End With

                        ' The same two digital inputs are also mirrored into LogicAlarmSettings,
                        ' as in the "L" and "K" branch.
                        ReDim Var.StrMyUnitDB(Index).LogicAlarmSettings(1)
                        Var.StrMyUnitDB(Index).LogicAlarmSettings(0).Enable = Crp.AlarmDigitalIn1Enable

                        ' A True state gives Value 1 and False gives 0. This is a different
                        ' encoding from High1 in slot 5, which gives 0 and -1.
                        Var.StrMyUnitDB(Index).LogicAlarmSettings(0).Value = CInt(IIf(Crp.AlarmDigitalIn1, 1, 0))

                        Var.StrMyUnitDB(Index).LogicAlarmSettings(1).Enable = Crp.AlarmDigitalIn2Enable
                        Var.StrMyUnitDB(Index).LogicAlarmSettings(1).Value = CInt(IIf(Crp.AlarmDigitalIn2, 1, 0))
                    End If
                End If
            ElseIf (Var.StrMyUnitDB(Index).MyData.DeviceID = "c") Then
                ' No device is read for "c". The cache becomes a single slot of defaults, but only
                ' when it was Nothing or Refresh is True.
                If (Var.StrMyUnitDB(Index).AlarmSettings Is Nothing) Or (Refresh = True) Then
                    ReDim Var.StrMyUnitDB(Index).AlarmSettings(0)
                End If
            Else
                ' Any device ID not matched above, including "P" units of types other than 22 and
                ' 23, is read through the Flex protocol.
                If (Var.StrMyUnitDB(Index).AlarmSettings Is Nothing) Or (Refresh = True) Then
                    Dim CmdProperties As Flex.tsFlexProperties
                    Dim CmdStatus As Flex.tsFlexStatus
                    ' On any error other than NoError the cached arrays and FormulaAlarmSettings
                    ' stay as they were.
                    If Flex.ReadProperties(ComSettings, Var.StrMyUnitDB(Index).MyData.DeviceID, CByte(Var.StrMyUnitDB(Index).MyData.Address), CmdProperties, CmdStatus) = Flex.eCommError.NoError Then

                        ' There are four probe slots, 0 to 3, matching the sADC and sAlert entries
                        ' read below.
                        ReDim Var.StrMyUnitDB(Index).AlarmSettings(3)
                        Dim ProbeIndex As Integer
                        For ProbeIndex = 0 To 3

                            ' "?" is the fallback serial, and it stays unless the probe status
                            ' read below succeeds.
                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).SerialNumber = "?"
                            ' A probe serial is read only for HumiTempProbe inputs. At least one
                            ' of the probe's two cached value statuses in MyData must already be
                            ' VALID. AndAlso skips the status test for other probe types.
                            If CmdProperties.sADC(ProbeIndex).ProbeTyp = Flex.eProbeType.HumiTempProbe AndAlso (Var.StrMyUnitDB(Index).MyData.Probe(ProbeIndex).Value1Status.Value = Command.eValueStatus.VALID Or Var.StrMyUnitDB(Index).MyData.Probe(ProbeIndex).Value2Status.Value = Command.eValueStatus.VALID) Then
                                Dim FlexStatus As Flex.tsProbeStatus
                                ' This read takes the unit ID and address from IniFile.StrUnit
                                ' rather than MyData. Each call goes to the device once per
                                ' qualifying probe.
                                If Flex.ReadProbeStatus(ComSettings, CChar(IniFile.StrUnit(Index).sUnitID), IniFile.StrUnit(Index).byUnitAddress, ProbeIndex, FlexStatus) = Flex.eCommError.NoError Then
                                    Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).SerialNumber = FlexStatus.SerialNumber
                                End If
                            End If


                            ' The Humi, Temp and Calc alerts of each input map onto sets 1, 2 and
                            ' 3.
                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Low1 = CmdProperties.sAlert(ProbeIndex).HumiLow
                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).High1 = CmdProperties.sAlert(ProbeIndex).HumiHigh
                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Hysterese1 = CmdProperties.sAlert(ProbeIndex).HumiHysterese
                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Enable1 = CmdProperties.sAlert(ProbeIndex).HumiEnable

                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Low2 = CmdProperties.sAlert(ProbeIndex).TempLow
                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).High2 = CmdProperties.sAlert(ProbeIndex).TempHigh
                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Hysterese2 = CmdProperties.sAlert(ProbeIndex).TempHysterese
                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Enable2 = CmdProperties.sAlert(ProbeIndex).TempEnable

                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Low3 = CmdProperties.sAlert(ProbeIndex).CalcLow
                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).High3 = CmdProperties.sAlert(ProbeIndex).CalcHigh
                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Hysterese3 = CmdProperties.sAlert(ProbeIndex).CalcHysterese
                            Var.StrMyUnitDB(Index).AlarmSettings(ProbeIndex).Enable3 = CmdProperties.sAlert(ProbeIndex).CalcEnable

                        Next
                        ' The formula alarm is one structure per unit, not per probe, and is
                        ' filled once after all four slots.
                        Var.StrMyUnitDB(Index).FormulaAlarmSettings.Low = CmdProperties.sFormula.AlertLow
                        Var.StrMyUnitDB(Index).FormulaAlarmSettings.High = CmdProperties.sFormula.AlertHigh
                        Var.StrMyUnitDB(Index).FormulaAlarmSettings.Enable = CmdProperties.sFormula.AlertEnable
                    End If
                End If
                ' As in the "L", "K", "D" and "S" branches, this call runs even when the cache was
                ' kept or the read failed.
                Call RefreshProbeSerialnumber(Index)
            End If
        Catch ex As Exception
            ' The message and stack trace are logged and the method returns. An exception after a
            ' ReDim can leave a new array whose later slots still hold defaults.
            Call Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
End Class
