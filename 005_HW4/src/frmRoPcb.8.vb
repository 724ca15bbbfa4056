Imports IxlaVia

Partial Public Class frmRoPcb
    Inherits MyBaseForm

    ''' <summary>
    ''' Shared by OK (closeAfter True) and Adopt (False), as in the sibling device dialogs: a new
    ''' address if one was entered, the properties, the sensor quality settings where the device
    ''' has that page, then the FDA info; the local alarm and name records and the protocol follow
    ''' on success.
    ''' </summary>
    Private Sub WriteDeviceData(ByVal closeAfter As Boolean)
        Try
            ' With nothing changed, OK just closes and Adopt does nothing.
            If DataIsChanged = False Then
                If closeAfter Then Me.Close()
                Exit Sub
            End If
            If CheckWriteProtection() = False Then Exit Sub

            GetUnboundData()

            ' A NewAddress of 0 or more was entered in llChangeAddress. It is written first, so the
            ' writes below already reach the new address.
            If NewAddress >= 0 Then
                If Device.WriteAddress(Device.Measure.Serialnumber, NewAddress) = AsciiProtocol.eCODE.SUCCESS Then
                    Var.INI.WriteUserEvt(Now, Var.eUserEvent.Write_AdressOpt, _
                        "[" & lblAddress.Text.Trim(":"c, " "c) & "->" & Format(NewAddress, "") & "] " & _
                        Device.Measure.Description & " " & Device.Measure.Serialnumber)
                    IniFile.StrUnit(INI_Index).byUnitAddress = NewAddress
                    Device.Address = NewAddress
                Else
                    Me.lblStatus.Text = LNG("$006Fehler")
                    Exit Sub
                End If
            End If

            ' Stamped before writing so the FDA record carries the current licence serial and time.
            Device.FDAInfo.PropertyID = IniFile.StrLiscense.lLiscenseSNR
            Device.FDAInfo.PropertyDate = Now

            Dim eRet As AsciiProtocol.eCODE = Device.Write(Device.Properties, -1)
            ' The sensor quality page exists only for devices that are no simulator and have it
            ' enabled (frmRoPCB.3.vb removes it otherwise).
            If eRet = AsciiProtocol.eCODE.SUCCESS And Not (Device.MFG.Simulator Or Device.MFG.SensorQualityDisable) Then
                eRet = Device.Write(Device.SensorQuality, -1)
            End If
            If eRet = AsciiProtocol.eCODE.SUCCESS Then
                eRet = Device.Write(Device.FDAInfo, -1)
            End If

            If eRet = AsciiProtocol.eCODE.SUCCESS Then
                Var.INI.WriteUserEvt(Now, Var.eUserEvent.Write_DeviceOpt, Device.MFG.DeviceName & " " & Device.MFG.SerialNumber)
                ' Element 0 holds the three alarm channels of this device.
                If Var.StrMyUnitDB(INI_Index).AlarmSettings Is Nothing Then
                    ReDim Var.StrMyUnitDB(INI_Index).AlarmSettings(0)
                End If
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Low1 = Device.Properties.Alarm1Low
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).High1 = Device.Properties.Alarm1Hi
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Enable1 = Device.Properties.Alarm1Enable
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Low2 = Device.Properties.Alarm2Low
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).High2 = Device.Properties.Alarm2Hi
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Enable2 = Device.Properties.Alarm2Enable
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Low3 = Device.Properties.Alarm3Low
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).High3 = Device.Properties.Alarm3Hi
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Enable3 = Device.Properties.Alarm3Enable
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).SerialNumber = Device.Measure.Probe(0).ProbeSerialnumber
                IniFile.StrUnit(INI_Index).sUnitsName = Device.Properties.Description
                CheckMakeProtokoll()
                ' Cleared only after a successful write, so Adopt can retry after an error.
                DataIsChanged = False
                Me.btAdopt.Enabled = False
                Me.pbProgress.Visible = False
                Me.lblStatus.Text = LNG("$002OK")
                If closeAfter Then
                    Me.DialogResult = DialogResult.OK
                    Var.refeshTreeView = True
                    Me.Close()
                End If
            Else
                pbProgress.Visible = False
                Me.lblStatus.Text = LNG("$006Fehler")
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

End Class
