' Presents one probe's settings for editing and turns them back into a settings record. The
' control uses one panel per probe type (digital, analog, pressure), and cbProbeType switches
' between them. ShowData copies a tsProbeSettings record and an optional tsProbeStatus into the
' controls, choosing the panel from the record's probe type. GetData reads the selected panel back
' into a record passed by reference. The constructor runs InitLanguage, which overwrites existing
' combo items by index, so the designer must already have created those items. The alert check
' boxes enable or disable their threshold boxes, and a shared key filter limits the numeric boxes
' to digits, separators and minus, leaving number parsing to CSng in GetData.
Imports IxlaVia
Imports IxlaVia.HygroLogBase

''' <summary>
''' Each panel has its own copies of the name, alert and threshold boxes, so the same record field
''' can be shown in several controls at once.
''' </summary>
Public Class uCtrlProbe
    Inherits System.Windows.Forms.UserControl

#Region "InitLanguage"
    ''' <summary>
    ''' InitializeComponent must build the designer controls first, because InitLanguage writes into
    ''' labels and combo items that only exist afterwards.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        InitLanguage()
    End Sub

    ''' <summary>
    ''' Each caption comes from Var.INI.ReadLanguageFile with section "[form.sys1h]" and a six-digit
    ''' key. One Try wraps all assignments, so the first failure leaves every later caption at its
    ''' designer text and the error goes to Event_Logg.
    ''' </summary>
    Public Sub InitLanguage()
        Try
            lblAdjustTxt.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000007")

            ' The low, high and hysteresis keys 000014, 000015 and 000016 are shared by the
            ' analog, Pt100, digital and pressure groups, so one language entry relabels all four.
            lblAnalogHigh.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000015")
            lblAnalogHysterese.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000016")
            lblAnalogLow.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000014")

            lblPT100High.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000015")
            lblPT100Hysterese.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000016")
            lblPt100Low.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000014")

            lblCalc.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000013")

            lblHighAlert.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000015")
            lblHysterese.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000016")
            lblLowAlert.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000014")

            lblPressureUnit.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000034")
            lblPressureConst.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000010")
            lblPressureHigh.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000015")
            lblPressureHysterese.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000016")
            lblPressureLow.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000014")
            lblPressureSource.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000009")

            ' The four name labels share key 000033 because each panel has its own name box, and
            ' ShowData fills all of them from Description.
            lblProbeNameA.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000033")
            lblProbeNameD.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000033")
            lblProbeNameP.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000033")
            lblProbeNameT.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000033")
            lblProbeType.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000005")

            ' Only the analog and pressure panels have a setup-time choice; both labels use key
            ' 000035.
            lblSetupTimeA.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000035")
            lblSetupTimeP.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000035")

            lblSnrVersionTxt.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000006")
            lblUniRangeP.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000037")
            lblUnitA.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000038")
            lblUnitRangeA.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000037")
            lblVoltageRangeA.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000036")
            lblVoltageRangeP.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000036")

            ' Items are replaced by position, not added, so the combo must already hold eleven
            ' items. The position is the value GetData writes to Calc, so the order of these keys
            ' must match the stored calculation codes.
            cbCalc.Items(0) = Var.INI.ReadLanguageFile("[form.sys1h]", "000017")
            cbCalc.Items(1) = Var.INI.ReadLanguageFile("[form.sys1h]", "000018")
            cbCalc.Items(2) = Var.INI.ReadLanguageFile("[form.sys1h]", "000019")
            cbCalc.Items(3) = Var.INI.ReadLanguageFile("[form.sys1h]", "000020")
            cbCalc.Items(4) = Var.INI.ReadLanguageFile("[form.sys1h]", "000021")
            cbCalc.Items(5) = Var.INI.ReadLanguageFile("[form.sys1h]", "000022")
            cbCalc.Items(6) = Var.INI.ReadLanguageFile("[form.sys1h]", "000023")
            cbCalc.Items(7) = Var.INI.ReadLanguageFile("[form.sys1h]", "000024")
            cbCalc.Items(8) = Var.INI.ReadLanguageFile("[form.sys1h]", "000025")
            cbCalc.Items(9) = Var.INI.ReadLanguageFile("[form.sys1h]", "000026")
            cbCalc.Items(10) = Var.INI.ReadLanguageFile("[form.sys1h]", "000027")

            ' Five items are replaced by position in the same way; a position becomes PressSource
            ' in GetData and is restored from it in ShowData.
            cbPressureSource.Items(0) = Var.INI.ReadLanguageFile("[form.sys1h]", "000028")
            cbPressureSource.Items(1) = Var.INI.ReadLanguageFile("[form.sys1h]", "000029")
            cbPressureSource.Items(2) = Var.INI.ReadLanguageFile("[form.sys1h]", "000030")
            cbPressureSource.Items(3) = Var.INI.ReadLanguageFile("[form.sys1h]", "000031")
            cbPressureSource.Items(4) = Var.INI.ReadLanguageFile("[form.sys1h]", "000032")

            ' Positions 0, 1 and 2 are the digital, analog and pressure choices that
            ' cbProbeType_SelectedIndexChanged, ShowData and GetData all rely on.
            cbProbeType.Items(0) = Var.INI.ReadLanguageFile("[form.sys1h]", "000039")
            cbProbeType.Items(1) = Var.INI.ReadLanguageFile("[form.sys1h]", "000040")
            cbProbeType.Items(2) = Var.INI.ReadLanguageFile("[form.sys1h]", "000041")

            ' The digital panel's three alert boxes use keys 000011 to 000013; 000013 also labels
            ' lblCalc.
            ckbAlertHumi.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000011")
            ckbAlertTemp.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000012")
            ckbAlertCalc.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000013")
            ' The three per-panel alert check boxes share key 000042.
            ckbAlertA.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000042")
            ckbAlertP.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000042")
            ckbAlertT.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000042")
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Shows exactly one panel for index 0, 1 or 2, and hides pnlPt100 in every branch. Any other
    ''' index, including -1, leaves visibility as it was. ShowData and GetData reach this handler by
    ''' setting SelectedIndex.
    ''' </summary>
    Private Sub cbProbeType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbProbeType.SelectedIndexChanged
        Try
            If cbProbeType.SelectedIndex = 0 Then
                pnlDigitalProbe.Visible = True
                pnlAnalogProbe.Visible = False
                pnlPressureProbe.Visible = False
                pnlPt100.Visible = False
            ElseIf cbProbeType.SelectedIndex = 1 Then
                pnlDigitalProbe.Visible = False
                pnlAnalogProbe.Visible = True
                pnlPressureProbe.Visible = False
                pnlPt100.Visible = False
            ElseIf cbProbeType.SelectedIndex = 2 Then
                pnlDigitalProbe.Visible = False
                pnlAnalogProbe.Visible = False
                pnlPressureProbe.Visible = True
                pnlPt100.Visible = False
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the shared fields into every panel, but writes panel-specific fields only in the
    ''' branch that matches Data.ProbeType. Boxes of the other panels keep whatever they showed
    ''' before, and an unlisted probe type changes neither the panel nor the status labels.
    ''' </summary>
    Public Sub ShowData(ByVal Data As IxlaVia.HygroLogNT.tsProbeSettings, ByVal Status As IxlaVia.HygroLogNT.tsProbeStatus)
        Try
            'allgemein
            txtProbeName.Text = Data.Description
            ' The description goes into all four name boxes, but GetData reads back only the box
            ' of the selected panel.
            txtProbeNameA.Text = Data.Description
            txtProbeNameP.Text = Data.Description
            txtProbeNameT.Text = Data.Description
            'Digital
            ckbAlertHumi.Checked = Data.Alert1Enable
            ' Alert1 feeds the digital humidity, analog and pressure groups alike, because each
            ' probe type keeps its primary alert in the same record fields.
            txtHumiLow.Text = Data.Alert1Low
            txtHumiHigh.Text = Data.Alert1High
            txtHumiHysterese.Text = Data.Alert1Hysterese
            'analog
            ckbAlertA.Checked = Data.Alert1Enable
            txtAnalogLow.Text = Data.Alert1Low
            txtAnalogHigh.Text = Data.Alert1High
            txtAnalogHysterese.Text = Data.Alert1Hysterese
            'druck
            ckbAlertP.Checked = Data.Alert1Enable
            txtPressureLow.Text = Data.Alert1Low
            txtPressureHigh.Text = Data.Alert1High
            txtPressureHysterese.Text = Data.Alert1Hysterese
            'pt100
            ckbAlertT.Checked = Data.Alert2Enable
            ' Alert2 fills the Pt100 group here and, for digital probes, the temperature group
            ' further down.
            txtPt100Low.Text = Data.Alert2Low
            txtPt100High.Text = Data.Alert2High
            txtPt100Hysterese.Text = Data.Alert2Hysterese

            ' A setup-time combo with no selection falls back to its last item, the same entry a
            ' stored SetupTime of 0 maps to below.
            If cbSetupTimeA.SelectedIndex = -1 Then cbSetupTimeA.SelectedIndex = cbSetupTimeA.Items.Count - 1
            If cbSetupTimeP.SelectedIndex = -1 Then cbSetupTimeP.SelectedIndex = cbSetupTimeP.Items.Count - 1
            If cbUnitPressure.SelectedIndex = -1 Then cbUnitPressure.SelectedIndex = 0

            ' These defaults only apply when nothing is selected yet; the branches below overwrite
            ' them from the record.
            If cbCalc.SelectedIndex = -1 Then cbCalc.SelectedIndex = 0
            If cbPressureSource.SelectedIndex = -1 Then cbPressureSource.SelectedIndex = 0
            If cbUnitPressure.SelectedIndex = -1 Then cbUnitPressure.SelectedIndex = 0


            ' HygroClip and HYGROCLIP2 share the digital panel, and GetData writes them back as
            ' eProbeType.Digital.
            If Data.ProbeType = eProbeType.Digital Or Data.ProbeType = eProbeType.HygroClip Or Data.ProbeType = eProbeType.HYGROCLIP2 Then
                'digital
                cbProbeType.SelectedIndex = 0
                ' Calc and PressSource are used directly as list positions. A value beyond the
                ' item count throws, and the catch then skips the rest of ShowData, including the
                ' check-box sync at the end.
                cbCalc.SelectedIndex = Data.Calc
                cbPressureSource.SelectedIndex = Data.PressSource
                txtPressureConst.Text = Data.PressureConst
                ckbAlertTemp.Checked = Data.Alert2Enable
                ckbAlertCalc.Checked = Data.Alert3Enable
                txtTempLow.Text = Data.Alert2Low
                txtTempHigh.Text = Data.Alert2High
                txtTempHysterese.Text = Data.Alert2Hysterese
                txtCalcLow.Text = Data.Alert3Low
                txtCalcHigh.Text = Data.Alert3High
                txtCalcHysterese.Text = Data.Alert3Hysterese
                ' Status auswerten
                If Status IsNot Nothing AndAlso Status.Version <> Nothing Then
                    lblSnrVersionTxt.Visible = True
                    lblSnrVersion.Text = Format(Status.SerialNumber, "") & " / " & Status.Version
                    ' The adjustment date is shown only for plain Digital probes whose Version
                    ' has, at index 1, a character that Val reads as 2 through 8. For example, a
                    ' second character "3" gives Val 3 and shows the date, while "9" or a
                    ' non-digit (Val 0) hides it.
                    If Val(Status.Version(1)) >= 2 And Val(Status.Version(1)) < 9 And Data.ProbeType = eProbeType.Digital Then
                        lblAdjustTxt.Visible = True
                        lblAdjust.Text = Format(Status.LastAdjustDate, "d") & " / " & Format(Status.LastAdjustId, "")
                    Else
                        lblAdjustTxt.Visible = False
                        lblAdjust.Text = ""
                    End If
                Else
                    lblSnrVersion.Text = ""
                    lblAdjustTxt.Visible = False
                    lblAdjust.Text = ""
                End If
            ElseIf Data.ProbeType = eProbeType.Analog Then
                'Analog
                cbProbeType.SelectedIndex = 1
                txtVoltageRangeLowA.Text = Data.LowVoltage
                txtVoltageRangeHighA.Text = Data.HighVoltage
                txtUnitRangeLowA.Text = Data.LowRange
                txtUnitRangeHighA.Text = Data.HighRange
                txtUnitA.Text = Data.Unit
                ' Maps the stored setup time onto seven choices by upper bounds: 0, or 97 and
                ' above, picks index 6; 1–4 picks 0; 5–7 picks 1; 8–16 picks 2; 17–32 picks 3;
                ' 33–64 picks 4; 65–96 picks 5. GetData writes back the top value of each band, so
                ' a stored 10 shows as index 2 and is saved as 16.
                If Data.SetupTime = 0 Then
                    cbSetupTimeA.SelectedIndex = 6
                ElseIf Data.SetupTime < 5 Then
                    cbSetupTimeA.SelectedIndex = 0
                ElseIf Data.SetupTime < 8 Then
                    cbSetupTimeA.SelectedIndex = 1
                ElseIf Data.SetupTime < 17 Then
                    cbSetupTimeA.SelectedIndex = 2
                ElseIf Data.SetupTime < 33 Then
                    cbSetupTimeA.SelectedIndex = 3
                ElseIf Data.SetupTime < 65 Then
                    cbSetupTimeA.SelectedIndex = 4
                ElseIf Data.SetupTime < 97 Then
                    cbSetupTimeA.SelectedIndex = 5
                Else
                    cbSetupTimeA.SelectedIndex = 6
                End If

                ' Serial, version and adjustment are shown only for digital probes, so they are
                ' cleared here.
                lblSnrVersionTxt.Visible = False
                lblAdjustTxt.Visible = False
                lblSnrVersion.Text = ""
                lblAdjust.Text = ""
            ElseIf Data.ProbeType = eProbeType.Pressure Then
                'Pressure
                cbProbeType.SelectedIndex = 2
                txtVoltageRangeLowP.Text = Data.LowVoltage
                txtVoltageRangeHighP.Text = Data.HighVoltage
                txtUnitRangeLowP.Text = Data.LowRange
                txtUnitRangeHighP.Text = Data.HighRange

                ' Clamps the unit code into 5..7 before using it as an offset, which keeps the
                ' index inside a three-item list. Code 9 becomes 7 and selects index 2; code 3
                ' becomes 5 and selects index 0.
                If Data.PressureUnit < 5 Then Data.PressureUnit = 5
                If Data.PressureUnit > 7 Then Data.PressureUnit = 7

                cbUnitPressure.SelectedIndex = Data.PressureUnit - 5
                ' Uses the same banding as the analog setup time, so the two panels round-trip
                ' identically.
                If Data.SetupTime = 0 Then
                    cbSetupTimeP.SelectedIndex = 6
                ElseIf Data.SetupTime < 5 Then
                    cbSetupTimeP.SelectedIndex = 0
                ElseIf Data.SetupTime < 8 Then
                    cbSetupTimeP.SelectedIndex = 1
                ElseIf Data.SetupTime < 17 Then
                    cbSetupTimeP.SelectedIndex = 2
                ElseIf Data.SetupTime < 33 Then
                    cbSetupTimeP.SelectedIndex = 3
                ElseIf Data.SetupTime < 65 Then
                    cbSetupTimeP.SelectedIndex = 4
                ElseIf Data.SetupTime < 97 Then
                    cbSetupTimeP.SelectedIndex = 5
                Else
                    cbSetupTimeP.SelectedIndex = 6
                End If

                lblSnrVersionTxt.Visible = False
                lblAdjustTxt.Visible = False
                lblSnrVersion.Text = ""
                lblAdjust.Text = ""
            End If
            ' Setting Checked to the value it already has raises no CheckedChanged, so each
            ' handler is called directly. This brings the Enabled state of every threshold box in
            ' line with the loaded flags.
            ckbAlertHumi_CheckedChanged(Nothing, Nothing)
            ckbAlertTemp_CheckedChanged(Nothing, Nothing)
            ckbAlertCalc_CheckedChanged(Nothing, Nothing)
            ckbAlertA_CheckedChanged(Nothing, Nothing)
            ckbAlertP_CheckedChanged(Nothing, Nothing)
            ckbAlertT_CheckedChanged(Nothing, Nothing)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Writes only the fields of the selected panel into Getdata, and other fields keep the values
    ''' the caller passed in. If no probe type is selected, it defaults to digital.
    ''' </summary>
    Public Sub GetData(ByRef Getdata As IxlaVia.HygroLogNT.tsProbeSettings)
        Try
            ' Forcing index 0 also raises cbProbeType_SelectedIndexChanged, which shows the
            ' digital panel before its values are read.
            If cbProbeType.SelectedIndex < 0 Then cbProbeType.SelectedIndex = 0
            If cbProbeType.SelectedIndex = 0 Then
                'digital
                If cbCalc.SelectedIndex < 0 Then cbCalc.SelectedIndex = 0
                If cbPressureSource.SelectedIndex < 0 Then cbPressureSource.SelectedIndex = 0
                Getdata.ProbeType = eProbeType.Digital
                Getdata.Description = txtProbeName.Text
                Getdata.Calc = cbCalc.SelectedIndex
                Getdata.PressSource = cbPressureSource.SelectedIndex
                ' CSng parses with the current culture and throws on empty or malformed text such
                ' as "-" or "1-2", which the key filter still lets through. Any such throw lands
                ' in the catch at the end.
                Getdata.PressureConst = CSng(txtPressureConst.Text)
                Getdata.Alert1Enable = ckbAlertHumi.Checked
                Getdata.Alert2Enable = ckbAlertTemp.Checked
                Getdata.Alert3Enable = ckbAlertCalc.Checked
                Getdata.Alert1Low = CSng(txtHumiLow.Text)
                Getdata.Alert1High = CSng(txtHumiHigh.Text)
                Getdata.Alert1Hysterese = CSng(txtHumiHysterese.Text)
                Getdata.Alert2Low = CSng(txtTempLow.Text)
                Getdata.Alert2High = CSng(txtTempHigh.Text)
                Getdata.Alert2Hysterese = CSng(txtTempHysterese.Text)
                Getdata.Alert3Low = CSng(txtCalcLow.Text)
                Getdata.Alert3High = CSng(txtCalcHigh.Text)
                Getdata.Alert3Hysterese = CSng(txtCalcHysterese.Text)
                ' Digital records get a 4-byte Reserve (upper bound 3), while analog and pressure
                ' records get 12 bytes.
                Getdata.Reserve = New Byte(3) {}

            ElseIf cbProbeType.SelectedIndex = 1 Then
                'analog
                Getdata.ProbeType = eProbeType.Analog
                Getdata.Description = txtProbeNameA.Text
                ' Voltage and unit ranges come from the analog panel's own boxes; the pressure
                ' branch reads the same fields from its P-suffixed boxes.
                Getdata.LowVoltage = CSng(txtVoltageRangeLowA.Text)
                Getdata.HighVoltage = CSng(txtVoltageRangeHighA.Text)
                Getdata.LowRange = CSng(txtUnitRangeLowA.Text)
                Getdata.HighRange = CSng(txtUnitRangeHighA.Text)
                Getdata.Unit = txtUnitA.Text
                Getdata.Alert1Enable = ckbAlertA.Checked
                Getdata.Alert1Low = CSng(txtAnalogLow.Text)
                Getdata.Alert1High = CSng(txtAnalogHigh.Text)
                Getdata.Alert1Hysterese = CSng(txtAnalogHysterese.Text)
                Getdata.Reserve = New Byte(11) {}

                ' Reverses the banding in ShowData: each index gives the top value of its band,
                ' and index 6 gives 0. With no selection, SetupTime keeps the caller's value.
                If cbSetupTimeA.SelectedIndex = 0 Then
                    Getdata.SetupTime = 4
                ElseIf cbSetupTimeA.SelectedIndex = 1 Then
                    Getdata.SetupTime = 7
                ElseIf cbSetupTimeA.SelectedIndex = 2 Then
                    Getdata.SetupTime = 16
                ElseIf cbSetupTimeA.SelectedIndex = 3 Then
                    Getdata.SetupTime = 32
                ElseIf cbSetupTimeA.SelectedIndex = 4 Then
                    Getdata.SetupTime = 64
                ElseIf cbSetupTimeA.SelectedIndex = 5 Then
                    Getdata.SetupTime = 96
                ElseIf cbSetupTimeA.SelectedIndex = 6 Then
                    Getdata.SetupTime = 0
                End If


            ElseIf cbProbeType.SelectedIndex = 2 Then
                'Pressure
                If cbUnitPressure.SelectedIndex < 0 Then cbUnitPressure.SelectedIndex = 0
                Getdata.ProbeType = eProbeType.Pressure
                Getdata.Description = txtProbeNameP.Text
                Getdata.LowVoltage = CSng(txtVoltageRangeLowP.Text)
                Getdata.HighVoltage = CSng(txtVoltageRangeHighP.Text)
                Getdata.LowRange = CSng(txtUnitRangeLowP.Text)
                Getdata.HighRange = CSng(txtUnitRangeHighP.Text)
                ' The stored unit code is the list position plus 5, matching the clamp in
                ' ShowData. The unit text is the selected item's caption.
                Getdata.PressureUnit = 5 + cbUnitPressure.SelectedIndex
                Getdata.Unit = cbUnitPressure.SelectedItem.ToString()
                Getdata.Alert1Enable = ckbAlertP.Checked
                Getdata.Alert1Low = CSng(txtPressureLow.Text)
                Getdata.Alert1High = CSng(txtPressureHigh.Text)
                Getdata.Alert1Hysterese = CSng(txtPressureHysterese.Text)
                Getdata.Reserve = New Byte(11) {}


                If cbSetupTimeP.SelectedIndex = 0 Then
                    Getdata.SetupTime = 4
                ElseIf cbSetupTimeP.SelectedIndex = 1 Then
                    Getdata.SetupTime = 7
                ElseIf cbSetupTimeP.SelectedIndex = 2 Then
                    Getdata.SetupTime = 16
                ElseIf cbSetupTimeP.SelectedIndex = 3 Then
                    Getdata.SetupTime = 32
                ElseIf cbSetupTimeP.SelectedIndex = 4 Then
                    Getdata.SetupTime = 64
                ElseIf cbSetupTimeP.SelectedIndex = 5 Then
                    Getdata.SetupTime = 96
                ElseIf cbSetupTimeP.SelectedIndex = 6 Then
                    Getdata.SetupTime = 0
                End If

            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            ' After any failure the caller's record is replaced by its type's default: Nothing for
            ' a class, all fields zero for a structure. Fields already written are discarded.
            Getdata = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Enables the three humidity threshold boxes only while the alert is checked. Disabled boxes
    ''' keep their text, and GetData still converts it, so an empty disabled box still makes GetData
    ''' fail.
    ''' </summary>
    Private Sub ckbAlertHumi_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbAlertHumi.CheckedChanged
        If ckbAlertHumi.Checked Then
            txtHumiLow.Enabled = True
            txtHumiHigh.Enabled = True
            txtHumiHysterese.Enabled = True
        Else
            txtHumiLow.Enabled = False
            txtHumiHigh.Enabled = False
            txtHumiHysterese.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Works the same way for the digital panel's temperature thresholds, which hold the Alert2
    ''' values.
    ''' </summary>
    Private Sub ckbAlertTemp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbAlertTemp.CheckedChanged
        If ckbAlertTemp.Checked Then
            txtTempLow.Enabled = True
            txtTempHigh.Enabled = True
            txtTempHysterese.Enabled = True

        Else
            txtTempLow.Enabled = False
            txtTempHigh.Enabled = False
            txtTempHysterese.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Works the same way for the calculated-value thresholds, which hold the Alert3 values.
    ''' </summary>
    Private Sub ckbAlertCalc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbAlertCalc.CheckedChanged
        If ckbAlertCalc.Checked Then
            txtCalcLow.Enabled = True
            txtCalcHigh.Enabled = True
            txtCalcHysterese.Enabled = True

        Else
            txtCalcLow.Enabled = False
            txtCalcHigh.Enabled = False
            txtCalcHysterese.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Gates the analog panel's Alert1 thresholds, mirroring the humidity group on the digital
    ''' panel.
    ''' </summary>
    Private Sub ckbAlertA_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbAlertA.CheckedChanged
        If ckbAlertA.Checked Then
            txtAnalogLow.Enabled = True
            txtAnalogHigh.Enabled = True
            txtAnalogHysterese.Enabled = True
        Else
            txtAnalogLow.Enabled = False
            txtAnalogHigh.Enabled = False
            txtAnalogHysterese.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Gates the pressure panel's Alert1 thresholds.
    ''' </summary>
    Private Sub ckbAlertP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbAlertP.CheckedChanged
        If ckbAlertP.Checked Then
            txtPressureLow.Enabled = True
            txtPressureHigh.Enabled = True
            txtPressureHysterese.Enabled = True
        Else
            txtPressureLow.Enabled = False
            txtPressureHigh.Enabled = False
            txtPressureHysterese.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Gates the Pt100 thresholds, which ShowData fills from Alert2 but GetData never reads back.
    ''' </summary>
    Private Sub ckbAlertT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbAlertT.CheckedChanged
        If ckbAlertT.Checked Then
            txtPt100Low.Enabled = True
            txtPt100High.Enabled = True
            txtPt100Hysterese.Enabled = True
        Else
            txtPt100Low.Enabled = False
            txtPt100High.Enabled = False
            txtPt100Hysterese.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Accepts characters with code below 28, which covers control keys such as backspace (8),
    ''' Enter (13) and Ctrl+V (22), plus digits, '.', ',' and '-'. It checks each key alone, not the
    ''' resulting text, so the position and number of separators and signs are not enforced. The
    ''' Catch has no Return, so a failure yields False and blocks the key.
    ''' </summary>
    Private Function CheckNumber(ByVal CharCode As Char) As Boolean
        Try
            If AscW(CharCode) < 28 Then
                Return True
            ElseIf CharCode >= "0" And CharCode <= "9" Then
                Return True
            ElseIf CharCode = "." Or CharCode = "," Or CharCode = "-" Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Setting Handled stops the text box from inserting the rejected character. The same one-line
    ''' filter is attached to every numeric box below. Pasted text is not checked character by
    ''' character, because Ctrl+V itself passes as code 22.
    ''' </summary>
    Private Sub txtUnitRangeHighA_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUnitRangeHighA.KeyPress
        If Not CheckNumber(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub txtAnalogHigh_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAnalogHigh.KeyPress
        If Not CheckNumber(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub txtAnalogHysterese_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAnalogHysterese.KeyPress
        If Not CheckNumber(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub txtAnalogLow_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAnalogLow.KeyPress
        If Not CheckNumber(e.KeyChar) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Filters the calculated-value thresholds, which only the digital branch of GetData converts.
    ''' </summary>
    Private Sub txtCalcHigh_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCalcHigh.KeyPress
        If Not CheckNumber(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub txtCalcHysterese_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCalcHysterese.KeyPress
        If Not CheckNumber(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub txtCalcLow_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCalcLow.KeyPress
        If Not CheckNumber(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub txtHumiHigh_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHumiHigh.KeyPress
        If Not CheckNumber(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub txtHumiHysterese_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHumiHysterese.KeyPress
        If Not CheckNumber(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub txtHumiLow_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHumiLow.KeyPress
        If Not CheckNumber(e.KeyChar) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' The pressure constant is read only when the digital panel is selected.
    ''' </summary>
    Private Sub txtPressureConst_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPressureConst.KeyPress
        If Not CheckNumber(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub txtPressureHigh_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPressureHigh.KeyPress
        If Not CheckNumber(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub txtPressureHysterese_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPressureHysterese.KeyPress
        If Not CheckNumber(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub txtPressureLow_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPressureLow.KeyPress
        If Not CheckNumber(e.KeyChar) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' The Pt100 boxes are filtered like the rest, even though GetData does not read them.
    ''' </summary>
    Private Sub txtPt100High_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPt100High.KeyPress
        If Not CheckNumber(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub txtPt100Hysterese_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPt100Hysterese.KeyPress
        If Not CheckNumber(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub txtPt100Low_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPt100Low.KeyPress
        If Not CheckNumber(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub txtTempHigh_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTempHigh.KeyPress
        If Not CheckNumber(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub txtTempHysterese_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTempHysterese.KeyPress
        If Not CheckNumber(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub txtTempLow_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTempLow.KeyPress
        If Not CheckNumber(e.KeyChar) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Filters the pressure panel's range boxes, which feed LowRange and HighRange when the
    ''' pressure type is selected.
    ''' </summary>
    Private Sub txtUnitRangeHighP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUnitRangeHighP.KeyPress
        If Not CheckNumber(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub txtUnitRangeLowA_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUnitRangeLowA.KeyPress
        If Not CheckNumber(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub txtUnitRangeLowP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUnitRangeLowP.KeyPress
        If Not CheckNumber(e.KeyChar) Then e.Handled = True
    End Sub

    ''' <summary>
    ''' The voltage boxes of both panels map to the same LowVoltage and HighVoltage fields,
    ''' depending on the selected probe type.
    ''' </summary>
    Private Sub txtVoltageRangeHighA_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVoltageRangeHighA.KeyPress
        If Not CheckNumber(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub txtVoltageRangeHighP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVoltageRangeHighP.KeyPress
        If Not CheckNumber(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub txtVoltageRangeLowA_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVoltageRangeLowA.KeyPress
        If Not CheckNumber(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub txtVoltageRangeLowP_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtVoltageRangeLowP.KeyPress
        If Not CheckNumber(e.KeyChar) Then e.Handled = True
    End Sub
End Class
