Option Strict Off
Option Explicit On
Imports IxlaVia

Partial Public Class frmsys
    Inherits MyBaseForm

    ''' <summary>
    ''' Copies the controls back into Device.Properties, the mirror of ShowProperties and of the
    ''' read part of UnitReadProperties. The values stay in the units shown: WriteProperties turns
    ''' them back to metric itself. A combo box with no selection leaves its property unchanged.
    ''' </summary>
    Private Sub GetNewProperties()

        Dim FL() As String
        Dim Probe As HygroLogNT.tsProbeSettings
        ' Inverse of the threshold cascades in UnitReadProperties: each list index gets the lowest
        ' value that reads back to it.
        Dim DisplayInterval() As Integer = {1, 2, 3, 6, 12, 60, 180, 360, 720}
        Dim DisplayAutoOff() As Byte = {0, 1, 12, 60, 120, 240}

        Try

            'Firm
            ' One owner field per line, joined with vbLf as UnitReadProperties splits them. Line 6
            ' has no box, so it keeps what the device holds. Split also takes user data that was
            ' never read (Nothing) as one empty line.
            FL = Split(Device.Properties.UserData, vbLf)
            If UBound(FL) < 7 Then
                ReDim Preserve FL(7)
            End If
            FL(0) = TxBCompany.Text
            FL(1) = TxBName.Text
            FL(2) = TxBAdr.Text
            FL(3) = TxBCip.Text
            FL(4) = TxBTown.Text
            FL(5) = TxBTel.Text
            FL(7) = TxBCountry.Text
            Device.Properties.UserData = Join(FL, vbLf)
            Device.Properties.LoggUserdata = ChBx2.Checked

            'Bemerkung
            Device.Properties.Usertext = txbUsertext.Text

            'Diagnosen==================================
            Device.Properties.BuzzerAtKeyPress = CBx1cTaste.Checked
            If CBx1c.SelectedIndex >= 0 Then
                Device.Properties.BuzzerFrequence = CBx1c.SelectedIndex
            End If
            Device.Properties.BuzzerAtError = CBx1cSys.Checked
            Device.Properties.BuzzerAtAlert = CBxAl.Checked

            'Display===================================
            If CBx1dDisp.SelectedIndex >= 0 Then
                Device.Properties.DisplayInterval = DisplayInterval(CBx1dDisp.SelectedIndex)
            End If
            If CBx1dAutoOff.SelectedIndex >= 0 Then
                Device.Properties.DisplayAutoOff = DisplayAutoOff(CBx1dAutoOff.SelectedIndex)
            End If
            If CBx1dHigh.SelectedIndex >= 0 Then
                Device.Properties.DisplayAccuracy = CBx1dHigh.SelectedIndex
            End If
            If CBx1dVis.SelectedIndex >= 0 Then
                Device.Properties.DisplayMode = CBx1dVis.SelectedIndex
            End If
            Device.Properties.DisplayTrend = CBx1dTrend.Checked
            Device.Properties.DisplayAutoSwitchMode = CBx1dAutoChange.Checked
            ' UnitReadProperties disables the list for firmware before "V1.3a", whose mode is
            ' then kept.
            If cbBacklight.Enabled And cbBacklight.SelectedIndex >= 0 Then
                Device.Properties.BacklightMode = cbBacklight.SelectedIndex
            End If
            ' As in TrackBar1d_MouseUp, the minimum slider position is sent as 0.
            If TrackBar1d.Value = TrackBar1d.Minimum Then
                Device.Properties.DisplayKontrast = 0
            Else
                Device.Properties.DisplayKontrast = TrackBar1d.Value
            End If
            Device.Properties.DisplayTempCompensation = Val(txtDispTempKomp.Text)
            Device.Properties.DisplayProbeNr = Val(txtDispProbeNr.Text)

            'LED===================================
            Device.Properties.LedRedEnable = ChkBx1eLedRed.Checked
            Device.Properties.LedGreenEnable = ChkBx1eLedGreen.Checked
            Device.Properties.LedRedHoldAlert = rb1eHoldAlertOn.Checked

            Device.Properties.EnableFlashAlert = ckbEnableFlashAlert.Checked
            Device.Properties.EnablePowerSupplyAlert = ckbEnablePowerSupplyAlert.Checked
            Device.Properties.EnableLowBattAlert = ckbEnableLowBattAlert.Checked

            Device.Properties.KeyDisable = ChkBx1fclose1.Checked
            Device.Properties.KeyMenuReadOnly = ChkBx1fclose2.Checked

            ' Index 0 is baud code 4 (19200) and index 1 code 6 (57600). With no selection the
            ' code stays as read.
            If cbBaudrate.SelectedIndex = 0 Then
                Device.Properties.UartBaudrate = 4
            ElseIf cbBaudrate.SelectedIndex = 1 Then
                Device.Properties.UartBaudrate = 6
            End If

            'F-Tasten==================================
            If CBxCalc_1.SelectedIndex >= 0 Then
                Device.Properties.Probe(0).Calc = CBxCalc_1.SelectedIndex
            End If
            If CBxPress_1.SelectedIndex >= 0 Then
                Device.Properties.Probe(0).PressSource = CBxPress_1.SelectedIndex
            End If
            Device.Properties.Probe(0).Description = TxFName_1.Text
            Device.Properties.Probe(0).PressureConst = CSng(TxBKonst_1.Text)
            Device.Properties.Probe(0).Alert1Enable = CBxH_1.Checked
            Device.Properties.Probe(0).Alert1High = CSng(TxBHH_1.Text)
            Device.Properties.Probe(0).Alert1Low = CSng(TxBLH_1.Text)
            Device.Properties.Probe(0).Alert1Hysterese = CSng(TxBHyH_1.Text)
            Device.Properties.Probe(0).Alert2Enable = CBxT_1.Checked
            Device.Properties.Probe(0).Alert2High = CSng(TxBHT_1.Text)
            Device.Properties.Probe(0).Alert2Low = CSng(TxBLT_1.Text)
            Device.Properties.Probe(0).Alert2Hysterese = CSng(TxBHyT_1.Text)
            Device.Properties.Probe(0).Alert3Enable = CBxC_1.Checked
            Device.Properties.Probe(0).Alert3High = CSng(TxBHC_1.Text)
            Device.Properties.Probe(0).Alert3Low = CSng(TxBLC_1.Text)
            Device.Properties.Probe(0).Alert3Hysterese = CSng(TxBHyC_1.Text)

            If CBxCalc_2.SelectedIndex >= 0 Then
                Device.Properties.Probe(1).Calc = CBxCalc_2.SelectedIndex
            End If
            If CBxPress_2.SelectedIndex >= 0 Then
                Device.Properties.Probe(1).PressSource = CBxPress_2.SelectedIndex
            End If
            Device.Properties.Probe(1).Description = TxFName_2.Text
            Device.Properties.Probe(1).PressureConst = CSng(TxBKonst_2.Text)
            Device.Properties.Probe(1).Alert1Enable = CBxH_2.Checked
            Device.Properties.Probe(1).Alert1High = CSng(TxBHH_2.Text)
            Device.Properties.Probe(1).Alert1Low = CSng(TxBLH_2.Text)
            Device.Properties.Probe(1).Alert1Hysterese = CSng(TxBHyH_2.Text)
            Device.Properties.Probe(1).Alert2Enable = CBxT_2.Checked
            Device.Properties.Probe(1).Alert2High = CSng(TxBHT_2.Text)
            Device.Properties.Probe(1).Alert2Low = CSng(TxBLT_2.Text)
            Device.Properties.Probe(1).Alert2Hysterese = CSng(TxBHyT_2.Text)
            Device.Properties.Probe(1).Alert3Enable = CBxC_2.Checked
            Device.Properties.Probe(1).Alert3High = CSng(TxBHC_2.Text)
            Device.Properties.Probe(1).Alert3Low = CSng(TxBLC_2.Text)
            Device.Properties.Probe(1).Alert3Hysterese = CSng(TxBHyC_2.Text)

            If CBxCalc_3.SelectedIndex >= 0 Then
                Device.Properties.Probe(2).Calc = CBxCalc_3.SelectedIndex
            End If
            If CBxPress_3.SelectedIndex >= 0 Then
                Device.Properties.Probe(2).PressSource = CBxPress_3.SelectedIndex
            End If
            Device.Properties.Probe(2).Description = TxFName_3.Text
            Device.Properties.Probe(2).PressureConst = CSng(TxBKonst_3.Text)
            Device.Properties.Probe(2).Alert1Enable = CBxH_3.Checked
            Device.Properties.Probe(2).Alert1High = CSng(TxBHH_3.Text)
            Device.Properties.Probe(2).Alert1Low = CSng(TxBLH_3.Text)
            Device.Properties.Probe(2).Alert1Hysterese = CSng(TxBHyH_3.Text)
            Device.Properties.Probe(2).Alert2Enable = CBxT_3.Checked
            Device.Properties.Probe(2).Alert2High = CSng(TxBHT_3.Text)
            Device.Properties.Probe(2).Alert2Low = CSng(TxBLT_3.Text)
            Device.Properties.Probe(2).Alert2Hysterese = CSng(TxBHyT_3.Text)
            Device.Properties.Probe(2).Alert3Enable = CBxC_3.Checked
            Device.Properties.Probe(2).Alert3High = CSng(TxBHC_3.Text)
            Device.Properties.Probe(2).Alert3Low = CSng(TxBLC_3.Text)
            Device.Properties.Probe(2).Alert3Hysterese = CSng(TxBHyC_3.Text)

            ' Option probes 1-4 are Probe(3) to Probe(6). GetData hands back Nothing when a box
            ' cannot be read, and then the probe keeps its record.
            For i As Integer = 0 To 3
                Probe = Device.Properties.Probe(eInput.OPTION1 + i)
                OptionProbe(i).GetData(Probe)
                If Probe IsNot Nothing Then
                    Device.Properties.Probe(eInput.OPTION1 + i) = Probe
                End If
            Next

            ' Digital input: Alert1High and Alert2High hold the list index.
            Device.Properties.Probe(eInput.INPUT1).Description = txtInput1.Text
            Device.Properties.Probe(eInput.INPUT1).Alert1Enable = ckbInput1Enable.Checked
            If cbDIAlert1.SelectedIndex >= 0 Then
                Device.Properties.Probe(eInput.INPUT1).Alert1High = cbDIAlert1.SelectedIndex
            End If
            Device.Properties.Probe(eInput.INPUT1).Alert2Enable = ckbInput2Enable.Checked
            If cbDIAlert2.SelectedIndex >= 0 Then
                Device.Properties.Probe(eInput.INPUT1).Alert2High = cbDIAlert2.SelectedIndex
            End If

            'Data-Logg==================================
            If RBt1i1.Checked Then
                Device.Properties.LoggfileMode = eLOGGFILE_MODE.CYCLE
            Else
                Device.Properties.LoggfileMode = 1
            End If
            ' DeleteOldFiles is both the switch and the count: 0 turns deletion off.
            If ckbDeleteOldFiles.Checked Then
                Device.Properties.DeleteOldFiles = Val(txtMaxLogFiles.Text)
            Else
                Device.Properties.DeleteOldFiles = 0
            End If

            'Ext Power==================================
            If CBx1j.SelectedIndex >= 0 Then
                Device.Properties.BattTyp = CBx1j.SelectedIndex
            End If

            'Masseinheit ==============================
            If cmb1kData.SelectedIndex >= 0 Then
                Device.Properties.DateFormat = cmb1kData.SelectedIndex
            End If
            ' The list items are the separators themselves.
            If cb1kchardata_result.SelectedIndex >= 0 Then
                Device.Properties.DateSeparator = CChar(cb1kchardata_result.SelectedItem)
            End If
            If lbl1kcharTime_result.Text <> "" Then
                Device.Properties.TimeSeparator = lbl1kcharTime_result.Text.Chars(0)
            End If
            'Einheiten: the same offsets as in ShowProperties, added back
            If cmbUnitHumidity.SelectedIndex >= 0 Then
                Device.Properties.UnitHumidity = cmbUnitHumidity.SelectedIndex + 1
            End If
            If cmbUnitTemperature.SelectedIndex >= 0 Then
                Device.Properties.UnitTemperature = cmbUnitTemperature.SelectedIndex + 3
            End If
            If cmbUnitPressure.SelectedIndex >= 0 Then
                Device.Properties.UnitPressure = cmbUnitPressure.SelectedIndex + 5
            End If
            If cmbUnitEnthalpie.SelectedIndex >= 0 Then
                Device.Properties.UnitEnthalpie = cmbUnitEnthalpie.SelectedIndex + 8
            End If
            If cmbUnitAbsHumi.SelectedIndex >= 0 Then
                Device.Properties.UnitAbsHumi = cmbUnitAbsHumi.SelectedIndex + 12
            End If
            If cmbUnitConcentration.SelectedIndex >= 0 Then
                Device.Properties.UnitConcentration = cmbUnitConcentration.SelectedIndex + 10
            End If
            Device.Properties.UnitHumidityString = lbl1kUnitH_result.Text
            If cb1kDecimalSeparator.SelectedIndex >= 0 Then
                Device.Properties.DecimalSeparator = CChar(cb1kDecimalSeparator.SelectedItem)
            End If

            Relais1.GetProperties(Device.Properties.Relais(eRELAIS.RELAIS1))
            Relais2.GetProperties(Device.Properties.Relais(eRELAIS.RELAIS2))

        Catch ex As Exception
            ' An exception, such as CSng on an empty limit box, stops the copy at the failing
            ' step. The properties after it keep the values they had.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

End Class
