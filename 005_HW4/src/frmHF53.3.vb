' Edits device settings through a dialog whose panels are chosen from a tree view. InitForm paints
' the panel backgrounds, binds each settings combo box to a property of PropertiesBinding and
' limits the controls for users without the write right. Edits from the bindings and link labels
' are collected in the shared DataIsChanged and NewAddress. WriteDeviceData reads those, writes a
' pending address and then the whole Device.Properties, and on success copies alarm limits and the
' description into Var.StrMyUnitDB and IniFile. Device.WriteDataProgress events drive the progress
' bar, and a language file is loaded and written to the device on its own path.
Imports System.Threading
Imports System.IO
Imports IxlaVia
Imports IxlaVia.AsciiProtocol
Imports System.Text.RegularExpressions
Imports System.Threading.Thread
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports IxlaVia.HF5
Partial Public Class frmHF53
    Inherits MyBaseForm
#Region "Form"

    ''' <summary>
    ''' Everything runs in one Try block, so an exception at any step, such as a missing bitmap
    ''' file, is logged and all later steps are skipped. Those later steps include the combo
    ''' bindings and the rights checks.
    ''' </summary>
    Private Sub InitForm()
        Try
            If IniFile.StrHW4Set.bShowBackgroundImageHW4 Then
                ' Each background is drawn into a new 510x300 premultiplied ARGB bitmap with
                ' nearest-neighbour sampling, so the source pixels are resized without smoothing.
                ' The panel keeps the bitmap, and only the Graphics object is disposed after the
                ' assignment.
                Dim bmpScaled As New Bitmap(510, 300, PixelFormat.Format32bppPArgb)
                Dim g As Graphics = Graphics.FromImage(bmpScaled)
                g.InterpolationMode =
                InterpolationMode.NearestNeighbor
                ' Using disposes the source image as soon as it has been drawn, which frees the
                ' file; the scaled bitmap holds its own pixels.
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1b0.bmp")
                    g.DrawImage(Img,
                        New Rectangle(0, 0, 510, 300))
                End Using
                Me.pnlSystem.BackgroundImage = bmpScaled
                g.Dispose()

                Dim bmpScaled1k As New Bitmap(510, 300, PixelFormat.Format32bppPArgb)
                Dim g1k As Graphics = Graphics.FromImage(bmpScaled1k)
                g1k.InterpolationMode =
                    InterpolationMode.NearestNeighbor
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1k0.bmp")
                    g1k.DrawImage(Img,
                        New Rectangle(0, 0, 510, 300))
                End Using
                Me.pnlLanguage.BackgroundImage = bmpScaled1k
                g1k.Dispose()

                Dim bmpScaled1h1 As New Bitmap(510, 300, PixelFormat.Format32bppPArgb)
                Dim g1h1 As Graphics = Graphics.FromImage(bmpScaled1h1)
                g1h1.InterpolationMode =
                InterpolationMode.NearestNeighbor
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1h1.bmp")
                    g1h1.DrawImage(Img,
                        New Rectangle(0, 0, 510, 300))
                End Using
                Me.pnlProbe.BackgroundImage = bmpScaled1h1
                g1h1.Dispose()

                Dim bmpScaled1a0 As New Bitmap(510, 300, PixelFormat.Format32bppPArgb)
                Dim g1a0 As Graphics = Graphics.FromImage(bmpScaled1a0)
                g1a0.InterpolationMode =
                InterpolationMode.NearestNeighbor
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1a0.bmp")
                    g1a0.DrawImage(Img,
                        New Rectangle(0, 0, 510, 300))
                End Using
                Me.pnlAnalog.BackgroundImage = bmpScaled1a0
                g1a0.Dispose()

                Dim bmpScaled1d0 As New Bitmap(510, 300, PixelFormat.Format32bppPArgb)
                Dim g1d0 As Graphics = Graphics.FromImage(bmpScaled1d0)
                g1d0.InterpolationMode =
                InterpolationMode.NearestNeighbor
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1d0.bmp")
                    g1d0.DrawImage(Img,
                        New Rectangle(0, 0, 510, 300))
                End Using
                Me.pnlDisplay.BackgroundImage = bmpScaled1d0
                g1d0.Dispose()

                Dim bmpScaled1A As New Bitmap(510, 300, PixelFormat.Format32bppPArgb)
                Dim g1A As Graphics = Graphics.FromImage(bmpScaled1A)
                g1A.InterpolationMode =
                InterpolationMode.NearestNeighbor
                ' The settings panel loads the same file as pnlAnalog but gets a separate scaled
                ' bitmap of its own.
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1a0.bmp")
                    g1A.DrawImage(Img,
                        New Rectangle(0, 0, 510, 300))
                End Using
                pnlSettings.BackgroundImage = bmpScaled1A
                g1A.Dispose()
            End If

            ' Every combo sets ValueMember and DisplayMember before DataSource and then binds
            ' SelectedValue with OnPropertyChanged. Picking an entry therefore writes its enum
            ' value into the bound property at once, without waiting for the combo to lose focus.
            Dim ComUnit As List(Of Unit) = New List(Of Unit)()
            ComUnit.Add(New Unit("°C", DeviceProperties.eUnit.UNIT_C))
            ComUnit.Add(New Unit("°F", DeviceProperties.eUnit.UNIT_F))
            Me.cmbUnitTemperature.ValueMember = "Value"
            Me.cmbUnitTemperature.DisplayMember = "Name"
            Me.cmbUnitTemperature.DataSource = ComUnit
            Me.cmbUnitTemperature.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitTemp", False, DataSourceUpdateMode.OnPropertyChanged)

            Dim ComUnitPressure As List(Of Unit) = New List(Of Unit)()
            ComUnitPressure.Add(New Unit("hPa", DeviceProperties.eUnit.UNIT_hPa))
            ComUnitPressure.Add(New Unit("Inch hg", DeviceProperties.eUnit.UNIT_InHG))
            ComUnitPressure.Add(New Unit("PSI", DeviceProperties.eUnit.UNIT_PSI))
            Me.cmbUnitPressure.ValueMember = "Value"
            Me.cmbUnitPressure.DisplayMember = "Name"
            Me.cmbUnitPressure.DataSource = ComUnitPressure
            Me.cmbUnitPressure.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitPressure", False, DataSourceUpdateMode.OnPropertyChanged)

            Dim ComUnitEnthalpie As List(Of Unit) = New List(Of Unit)()
            ComUnitEnthalpie.Add(New Unit("kJ/kg", DeviceProperties.eUnit.UNIT_kJkg))
            ComUnitEnthalpie.Add(New Unit("BTU/lb", DeviceProperties.eUnit.UNIT_BTUlb))
            Me.cmbUnitEnthalpie.ValueMember = "Value"
            Me.cmbUnitEnthalpie.DisplayMember = "Name"
            Me.cmbUnitEnthalpie.DataSource = ComUnitEnthalpie
            Me.cmbUnitEnthalpie.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitEnthalpy", False, DataSourceUpdateMode.OnPropertyChanged)

            Dim ComUnitConcentration As List(Of Unit) = New List(Of Unit)()
            ComUnitConcentration.Add(New Unit("g/m3", DeviceProperties.eUnit.UNIT_gm3))
            ComUnitConcentration.Add(New Unit("gr/ft3", DeviceProperties.eUnit.UNIT_grft3))
            Me.cmbUnitConcentration.ValueMember = "Value"
            Me.cmbUnitConcentration.DisplayMember = "Name"
            Me.cmbUnitConcentration.DataSource = ComUnitConcentration
            ' This concentration combo binds UnitConcentration1, while the absolute-humidity combo
            ' below binds UnitConcentration2.
            Me.cmbUnitConcentration.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitConcentration1", False, DataSourceUpdateMode.OnPropertyChanged)

            Dim ComUnitAbsHumi As List(Of Unit) = New List(Of Unit)()
            ComUnitAbsHumi.Add(New Unit("g/kg", DeviceProperties.eUnit.UNIT_gkg))
            ComUnitAbsHumi.Add(New Unit("gr/lb", DeviceProperties.eUnit.UNIT_grlb))
            Me.cmbUnitAbsHumi.ValueMember = "Value"
            Me.cmbUnitAbsHumi.DisplayMember = "Name"
            Me.cmbUnitAbsHumi.DataSource = ComUnitAbsHumi
            Me.cmbUnitAbsHumi.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitConcentration2", False, DataSourceUpdateMode.OnPropertyChanged)

            ' Each output gets its own list. In WinForms, combos that share one list object also
            ' share its current position, so cbOut1 and cbOut2 would otherwise change together.
            Dim OutSelectOutput1 As List(Of OutSelect) = New List(Of OutSelect)()
            ' The output, calculation, backlight and power-off labels go through LNG, while the
            ' unit and output-range labels are fixed strings.
            OutSelectOutput1.Add(New OutSelect(LNG("$100Disabled"), DeviceProperties.eDataSelect.Unused))
            OutSelectOutput1.Add(New OutSelect(LNG("$101Feuchte"), DeviceProperties.eDataSelect.Humi))
            OutSelectOutput1.Add(New OutSelect(LNG("$102Temperatur"), DeviceProperties.eDataSelect.Temp))
            OutSelectOutput1.Add(New OutSelect(LNG("$103Berechnung"), DeviceProperties.eDataSelect.Calc))
            Me.cbOut1.ValueMember = "Value"
            Me.cbOut1.DisplayMember = "Name"
            Me.cbOut1.DataSource = OutSelectOutput1
            Me.cbOut1.DataBindings.Add("SelectedValue", PropertiesBinding, "Out1Select", False, DataSourceUpdateMode.OnPropertyChanged)

            Dim OutSelectOutput2 As List(Of OutSelect) = New List(Of OutSelect)()
            OutSelectOutput2.Add(New OutSelect(LNG("$100Disabled"), DeviceProperties.eDataSelect.Unused))
            OutSelectOutput2.Add(New OutSelect(LNG("$101Feuchte"), DeviceProperties.eDataSelect.Humi))
            OutSelectOutput2.Add(New OutSelect(LNG("$102Temperatur"), DeviceProperties.eDataSelect.Temp))
            OutSelectOutput2.Add(New OutSelect(LNG("$103Berechnung"), DeviceProperties.eDataSelect.Calc))
            Me.cbOut2.ValueMember = "Value"
            Me.cbOut2.DisplayMember = "Name"
            Me.cbOut2.DataSource = OutSelectOutput2
            Me.cbOut2.DataBindings.Add("SelectedValue", PropertiesBinding, "Out2Select", False, DataSourceUpdateMode.OnPropertyChanged)

            Dim Endstufe As List(Of Endstufe) = New List(Of Endstufe)()
            Endstufe.Add(New Endstufe("0..1V", DeviceProperties.eEndstufe.Endstufe0_1V))
            Endstufe.Add(New Endstufe("0..5V", DeviceProperties.eEndstufe.Endstufe0_5V))
            Endstufe.Add(New Endstufe("0..10V", DeviceProperties.eEndstufe.Endstufe0_10V))
            Endstufe.Add(New Endstufe("0..20mA", DeviceProperties.eEndstufe.Endstufe0_20mA))
            Endstufe.Add(New Endstufe("4..20mA", DeviceProperties.eEndstufe.Endstufe4_20mA))

            Me.cbEndstufe.ValueMember = "Value"
            Me.cbEndstufe.DisplayMember = "Name"
            Me.cbEndstufe.DataSource = Endstufe
            Me.cbEndstufe.DataBindings.Add("SelectedValue", PropertiesBinding, "Endstufe", False, DataSourceUpdateMode.OnPropertyChanged)

            Dim CalcSettings As List(Of Calc) = New List(Of Calc)()
            CalcSettings.Add(New Calc(LNG("$110Keine"), DeviceProperties.eCalculation.CALC_NONE))
            CalcSettings.Add(New Calc(LNG("$111Taupunkt (Dp)"), DeviceProperties.eCalculation.CALC_DEWPOINT_DP))
            CalcSettings.Add(New Calc(LNG("$112Frostpunkt (Fp)"), DeviceProperties.eCalculation.CALC_FROSTPOINT_FP))
            CalcSettings.Add(New Calc(LNG("$113Nasstemperatur (Tw)"), DeviceProperties.eCalculation.CALC_WETBULB_Tw))
            CalcSettings.Add(New Calc(LNG("$114Enthalpie (H)"), DeviceProperties.eCalculation.CALC_ENTHALPY_H))
            CalcSettings.Add(New Calc(LNG("$115Wassergehalt feucht  (Dv)"), DeviceProperties.eCalculation.CALC_VAPOR_CONC_Dv))
            CalcSettings.Add(New Calc(LNG("$116Wassergehalt gemischt (Q)"), DeviceProperties.eCalculation.CALC_SPEC_HUMI_Q))
            CalcSettings.Add(New Calc(LNG("$117Wassergehalt trocken (R)"), DeviceProperties.eCalculation.CALC_MIXING_RATIO_R))
            CalcSettings.Add(New Calc(LNG("$118Sättigungs-Dampfdichte (Dvs)"), DeviceProperties.eCalculation.CALC_CONC_AT_SAT_Dvs))
            ' The last two entries are the values 9 and 10 of eCalculation. A device value
            ' must equal one entry's Value for the combo to show it.
            CalcSettings.Add(New Calc(LNG("$119Sättigungs-Dampfdichte (Dvs)"), DeviceProperties.eCalculation.CALC_PARTIAL_PR_E))
            CalcSettings.Add(New Calc(LNG("$120Wasserdampf Sättigungsdruck (Ew)"), DeviceProperties.eCalculation.CALC_SATURATION_PR_Ew))
            Me.cbCalc.ValueMember = "Value"
            Me.cbCalc.DisplayMember = "Name"
            Me.cbCalc.DataSource = CalcSettings
            Me.cbCalc.DataBindings.Add("SelectedValue", PropertiesBinding, "Calculation", False, DataSourceUpdateMode.OnPropertyChanged)

            Dim backLightModes As List(Of BackLightMode) = New List(Of BackLightMode)()
            backLightModes.Add(New BackLightMode(LNG("$121Immer aus"), DeviceProperties.eBacklight.AllwaysOff))
            backLightModes.Add(New BackLightMode(LNG("$122Immer ein"), DeviceProperties.eBacklight.AllwaysOn))
            backLightModes.Add(New BackLightMode(LNG("$123bei Tastendruck"), DeviceProperties.eBacklight.OnAfterKeyPress))
            Me.cbBacklight.ValueMember = "Value"
            Me.cbBacklight.DisplayMember = "Name"
            Me.cbBacklight.DataSource = backLightModes
            Me.cbBacklight.DataBindings.Add("SelectedValue", PropertiesBinding, "Backlight", False, DataSourceUpdateMode.OnPropertyChanged)

            ' Each Value is the interval in seconds, so the entry "30s" stores 30 in
            ' MeasureIntervall.
            Dim MeasureIntervall As List(Of ByteClass) = New List(Of ByteClass)()
            MeasureIntervall.Add(New ByteClass("1s", 1))
            MeasureIntervall.Add(New ByteClass("5s", 5))
            MeasureIntervall.Add(New ByteClass("10s", 10))
            MeasureIntervall.Add(New ByteClass("30s", 30))
            MeasureIntervall.Add(New ByteClass("60s", 60))
            Me.cbInterval.ValueMember = "Value"
            Me.cbInterval.DisplayMember = "Name"
            Me.cbInterval.DataSource = MeasureIntervall
            Me.cbInterval.DataBindings.Add("SelectedValue", PropertiesBinding, "MeasureIntervall", False, DataSourceUpdateMode.OnPropertyChanged)

            Dim AutoPowerOff As List(Of AutoPowerOff) = New List(Of AutoPowerOff)()
            AutoPowerOff.Add(New AutoPowerOff(LNG("$300_Off"), DeviceProperties.ePowerOff.Off))
            AutoPowerOff.Add(New AutoPowerOff(LNG("$301_1min"), DeviceProperties.ePowerOff.Delay1min))
            AutoPowerOff.Add(New AutoPowerOff(LNG("$302_5min"), DeviceProperties.ePowerOff.Delay5min))
            AutoPowerOff.Add(New AutoPowerOff(LNG("$303_15min"), DeviceProperties.ePowerOff.Delay15min))
            AutoPowerOff.Add(New AutoPowerOff(LNG("$304_30min"), DeviceProperties.ePowerOff.Delay30min))
            AutoPowerOff.Add(New AutoPowerOff(LNG("$305_45min"), DeviceProperties.ePowerOff.Delay45min))
            AutoPowerOff.Add(New AutoPowerOff(LNG("$306_60min"), DeviceProperties.ePowerOff.Delay60min))
            Me.cbApo.ValueMember = "Value"
            Me.cbApo.DisplayMember = "Name"
            Me.cbApo.DataSource = AutoPowerOff
            Me.cbApo.DataBindings.Add("SelectedValue", PropertiesBinding, "AutoPowerOff", False, DataSourceUpdateMode.OnPropertyChanged)

            ' The menu item for changing the serial number is shown only when the licence ID is
            ' 99, 98 or 1; for any other ID it keeps its designer state.
            If IniFile.StrLiscense.ByLiscenseID = 99 Or IniFile.StrLiscense.ByLiscenseID = 98 Or
                    IniFile.StrLiscense.ByLiscenseID = 1 Then
                Me.SerienummerÄndernToolStripMenuItem.Text = LNG("$200Serienummer ändern")
                Me.SerienummerÄndernToolStripMenuItem.Visible = True
            End If
            ' Without the WriteToDevice right, OK and update are disabled and every link that
            ' changes the device is hidden. btAdopt is not touched here, but the edit handlers
            ' enable it only when the right is present.
            If (Var.meRight(Var.eUserRights.WriteToDevice) = False) Then
                Me.btnOK.Enabled = False
                Me.tsmUpdate.Enabled = False
                Me.LLbl1kLanguage.Visible = False
                Me.llChangeAddress.Visible = False
                Me.llChangeProtection.Visible = False
                Me.llContrast.Visible = False
                Me.llUnitEnglish.Visible = False
                Me.llUnitMetric.Visible = False
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The node's Name must equal a panel's Name for that panel to come to the front. Every control
    ''' in Panel2 is cast to Panel, so any other control type throws, which is logged and ends the
    ''' loop.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Try
            For Each MyPanel As Panel In Me.SplitContainer1.Panel2.Controls
                If MyPanel.Name = e.Node.Name Then
                    MyPanel.BringToFront()
                End If
            Next

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Cancel closes without writing, so pending edits, including a new address, are discarded.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' OK writes and then closes; Adopt below writes and leaves the dialog open.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender2 As Object, ByVal e2 As EventArgs) Handles btnOK.Click
        WriteDeviceData(True)
    End Sub

    Private Sub btAdopt_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btAdopt.Click
        WriteDeviceData(False)
    End Sub

    ''' <summary>
    ''' The steps run in this order: nothing changed, then close if asked and stop; write protection
    ''' refused, then stop; a non-negative NewAddress, then the address is written first; after that
    ''' the full property set is written. A failed address write returns before any property is
    ''' sent.
    ''' </summary>
    Private Sub WriteDeviceData(ByVal closeAfter As Boolean)
        Try
            If DataIsChanged = False Then
                If closeAfter Then
                    Me.Close()
                End If
                Return
            End If
            If CheckWriteProtection() = False Then
                Return
            End If

            If NewAddress >= 0 Then
                ' If the device does not answer OK, the INI and Device.Address keep the old
                ' address, nothing more is written and the dialog shows the error with the
                ' change still pending.
                If Device.WriteAddress(Device.Measure.Serialnumber, NewAddress) = AsciiProtocol.eCODE.SUCCESS Then
                    Var.INI.WriteUserEvt(Now, Var.eUserEvent.Write_AdressOpt, _
                        "[" & LNG("$044Adresse") & "->" & Format(NewAddress, "") & "] " & _
                        Device.Measure.Description & " " & Device.Measure.Serialnumber)
                    IniFile.StrUnit(INI_Index).byUnitAddress = NewAddress
                    Device.Address = NewAddress
                Else
                    Me.lblStatus.Text = LNG("$006Fehler")
                    Return
                End If
            End If
            ' The licence serial number and the current time are stamped into the properties on
            ' every write, so they reach the device along with the user's edits.
            Device.Properties.FDA_ID = IniFile.StrLiscense.lLiscenseSNR
            Device.Properties.FDADate = Now

            Dim eRet As AsciiProtocol.eCODE
            eRet = Device.Write(Device.Properties, -1)
            If eRet = AsciiProtocol.eCODE.SUCCESS Then
                Var.INI.WriteUserEvt(Now, Var.eUserEvent.Write_DeviceOpt, Device.MFG.DeviceName & " " & Device.MFG.SerialNumber)
                ' If AlarmSettings does not exist yet, it is created with one element, and only
                ' element 0 is filled. It takes all three alarm limit and enable pairs plus the
                ' serial number of probe 0.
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
                ' The local unit name follows the description now stored on the device.
                IniFile.StrUnit(INI_Index).sUnitsName = Device.Properties.Description
                CheckMakeProtokoll()
                ' Clearing DataIsChanged and disabling Adopt means that pressing OK again only
                ' closes the dialog, through the first branch of this method.
                DataIsChanged = False
                Me.btAdopt.Enabled = False

                Me.pbProgress.Visible = False
                Me.lblStatus.Text = LNG("$002OK")
                If closeAfter Then
                    Me.DialogResult = DialogResult.OK
                    ' The tree view is marked for refresh only on the OK path that closes the
                    ' dialog; Adopt leaves the flag alone.
                    Var.refeshTreeView = True
                    Me.Close()
                End If
            Else
                ' On failure DataIsChanged stays True, so the same edits can be sent again with OK
                ' or Adopt.
                pbProgress.Visible = False
                Me.lblStatus.Text = LNG("$006Fehler")
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' WriteIndex 0 resets the bar and sets its maximum to MaxIndex. Values from 1 to MaxIndex show
    ''' a percentage using floating division, so 3 of 12 shows "25%" and 1 of 3 shows "33%". Any
    ''' value above MaxIndex hides the bar.
    ''' </summary>
    Private Sub WriteDataProgress(ByVal WriteIndex As Integer, ByVal MaxIndex As Integer) Handles Device.WriteDataProgress
        Try
            If WriteIndex = 0 Then
                Me.pbProgress.Value = 0
                Me.pbProgress.Maximum = MaxIndex
                Me.pbProgress.Visible = True
            ElseIf (WriteIndex <= MaxIndex) Then
                Me.lblStatus.Text = LNG("$050Writing") & " " & Format((WriteIndex / MaxIndex) * 100, "0") & "%"
                Me.pbProgress.Value = WriteIndex
            Else
                Me.pbProgress.Visible = False
            End If

            ' The write runs on the UI thread, so the status strip is refreshed and DoEvents is
            ' called to let it repaint. DoEvents also handles other queued input, such as clicks,
            ' while the write is in progress.
            Me.StatusStrip1.Refresh()
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The contrast is sent at once as test command 19, with the track bar value as its parameter.
    ''' Only PORT_BUSY leads to a retry; any other result, success or error, ends the loop without
    ''' being checked.
    ''' </summary>
    Private Sub llContrast_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llContrast.LinkClicked
        Dim uu As Integer = 0
        Try
            If Not CheckWriteProtection() Then
                Exit Sub
            End If
            Device.TestData.Parameter = CStr(tbContrast.Value)
            Device.TestData.TestNumber = 19
            ' VB's And evaluates both sides, so TestCommand runs before uu is tested. While the
            ' answer is PORT_BUSY, that means up to six sends, 10 ms apart.
            Do While Device.TestCommand(Device.TestData, 0) = AsciiProtocol.eCODE.PORT_BUSY And uu < 5
                uu += 1
                Thread.Sleep(10)
            Loop
            ' The status is cleared and Adopt is enabled whatever the command returned.
            lblStatus.Text = ""
            DataIsChanged = True
            btAdopt.Enabled = Var.meRight(Var.eUserRights.WriteToDevice)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The address entered must be one or two digits and at most 63, so the range is 0 to 63. For
    ''' example, "64" passes the pattern but fails the bound, and "7a" fails the pattern. If the
    ''' InputBox is cancelled or left empty, it returns "" and nothing happens.
    ''' </summary>
    Private Sub llChangeAddress_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles llChangeAddress.LinkClicked
        Dim strRead As String
        Dim k As Integer
        Dim unitInterface As Integer
        Dim UnitAddress As String
        Dim IsAddressIrrgular As Boolean
        Dim rg As Regex = New Regex("^[0-9]{1,2}$")

        Try
            If Not CheckWriteProtection() Then
                Exit Sub
            End If

            strRead = InputBox(LNG("$051Adresse eingeben"))
            If strRead > "" Then
                If rg.IsMatch(strRead) = False Or Val(strRead) > 63 Then
                    Beep()
                    Exit Sub
                End If
                ' The address is checked against the unit's own interface when one is set, and
                ' against its master interface otherwise.
                If IniFile.StrUnit(INI_Index).sUnitInterfaceAdr = "" Then
                    unitInterface = IniFile.StrUnit(INI_Index).iMasterInterface
                    UnitAddress = IniFile.StrUnit(INI_Index).sMasterInterfaceAdr
                Else
                    unitInterface = IniFile.StrUnit(INI_Index).iUnitInterface
                    UnitAddress = IniFile.StrUnit(INI_Index).sUnitInterfaceAdr
                End If
                ' The loop starts at index 1, so entry 0 is never checked. The unit at INI_Index
                ' is not excluded, so entering the address it already has on the same interface
                ' also counts as a conflict.
                For k = 1 To IniFile.StrUnit.Length - 1
                    If IniFile.StrUnit(k).byUnitAddress = Val(strRead) Then
                        ' A clash on either the master pair or the unit pair of entry k is enough
                        ' to flag a conflict.
                        If unitInterface = IniFile.StrUnit(k).iMasterInterface AndAlso
                                UnitAddress = IniFile.StrUnit(k).sMasterInterfaceAdr Then
                            IsAddressIrrgular = True
                        End If

                        If unitInterface = IniFile.StrUnit(k).iUnitInterface AndAlso
                                UnitAddress = IniFile.StrUnit(k).sUnitInterfaceAdr Then
                            IsAddressIrrgular = True
                        End If
                    End If
                Next k
                If IsAddressIrrgular Then
                    MsgBox(LNG("$063Adresse vergeben"), MsgBoxStyle.Critical, LNG("$062Adresskonflikt"))
                    Return
                End If
                ' Only the pending value is stored here; WriteDeviceData sends it to the device.
                NewAddress = CInt(Val(strRead))
                lblAddressData.Text = strRead
                DataIsChanged = True
                btAdopt.Enabled = Var.meRight(Var.eUserRights.WriteToDevice)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The language file is loaded into Device.Language and written at once, separately from
    ''' DataIsChanged, Adopt and OK.
    ''' </summary>
    Private Sub LLbl1kLanguage_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLbl1kLanguage.LinkClicked
        Dim _OpenFiledialog As New OpenFileDialog
        Try
            If Me.CheckWriteProtection() = False Then
                Exit Sub
            End If
            'Dialog SB Datei aussuchen
            Dim str As String = "*.LNG|*.LNG| *.*|*.*"
            _OpenFiledialog.Filter = str
            ' The dialog opens in the application's language\Unit folder if it exists. Otherwise
            ' it opens in DirectoryProperties, or in sDefaultPathSYSFile when that setting is
            ' empty.
            If Directory.Exists(Var.AppDirectory & "\language\Unit") Then
                _OpenFiledialog.InitialDirectory = Var.AppDirectory & "\language\Unit"
            Else
                If IniFile.StrHW4Set.DirectoryProperties = "" Then
                    _OpenFiledialog.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
                Else
                    _OpenFiledialog.InitialDirectory = IniFile.StrHW4Set.DirectoryProperties
                End If
            End If
            If _OpenFiledialog.ShowDialog() = DialogResult.OK Then
                Dim sLanguageFile As String = _OpenFiledialog.FileName
                ' If loading fails, the status shows the error and nothing is sent to the device.
                If DeviceBase.LoadFromXML(sLanguageFile, Device.Language) Then
                    Dim eRet As AsciiProtocol.eCODE
                    eRet = Device.Write(Device.Language, -1)
                    If eRet = AsciiProtocol.eCODE.SUCCESS Then
                        Me.lblStatus.Text = LNG("$002OK")
                        Var.INI.WriteUserEvt(Now, Var.eUserEvent.Write_LanguageOpt, _
                        Device.MFG.DeviceName & " " & Device.MFG.SerialNumber & " " & _OpenFiledialog.FileName)
                    Else
                        Me.lblStatus.Text = LNG("$006Fehler")
                    End If
                Else
                    Me.lblStatus.Text = LNG("$006Fehler")
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

End Class
