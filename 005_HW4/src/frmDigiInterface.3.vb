' Prepares and fills a settings dialog for a device with two probes, and moves data between the
' device, the form-level DeviceData and DeviceStatus structures, and the controls. InitForm builds
' the panel backgrounds, menu texts, tree and localized labels. ReadProperties reads the device
' over the port guarded by the shared ComportIsUsed flag. ShowProperties copies the result into
' the controls, and GetProperties copies the controls back into DeviceData. Unit codes pass
' between device values and combo box indices through fixed offsets that the last two methods
' apply in opposite directions, so changing one offset means changing both.
#Region "Imports"
Imports HW4.Command
Imports System.Threading
Imports system.IO
#End Region

Partial Public Class frmDigiInterface
    Inherits MyBaseForm

#Region "Init_FormDigiInterface"

    ''' <summary>
    ''' One Try covers the whole setup, so any exception, such as a missing picture file, is logged
    ''' and every step after it is skipped, leaving later labels, combo lists and rights checks
    ''' unapplied.
    ''' </summary>
    Private Sub InitForm()
        Try
            ' Double buffering with all painting done in WM_PAINT keeps the large background
            ' bitmaps from flickering when panels are switched or redrawn.
            Me.SetStyle(ControlStyles.DoubleBuffer, True)
            Me.SetStyle(ControlStyles.UserPaint, True)
            Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)

            ' Background images are loaded only when the setting is on; otherwise the four panels
            ' keep whatever background they already have.
            If IniFile.StrHW4Set.bShowBackgroundImageHW4 Then
                ' Each picture is drawn once into a 680x360 bitmap in the pre-multiplied ARGB
                ' format that GDI+ draws fastest, stretched to that size whatever the source
                ' dimensions are.
                Dim bmp As New Bitmap(680, 360, System.Drawing.Imaging.PixelFormat.Format32bppPArgb)
                Dim g As Graphics = Graphics.FromImage(bmp)
                ' The Using block disposes the loaded file image right after it is copied, so the
                ' panel owns only the in-memory bitmap and the picture file is not kept locked.
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1b0.bmp")
                    g.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                Panel1b.BackgroundImage = bmp
                g.Dispose()

                Dim bmp1 As New Bitmap(680, 360, System.Drawing.Imaging.PixelFormat.Format32bppPArgb)
                Dim g1 As Graphics = Graphics.FromImage(bmp1)
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1g0.bmp")
                    g1.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                Panel1g.BackgroundImage = bmp1
                g1.Dispose()

                Dim bmp2 As New Bitmap(680, 360, System.Drawing.Imaging.PixelFormat.Format32bppPArgb)
                Dim g2 As Graphics = Graphics.FromImage(bmp2)
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1h1.bmp")
                    g2.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                Panel1h.BackgroundImage = bmp2
                g2.Dispose()

                Dim bmp3 As New Bitmap(680, 360, System.Drawing.Imaging.PixelFormat.Format32bppPArgb)
                Dim g3 As Graphics = Graphics.FromImage(bmp3)
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1k0.bmp")
                    g3.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                Panel1k.BackgroundImage = bmp3
                g3.Dispose()

            End If


            ' Menu and control captions come from the language file by section and key, so the
            ' displayed text follows the selected language file and not the designer values.
            MenuItem100.Text = Var.INI.ReadLanguageFile("[form.sys]", "000027")
            MenuItem110.Text = Var.INI.ReadLanguageFile("[form.sys]", "000028")
            MenuItem111.Text = Var.INI.ReadLanguageFile("[form.sys]", "000029")
            MenuItem120.Text = Var.INI.ReadLanguageFile("[form.sys]", "000030")
            MenuItem600.Text = Var.INI.ReadLanguageFile("[form.sys]", "000034")
            MenuItem610.Text = Var.INI.ReadLanguageFile("[form.sys]", "000035")
            MenuItem650.Text = Var.INI.ReadLanguageFile("[form.sys]", "000036")


            ' In OEM mode this one menu entry is hidden and the rest of the menu stays as built.
            If IniFile.StrHW4Set.OEM Then
                MenuItem600.Visible = False
            End If
            ' The tree is rebuilt from scratch so that repeated calls do not add duplicate nodes;
            ' nodes are addressed by position, and ShowProperties selects Nodes(0).
            TrvSYS.Nodes.Clear()
            TrvSYS.Nodes.Add(Var.INI.ReadLanguageFile("[form.Flex]", "000001"))
            TrvSYS.Nodes.Add(Var.INI.ReadLanguageFile("[form.Flex]", "000002"))
            TrvSYS.Nodes.Add(Var.INI.ReadLanguageFile("[form.Flex]", "000003"))
            ' Only the third top-level node gets children, one per probe, each with the same
            ' localized caption followed by " 1" or " 2".
            TrvSYS.Nodes(2).Nodes.Add(Var.INI.ReadLanguageFile("[form.Flex]", "00004") & " 1")
            TrvSYS.Nodes(2).Nodes.Add(Var.INI.ReadLanguageFile("[form.Flex]", "00004") & " 2")

            TrvSYS.Nodes.Add(Var.INI.ReadLanguageFile("[form.Flex]", "000010"))


            Me.Text = Var.INI.ReadLanguageFile("[form.sys]", "000015")
            ' Only the first panel starts visible; the other three start hidden.
            Panel1b.Visible = True
            Panel1g.Visible = False
            Panel1h.Visible = False
            Panel1k.Visible = False
            StatusBarPanel1.Text = ""

            'Panel1b
            BtnOK.Text = Var.INI.ReadLanguageFile("[form.sys]", "000013")
            BtnCancel.Text = Var.INI.ReadLanguageFile("[form.sys]", "000014")

            lblHeader1b.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000001")
            lblGName.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000002")
            lblRelease.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000003")
            lblSnr.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000004")
            lblBText.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000005")
            lblMaxZ.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000006")
            lblConnectNr.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000007")
            LLbl_newAdr.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000011")
            lblDeviceLock.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000024")


            'Panel1g
            Lbl1gTitle.Text = Var.INI.ReadLanguageFile("[form.sys1g]", "000001")
            Lbl1gRS.Text = Var.INI.ReadLanguageFile("[form.sys1g]", "000002")
            lbl1g_protocol.Text = Var.INI.ReadLanguageFile("[form.sys1g]", "000009")
            lbl1gBaud.Text = Var.INI.ReadLanguageFile("[form.sys1g]", "000010")
            lbl1gDBit.Text = Var.INI.ReadLanguageFile("[form.sys1g]", "000011")
            lbl1gSBit.Text = Var.INI.ReadLanguageFile("[form.sys1g]", "000012")
            lbl1gPar.Text = Var.INI.ReadLanguageFile("[form.sys1g]", "000013")

            'Panel1k
            Lbl1kHaeder.Text = Var.INI.ReadLanguageFile("[form.sys1k]", "000001")
            lbl1kUnits.Text = Var.INI.ReadLanguageFile("[form.sys1k]", "000012")
            lbl1k_H.Text = Var.INI.ReadLanguageFile("[form.sys1k]", "000013")
            lbl1k_T.Text = Var.INI.ReadLanguageFile("[form.sys1k]", "000014")
            lbl1k_P.Text = Var.INI.ReadLanguageFile("[form.sys1k]", "000015")
            lbl1k_E.Text = Var.INI.ReadLanguageFile("[form.sys1k]", "000016")
            lbl1k_DV.Text = Var.INI.ReadLanguageFile("[form.sys1k]", "000017")
            lbl1k_DG.Text = Var.INI.ReadLanguageFile("[form.sys1k]", "000018")

            LLbl1kUnitMetrish.Text = Var.INI.ReadLanguageFile("[form.sys1k]", "000032")
            LLbl1kUnitEnglish.Text = Var.INI.ReadLanguageFile("[form.sys1k]", "000033")


            'Panel1h
            lblSerial1.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000006")
            lblAdjust1.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000007")
            lblProbeName1.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000033")
            lblCalc1.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000008")
            lblPressConst1.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000010")
            lblLowAlarm1.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000014")
            lblHiAlarm1.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000015")
            lblHysterese1.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000016")
            ckbHumiAlarm1.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000011")
            ckbTempAlarm1.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000012")
            ckbCalcAlarm1.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000013")
            ' Clearing before adding keeps the list at exactly eleven entries if InitForm runs
            ' again; ShowProperties uses the item count to bound the probe's Calc index.
            cbCalc1.Items.Clear()
            cbCalc1.Items.Add(Var.INI.ReadLanguageFile("[form.sys1h]", "000017"))
            cbCalc1.Items.Add(Var.INI.ReadLanguageFile("[form.sys1h]", "000018"))
            cbCalc1.Items.Add(Var.INI.ReadLanguageFile("[form.sys1h]", "000019"))
            cbCalc1.Items.Add(Var.INI.ReadLanguageFile("[form.sys1h]", "000020"))
            cbCalc1.Items.Add(Var.INI.ReadLanguageFile("[form.sys1h]", "000021"))
            cbCalc1.Items.Add(Var.INI.ReadLanguageFile("[form.sys1h]", "000022"))
            cbCalc1.Items.Add(Var.INI.ReadLanguageFile("[form.sys1h]", "000023"))
            cbCalc1.Items.Add(Var.INI.ReadLanguageFile("[form.sys1h]", "000024"))
            cbCalc1.Items.Add(Var.INI.ReadLanguageFile("[form.sys1h]", "000025"))
            cbCalc1.Items.Add(Var.INI.ReadLanguageFile("[form.sys1h]", "000026"))
            cbCalc1.Items.Add(Var.INI.ReadLanguageFile("[form.sys1h]", "000027"))

            ' The second probe's controls get the same keys as the first, so both probe columns
            ' show identical captions and calculation lists.
            lblSerial2.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000006")
            lblAdjust2.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000007")
            lblProbeName2.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000033")
            lblCalc2.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000008")
            lblPressConst2.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000010")
            lblLowAlarm2.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000014")
            lblHiAlarm2.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000015")
            lblHysterese2.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000016")
            ckbHumiAlarm2.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000011")
            ckbTempAlarm2.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000012")
            ckbCalcAlarm2.Text = Var.INI.ReadLanguageFile("[form.sys1h]", "000013")
            cbCalc2.Items.Clear()
            cbCalc2.Items.Add(Var.INI.ReadLanguageFile("[form.sys1h]", "000017"))
            cbCalc2.Items.Add(Var.INI.ReadLanguageFile("[form.sys1h]", "000018"))
            cbCalc2.Items.Add(Var.INI.ReadLanguageFile("[form.sys1h]", "000019"))
            cbCalc2.Items.Add(Var.INI.ReadLanguageFile("[form.sys1h]", "000020"))
            cbCalc2.Items.Add(Var.INI.ReadLanguageFile("[form.sys1h]", "000021"))
            cbCalc2.Items.Add(Var.INI.ReadLanguageFile("[form.sys1h]", "000022"))
            cbCalc2.Items.Add(Var.INI.ReadLanguageFile("[form.sys1h]", "000023"))
            cbCalc2.Items.Add(Var.INI.ReadLanguageFile("[form.sys1h]", "000024"))
            cbCalc2.Items.Add(Var.INI.ReadLanguageFile("[form.sys1h]", "000025"))
            cbCalc2.Items.Add(Var.INI.ReadLanguageFile("[form.sys1h]", "000026"))
            cbCalc2.Items.Add(Var.INI.ReadLanguageFile("[form.sys1h]", "000027"))

            ' Without the right to write to the device, OK is disabled and the new-address link is
            ' hidden, so the dialog can be used only to view settings.
            If meRight(eUserRights.WriteToDevice) = False Then
                BtnOK.Enabled = False
                LLbl_newAdr.Visible = False
            End If


        Catch ex As Exception
            ' Exceptions are logged and not rethrown, so the form opens even if setup stopped
            ' partway.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region


#Region "Read_Write_Device"

    ''' <summary>
    ''' Returns True only when the device read succeeds; a port still busy after the wait, a failed
    ''' read, or an exception all return the default False.
    ''' </summary>
    Public Function ReadProperties(ByVal Index As Integer) As Boolean
        Try
            Dim Locked As Boolean
            ' Waits for another user of the port to release it, keeping the UI responsive with
            ' DoEvents, and gives up when tmr1 reports Expired.
            Dim tmr1 As New Timeout(8000)
            Do While ComportIsUsed
                If tmr1.Expired = True Then
                    Exit Do
                End If
                Application.DoEvents()
            Loop
            ' The check and the claim of the flag happen inside one lock, so two callers cannot
            ' both see the port as free and take it together.
            SyncLock Me
                Locked = ComportIsUsed
                If ComportIsUsed = False Then ComportIsUsed = True
            End SyncLock
            ' Locked holds the flag value from before the claim, so True means the wait timed out
            ' with the port still busy and nothing is read.
            If Locked = False Then
                ' The read fills the form-level DeviceData and DeviceStatus, which ShowProperties
                ' later shows; settings and address come from the unit entry at Index.
                If ReadDigiInterface(Var.INI.GetComSettings(Index), CChar(IniFile.StrUnit(Index).sUnitID), IniFile.StrUnit(Index).byUnitAddress, DeviceData, DeviceStatus) = Command.eCode.SUCCESS Then
                    'new for ethernet and opc
                    If IniFile.StrUnit(Index).sUnitInterfaceAdr = "" Then
                        DeviceStatus.InterfaceType = "RS485"
                    Else
                        If IniFile.StrUnit(Index).iUnitInterface = 0 Then
                            DeviceStatus.InterfaceType = "COM" & IniFile.StrUnit(Index).sUnitInterfaceAdr
                        End If
                        If IniFile.StrUnit(Index).iUnitInterface = 1 Then
                            DeviceStatus.InterfaceType = "USB"
                        End If
                        If IniFile.StrUnit(Index).iUnitInterface = 2 Then
                            DeviceStatus.InterfaceType = "Ethernet " & IniFile.StrUnit(Index).sUnitInterfaceAdr
                        End If
                    End If
                    ReadProperties = True
                End If
                ' The flag is released whether or not the read succeeded, but only by the caller
                ' that claimed it.
                ComportIsUsed = False
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Shows the values held in DeviceData and DeviceStatus, so it depends on a successful
    ''' ReadProperties to show current device values.
    ''' </summary>
    Private Sub ShowProperties()
        Try
            LblResultGName.Text = DeviceStatus.DeviceName
            LblResultRelease.Text = DeviceStatus.Version
            LblResultSnr.Text = DeviceStatus.SerialNumber
            txbUsertext.Text = DeviceData.Usertext
            lblConnectNr_result.Text = DeviceStatus.Address

            ' The form-level DeviceLock keeps the device's lock state, and the lock label and link
            ' captions are picked from two language-key pairs depending on it.
            DeviceLock = DeviceStatus.DeviceLock
            If DeviceStatus.DeviceLock = False Then
                lblDeviceLockStatus.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000016")
                llDeviceLock.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000018")
            Else
                lblDeviceLockStatus.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000017")
                llDeviceLock.Text = Var.INI.ReadLanguageFile("[form.sys1b]", "000019")
            End If

            ' In OPC mode, if any OPC flag is set for this unit, the user text box is disabled so
            ' the text cannot be edited here.
            If IniFile.StrHW4Set.bOpcMode = True Then
                If IniFile.StrUnit(INI_Index).bOpcAlert = True Or IniFile.StrUnit(INI_Index).bOpcInfo = True Or IniFile.StrUnit(INI_Index).bOpcMeasure = True Then
                    txbUsertext.Enabled = False
                End If
            End If

            ' An inner Try swallows errors from setting SelectedIndex: a device unit code outside
            ' a list's range stops the remaining unit assignments in this block but lets the rest
            ' of the method run.
            Try
                ' Device unit codes are stored with a per-list offset, so the index is the code
                ' minus that offset; for example, temperature code 4 minus 3 selects index 1.
                cmbUnitHumidity.SelectedIndex = DeviceData.UnitHumidity - 1

                cmbUnitTemperature.SelectedIndex = DeviceData.UnitTemperature - 3
                cmbUnitPressure.SelectedIndex = DeviceData.UnitPressure - 5
                cmbUnitEnthalpie.SelectedIndex = DeviceData.UnitEnthalpie - 8
                cmbUnitAbsHumi.SelectedIndex = DeviceData.UnitAbsHumi - 12
                cmbUnitConcentration.SelectedIndex = DeviceData.UnitConcentration - 10
                txtHumiUnit.Text = DeviceData.UnitHumidityString
            Catch ex As Exception
            End Try

            lblInterfaceType.Text = DeviceStatus.InterfaceType

            ' Only baud code 4 selects the first entry; any other code selects the second, which
            ' GetProperties saves as 6, so a round trip turns a code of 5 into 6.
            If DeviceData.UartBaudrate = 4 Then
                cbBaudrate.SelectedIndex = 0
            Else
                cbBaudrate.SelectedIndex = 1
            End If

            txbProbeName1.Text = DeviceData.Probe(0).Description
            ' The index is set only when it falls inside the eleven-entry list; otherwise the
            ' combo keeps its previous selection.
            If DeviceData.Probe(0).Calc < cbCalc1.Items.Count Then cbCalc1.SelectedIndex = DeviceData.Probe(0).Calc
            txbPressConst1.Text = DeviceData.Probe(0).PressureConst
            ckbHumiAlarm1.Checked = DeviceData.Probe(0).Alert1Enable
            txbHumiLo1.Text = DeviceData.Probe(0).Alert1Low
            txbHumiHi1.Text = DeviceData.Probe(0).Alert1High
            txbHumiHys1.Text = DeviceData.Probe(0).Alert1Hysterese
            ckbTempAlarm1.Checked = DeviceData.Probe(0).Alert2Enable
            txbTempLo1.Text = DeviceData.Probe(0).Alert2Low
            txbTempHi1.Text = DeviceData.Probe(0).Alert2High
            txbTempHys1.Text = DeviceData.Probe(0).Alert2Hysterese
            ckbCalcAlarm1.Checked = DeviceData.Probe(0).Alert3Enable
            txbCalcLo1.Text = DeviceData.Probe(0).Alert3Low
            txbCalcHi1.Text = DeviceData.Probe(0).Alert3High
            txbCalcHys1.Text = DeviceData.Probe(0).Alert3Hysterese

            txbProbeName2.Text = DeviceData.Probe(1).Description
            If DeviceData.Probe(1).Calc < cbCalc2.Items.Count Then cbCalc2.SelectedIndex = DeviceData.Probe(1).Calc
            txbPressConst2.Text = DeviceData.Probe(1).PressureConst
            ckbHumiAlarm2.Checked = DeviceData.Probe(1).Alert1Enable
            txbHumiLo2.Text = DeviceData.Probe(1).Alert1Low
            txbHumiHi2.Text = DeviceData.Probe(1).Alert1High
            txbHumiHys2.Text = DeviceData.Probe(1).Alert1Hysterese
            ckbTempAlarm2.Checked = DeviceData.Probe(1).Alert2Enable
            txbTempLo2.Text = DeviceData.Probe(1).Alert2Low
            txbTempHi2.Text = DeviceData.Probe(1).Alert2High
            txbTempHys2.Text = DeviceData.Probe(1).Alert2Hysterese
            ckbCalcAlarm2.Checked = DeviceData.Probe(1).Alert3Enable
            txbCalcLo2.Text = DeviceData.Probe(1).Alert3Low
            txbCalcHi2.Text = DeviceData.Probe(1).Alert3High
            txbCalcHys2.Text = DeviceData.Probe(1).Alert3Hysterese

            ' Probe serial, version and adjustment details are shown in mode 0, and only for
            ' probes whose ProbeTyp is 0; other probe types get blank labels.
            If Mode = 0 Then
                If DeviceStatus.Probe(0).ProbeTyp = 0 Then
                    lblSerialResult1.Text = DeviceStatus.Probe(0).SerialNumber & " / " & DeviceStatus.Probe(0).Version
                    lblAdjustResult1.Text = DeviceStatus.Probe(0).LastAdjustDate & "  (" & DeviceStatus.Probe(0).LastAdjustId & ")"
                Else
                    lblSerialResult1.Text = ""
                    lblAdjustResult1.Text = ""
                End If
                If DeviceStatus.Probe(1).ProbeTyp = 0 Then
                    lblSerialResult2.Text = DeviceStatus.Probe(1).SerialNumber & " / " & DeviceStatus.Probe(1).Version
                    lblAdjustResult2.Text = DeviceStatus.Probe(1).LastAdjustDate & "  (" & DeviceStatus.Probe(1).LastAdjustId & ")"
                Else
                    lblSerialResult2.Text = ""
                    lblAdjustResult2.Text = ""
                End If
            Else
                ' In any other mode the probe details, release, serial number, address and the
                ' new-address link are hidden.
                lblSerialResult1.Visible = False
                lblAdjustResult1.Visible = False
                lblSerialResult2.Visible = False
                lblAdjustResult2.Visible = False
                LblResultRelease.Visible = False
                LblResultSnr.Visible = False
                lblConnectNr_result.Visible = False
                LLbl_newAdr.Visible = False
            End If

            ' Selecting the first tree node and resetting the cursor are the final steps, so an
            ' exception earlier in the method skips both.
            TrvSYS.SelectedNode = TrvSYS.Nodes(0)
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Collects the edited control values into DeviceData, reversing the offsets and baud mapping
    ''' used by ShowProperties, and stamps it with license number, user and time.
    ''' </summary>
    Private Sub GetProperties()
        Try
            ' The user text is copied even when the OPC check below disables the box, so its
            ' current contents are still collected.
            DeviceData.Usertext = txbUsertext.Text

            If IniFile.StrHW4Set.bOpcMode = True Then
                If IniFile.StrUnit(INI_Index).bOpcAlert = True Or IniFile.StrUnit(INI_Index).bOpcInfo = True Or IniFile.StrUnit(INI_Index).bOpcMeasure = True Then
                    txbUsertext.Enabled = False
                End If
            End If


            ' Each code is the selected index plus the same offset ShowProperties subtracts; for
            ' example, temperature index 1 plus 3 gives 4. With no selection, SelectedIndex is -1
            ' and the stored code is the offset minus one.
            DeviceData.UnitHumidity = cmbUnitHumidity.SelectedIndex + 1
            DeviceData.UnitTemperature = cmbUnitTemperature.SelectedIndex + 3
            DeviceData.UnitPressure = cmbUnitPressure.SelectedIndex + 5
            DeviceData.UnitEnthalpie = cmbUnitEnthalpie.SelectedIndex + 8
            DeviceData.UnitAbsHumi = cmbUnitAbsHumi.SelectedIndex + 12
            DeviceData.UnitConcentration = cmbUnitConcentration.SelectedIndex + 10
            DeviceData.UnitHumidityString = txtHumiUnit.Text
            ' The first baud entry maps to code 4 and any other selection maps to 6.
            If cbBaudrate.SelectedIndex = 0 Then
                DeviceData.UartBaudrate = 4
            Else
                DeviceData.UartBaudrate = 6
            End If

            DeviceData.Probe(0).Description = txbProbeName1.Text
            ' Calc stores the raw list index, which ShowProperties uses directly as SelectedIndex
            ' without an offset.
            DeviceData.Probe(0).Calc = cbCalc1.SelectedIndex
            DeviceData.Probe(0).PressureConst = txbPressConst1.Text
            DeviceData.Probe(0).Alert1Enable = ckbHumiAlarm1.Checked
            DeviceData.Probe(0).Alert1Low = txbHumiLo1.Text
            DeviceData.Probe(0).Alert1High = txbHumiHi1.Text
            DeviceData.Probe(0).Alert1Hysterese = txbHumiHys1.Text
            DeviceData.Probe(0).Alert2Enable = ckbTempAlarm1.Checked
            DeviceData.Probe(0).Alert2Low = txbTempLo1.Text
            DeviceData.Probe(0).Alert2High = txbTempHi1.Text
            DeviceData.Probe(0).Alert2Hysterese = txbTempHys1.Text
            DeviceData.Probe(0).Alert3Enable = ckbCalcAlarm1.Checked
            DeviceData.Probe(0).Alert3Low = txbCalcLo1.Text
            DeviceData.Probe(0).Alert3High = txbCalcHi1.Text
            DeviceData.Probe(0).Alert3Hysterese = txbCalcHys1.Text

            DeviceData.Probe(1).Description = txbProbeName2.Text
            DeviceData.Probe(1).Calc = cbCalc2.SelectedIndex
            DeviceData.Probe(1).PressureConst = txbPressConst2.Text
            DeviceData.Probe(1).Alert1Enable = ckbHumiAlarm2.Checked
            DeviceData.Probe(1).Alert1Low = txbHumiLo2.Text
            DeviceData.Probe(1).Alert1High = txbHumiHi2.Text
            DeviceData.Probe(1).Alert1Hysterese = txbHumiHys2.Text
            DeviceData.Probe(1).Alert2Enable = ckbTempAlarm2.Checked
            DeviceData.Probe(1).Alert2Low = txbTempLo2.Text
            DeviceData.Probe(1).Alert2High = txbTempHi2.Text
            DeviceData.Probe(1).Alert2Hysterese = txbTempHys2.Text
            DeviceData.Probe(1).Alert3Enable = ckbCalcAlarm2.Checked
            DeviceData.Probe(1).Alert3Low = txbCalcLo2.Text
            DeviceData.Probe(1).Alert3High = txbCalcHi2.Text
            DeviceData.Probe(1).Alert3Hysterese = txbCalcHys2.Text

            ' The license serial is zero-padded to eight digits; for example, 1234 becomes
            ' "00001234".
            DeviceData.HW4ID = Format(IniFile.StrLiscense.lLiscenseSNR, "00000000")
            DeviceData.HW4UserName = Var.sMeName
            ' The programming date is the local time when the settings are collected.
            DeviceData.ProgramingDate = Now()

        Catch ex As Exception
            ' On an exception the remaining fields are not collected. It is logged and rethrown, so
            ' no partly gathered settings are written or saved.
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Throw
        End Try
    End Sub

#End Region


End Class
