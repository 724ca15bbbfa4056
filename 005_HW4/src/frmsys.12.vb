' Loads a device's stored settings into the controls of the system properties form and handles a
' few of its menu and control events. ShowProperties reads Device.Properties, IniFile and Mode,
' and fills each page: company text, buzzer, display, LEDs, keys, interface, probes, logging,
' power, units and relays. Option Strict Off allows numeric values to be assigned straight to Text
' properties and lets the Object Tag be compared with a number. When the contrast slider is
' released while online, TrackBar1d_MouseUp waits for the shared COM-port flag Var.ComportIsUsed,
' claims it, sends the contrast and releases it again. GetCalcUnit maps a calculation code to the
' unit its result is expressed in.
Option Strict Off
Option Explicit On
Imports System
Imports System.Globalization.CultureInfo
Imports System.Threading
Imports System.Threading.Thread
Imports System.IO.StreamWriter
Imports IxlaVia

Partial Public Class frmsys
    Inherits MyBaseForm

    ''' <summary>
    ''' Copies every stored device setting into its control. The whole body is one Try block, so the
    ''' first exception is logged and stops the fill. Controls after that point keep their previous
    ''' values, and the closing panel switch is skipped.
    ''' </summary>
    Private Sub ShowProperties()

        Dim FL() As String

        ' Never assigned here, so each OptionProbe.ShowData call below receives the structure's
        ' default value.
        Dim ProbeStatus As IxlaVia.HygroLogNT.tsProbeStatus
        Dim index As Integer

        Try


            ' Each address field is one line of UserData, split on line feed. Each piece is
            ' trimmed later, which also strips a trailing carriage return; for example "A\r\nB"
            ' gives "A" and "B". An empty UserData still yields one empty element, so the company
            ' box is cleared.
            FL = Device.Properties.UserData.Trim().Split(Chr(10))

            ' UBound is the last element index, so five lines give 4 and fill company through
            ' town; the guards below skip any field the text does not reach.
            index = UBound(FL)

            'Firm
            If index >= 0 Then
                TxBCompany.Text = FL(0).Trim()
            End If
            If index >= 1 Then
                TxBName.Text = FL(1).Trim()
            End If
            If index >= 2 Then
                TxBAdr.Text = FL(2).Trim()
            End If
            If index >= 3 Then
                TxBCip.Text = FL(3).Trim()
            End If
            If index >= 4 Then
                TxBTown.Text = FL(4).Trim()
            End If
            ' The country comes from element 7 and the phone number from element 5; element 6 is
            ' not read into any control.
            If index >= 7 Then
                TxBCountry.Text = FL(7).Trim()
            End If


            If index >= 5 Then
                TxBTel.Text = FL(5).Trim()
            End If
            ChBx2.Checked = Device.Properties.LoggUserdata

            If Mode = ePropertyMode.Offline Then
                LkLLoadLogo.Visible = False
            End If

            'Bemerkung
            If IniFile.StrHW4Set.bOpcMode Then
                ' In OPC mode the user text is loaded only when all four OPC flags of unit
                ' OpcIndex are off; otherwise txbUsertext keeps whatever it already shows.
                If Not (IniFile.StrUnit(OpcIndex).bOpcAlert Or IniFile.StrUnit(OpcIndex).bOpcFile Or IniFile.StrUnit(OpcIndex).bOpcInfo Or IniFile.StrUnit(OpcIndex).bOpcMeasure) Then
                    txbUsertext.Text = Device.Properties.Usertext
                End If
            Else
                txbUsertext.Text = Device.Properties.Usertext
            End If

            ' Offline there are no live device answers, so the device info labels show "---" and
            ' the lock texts are emptied.
            If Mode = ePropertyMode.Offline Then
                LblResultGName.Text = "---"
                LblResultRelease.Text = "---"
                LblResultSnr.Text = "---"
                lblConnectNr_result.Text = "---"
                LblNewResult.Text = "---"
                LblNewResult.Text = "---"
                lblDeviceLock.Text = ""
                lblDeviceLockStatus.Text = ""
                llDeviceLock.Text = ""
            End If

            'Anzeige
            'Diagnosen==================================
            CBx1cTaste.Checked = Device.Properties.BuzzerAtKeyPress
            ' BuzzerFrequence goes to SelectedIndex without a range check, so it must be below the
            ' item count; a larger value throws and the Catch ends the fill.
            CBx1c.SelectedIndex = Device.Properties.BuzzerFrequence
            CBx1cSys.Checked = Device.Properties.BuzzerAtError
            CBxAl.Checked = Device.Properties.BuzzerAtAlert
            'Display===================================
            If Device.Properties.DisplayInterval >= 1 Then
                CBx1dDisp.SelectedIndex = 0
            End If
            If Device.Properties.DisplayInterval >= 2 Then
                CBx1dDisp.SelectedIndex = 1
            End If
            If Device.Properties.DisplayInterval >= 3 Then
                CBx1dDisp.SelectedIndex = 2
            End If
            If Device.Properties.DisplayInterval >= 6 Then
                CBx1dDisp.SelectedIndex = 3
            End If
            If Device.Properties.DisplayInterval >= 12 Then
                CBx1dDisp.SelectedIndex = 4
            End If
            If Device.Properties.DisplayInterval >= 60 Then
                CBx1dDisp.SelectedIndex = 5
            End If
            If Device.Properties.DisplayInterval >= 180 Then
                CBx1dDisp.SelectedIndex = 6
            End If
            If Device.Properties.DisplayInterval >= 360 Then
                CBx1dDisp.SelectedIndex = 7
            End If
            If Device.Properties.DisplayInterval >= 720 Then
                CBx1dDisp.SelectedIndex = 8
            End If

            ' Same ladder for auto-off: 0 selects index 0, and 30 passes 1 and 12 so it ends at
            ' index 2. Anything 240 or above gives index 5.
            If Device.Properties.DisplayAutoOff = 0 Then
                CBx1dAutoOff.SelectedIndex = 0
            End If
            If Device.Properties.DisplayAutoOff >= 1 Then
                CBx1dAutoOff.SelectedIndex = 1
            End If
            If Device.Properties.DisplayAutoOff >= 12 Then
                CBx1dAutoOff.SelectedIndex = 2
            End If
            If Device.Properties.DisplayAutoOff >= 60 Then
                CBx1dAutoOff.SelectedIndex = 3
            End If
            If Device.Properties.DisplayAutoOff >= 120 Then
                CBx1dAutoOff.SelectedIndex = 4
            End If
            If Device.Properties.DisplayAutoOff >= 240 Then
                CBx1dAutoOff.SelectedIndex = 5
            End If


            Lbl1dTitle.Text = Var.INI.ReadLanguageFile("[form.sys1d]", "000001")
            If Mode = ePropertyMode.Offline Then
                LLbl1d.Visible = False
            End If


            ' Stored codes are used as indices only when the combo has that many entries;
            ' otherwise the current selection stays.
            If Device.Properties.DisplayAccuracy < CBx1dHigh.Items.Count Then
                CBx1dHigh.SelectedIndex = Device.Properties.DisplayAccuracy
            End If

            If Device.Properties.DisplayMode < CBx1dVis.Items.Count Then
                CBx1dVis.SelectedIndex = Device.Properties.DisplayMode
            End If

            CBx1dTrend.Checked = Device.Properties.DisplayTrend
            CBx1dAutoChange.Checked = Device.Properties.DisplayAutoSwitchMode
            ' TrackBar.Value throws outside Minimum..Maximum, so the stored contrast is clamped to
            ' the slider range first.
            If Device.Properties.DisplayKontrast < TrackBar1d.Minimum Then
                TrackBar1d.Value = TrackBar1d.Minimum
            ElseIf Device.Properties.DisplayKontrast > TrackBar1d.Maximum Then
                TrackBar1d.Value = TrackBar1d.Maximum
            Else
                TrackBar1d.Value = Device.Properties.DisplayKontrast
            End If
            ' Percentage of the slider travel, using floating division rounded by Format "0". For
            ' example, Minimum 10, Maximum 60 and Value 35 give 100*25/50 = 50, shown as "[50 %]".
            ' The same formula is repeated in TrackBar1d_MouseUp.
            lbl1dKontrast.Text = Var.INI.ReadLanguageFile("[form.sys1d]", "000024") & " [" & Format(100 * (TrackBar1d.Value - TrackBar1d.Minimum) / (TrackBar1d.Maximum - TrackBar1d.Minimum), "0") & " %]"

            ' Numeric properties become text through the implicit conversions allowed by Option
            ' Strict Off.
            txtDispTempKomp.Text = Device.Properties.DisplayTempCompensation
            txtDispProbeNr.Text = Device.Properties.DisplayProbeNr
            'LED===================================
            ChkBx1eLedRed.Checked = Device.Properties.LedRedEnable
            ChkBx1eLedGreen.Checked = Device.Properties.LedGreenEnable

            rb1eHoldAlertOn.Checked = Device.Properties.LedRedHoldAlert

            ckbEnableFlashAlert.Checked = Device.Properties.EnableFlashAlert
            ckbEnablePowerSupplyAlert.Checked = Device.Properties.EnablePowerSupplyAlert
            ckbEnableLowBattAlert.Checked = Device.Properties.EnableLowBattAlert

            ChkBx1fclose1.Checked = Device.Properties.KeyDisable
            ChkBx1fclose2.Checked = Device.Properties.KeyMenuReadOnly

            If Mode = ePropertyMode.Offline Then
                lblInterfaceType.Text = "---"
            End If

            ' Only baud-rate codes 4 and 6 have entries (index 0 and 1). Any other code clears the
            ' selection and disables the combo. Nothing in this method enables the combo again.
            If Device.Properties.UartBaudrate = 4 Then
                cbBaudrate.SelectedIndex = 0
            ElseIf Device.Properties.UartBaudrate = 6 Then
                cbBaudrate.SelectedIndex = 1
            Else
                cbBaudrate.SelectedIndex = -1
                cbBaudrate.Enabled = False
            End If

            'F-Tasten==================================
            If Mode = ePropertyMode.Offline Then
                lblFtype_1_Answere.Text = "---"
                lblFSnr_1_Answere.Text = "---"
                lblFjus_1_Answere.Text = "---"
            End If
            ' The item count is cast to eCalculations so the comparison is between enum values; a
            ' calculation code without a matching entry leaves the combo unchanged.
            If Device.Properties.Probe(0).Calc < CType(CBxCalc_1.Items.Count, Command.eCalculations) Then
                CBxCalc_1.SelectedIndex = Device.Properties.Probe(0).Calc
            End If
            ' PressSource is compared with the item count as UShort, the same guard as for Calc.
            If Device.Properties.Probe(0).PressSource < CUShort(CBxPress_1.Items.Count) Then
                CBxPress_1.SelectedIndex = Device.Properties.Probe(0).PressSource
            End If

            ' Probes 0 to 2 use fixed controls with suffixes _1 to _3. Each has three alert groups
            ' (H, T, C), and each group has an enable box, a high limit, a low limit and a
            ' hysteresis value.
            TxFName_1.Text = Device.Properties.Probe(0).Description
            TxBKonst_1.Text = Device.Properties.Probe(0).PressureConst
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

            If Mode = ePropertyMode.Offline Then
                lblFtype_2_Answere.Text = "---"
                lblFSnr_2_Answere.Text = "---"
                lblFjus_2_Answere.Text = "---"
            End If
            If Device.Properties.Probe(1).Calc < CType(CBxCalc_2.Items.Count, Command.eCalculations) Then
                CBxCalc_2.SelectedIndex = Device.Properties.Probe(1).Calc
            End If
            If Device.Properties.Probe(1).PressSource < CUShort(CBxPress_2.Items.Count) Then
                CBxPress_2.SelectedIndex = Device.Properties.Probe(1).PressSource
            End If

            TxFName_2.Text = Device.Properties.Probe(1).Description
            TxBKonst_2.Text = Device.Properties.Probe(1).PressureConst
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

            If Mode = ePropertyMode.Offline Then
                lblFtype_3_Answere.Text = "---"
                lblFSnr_3_Answere.Text = "---"
                lblFjus_3_Answere.Text = "---"
            End If

            If Device.Properties.Probe(2).Calc < CType(CBxCalc_3.Items.Count, Command.eCalculations) Then
                CBxCalc_3.SelectedIndex = Device.Properties.Probe(2).Calc
            End If
            If Device.Properties.Probe(2).PressSource < CUShort(CBxPress_3.Items.Count) Then
                CBxPress_3.SelectedIndex = Device.Properties.Probe(2).PressSource
            End If

            TxFName_3.Text = Device.Properties.Probe(2).Description
            TxBKonst_3.Text = Device.Properties.Probe(2).PressureConst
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

            ' Probes 3 to 6 are shown by the OptionProbe controls in that order, each with the
            ' same default ProbeStatus.
            OptionProbe(0).ShowData(Device.Properties.Probe(3), ProbeStatus)
            OptionProbe(1).ShowData(Device.Properties.Probe(4), ProbeStatus)
            OptionProbe(2).ShowData(Device.Properties.Probe(5), ProbeStatus)
            OptionProbe(3).ShowData(Device.Properties.Probe(6), ProbeStatus)

            ' Probe 7 holds the two digital inputs. Each alert's High value stores the index of
            ' the chosen alert option rather than a limit.
            txtInput1.Text = Device.Properties.Probe(7).Description

            ckbInput1Enable.Checked = Device.Properties.Probe(7).Alert1Enable
            ' CInt turns the stored High value into a combo index, applied only if it is below the
            ' item count.
            If Device.Properties.Probe(7).Alert1High < cbDIAlert1.Items.Count Then
                cbDIAlert1.SelectedIndex = CInt(Device.Properties.Probe(7).Alert1High)
            End If

            ckbInput2Enable.Checked = Device.Properties.Probe(7).Alert2Enable
            If Device.Properties.Probe(7).Alert2High < cbDIAlert2.Items.Count Then
                cbDIAlert2.SelectedIndex = CInt(Device.Properties.Probe(7).Alert2High)
            End If

            ' Sets the initial enabled state of each alert group's three boxes from its enable
            ' checkbox. This must run after all checkboxes are loaded so the states match the
            ' stored values.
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

            ' Both radio buttons are cleared, then LoggfileMode 0 selects the first; any other
            ' value selects the second.
            RBt1i1.Checked = False
            RBt1i2.Checked = False
            If Device.Properties.LoggfileMode = 0 Then
                RBt1i1.Checked = True
                RBt1i2.Checked = False
            Else
                RBt1i1.Checked = False
                RBt1i2.Checked = True
            End If

            ' Einstellung für das Löschen von historischen Dateien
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

            'Data-Logg==================================
            lbl1iTitle.Text = Var.INI.ReadLanguageFile("[form.sys1i]", "000001")
            lblMemVis.Text = Var.INI.ReadLanguageFile("[form.sys1i]", "000008")
            If Mode = ePropertyMode.Offline Then
                lbl1iSerieNr_Answere.Text = "---"
                lbl1iMemMAX_result.Text = "---"
                lbl1iMem_rest_result.Text = "---"
                lbl1iMem_result.Text = "---"
                ' Offline, the memory bar is reset to an empty 0..100 range because no memory
                ' figures are available.
                PBar1i.Minimum = 0
                PBar1i.Maximum = 100
                PBar1i.Value = 0
            End If

            'Ext Power==================================
            If Device.Properties.BattTyp < CType(CBx1j.Items.Count, HygroLogNT.eBattType) Then
                CBx1j.SelectedIndex = Device.Properties.BattTyp
            End If

            If Mode = ePropertyMode.Offline Then
                ' Offline, the power bar gets the range 6500..9000 and sits at its minimum, with
                ' "---" as the reading.
                PBar1j.Minimum = 6500
                PBar1j.Maximum = 9000
                PBar1j.Value = PBar1j.Minimum
                lbl1jExPower_answere.Text = "---"
                lblVis1j.Text = Var.INI.ReadLanguageFile("[form.sys1j]", "000009")
            End If

            'Masseinheit ==============================
            'Datum und Format
            If Device.Properties.DateFormat < cmb1kData.Items.Count Then
                cmb1kData.SelectedIndex = Device.Properties.DateFormat
            End If
            lbl1kTime_result.Text = Var.INI.ReadLanguageFile("[form.sys1k]", "000010").Trim()
            ' The time-format text from the language file has its spaces turned into colons; for
            ' example, "hh mm ss" becomes "hh:mm:ss".
            lbl1kTime_result.Text = lbl1kTime_result.Text.Replace(" ", ":")
            ' Date separator defaults to index 0. "/" selects 1 and "-" selects 2, and any other
            ' separator stays at 0.
            cb1kchardata_result.SelectedIndex = 0
            If Device.Properties.DateSeparator = "/" Then
                cb1kchardata_result.SelectedIndex = 1
            End If
            If Device.Properties.DateSeparator = "-" Then
                cb1kchardata_result.SelectedIndex = 2
            End If
            lbl1kcharTime_result.Text = Device.Properties.TimeSeparator
            'Einheiten
            ' Luftfeuchte: -1 weil hier kein "nicht zugewiesen" Eintrag zur Auswahl steht
            If Device.Properties.UnitHumidity - 1 < CShort(cmbUnitHumidity.Items.Count) Then
                cmbUnitHumidity.SelectedIndex = Device.Properties.UnitHumidity - 1
            End If
            ' Temperatureinheit
            If Device.Properties.UnitTemperature - 3 < CShort(cmbUnitTemperature.Items.Count) Then
                cmbUnitTemperature.SelectedIndex = Device.Properties.UnitTemperature - 3
            End If
            ' Druck
            If Device.Properties.UnitPressure - 5 < CShort(cmbUnitPressure.Items.Count) Then
                cmbUnitPressure.SelectedIndex = Device.Properties.UnitPressure - 5
            End If
            ' Enthalpie
            If Device.Properties.UnitEnthalpie - 8 < CShort(cmbUnitEnthalpie.Items.Count) Then
                cmbUnitEnthalpie.SelectedIndex = Device.Properties.UnitEnthalpie - 8
            End If
            ' Absolutluftfeuchte
            If Device.Properties.UnitAbsHumi - 12 < CShort(cmbUnitAbsHumi.Items.Count) Then
                cmbUnitAbsHumi.SelectedIndex = Device.Properties.UnitAbsHumi - 12
            End If
            ' Konzentration: -10 weil hier kein "nicht zugewiesen" Eintrag zur Auswahl steht
            ' index anpassen: 11 > 1
            If Device.Properties.UnitConcentration - 10 < CShort(cmbUnitConcentration.Items.Count) Then
                cmbUnitConcentration.SelectedIndex = Device.Properties.UnitConcentration - 10
            End If
            lbl1kUnitH_result.Text = Device.Properties.UnitHumidityString
            ' Decimal separator defaults to index 0, and "," selects index 1.
            cb1kDecimalSeparator.SelectedIndex = 0
            If Device.Properties.DecimalSeparator = "," Then
                cb1kDecimalSeparator.SelectedIndex = 1
            End If

            ' The two relay controls receive relay settings 0 and 1 in that order.
            Relais1.SetProperties(Device.Properties.Relais(0))
            Relais2.SetProperties(Device.Properties.Relais(1))

            ' Reached only when the whole fill succeeds. It shows the first page and hides the
            ' info and error panels.
            Panel1a.Visible = True
            pnlInfo.Visible = False
            frmError.Visible = False

        Catch ex As Exception
            ' Logs the message and stack trace; the form stays open with whatever was filled so
            ' far.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    Private Sub MenuItem610_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem610.Click
        Try
            ' The CType to HygroLogBase throws if Device is not that type, and the Catch logs it.
            ' A DeviceID of "L" opens one help category; any other ID opens the NT2 one.
            If CType(Device, IxlaVia.HygroLogBase).DeviceID = "L" Then
                Hw4Help.ShowDocument(Hw4Help.Category.Properties_HygroLogNT)
            Else
                Hw4Help.ShowDocument(Hw4Help.Category.Properties_HygroLogNT2)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem430_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem430.Click
        Try
            Dim frm As New frmExtraHW
            ' Unit name and serial number are taken from the labels filled for this form, so in
            ' offline mode they pass "---".
            frmExtraHW.meUnit = LblResultGName.Text
            frmExtraHW.meSNR = LblResultSnr.Text
            frm.ShowDialog()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub MenuItem120_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem120.Click
        Try

            Close()

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Updates the percentage label whenever the slider is released. The contrast is sent to the
    ''' device only when Tag is 1 and the form is not offline.
    ''' </summary>
    Private Sub TrackBar1d_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TrackBar1d.MouseUp

        Dim busy As Boolean
        Dim val As Integer

        Try

            lbl1dKontrast.Text = Var.INI.ReadLanguageFile("[form.sys1d]", "000024") & " [" & Format(100 * (TrackBar1d.Value - TrackBar1d.Minimum) / (TrackBar1d.Maximum - TrackBar1d.Minimum), "0") & " %]"

            ' With Option Strict Off the Object Tag is compared with 1 by late binding. The
            ' non-short-circuit And evaluates both conditions.
            If TrackBar1d.Tag = 1 And Not (Mode = ePropertyMode.Offline) Then

                ' Called before the wait loop, which then watches the shared flag
                ' Var.ComportIsUsed.
                RequestComPort()

                ' Polls until the port flag clears or the Timeout expires. DoEvents keeps the form
                ' responsive and lets other handlers run, including code that may release the
                ' port.
                Dim GiveUpTime As New Timeout(8000)
                While Var.ComportIsUsed
                    If GiveUpTime.Expired Then
                        Exit While
                    End If
                    Application.DoEvents()
                End While

                ' Test and set the flag under the lock so only one holder can claim it, among code
                ' locking the same form. If busy is still True after the wait, nothing is sent.
                SyncLock Me
                    busy = Var.ComportIsUsed
                    If Var.ComportIsUsed = False Then
                        Var.ComportIsUsed = True
                    End If
                End SyncLock

                If busy = False Then

                    ' The slider's minimum position is sent as 0 and every other position as its
                    ' raw value. For example, with Minimum 20, position 20 sends 0 and 21 sends
                    ' 21. CByte throws for values above 255.
                    val = TrackBar1d.Value
                    If val = TrackBar1d.Minimum Then
                        val = 0
                    End If

                    Cmd.UpdateDisplayContrast(Var.INI.GetComSettings(INI_Index), IniFile.StrUnit(INI_Index).sUnitID, IniFile.StrUnit(INI_Index).byUnitAddress, CByte(val))
                    ' Releases the port after sending. The Catch below also clears the flag, so a
                    ' failed send does not leave the port marked as used.
                    Var.ComportIsUsed = False

                End If

            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Var.ComportIsUsed = False
        End Try


    End Sub

    ''' <summary>
    ''' Returns the unit in which a calculation's result is given. Dew point, frost point and wet
    ''' bulb give °C, the two pressures give hPa, the two concentrations give g/m³, and specific
    ''' humidity and mixing ratio give g/kg. A code not listed leaves the result at the enum's zero
    ''' value.
    ''' </summary>
    Private Function GetCalcUnit(ByVal Calc As Command.eCalculations) As Command.eUnit

        Try

            Select Case Calc
                Case Command.eCalculations.CALC_DEWPOINT_DP
                    GetCalcUnit = Command.eUnit.UNIT_C
                Case Command.eCalculations.CALC_ENTHALPY_H
                    GetCalcUnit = Command.eUnit.UNIT_kJkg
                Case Command.eCalculations.CALC_FROSTPOINT_FP
                    GetCalcUnit = Command.eUnit.UNIT_C
                Case Command.eCalculations.CALC_PARTIAL_PR_E
                    GetCalcUnit = Command.eUnit.UNIT_hPA
                Case Command.eCalculations.CALC_SATURATION_PR_Ew
                    GetCalcUnit = Command.eUnit.UNIT_hPA
                Case Command.eCalculations.CALC_VAPOR_CONC_Dv
                    GetCalcUnit = Command.eUnit.UNIT_gm3
                Case Command.eCalculations.CALC_CONC_AT_SAT_Dvs
                    GetCalcUnit = Command.eUnit.UNIT_gm3
                Case Command.eCalculations.CALC_SPEC_HUMI_Q
                    GetCalcUnit = Command.eUnit.UNIT_gkg
                Case Command.eCalculations.CALC_MIXING_RATIO_R
                    GetCalcUnit = Command.eUnit.UNIT_gkg
                Case Command.eCalculations.CALC_WETBULB_Tw
                    GetCalcUnit = Command.eUnit.UNIT_C
            End Select

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Function

End Class
