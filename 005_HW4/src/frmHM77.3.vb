' Sets up and runs the settings dialog for one HM77 device. InitForm paints the panel backgrounds
' and binds each drop-down to a property behind PropertiesBinding, so edits flow straight into
' Device.Properties. The tree on the left picks which stacked panel is shown. WriteDeviceData
' sends a pending address change, then the properties, then the FDA info block, and stops at the
' first code that is not SUCCESS. After a full success it copies the alarm limits and the
' description into the local unit tables at INI_Index. DataIsChanged and NewAddress are the state
' shared between the address link and the write path, and Device's progress events drive the
' status strip during a write.
Imports IxlaVia.HM77
Imports IxlaVia.HM77.HM77Properties
Imports CSharpClasses
Imports IxlaVia
Imports IxlaVia.AsciiProtocol
Partial Public Class frmHM77
    Inherits MyBaseForm

    ''' <summary>
    ''' Runs once to build the dialog's visuals and bindings. Any exception is logged, and the form
    ''' stays with whatever was set up before the failure.
    ''' </summary>
    Private Sub InitForm()
        Try
            ' Background images are optional and depend on an INI setting; when it is off, the
            ' panels keep their designer look.
            If IniFile.StrHW4Set.bShowBackgroundImageHW4 Then
                ' Each panel gets its own 510x300 premultiplied-ARGB bitmap, and the source file
                ' is drawn into it. The panel therefore owns an in-memory copy rather than the
                ' image loaded from disk.
                Dim NewImgSYS As New Bitmap(510, 300, System.Drawing.Imaging.PixelFormat.Format32bppPArgb)
                Dim Gr_SYS1 As Graphics = Graphics.FromImage(NewImgSYS)
                Gr_SYS1.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                ' Image.FromFile keeps the file open until the image is disposed. Drawing the
                ' image into a copy and disposing it here releases the file right away. A missing
                ' file throws, which jumps to the Catch and skips all the drop-down setup below.
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1b0.bmp")
                    Gr_SYS1.DrawImage(Img, New Rectangle(0, 0, 510, 300))
                End Using
                pnlSystem.BackgroundImage = NewImgSYS
                Gr_SYS1.Dispose()

                Dim NewImgSYS1 As New Bitmap(510, 300, System.Drawing.Imaging.PixelFormat.Format32bppPArgb)
                Dim Gr_SYS2 As Graphics = Graphics.FromImage(NewImgSYS1)
                Gr_SYS2.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1k0.bmp")
                    Gr_SYS2.DrawImage(Img, New Rectangle(0, 0, 510, 300))
                End Using
                pnlLanguage.BackgroundImage = NewImgSYS1
                Gr_SYS2.Dispose()

                Dim NewImgSYS2 As New Bitmap(510, 300, System.Drawing.Imaging.PixelFormat.Format32bppPArgb)
                Dim Gr_SYS3 As Graphics = Graphics.FromImage(NewImgSYS2)
                Gr_SYS3.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1h1.bmp")
                    Gr_SYS3.DrawImage(Img, New Rectangle(0, 0, 510, 300))
                End Using
                pnlProbe.BackgroundImage = NewImgSYS2
                Gr_SYS3.Dispose()

                Dim NewImgSYS4 As New Bitmap(510, 300, System.Drawing.Imaging.PixelFormat.Format32bppPArgb)
                Dim Gr_SYS5 As Graphics = Graphics.FromImage(NewImgSYS4)
                Gr_SYS5.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1a0.bmp")
                    Gr_SYS5.DrawImage(Img, New Rectangle(0, 0, 510, 300))
                End Using
                pnlAnalog.BackgroundImage = NewImgSYS4
                Gr_SYS5.Dispose()

                ' Analog, settings, heat, clean and check panels all reuse the same source
                ' picture, but each still needs its own bitmap instance as its background.
                Dim NewImgSYS5 As New Bitmap(510, 300, System.Drawing.Imaging.PixelFormat.Format32bppPArgb)
                Dim Gr_SYS6 As Graphics = Graphics.FromImage(NewImgSYS5)
                Gr_SYS6.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1a0.bmp")
                    Gr_SYS6.DrawImage(Img, New Rectangle(0, 0, 510, 300))
                End Using
                pnlSettings.BackgroundImage = NewImgSYS5
                Gr_SYS6.Dispose()

                Dim NewImgSYS6 As New Bitmap(510, 300, System.Drawing.Imaging.PixelFormat.Format32bppPArgb)
                Dim Gr_SYS7 As Graphics = Graphics.FromImage(NewImgSYS6)
                Gr_SYS7.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1a0.bmp")
                    Gr_SYS7.DrawImage(Img, New Rectangle(0, 0, 510, 300))
                End Using
                pnlHeat.BackgroundImage = NewImgSYS6
                Gr_SYS7.Dispose()

                Dim NewImgSYS7 As New Bitmap(510, 300, System.Drawing.Imaging.PixelFormat.Format32bppPArgb)
                Dim Gr_SYS8 As Graphics = Graphics.FromImage(NewImgSYS7)
                Gr_SYS8.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1a0.bmp")
                    Gr_SYS8.DrawImage(Img, New Rectangle(0, 0, 510, 300))
                End Using
                pnlClean.BackgroundImage = NewImgSYS7
                Gr_SYS8.Dispose()

                Dim NewImgSYS8 As New Bitmap(510, 300, System.Drawing.Imaging.PixelFormat.Format32bppPArgb)
                Dim Gr_SYS9 As Graphics = Graphics.FromImage(NewImgSYS8)
                Gr_SYS9.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1a0.bmp")
                    Gr_SYS9.DrawImage(Img, New Rectangle(0, 0, 510, 300))
                End Using
                pnlCheck.BackgroundImage = NewImgSYS8
                Gr_SYS9.Dispose()
            End If

            '------------------------
            Dim colUnit1 As New List(Of Unit)
            ' Each Unit pairs display text with an eUnit value. The combo shows Name and stores
            ' Value, which is what the binding writes to the property.
            colUnit1.Add(New Unit("°C", HM77Properties.eUnit.UNIT_C))
            colUnit1.Add(New Unit("°F", HM77Properties.eUnit.UNIT_F))
            cmbUnitTemperature.ValueMember = "Value"
            cmbUnitTemperature.DisplayMember = "Name"
            cmbUnitTemperature.DataSource = colUnit1
            ' SelectedValue is bound after DataSource is set, so the bound value can be matched to
            ' a list item. OnPropertyChanged pushes the new choice into the properties object as
            ' soon as the selection changes, not when focus leaves.
            cmbUnitTemperature.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitTemp", False, DataSourceUpdateMode.OnPropertyChanged)
            '------------------------
            Dim colUnit2 As New List(Of Unit)
            colUnit2.Add(New Unit("hPa", HM77Properties.eUnit.UNIT_hPa))
            colUnit2.Add(New Unit("Inch hg", HM77Properties.eUnit.UNIT_InHG))
            colUnit2.Add(New Unit("PSI", HM77Properties.eUnit.UNIT_PSI))
            cmbUnitPressure.ValueMember = "Value"
            cmbUnitPressure.DisplayMember = "Name"
            cmbUnitPressure.DataSource = colUnit2
            cmbUnitPressure.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitPressure", False, DataSourceUpdateMode.OnPropertyChanged)
            '------------------------
            Dim colUnit3 As New List(Of Unit)
            colUnit3.Add(New Unit("kJ/kg", HM77Properties.eUnit.UNIT_kJkg))
            colUnit3.Add(New Unit("BTU/lb", HM77Properties.eUnit.UNIT_BTUlb))
            cmbUnitEnthalpie.ValueMember = "Value"
            cmbUnitEnthalpie.DisplayMember = "Name"
            cmbUnitEnthalpie.DataSource = colUnit3
            cmbUnitEnthalpie.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitEnthalpy", False, DataSourceUpdateMode.OnPropertyChanged)
            '------------------------
            Dim colUnit4 As New List(Of Unit)
            colUnit4.Add(New Unit("g/m3", HM77Properties.eUnit.UNIT_gm3))
            colUnit4.Add(New Unit("gr/ft3", HM77Properties.eUnit.UNIT_grft3))
            cmbUnitConcentration.ValueMember = "Value"
            cmbUnitConcentration.DisplayMember = "Name"
            cmbUnitConcentration.DataSource = colUnit4
            cmbUnitConcentration.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitConcentration1", False, DataSourceUpdateMode.OnPropertyChanged)
            '------------------------
            Dim colUnit5 As New List(Of Unit)
            colUnit5.Add(New Unit("g/kg", HM77Properties.eUnit.UNIT_gkg))
            colUnit5.Add(New Unit("gr/lb", HM77Properties.eUnit.UNIT_grlb))
            cmbUnitAbsHumi.ValueMember = "Value"
            cmbUnitAbsHumi.DisplayMember = "Name"
            cmbUnitAbsHumi.DataSource = colUnit5
            cmbUnitAbsHumi.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitConcentration2", False, DataSourceUpdateMode.OnPropertyChanged)
            '========================================
            Dim Out As New List(Of OutSelect)
            Out.Add(New OutSelect(LNG("$100Disabled"), HM77Properties.eDataSelect.Unused))
            Out.Add(New OutSelect(LNG("$101Feuchte"), HM77Properties.eDataSelect.Humi))
            Out.Add(New OutSelect(LNG("$102Temperatur"), HM77Properties.eDataSelect.Temp))
            Out.Add(New OutSelect(LNG("$103Berechnung"), HM77Properties.eDataSelect.Calc))
            cbOut1.ValueMember = "Value"
            cbOut1.DisplayMember = "Name"
            cbOut1.DataSource = Out
            cbOut1.DataBindings.Add("SelectedValue", PropertiesBinding, "Out1Select", False, DataSourceUpdateMode.OnPropertyChanged)
            '------------------------
            Dim OutB As New List(Of OutSelect)
            ' A second, separate list is built for cbOut2. Two combos sharing one list object in
            ' the same BindingContext would share one current position, so choosing in one would
            ' move the other.
            OutB.Add(New OutSelect(LNG("$100Disabled"), HM77Properties.eDataSelect.Unused))
            OutB.Add(New OutSelect(LNG("$101Feuchte"), HM77Properties.eDataSelect.Humi))
            OutB.Add(New OutSelect(LNG("$102Temperatur"), HM77Properties.eDataSelect.Temp))
            OutB.Add(New OutSelect(LNG("$103Berechnung"), HM77Properties.eDataSelect.Calc))
            cbOut2.ValueMember = "Value"
            cbOut2.DisplayMember = "Name"
            cbOut2.DataSource = OutB
            cbOut2.DataBindings.Add("SelectedValue", PropertiesBinding, "Out2Select", False, DataSourceUpdateMode.OnPropertyChanged)
            '------------------------
            Dim Stufe As New List(Of Endstufe)
            ' Output stage ranges are fixed technical labels, so they are not passed through LNG.
            Stufe.Add(New Endstufe("0..1V", HM77Properties.eEndstufe.Endstufe0_1V))
            Stufe.Add(New Endstufe("0..5V", HM77Properties.eEndstufe.Endstufe0_5V))
            Stufe.Add(New Endstufe("0..10V", HM77Properties.eEndstufe.Endstufe0_10V))
            Stufe.Add(New Endstufe("0..20mA", HM77Properties.eEndstufe.Endstufe0_20mA))
            Stufe.Add(New Endstufe("4..20mA", HM77Properties.eEndstufe.Endstufe4_20mA))
            cbEndstufe.ValueMember = "Value"
            cbEndstufe.DisplayMember = "Name"
            cbEndstufe.DataSource = Stufe
            cbEndstufe.DataBindings.Add("SelectedValue", PropertiesBinding, "Endstufe", False, DataSourceUpdateMode.OnPropertyChanged)
            '------------------------
            Dim humi As New List(Of Calc)
            ' The calculation list maps each localized caption to one eCalculation member. The
            ' order here is the order shown in the drop-down.
            humi.Add(New Calc(LNG("$110Keine"), HM77Properties.eCalculation.CALC_NONE))
            humi.Add(New Calc(LNG("$111Taupunkt (Dp)"), HM77Properties.eCalculation.CALC_DEWPOINT_DP))
            humi.Add(New Calc(LNG("$112Frostpunkt (Fp)"), HM77Properties.eCalculation.CALC_FROSTPOINT_FP))
            humi.Add(New Calc(LNG("$113Nasstemperatur (Tw)"), HM77Properties.eCalculation.CALC_WETBULB_Tw))
            humi.Add(New Calc(LNG("$114Enthalpie (H)"), HM77Properties.eCalculation.CALC_ENTHALPY_H))
            humi.Add(New Calc(LNG("$115Wassergehalt feucht  (Dv)"), HM77Properties.eCalculation.CALC_VAPOR_CONC_Dv))
            humi.Add(New Calc(LNG("$116Wassergehalt gemischt (Q)"), HM77Properties.eCalculation.CALC_SPEC_HUMI_Q))
            humi.Add(New Calc(LNG("$117Wassergehalt trocken (R)"), HM77Properties.eCalculation.CALC_MIXING_RATIO_R))
            humi.Add(New Calc(LNG("$118Sättigungs-Dampfdichte (Dvs)"), HM77Properties.eCalculation.CALC_CONC_AT_SAT_Dvs))
            humi.Add(New Calc(LNG("$119Sättigungs-Dampfdichte (Dvs)"), HM77Properties.eCalculation.CALC_PARTIAL_PR_E))
            humi.Add(New Calc(LNG("$120Wasserdampf Sättigungsdruck (Ew)"), HM77Properties.eCalculation.CALC_SATURATION_PR_Ew))
            cbCalc.ValueMember = "Value"
            cbCalc.DisplayMember = "Name"
            cbCalc.DataSource = humi
            cbCalc.DataBindings.Add("SelectedValue", PropertiesBinding, "Calculation", False, DataSourceUpdateMode.OnPropertyChanged)
            '------------------------
            Dim coH As New List(Of Interval)
            ' Heat and check intervals offer Hour through Month, and the clean interval offers
            ' only Day through Month, using its own enum type.
            coH.Add(New Interval(LNG("$290Stunde"), HM77Properties.eInterval.Hour))
            coH.Add(New Interval(LNG("$291Tag"), HM77Properties.eInterval.Day))
            coH.Add(New Interval(LNG("$292Woche"), HM77Properties.eInterval.Week))
            coH.Add(New Interval(LNG("$293Monat"), HM77Properties.eInterval.Month))
            ComboBox1.ValueMember = "Value"
            ComboBox1.DisplayMember = "Name"
            ComboBox1.DataSource = coH
            ComboBox1.DataBindings.Add("SelectedValue", PropertiesBinding, "HeatInterval", False, DataSourceUpdateMode.OnPropertyChanged)
            '------------------------
            Dim coC As New List(Of IntervalC)
            coC.Add(New IntervalC(LNG("$291Tag"), HM77Properties.eCleanInterval.Day))
            coC.Add(New IntervalC(LNG("$292Woche"), HM77Properties.eCleanInterval.Week))
            coC.Add(New IntervalC(LNG("$293Monat"), HM77Properties.eCleanInterval.Month))
            ComboBox2.ValueMember = "Value"
            ComboBox2.DisplayMember = "Name"
            ComboBox2.DataSource = coC
            ComboBox2.DataBindings.Add("SelectedValue", PropertiesBinding, "CleanInterval", False, DataSourceUpdateMode.OnPropertyChanged)

            ' Its own list again, so ComboBox3 does not share a position with ComboBox1 even
            ' though the entries are the same.
            Dim coCH As New List(Of Interval)
            coCH.Add(New Interval(LNG("$290Stunde"), HM77Properties.eInterval.Hour))
            coCH.Add(New Interval(LNG("$291Tag"), HM77Properties.eInterval.Day))
            coCH.Add(New Interval(LNG("$292Woche"), HM77Properties.eInterval.Week))
            coCH.Add(New Interval(LNG("$293Monat"), HM77Properties.eInterval.Month))
            ComboBox3.ValueMember = "Value"
            ComboBox3.DisplayMember = "Name"
            ComboBox3.DataSource = coCH
            ComboBox3.DataBindings.Add("SelectedValue", PropertiesBinding, "CheckInterval", False, DataSourceUpdateMode.OnPropertyChanged)
            '------------------------
            If IniFile.StrLiscense.ByLiscenseID = 99 Or IniFile.StrLiscense.ByLiscenseID = 98 Or IniFile.StrLiscense.ByLiscenseID = 1 Then
                ' The serial-number menu item is only labelled and made visible for the three
                ' listed license IDs. For any other ID it keeps its designer visibility.
                SerienummerÄndernToolStripMenuItem.Text = LNG("$200Serienummer ändern")
                SerienummerÄndernToolStripMenuItem.Visible = True
            End If
            '------------------------
            cbHumiLimit.Visible = False

            ' Users without the WriteToDevice right can still view settings. Every control that
            ' would start a write or queue an address or unit change is disabled or hidden.
            If Not Var.meRight(Var.eUserRights.WriteToDevice) Then
                btnOK.Enabled = False
                tsmUpdate.Enabled = False
                llChangeAddress.Visible = False
                llChangeProtection.Visible = False
                llUnitEnglish.Visible = False
                llUnitMetric.Visible = False
            End If
            '--------------------------
            LblNow.Text = Var.INI.ReadLanguageFile("[form.HP23]", "000074")
            ' Both captions come from the HP23 section of the language file, not from LNG.
            llSetTime.Text = Var.INI.ReadLanguageFile("[form.HP23]", "000075")
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Try
            ' Every child of Panel2 is treated as a Panel. Each one whose Name equals the selected
            ' node's Name is raised, so node names and panel names must match for a page to
            ' appear.
            Dim ctl As Panel
            '-- Panels nach oben holen
            For Each ctl In SplitContainer1.Panel2.Controls
                If ctl.Name = e.Node.Name Then
                    ctl.BringToFront()
                End If
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Setting DialogResult before Close lets the caller tell a cancel from an OK close.
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' OK writes and closes on success, while the adopt button writes and keeps the dialog
        ' open.
        WriteDeviceData(True)
    End Sub

    Private Sub btAdopt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdopt.Click
        WriteDeviceData(False)
    End Sub

    ''' <summary>
    ''' Sends pending changes to the device. With nothing changed, OK just closes and adopt does
    ''' nothing. A failed write-protection check aborts before any device traffic.
    ''' </summary>
    Private Sub WriteDeviceData(ByVal closeAfter As Boolean)
        Try
            If Not DataIsChanged Then
                If closeAfter Then Me.Close()
                Exit Sub
            End If
            If Not CheckWriteProtection() Then Exit Sub

            ' Holds the result of each stage in turn. Later stages run only while it is SUCCESS,
            ' so the first failure is what decides the status text.
            Dim writeResult As AsciiProtocol.eCODE
            ' NewAddress stays negative unless the address link accepted a new value.
            If NewAddress >= 0 Then
                ' The local records move to the new address only when the device took it. A
                ' refused address stays in writeResult, so nothing more is written and the
                ' dialog shows the error with the change still pending.
                writeResult = Device.WriteAddress(Device.Measure.Serialnumber, NewAddress)
                ' Both the INI unit entry and the live Device object take the new address, so
                ' later writes go to it.
                If writeResult = AsciiProtocol.eCODE.SUCCESS Then
                    Var.INI.WriteUserEvt(Now, 273, "[" & LNG("$044Adresse") & "->" & Format$(NewAddress, "") & "] " & Device.Measure.Description & " " & Device.Measure.Serialnumber)
                    IniFile.StrUnit(INI_Index).byUnitAddress = NewAddress
                    Device.Address = NewAddress
                End If
            End If

            ' The FDA block is stamped with the license serial and the current time before it is
            ' sent.
            Device.FDAInfo.PropertyID = IniFile.StrLiscense.lLiscenseSNR
            Device.FDAInfo.PropertyDate = Now
            ' The -1 argument is passed through unchanged to Device.Write for both blocks.
            If writeResult = AsciiProtocol.eCODE.SUCCESS Then writeResult = Device.Write(Device.Properties, -1)
            If writeResult = AsciiProtocol.eCODE.SUCCESS Then
                writeResult = Device.Write(Device.FDAInfo, -1)
            End If

            ' Local copies are only updated after both the properties and the FDA block were
            ' accepted, so a partial write leaves the local alarm records as they were.
            If writeResult = AsciiProtocol.eCODE.SUCCESS Then
                ' A unit with no alarm array gets a one-element array, so index 0 below is always
                ' valid.
                If Var.StrMyUnitDB(INI_Index).AlarmSettings Is Nothing Then ReDim Var.StrMyUnitDB(INI_Index).AlarmSettings(0)

                ' Alarm slot 0 mirrors all three limit pairs, their enable flags and the serial
                ' number, taken from the values just written to the device.
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Low1 = Device.Properties.Alarm1Low
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).High1 = Device.Properties.Alarm1Hi
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Enable1 = Device.Properties.Alarm1Enable
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Low2 = Device.Properties.Alarm2Low
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).High2 = Device.Properties.Alarm2Hi
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Enable2 = Device.Properties.Alarm2Enable

                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Low3 = Device.Properties.Alarm3Low
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).High3 = Device.Properties.Alarm3Hi
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).Enable3 = Device.Properties.Alarm3Enable
                Var.StrMyUnitDB(INI_Index).AlarmSettings(0).SerialNumber = Device.Measure.Serialnumber
                ' Also copies the device description into the INI unit name.
                IniFile.StrUnit(INI_Index).sUnitsName = Device.Properties.Description

                ' Clearing DataIsChanged and disabling adopt means a second OK with no new edits
                ' closes without writing again.
                CheckMakeProtokoll()
                DataIsChanged = False
                btAdopt.Enabled = False
                pbProgress.Visible = False
                lblStatus.Text = LNG("$002OK")
                If closeAfter Then
                    DialogResult = Windows.Forms.DialogResult.OK
                    ' Set only on OK, so the main tree is rebuilt once the dialog has closed.
                    Var.refeshTreeView = True
                    Me.Close()
                End If
            Else
                ' On failure the dialog stays open with DataIsChanged still true, so the user can
                ' retry.
                pbProgress.Visible = False
                lblStatus.Text = LNG("$006Fehler")
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Handles Device's progress event. An index of 0 starts a run, indexes up to MaxIndex advance
    ''' it, and anything past MaxIndex hides the bar.
    ''' </summary>
    Private Sub WriteDataProgress(ByVal WriteIndex As Integer, ByVal MaxIndex As Integer) Handles Device.WriteDataProgress
        Try
            If WriteIndex = 0 Then
                pbProgress.Value = 0
                pbProgress.Maximum = MaxIndex
                pbProgress.Visible = True
            ElseIf WriteIndex <= MaxIndex Then
                ' Percent is WriteIndex over MaxIndex, rounded by the "0" format. For example, 3
                ' of 12 shows 25%. MaxIndex is never 0 on this branch unless WriteIndex is also 0,
                ' which takes the first branch instead.
                lblStatus.Text = LNG("$050Writing") & " " & Format$((WriteIndex / MaxIndex) * 100, "0") & "%"
                pbProgress.Value = WriteIndex
            Else
                pbProgress.Visible = False
            End If
            ' Refresh and DoEvents let the status strip repaint and process pending messages
            ' before control returns to whoever raised the event.
            StatusStrip1.Refresh()
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub llChangeAddress_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llChangeAddress.LinkClicked
        Try
            If Not CheckWriteProtection() Then Exit Sub

            ' An empty result, as from a cancelled input box, fails the test below and nothing
            ' changes.
            Dim LocalAddress As String = InputBox(LNG("$051Adresse eingeben"), "", "", -1, -1)
            If LocalAddress > "" Then
                ' Accepts only one or two digits with a value no greater than 63, so 0 to 63. For
                ' example, "7" passes, "64" is over the limit and "100" fails the pattern. A
                ' rejected entry just beeps.
                If Not System.Text.RegularExpressions.Regex.IsMatch(LocalAddress, "^[0-9]{1,2}$", System.Text.RegularExpressions.RegexOptions.None) Or Val(LocalAddress) > 63 Then
                    Beep()
                    Exit Sub
                End If

                '-- welches Interface
                Dim MasterInterface As Integer
                Dim MasterInterfaceAddress As String
                ' The bus this unit sits on is its own unit interface when that address is set,
                ' otherwise its master interface. Conflicts are only checked against this pair.
                If IniFile.StrUnit(INI_Index).sUnitInterfaceAdr = "" Then
                    MasterInterface = IniFile.StrUnit(INI_Index).iMasterInterface
                    MasterInterfaceAddress = IniFile.StrUnit(INI_Index).sMasterInterfaceAdr
                Else
                    MasterInterface = IniFile.StrUnit(INI_Index).iUnitInterface
                    MasterInterfaceAddress = IniFile.StrUnit(INI_Index).sUnitInterfaceAdr
                End If

                '-- Ueberpruefen, ob Adresse schon vergeben ist
                Dim AddressIsAllreadyExist As Boolean = False
                ' Every INI unit from index 1 upward is compared. A match counts if that unit has
                ' the same address on the chosen interface, as either its master or its unit
                ' interface.
                For i As Integer = 1 To IniFile.StrUnit.Length - 1
                    '--- gleiches Interface
                    If IniFile.StrUnit(i).byUnitAddress = Val(LocalAddress) Then
                        '--- Interface 1
                        If MasterInterface = IniFile.StrUnit(i).iMasterInterface AndAlso MasterInterfaceAddress = IniFile.StrUnit(i).sMasterInterfaceAdr Then
                            AddressIsAllreadyExist = True
                        End If
                        '--- Interface 2
                        If MasterInterface = IniFile.StrUnit(i).iUnitInterface AndAlso MasterInterfaceAddress = IniFile.StrUnit(i).sUnitInterfaceAdr Then
                            AddressIsAllreadyExist = True
                        End If
                    End If
                Next
                ' On a conflict the pending address is left as it was.
                If AddressIsAllreadyExist Then
                    MsgBox(LNG("$063Adresse vergeben"), MsgBoxStyle.Critical, LNG("$062Adresskonflikt"))
                    Exit Sub
                Else
                    ' The address is only queued here. It reaches the device in WriteDeviceData,
                    ' and only when the whole write runs.
                    NewAddress = CInt(Val(LocalAddress))
                    lblAddressData.Text = LocalAddress
                    DataIsChanged = True
                    ' Adopt is only enabled for users who may write to the device.
                    btAdopt.Enabled = Var.meRight(Var.eUserRights.WriteToDevice)
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Warns that changing units affects the alarm and pressure entries. The warning appears once
    ''' per form instance.
    ''' </summary>
    Private Sub ShowUnitChangeWarning()
        ' A Static local in an instance method keeps its value for the life of this form object,
        ' so later calls skip the message box.
        Static showWarning As Boolean = True
        Try
            If showWarning Then
                MsgBox(LNG("$190Einheiten werden geändert, Eingaben für Alarm und Druck kontrollieren!"), MsgBoxStyle.OkOnly, LNG("$191Einheiten ändern"))
                showWarning = False
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Switches all five unit fields to their imperial choices at once.
    ''' </summary>
    Private Sub llUnitEnglish_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llUnitEnglish.LinkClicked
        Try
            ShowUnitChangeWarning()
            ' These assignments go straight to Device.Properties rather than through the combo
            ' boxes.
            Device.Properties.UnitTemp = HM77Properties.eUnit.UNIT_F
            Device.Properties.UnitEnthalpy = HM77Properties.eUnit.UNIT_BTUlb
            Device.Properties.UnitPressure = HM77Properties.eUnit.UNIT_InHG
            Device.Properties.UnitConcentration1 = HM77Properties.eUnit.UNIT_grft3
            Device.Properties.UnitConcentration2 = HM77Properties.eUnit.UNIT_grlb
            ' Makes every bound control reread its property, so the unit combos show the values
            ' just set in code.
            PropertiesBinding.ResetBindings(False)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

End Class
