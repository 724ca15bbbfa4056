' Partial code for a device-settings dialog. InitForm prepares the panel backgrounds and binds
' every option combo box to a property of PropertiesBinding. It also locks the write controls for
' users without the WriteToDevice right. The tree view switches between the settings panels by
' matching names. ApplyHumiValues and RetrieveHumiValues move humidity values between the Device
' objects and unbound text boxes, scaling by 100 when the device uses Aw units; GetUnboundData
' gathers the remaining unbound fields and clamps them with CheckLimits. OK and Adopt both go
' through WriteDeviceData, WriteDataProgress reports on the status strip, and the contrast link
' sends a device test command directly.
Imports IxlaVia.HygroClip
Imports IxlaVia.HygroClip.DeviceTest
Imports IxlaVia.HygroClip.DeviceProperties

Imports HW4.Var.eUserRights
Imports MigraDocCore.DocumentObjectModel
Imports MigraDocCore.Rendering

Partial Public Class frmRoPcb
    Inherits MyBaseForm


    ''' <summary>
    ''' Builds the dialog's visual and binding state once. Any exception is only logged, so the
    ''' combos and rights handling after the failing step are left unset.
    ''' </summary>
    Private Sub InitForm()

        Try


            ' Three 510x300 bitmaps are rendered, and each is shared by every panel listed below
            ' it. The Graphics objects are disposed, but the bitmaps are not, because the panels
            ' keep using them as their backgrounds.
            If StrHW4Set.bShowBackgroundImageHW4 = True Then

                Dim newImg As Bitmap = New Bitmap(510, 300, Imaging.PixelFormat.Format32bppPArgb)
                Dim g As Graphics = Graphics.FromImage(newImg)
                g.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                ' Using releases the file handle on the .bmp right after scaling, so only the
                ' in-memory copy stays referenced.
                Using Img As Image = Image.FromFile(AppDirectory & "/picture/" & ("picSYS1b0") & ".bmp")
                    g.DrawImage(Img, New Rectangle(0, 0, 510, 300))
                End Using
                pnlSystem.BackgroundImage = newImg
                pnlSettings.BackgroundImage = newImg
                g.Dispose()

                Dim newImgO As Bitmap = New Bitmap(510, 300, Imaging.PixelFormat.Format32bppPArgb)
                Dim g1 As Graphics = Graphics.FromImage(newImgO)
                g1.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                Using Img As Image = Image.FromFile(AppDirectory & "/picture/" & "picSYS1a0.bmp")
                    g1.DrawImage(Img, New Rectangle(0, 0, 510, 300))
                End Using
                pnlRelais.BackgroundImage = newImgO
                pnlProbe.BackgroundImage = newImgO
                pnlAnalog.BackgroundImage = newImgO
                pnlQuality.BackgroundImage = newImgO
                pnlPlausibility.BackgroundImage = newImgO
                pnlAdvanced.BackgroundImage = newImgO
                pnlUserProtocoll.BackgroundImage = newImgO
                g1.Dispose()

                Dim newImgD As Bitmap = New Bitmap(510, 300, Imaging.PixelFormat.Format32bppPArgb)
                Dim g2 As Graphics = Graphics.FromImage(newImgD)
                g2.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                Using Img As Image = Image.FromFile(AppDirectory & "/picture/" & "picSYS1d0.bmp")
                    g2.DrawImage(Img, New Rectangle(0, 0, 510, 300))
                End Using
                pnlDisplay.BackgroundImage = newImgD
                g2.Dispose()


            End If

            ' Each combo gets its own list even where the entries are identical, as with the
            ' outputs, relays and protocol data fields. In WinForms, controls bound to the same
            ' list share one CurrencyManager, so picking a value in one combo would move the
            ' others too.
            Dim units = New List(Of Unit)()
            units.Add(New Unit("°C", eTempUnit.Celsius))
            units.Add(New Unit("°F", eTempUnit.Farenheit))

            cmbUnitTemperature.ValueMember = "Value"
            cmbUnitTemperature.DisplayMember = "Name"
            cmbUnitTemperature.DataSource = units
            ' Binding SelectedValue with OnPropertyChanged writes a new selection into the
            ' PropertiesBinding property at once, not when focus leaves the combo. ValueMember
            ' picks the enum value that is stored, and DisplayMember picks the text that is shown.
            cmbUnitTemperature.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitTemp", False, DataSourceUpdateMode.OnPropertyChanged)

            Dim OpAmps = New List(Of Endstufe)()
            OpAmps.Add(New Endstufe("0..1V", eEndstufe.Endstufe0_1V))
            OpAmps.Add(New Endstufe("0..2V", eEndstufe.Endstufe0_2V))
            OpAmps.Add(New Endstufe("0..5V", eEndstufe.Endstufe0_5V))
            OpAmps.Add(New Endstufe("0..10V", eEndstufe.Endstufe0_10V))
            OpAmps.Add(New Endstufe("0..20mA", eEndstufe.Endstufe0_20mA))
            OpAmps.Add(New Endstufe("4..20mA", eEndstufe.Endstufe4_20mA))
            cbEndstufe.ValueMember = "Value"
            cbEndstufe.DisplayMember = "Name"
            cbEndstufe.DataSource = OpAmps
            cbEndstufe.DataBindings.Add("SelectedValue", PropertiesBinding, "Endstufe", False, DataSourceUpdateMode.OnPropertyChanged)

            Dim out1 = New List(Of OutSelect)()
            out1.Add(New OutSelect(LNG("$100Disabled"), eDataSelect.Unused))
            out1.Add(New OutSelect(LNG("$101Feuchte"), eDataSelect.Humi))
            out1.Add(New OutSelect(LNG("$102Temperatur"), eDataSelect.Temp))
            out1.Add(New OutSelect(LNG("$103Berechnung"), eDataSelect.Calc))
            cbOut1.ValueMember = "Value"
            cbOut1.DisplayMember = "Name"
            cbOut1.DataSource = out1
            cbOut1.DataBindings.Add("SelectedValue", PropertiesBinding, "Out1Select", False, DataSourceUpdateMode.OnPropertyChanged)

            Dim out2 = New List(Of OutSelect)()
            out2.Add(New OutSelect(LNG("$100Disabled"), eDataSelect.Unused))
            out2.Add(New OutSelect(LNG("$101Feuchte"), eDataSelect.Humi))
            out2.Add(New OutSelect(LNG("$102Temperatur"), eDataSelect.Temp))
            out2.Add(New OutSelect(LNG("$103Berechnung"), eDataSelect.Calc))

            cbOut2.ValueMember = "Value"
            cbOut2.DisplayMember = "Name"
            cbOut2.DataSource = out2
            cbOut2.DataBindings.Add("SelectedValue", PropertiesBinding, "Out2Select", False, DataSourceUpdateMode.OnPropertyChanged)

            Dim calcs = New List(Of Calc)()
            calcs.Add(New Calc(LNG("$110Keine"), eCalculation.CALC_NONE))
            calcs.Add(New Calc(LNG("$111Taupunkt (Dp)"), eCalculation.CALC_DEWPOINT_DP))
            calcs.Add(New Calc(LNG("$112Frostpunkt (Fp)"), eCalculation.CALC_FROSTPOINT_FP))
            cbCalc.ValueMember = "Value"
            cbCalc.DisplayMember = "Name"
            cbCalc.DataSource = calcs
            cbCalc.DataBindings.Add("SelectedValue", PropertiesBinding, "Calculation", False, DataSourceUpdateMode.OnPropertyChanged)

            Dim BackLightModes = New List(Of BackLightMode)()
            BackLightModes.Add(New BackLightMode(LNG("$121Immer aus"), eBacklight.AllwaysOff))
            BackLightModes.Add(New BackLightMode(LNG("$122Immer ein"), eBacklight.AllwaysOn))
            BackLightModes.Add(New BackLightMode(LNG("$123bei Tastendruck"), eBacklight.OnAfterKeyPress))
            cbBacklight.ValueMember = "Value"
            cbBacklight.DisplayMember = "Name"
            cbBacklight.DataSource = BackLightModes
            cbBacklight.DataBindings.Add("SelectedValue", PropertiesBinding, "BacklightMode", False, DataSourceUpdateMode.OnPropertyChanged)

            Dim DisplayModes = New List(Of DisplayMode)()
            DisplayModes.Add(New DisplayMode(LNG("$124HumiTemp"), eDisplayMode.HumiTemp))
            DisplayModes.Add(New DisplayMode(LNG("$125HumiCalc"), eDisplayMode.HumiCalc))
            cbDisplay.ValueMember = "Value"
            cbDisplay.DisplayMember = "Name"
            cbDisplay.DataSource = DisplayModes
            cbDisplay.DataBindings.Add("SelectedValue", PropertiesBinding, "DisplayMode", False, DataSourceUpdateMode.OnPropertyChanged)

            Dim rel1 = New List(Of Relais)()
            rel1.Add(New Relais(LNG("$100Aus"), eRelais.Unused))
            rel1.Add(New Relais(LNG("$101Feuchte"), eRelais.Humi))
            rel1.Add(New Relais(LNG("$102Temperatur"), eRelais.Temperature))
            rel1.Add(New Relais(LNG("$103Berechnung"), eRelais.Calculation))
            cbRelais1.ValueMember = "Value"
            cbRelais1.DisplayMember = "Name"
            cbRelais1.DataSource = rel1
            cbRelais1.DataBindings.Add("SelectedValue", PropertiesBinding, "Relais1", False, DataSourceUpdateMode.OnPropertyChanged)

            Dim rel2 = New List(Of Relais)()
            rel2.Add(New Relais(LNG("$100Aus"), eRelais.Unused))
            rel2.Add(New Relais(LNG("$101Feuchte"), eRelais.Humi))
            rel2.Add(New Relais(LNG("$102Temperatur"), eRelais.Temperature))
            rel2.Add(New Relais(LNG("$103Berechnung"), eRelais.Calculation))
            cbRelais2.ValueMember = "Value"
            cbRelais2.DisplayMember = "Name"
            cbRelais2.DataSource = rel2
            cbRelais2.DataBindings.Add("SelectedValue", PropertiesBinding, "Relais2", False, DataSourceUpdateMode.OnPropertyChanged)

            Dim prot = New List(Of UserProtMode)()
            prot.Add(New UserProtMode(LNG("$250Normal"), eProtocollMode.normal))
            prot.Add(New UserProtMode(LNG("$251User"), eProtocollMode.User))
            prot.Add(New UserProtMode(LNG("$252Modbus"), eProtocollMode.MODBus))
            prot.Add(New UserProtMode(LNG("$253I2C"), eProtocollMode.I2C))
            cbProtMode.ValueMember = "Value"
            cbProtMode.DisplayMember = "Name"
            cbProtMode.DataSource = prot
            cbProtMode.DataBindings.Add("SelectedValue", PropertiesBinding, "ProtocolMode", False, DataSourceUpdateMode.OnPropertyChanged)

            Dim Pdata1 = New List(Of OutSelect)()
            Pdata1.Add(New OutSelect(LNG("$100Disabled"), eDataSelect.Unused))
            Pdata1.Add(New OutSelect(LNG("$101Feuchte"), eDataSelect.Humi))
            Pdata1.Add(New OutSelect(LNG("$102Temperatur"), eDataSelect.Temp))
            Pdata1.Add(New OutSelect(LNG("$103Berechnung"), eDataSelect.Calc))
            cbProtData1.ValueMember = "Value"
            cbProtData1.DisplayMember = "Name"
            cbProtData1.DataSource = Pdata1
            cbProtData1.DataBindings.Add("SelectedValue", PropertiesBinding, "UserData1", False, DataSourceUpdateMode.OnPropertyChanged)

            Dim Pdata2 = New List(Of OutSelect)()
            Pdata2.Add(New OutSelect(LNG("$100Disabled"), eDataSelect.Unused))
            Pdata2.Add(New OutSelect(LNG("$101Feuchte"), eDataSelect.Humi))
            Pdata2.Add(New OutSelect(LNG("$102Temperatur"), eDataSelect.Temp))
            Pdata2.Add(New OutSelect(LNG("$103Berechnung"), eDataSelect.Calc))
            cbProtData2.ValueMember = "Value"
            cbProtData2.DisplayMember = "Name"
            cbProtData2.DataSource = Pdata2
            cbProtData2.DataBindings.Add("SelectedValue", PropertiesBinding, "UserData2", False, DataSourceUpdateMode.OnPropertyChanged)

            Dim Pdata3 = New List(Of OutSelect)()
            Pdata3.Add(New OutSelect(LNG("$100Disabled"), eDataSelect.Unused))
            Pdata3.Add(New OutSelect(LNG("$101Feuchte"), eDataSelect.Humi))
            Pdata3.Add(New OutSelect(LNG("$102Temperatur"), eDataSelect.Temp))
            Pdata3.Add(New OutSelect(LNG("$103Berechnung"), eDataSelect.Calc))
            cbProtData3.ValueMember = "Value"
            cbProtData3.DisplayMember = "Name"
            cbProtData3.DataSource = Pdata3
            cbProtData3.DataBindings.Add("SelectedValue", PropertiesBinding, "UserData3", False, DataSourceUpdateMode.OnPropertyChanged)


            ' The serial-number menu item is shown only for these three licence IDs; for every
            ' other ID it keeps its designer visibility.
            If StrLiscense.ByLiscenseID = 99 Or StrLiscense.ByLiscenseID = 98 Or StrLiscense.ByLiscenseID = 1 Then

                SerienummerÄndernToolStripMenuItem.Visible = True

            End If

            ' Without the WriteToDevice right, the OK button, the update and serial-number menu
            ' items, and the links that act on the device are disabled or hidden. The form can
            ' still be opened to view values.
            If meRight(eUserRights.WriteToDevice) = False Then
                btnOK.Enabled = False
                tsmUpdate.Enabled = False
                SerienummerÄndernToolStripMenuItem.Enabled = False
                LLbl1kLanguage.Visible = False
                llChangeAddress.Visible = False

                llChangeProtection.Visible = False

                llContrast.Visible = False

                llMeasureQuality.Visible = False

            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub


    ''' <summary>
    ''' Each settings panel in SplitContainer1.Panel2 must be named exactly like its tree node, and
    ''' the match is brought to the front. The loop casts every child to Panel, so any other control
    ''' type there throws, and the Catch only logs it.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        Try

            For Each c As Panel In SplitContainer1.Panel2.Controls

                If c.Name = e.Node.Name Then

                    c.BringToFront()

                End If
            Next

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Setting DialogResult tells a modal caller the dialog was cancelled; Close also ends the form
    ''' if it was shown modeless.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Fills the humidity text boxes and their unit labels from Device. In Aw mode the stored
    ''' values are divided by 100 for display, e.g. a stored Alarm1Low of 65 shows as 0.65.
    ''' Otherwise the raw values are shown with %rh labels. RetrieveHumiValues reverses this
    ''' scaling.
    ''' </summary>
    Private Sub ApplyHumiValues()
        cbAwMode.Checked = Device.MFG.AwUnit
        If Device.MFG.AwUnit = True Then
            cbHumiLimit.Text = LNG("$146aW")
            lblAlarmHumiPercent.Text = "Aw"
            lblAlarmHumiUnit.Visible = False
            lblSQualityPercent.Text = LNG("$227aW")
            lblSQualityPercent2.Text = LNG("$227aW")
            lblSQualityPercentError.Text = LNG("$228aW")
            lblSQualityPercentError2.Text = LNG("$228aW")
            txtHumiLow.Text = CStr(Device.Properties.Alarm1Low / 100.0F)
            txtHumiHigh.Text = CStr(Device.Properties.Alarm1Hi / 100.0F)
            txtHumiHysterese.Text = CStr(Device.Properties.Alarm1Hy / 100.0F)
            txtFix1.Text = CStr(Device.Properties.FixValue1 / 100.0F)
            ' MinHumidity is divided as a Double while the other fields use Single, so the
            ' displayed text can differ in rounding.
            TextBox9.Text = CStr(Device.SensorQuality.MinHumidity / 100.0R)
            TextBox3.Text = CStr(Device.SensorQuality.KompensationLimit / 100.0F)
            TextBox8.Text = CStr(Device.SensorQuality.AlarmLimit / 100.0F)
            TextBox7.Text = CStr(Device.SensorQuality.HumiSimulation / 100.0F)
        Else
            cbHumiLimit.Text = LNG("$145rh")
            lblAlarmHumiPercent.Text = "%"
            lblAlarmHumiUnit.Visible = True
            lblSQualityPercent.Text = LNG("$226rh")
            lblSQualityPercent2.Text = LNG("$226rh")
            lblSQualityPercentError.Text = LNG("$213rh")
            lblSQualityPercentError2.Text = LNG("$213rh")
            txtHumiLow.Text = CStr(Device.Properties.Alarm1Low)
            txtHumiHigh.Text = CStr(Device.Properties.Alarm1Hi)
            txtHumiHysterese.Text = CStr(Device.Properties.Alarm1Hy)
            txtFix1.Text = CStr(Device.Properties.FixValue1)
            TextBox9.Text = CStr(Device.SensorQuality.MinHumidity)
            TextBox3.Text = CStr(Device.SensorQuality.KompensationLimit)
            TextBox8.Text = CStr(Device.SensorQuality.AlarmLimit)
            TextBox7.Text = CStr(Device.SensorQuality.HumiSimulation)
        End If
    End Sub

    ''' <summary>
    ''' First stores the text-box values unscaled, then in Aw mode overwrites them with the value
    ''' times 100. For example, 0.65 typed as the low alarm becomes 65. RoVal parses each text box.
    ''' </summary>
    Private Sub RetrieveHumiValues()
        Device.Properties.Alarm1Low = RoVal(txtHumiLow.Text)
        Device.Properties.Alarm1Hi = RoVal(txtHumiHigh.Text)
        Device.Properties.Alarm1Hy = RoVal(txtHumiHysterese.Text)
        Device.Properties.FixValue1 = RoVal(txtFix1.Text)
        ' CByte throws for results outside 0 to 255. In Aw mode the second conversion multiplies
        ' by 100, so the typed minimum must be at most 2.55. Any overflow propagates to the Catch
        ' in GetUnboundData, and the remaining fields are not stored.
        Device.SensorQuality.MinHumidity = CByte(RoVal(TextBox9.Text))
        Device.SensorQuality.KompensationLimit = RoVal(TextBox3.Text)

        ' For DeviceID 14 the unscaled alarm limit and simulation values are not stored. The Aw
        ' branch below still writes both for any DeviceID.
        If Device.MFG.DeviceID <> 14 Then
            Device.SensorQuality.AlarmLimit = RoVal(TextBox8.Text)
            Device.SensorQuality.HumiSimulation = RoVal(TextBox7.Text)
        End If

        If Device.MFG.AwUnit = True Then
            ' Math.Round to three decimals removes float noise from the multiplication before the
            ' value is stored as Single.
            Device.Properties.Alarm1Low = CSng(Math.Round(RoVal(txtHumiLow.Text) * 100.0F, 3))
            Device.Properties.Alarm1Hi = CSng(Math.Round(RoVal(txtHumiHigh.Text) * 100.0F, 3))
            Device.Properties.Alarm1Hy = CSng(Math.Round(RoVal(txtHumiHysterese.Text) * 100.0F, 3))
            Device.Properties.FixValue1 = CSng(Math.Round(RoVal(txtFix1.Text) * 100.0F, 3))
            Device.SensorQuality.MinHumidity = CByte(RoVal(TextBox9.Text) * 100.0F)
            Device.SensorQuality.KompensationLimit = RoVal(TextBox3.Text) * 100.0F
            Device.SensorQuality.AlarmLimit = RoVal(TextBox8.Text) * 100.0F
            Device.SensorQuality.HumiSimulation = RoVal(TextBox7.Text) * 100.0F
        End If


    End Sub

    ''' <summary>
    ''' Clamps values on Device into the ranges used here. FixValue1/2 are held to -999.99 to
    ''' 9999.99; Out1/2 Low and Hi, and the humidity and temperature simulations, are held to -999
    ''' to 9999. For example, an Out1Hi of 12000 becomes 9999. It is safe to call repeatedly, since
    ''' values already in range are left alone.
    ''' </summary>
    Private Sub CheckLimits()

        Try
            If Device.Properties.FixValue1 < -999.99 Then Device.Properties.FixValue1 = -999.99F
            If Device.Properties.FixValue2 < -999.99 Then Device.Properties.FixValue2 = -999.99F
            If Device.Properties.FixValue1 > 9999.99 Then Device.Properties.FixValue1 = 9999.99F
            If Device.Properties.FixValue2 > 9999.99 Then Device.Properties.FixValue2 = 9999.99F

            If Device.Properties.Out1Low < -999 Then Device.Properties.Out1Low = -999
            If Device.Properties.Out1Low > 9999 Then Device.Properties.Out1Low = 9999
            If Device.Properties.Out2Low < -999 Then Device.Properties.Out2Low = -999
            If Device.Properties.Out2Low > 9999 Then Device.Properties.Out2Low = 9999

            If Device.Properties.Out1Hi < -999 Then Device.Properties.Out1Hi = -999
            If Device.Properties.Out1Hi > 9999 Then Device.Properties.Out1Hi = 9999
            If Device.Properties.Out2Hi < -999 Then Device.Properties.Out2Hi = -999
            If Device.Properties.Out2Hi > 9999 Then Device.Properties.Out2Hi = 9999

            If Device.SensorQuality.HumiSimulation < -999 Then Device.SensorQuality.HumiSimulation = -999.0F
            If Device.SensorQuality.HumiSimulation > 9999 Then Device.SensorQuality.HumiSimulation = 9999.0F
            If Device.SensorQuality.TempSimulation < -999 Then Device.SensorQuality.TempSimulation = -999.0F
            If Device.SensorQuality.TempSimulation > 9999 Then Device.SensorQuality.TempSimulation = 9999.0F
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try




    End Sub


    ''' <summary>
    ''' CheckLimits runs first and clamps values written through data binding. RetrieveHumiValues
    ''' runs last and writes the text-box values, so CheckLimits runs again after it and a typed
    ''' fixed humidity value is clamped too.
    ''' </summary>
    Private Sub GetUnboundData()
        Try


            CheckLimits()



            ' The checkbox maps to DisplayAccuracy 2 when checked and 1 when not.
            If ckbAccuracy.Checked = False Then
                Device.Properties.DisplayAccuracy = CByte(1)
            End If
            If ckbAccuracy.Checked = True Then
                Device.Properties.DisplayAccuracy = CByte(2)

            End If
            ' Asc reads only the first character of each box. An empty box throws, and the Catch
            ' then skips everything below, including RetrieveHumiValues and the second
            ' CheckLimits.
            Device.Properties.StartChar = CByte(Asc(TextBox21.Text))
            Device.Properties.UserDataSeparator = CByte(Asc(TextBox24.Text))
            ' StopChar is read only while its box is visible; otherwise the device's current
            ' StopChar is kept.
            If TextBox25.Visible = True Then Device.Properties.StopChar = CByte(Asc(TextBox25.Text))

            ' Takes characters two to four of Version and compares them as text. A version
            ' beginning "V1.4" yields "1.4", which sorts before "1.5", so the compensation block
            ' runs. A Version shorter than four characters throws here.
            If Device.Measure.Version.Substring(1, 3) < "1.5" Then

                ' For these versions, enabling compensation seeds the three coefficients only when
                ' all are zero, so coefficients already set are kept. Disabling it zeroes all
                ' three.
                If ckbEnableKomp.Checked = True Then

                    If Device.SensorQuality.CoefficientA = 0 And Device.SensorQuality.CoefficientB = 0 And Device.SensorQuality.CoefficientC = 0 Then


                        Device.SensorQuality.CoefficientA = 0.0038F
                        Device.SensorQuality.CoefficientB = -0.2004F
                        Device.SensorQuality.CoefficientC = 0.9077F

                    End If
                Else

                    Device.SensorQuality.CoefficientA = 0.0F
                    Device.SensorQuality.CoefficientB = 0.0F
                    Device.SensorQuality.CoefficientC = 0.0F

                End If
            End If

            ' The second CheckLimits clamps the fixed value just written by RetrieveHumiValues.
            ' The first pass does not see text-box input.
            RetrieveHumiValues()
            CheckLimits()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try


    End Sub

    ''' <summary>
    ''' OK and Adopt share WriteDeviceData; the only difference is the Boolean they pass.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        WriteDeviceData(True)

    End Sub

    Private Sub btAdopt_Click(sender As Object, e As EventArgs) Handles btAdopt.Click
        WriteDeviceData(False)

    End Sub

    ''' <summary>
    ''' Handles Device's progress event. A MaxIndex of 0 returns at once, which also guards the
    ''' percentage division. WriteIndex 0 resets and shows the bar. Indexes up to MaxIndex show a
    ''' percentage, e.g. 3 of 12 shows "25%". Any index beyond MaxIndex hides the bar.
    ''' </summary>
    Private Sub WriteDataProgress(WriteIndex As Integer, MaxIndex As Integer) Handles Device.WriteDataProgress
        Try

            If MaxIndex = 0 Then Return

            If WriteIndex = 0 Then
                pbProgress.Value = 0
                pbProgress.Maximum = MaxIndex
                pbProgress.Visible = True
                lblStatus.Text = LNG("$050Writing")
            ElseIf WriteIndex <= MaxIndex Then
                lblStatus.Text = LNG("$050Writing") & " " & Strings.Format((WriteIndex) / MaxIndex * 100, "0") & "%"
                pbProgress.Value = WriteIndex
            Else
                pbProgress.Visible = False
            End If
            ' Refresh plus DoEvents lets the status strip repaint and the form handle messages
            ' between progress events while the write is under way.
            StatusStrip1.Refresh()
            Application.DoEvents()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try


    End Sub


    ''' <summary>
    ''' Sends the trackbar's contrast value to the device as test 7 through TestCommand, outside the
    ''' normal write path. It does nothing when CheckWriteProtection returns False.
    ''' </summary>
    Private Sub llContrast_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llContrast.LinkClicked
        Try
            If CheckWriteProtection() = False Then Return

            Device.Test.TestNumber = 7
            Device.Test.Parameter = CStr(tbContrast.Value)
            Device.TestCommand(Device.Test, 0)

            ' Flags the dialog as changed and enables Adopt only if the user holds the
            ' WriteToDevice right.
            DataIsChanged = True
            btAdopt.Enabled = meRight(WriteToDevice)

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


End Class
