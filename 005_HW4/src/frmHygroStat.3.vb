' Sets up and fills the hygrostat settings form. InitForm prepares painting, the optional panel
' backgrounds and all texts from the language file. ReadProperties fetches the device's settings
' over the shared port into DeviceData and DeviceStatus, and ShowProperties copies those values
' into the controls. ReadProperties has to succeed before ShowProperties can show fresh data,
' because ShowProperties only reads what the last read left in DeviceData and DeviceStatus. Use of
' the port is coordinated through the shared ComportIsUsed flag, which ReadProperties claims and
' releases, and each method logs its errors through Event_Logg instead of passing them to the
' caller.
Imports HW4.Cmd

Partial Public Class frmHygroStat
    Inherits MyBaseForm

    ''' <summary>
    ''' Prepares the form before any device data is shown. Every exception is logged and swallowed,
    ''' so a failure at any step skips the rest of the setup without the caller being told.
    ''' </summary>
    Private Sub InitForm()
        Try
            ' Double buffering together with UserPaint and AllPaintingInWmPaint makes the form
            ' paint in one pass into an off-screen buffer, so the large panel backgrounds are
            ' drawn without flicker.
            Me.SetStyle(ControlStyles.DoubleBuffer, True)
            Me.SetStyle(ControlStyles.UserPaint, True)
            Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)

            ' The background pictures are loaded only when this setting is on; otherwise the
            ' panels keep the backgrounds they already have.
            If StrHW4Set.bShowBackgroundImageHW4 Then
                ' Each picture is redrawn into a new 680 x 360 bitmap instead of being assigned
                ' directly. The image opened by Image.FromFile is disposed at the end of the Using
                ' block, which releases the file, and the panel keeps only the scaled copy.
                Dim bm As New Bitmap(680, 360, Imaging.PixelFormat.Format32bppPArgb)
                Dim g As Graphics = Graphics.FromImage(bm)
                Using Img As Image = Image.FromFile(AppDirectory & "/picture/picSYS1b0.bmp")
                    g.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                Me.Panel1b.BackgroundImage = bm
                ' Only the Graphics object is disposed here; the bitmap must stay alive because
                ' the panel now uses it as its background.
                g.Dispose()

                Dim bm1 As New Bitmap(680, 360, Imaging.PixelFormat.Format32bppPArgb)
                Dim g1 As Graphics = Graphics.FromImage(bm1)
                Using Img As Image = Image.FromFile(AppDirectory & "/picture/picSYS1g0.bmp")
                    g1.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                Me.Panel1g.BackgroundImage = bm1
                g1.Dispose()

                Dim bm2 As New Bitmap(680, 360, Imaging.PixelFormat.Format32bppPArgb)
                Dim g2 As Graphics = Graphics.FromImage(bm2)
                Using Img As Image = Image.FromFile(AppDirectory & "/picture/picSYS1h1.bmp")
                    g2.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                Me.Panel1h.BackgroundImage = bm2
                g2.Dispose()

                Dim bm3 As New Bitmap(680, 360, Imaging.PixelFormat.Format32bppPArgb)
                Dim g3 As Graphics = Graphics.FromImage(bm3)
                Using Img As Image = Image.FromFile(AppDirectory & "/picture/picSYS1k0.bmp")
                    g3.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                Me.Panel1k.BackgroundImage = bm3
                g3.Dispose()

                Dim bm4 As New Bitmap(680, 360, Imaging.PixelFormat.Format32bppPArgb)
                Dim g4 As Graphics = Graphics.FromImage(bm4)
                Using Img As Image = Image.FromFile(AppDirectory & "/picture/picSYS1a0.bmp")
                    g4.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                ' Panel1m and Panel1n are both filled from the same picture file, each with its
                ' own bitmap copy.
                Me.Panel1m.BackgroundImage = bm4
                g4.Dispose()

                Dim bm5 As New Bitmap(680, 360, Imaging.PixelFormat.Format32bppPArgb)
                Dim g5 As Graphics = Graphics.FromImage(bm5)
                Using Img As Image = Image.FromFile(AppDirectory & "/picture/picSYS1d0.bmp")
                    g5.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                Me.Panel1l.BackgroundImage = bm5
                g5.Dispose()

                Dim bm6 As New Bitmap(680, 360, Imaging.PixelFormat.Format32bppPArgb)
                Dim g6 As Graphics = Graphics.FromImage(bm6)
                Using Img As Image = Image.FromFile(AppDirectory & "/picture/picSYS1a0.bmp")
                    g6.DrawImage(Img, New Rectangle(0, 0, 680, 360))
                End Using
                Me.Panel1n.BackgroundImage = bm6
                g6.Dispose()
            End If

            ' Captions come from the language file by section and key, so a text change belongs in
            ' the language file, not in this code.
            Me.MenuItem100.Text = INI.ReadLanguageFile("[form.sys]", "000027")
            Me.MenuItem110.Text = INI.ReadLanguageFile("[form.sys]", "000028")
            Me.MenuItem111.Text = INI.ReadLanguageFile("[form.sys]", "000029")
            Me.MenuItem120.Text = INI.ReadLanguageFile("[form.sys]", "000030")
            Me.MenuItem600.Text = INI.ReadLanguageFile("[form.sys]", "000034")
            Me.MenuItem610.Text = INI.ReadLanguageFile("[form.sys]", "000035")
            Me.MenuItem650.Text = INI.ReadLanguageFile("[form.sys]", "000036")

            ' When the OEM setting is on, this menu entry is hidden.
            If StrHW4Set.OEM Then
                Me.MenuItem600.Visible = False
            End If


            ' The tree is rebuilt from scratch with six root nodes, in the order they are added.
            ' The Nodes(2) and Nodes(3) calls below and the selection of Nodes(0) in
            ' ShowProperties all depend on that order, so adding or moving a root shifts those
            ' indexes.
            TrvSYS.Nodes.Clear()
            TrvSYS.Nodes.Add(INI.ReadLanguageFile("[form.Flex]", "000001"))
            TrvSYS.Nodes.Add(INI.ReadLanguageFile("[form.Flex]", "000002"))
            TrvSYS.Nodes.Add(INI.ReadLanguageFile("[form.Flex]", "000003"))
            ' Index 2 is the third root, added just above; its only child gets the literal suffix
            ' " 1".
            TrvSYS.Nodes(2).Nodes.Add(INI.ReadLanguageFile("[form.Flex]", "00004") & " 1")

            TrvSYS.Nodes.Add(INI.ReadLanguageFile("[form.HygroStat]", "000001"))

            ' Index 3 is the root added on the line before, so these child calls have to stay
            ' after it.
            TrvSYS.Nodes(3).Nodes.Add(INI.ReadLanguageFile("[form.HygroStat]", "000002"))

            TrvSYS.Nodes(3).Nodes.Add(INI.ReadLanguageFile("[form.HygroStat]", "000003"))

            TrvSYS.Nodes.Add(INI.ReadLanguageFile("[form.HygroStat]", "000017"))

            TrvSYS.Nodes.Add(INI.ReadLanguageFile("[form.Flex]", "000010"))

            Me.Text = INI.ReadLanguageFile("[form.sys]", "000015")
            ' Only Panel1b starts visible; all the other setting panels start hidden.
            Me.Panel1b.Visible = True
            Me.Panel1g.Visible = False
            Me.Panel1h.Visible = False
            Me.Panel1k.Visible = False
            Me.Panel1l.Visible = False
            Me.Panel1m.Visible = False
            Me.Panel1n.Visible = False
            Me.StatusBarPanel1.Text = ""
            Me.BtnOK.Text = INI.ReadLanguageFile("[form.sys]", "000013")
            Me.BtnCancel.Text = INI.ReadLanguageFile("[form.sys]", "000014")

            Me.lblHeader1b.Text = INI.ReadLanguageFile("[form.sys1b]", "000001")
            Me.lblGName.Text = INI.ReadLanguageFile("[form.sys1b]", "000002")
            Me.lblRelease.Text = INI.ReadLanguageFile("[form.sys1b]", "000003")
            Me.lblSnr.Text = INI.ReadLanguageFile("[form.sys1b]", "000004")
            Me.lblBText.Text = INI.ReadLanguageFile("[form.sys1b]", "000005")
            Me.lblMaxZ.Text = INI.ReadLanguageFile("[form.sys1b]", "000006")
            Me.lblConnectNr.Text = INI.ReadLanguageFile("[form.sys1b]", "000007")
            Me.LLbl_newAdr.Text = INI.ReadLanguageFile("[form.sys1b]", "000011")
            Me.lblDeviceLock.Text = INI.ReadLanguageFile("[form.HygroStat]", "000048")

            Me.Lbl1gTitle.Text = INI.ReadLanguageFile("[form.sys1g]", "000001")
            Me.Lbl1gRS.Text = INI.ReadLanguageFile("[form.sys1g]", "000002")
            Me.lbl1g_protocol.Text = INI.ReadLanguageFile("[form.sys1g]", "000009")
            Me.lbl1gBaud.Text = INI.ReadLanguageFile("[form.sys1g]", "000010")
            Me.lbl1gDBit.Text = INI.ReadLanguageFile("[form.sys1g]", "000011")
            Me.lbl1gSBit.Text = INI.ReadLanguageFile("[form.sys1g]", "000012")
            Me.lbl1gPar.Text = INI.ReadLanguageFile("[form.sys1g]", "000013")

            Me.Lbl1kHaeder.Text = INI.ReadLanguageFile("[form.sys1k]", "000001")
            Me.lbl1kUnits.Text = INI.ReadLanguageFile("[form.sys1k]", "000012")
            Me.lbl1k_H.Text = INI.ReadLanguageFile("[form.sys1k]", "000013")
            Me.lbl1k_T.Text = INI.ReadLanguageFile("[form.sys1k]", "000014")
            Me.lbl1k_P.Text = INI.ReadLanguageFile("[form.sys1k]", "000015")
            Me.lbl1k_E.Text = INI.ReadLanguageFile("[form.sys1k]", "000016")
            Me.lbl1k_DV.Text = INI.ReadLanguageFile("[form.sys1k]", "000017")
            Me.lbl1k_DG.Text = INI.ReadLanguageFile("[form.sys1k]", "000018")
            Me.LLbl1kUnitMetrish.Text = INI.ReadLanguageFile("[form.sys1k]", "000032")
            Me.LLbl1kUnitEnglish.Text = INI.ReadLanguageFile("[form.sys1k]", "000033")


            Me.lblSerial1.Text = INI.ReadLanguageFile("[form.sys1h]", "000006")
            Me.lblAdjust1.Text = INI.ReadLanguageFile("[form.sys1h]", "000007")
            Me.lblProbeName1.Text = INI.ReadLanguageFile("[form.sys1h]", "000033")
            Me.lblCalc1.Text = INI.ReadLanguageFile("[form.sys1h]", "000008")
            Me.lblPressConst1.Text = INI.ReadLanguageFile("[form.sys1h]", "000010")

            Me.lblLowAlarm1.Text = INI.ReadLanguageFile("[form.sys1h]", "000014")
            Me.lblHiAlarm1.Text = INI.ReadLanguageFile("[form.sys1h]", "000015")
            Me.lblHysterese1.Text = INI.ReadLanguageFile("[form.sys1h]", "000016")
            Me.ckbHumiAlarm1.Text = INI.ReadLanguageFile("[form.sys1h]", "000011")
            Me.ckbTempAlarm1.Text = INI.ReadLanguageFile("[form.sys1h]", "000012")
            Me.ckbCalcAlarm1.Text = INI.ReadLanguageFile("[form.sys1h]", "000013")

            ' The list is cleared before it is filled, so running InitForm again does not
            ' duplicate entries. Item order matters, because ShowProperties uses
            ' DeviceData.Probe.Calc directly as an index into this list.
            Me.cbCalc1.Items.Clear()

            Me.cbCalc1.Items.Add(INI.ReadLanguageFile("[form.sys1h]", "000017"))
            Me.cbCalc1.Items.Add(INI.ReadLanguageFile("[form.sys1h]", "000018"))
            Me.cbCalc1.Items.Add(INI.ReadLanguageFile("[form.sys1h]", "000019"))
            Me.cbCalc1.Items.Add(INI.ReadLanguageFile("[form.sys1h]", "000020"))
            Me.cbCalc1.Items.Add(INI.ReadLanguageFile("[form.sys1h]", "000021"))
            Me.cbCalc1.Items.Add(INI.ReadLanguageFile("[form.sys1h]", "000022"))
            Me.cbCalc1.Items.Add(INI.ReadLanguageFile("[form.sys1h]", "000023"))
            Me.cbCalc1.Items.Add(INI.ReadLanguageFile("[form.sys1h]", "000024"))
            Me.cbCalc1.Items.Add(INI.ReadLanguageFile("[form.sys1h]", "000025"))
            Me.cbCalc1.Items.Add(INI.ReadLanguageFile("[form.sys1h]", "000026"))
            Me.cbCalc1.Items.Add(INI.ReadLanguageFile("[form.sys1h]", "000027"))

            ' The two relay/output groups use the same language keys. This group fills CmbBx1 and
            ' CmbBx2, and the group from Label11 on fills CmbBx4 and CmbBx3. ShowProperties
            ' selects in these lists by raw device values, so the item at position n stands for
            ' device value n.
            Me.Label12.Text = INI.ReadLanguageFile("[form.HygroStat]", "000002")
            Me.Lbl1.Text = INI.ReadLanguageFile("[form.HygroStat]", "000004")
            Me.CmbBx1.Items.Clear()
            Me.CmbBx1.Items.Add(INI.ReadLanguageFile("[form.HygroStat]", "000005"))
            Me.CmbBx1.Items.Add(INI.ReadLanguageFile("[form.HygroStat]", "000006"))
            Me.Lbl2.Text = INI.ReadLanguageFile("[form.HygroStat]", "000007")
            Me.CmbBx2.Items.Clear()
            Me.CmbBx2.Items.Add(INI.ReadLanguageFile("[form.HygroStat]", "000008"))
            Me.CmbBx2.Items.Add(INI.ReadLanguageFile("[form.HygroStat]", "000009"))
            Me.CmbBx2.Items.Add(INI.ReadLanguageFile("[form.HygroStat]", "000010"))
            Me.Lbl3.Text = INI.ReadLanguageFile("[form.HygroStat]", "000011")
            Me.Lbl4.Text = INI.ReadLanguageFile("[form.HygroStat]", "000012")
            Me.Lbl5.Text = INI.ReadLanguageFile("[form.HygroStat]", "000013")
            Me.ChckBx1.Text = INI.ReadLanguageFile("[form.HygroStat]", "000014")
            Me.Lbl14.Text = INI.ReadLanguageFile("[form.HygroStat]", "000015")
            Me.Lbl15.Text = INI.ReadLanguageFile("[form.HygroStat]", "000016")

            Me.Label11.Text = INI.ReadLanguageFile("[form.HygroStat]", "000003")
            Me.Lbl10.Text = INI.ReadLanguageFile("[form.HygroStat]", "000004")
            Me.CmbBx4.Items.Clear()
            Me.CmbBx4.Items.Add(INI.ReadLanguageFile("[form.HygroStat]", "000005"))
            Me.CmbBx4.Items.Add(INI.ReadLanguageFile("[form.HygroStat]", "000006"))
            Me.Lbl9.Text = INI.ReadLanguageFile("[form.HygroStat]", "000007")
            Me.CmbBx3.Items.Clear()
            Me.CmbBx3.Items.Add(INI.ReadLanguageFile("[form.HygroStat]", "000008"))
            Me.CmbBx3.Items.Add(INI.ReadLanguageFile("[form.HygroStat]", "000009"))
            Me.CmbBx3.Items.Add(INI.ReadLanguageFile("[form.HygroStat]", "000010"))
            Me.Lbl8.Text = INI.ReadLanguageFile("[form.HygroStat]", "000011")
            Me.Lbl7.Text = INI.ReadLanguageFile("[form.HygroStat]", "000012")
            Me.Lbl6.Text = INI.ReadLanguageFile("[form.HygroStat]", "000013")
            Me.ChckBx2.Text = INI.ReadLanguageFile("[form.HygroStat]", "000014")
            Me.Lbl17.Text = INI.ReadLanguageFile("[form.HygroStat]", "000015")
            Me.Lbl16.Text = INI.ReadLanguageFile("[form.HygroStat]", "000016")
            Me.Lbl13.Text = INI.ReadLanguageFile("[form.HygroStat]", "0000017")
            Me.LblMode.Text = INI.ReadLanguageFile("[form.HygroStat]", "000018")
            ' cmbx6, Cmbx5 and cmbx7 are also selected in ShowProperties by raw display values, so
            ' their item order follows the device's numbering in the same way.
            Me.cmbx6.Items.Clear()
            Me.cmbx6.Items.Add(INI.ReadLanguageFile("[form.HygroStat]", "000019"))
            Me.cmbx6.Items.Add(INI.ReadLanguageFile("[form.HygroStat]", "000020"))
            Me.cmbx6.Items.Add(INI.ReadLanguageFile("[form.HygroStat]", "000021"))
            Me.LblAcc.Text = INI.ReadLanguageFile("[form.HygroStat]", "000022")
            Me.Cmbx5.Items.Clear()
            Me.Cmbx5.Items.Add(INI.ReadLanguageFile("[form.HygroStat]", "000023"))
            Me.Cmbx5.Items.Add(INI.ReadLanguageFile("[form.HygroStat]", "000024"))
            Me.Cmbx5.Items.Add(INI.ReadLanguageFile("[form.HygroStat]", "000025"))
            Me.Lbl19.Text = INI.ReadLanguageFile("[form.HygroStat]", "000026")
            Me.cmbx7.Items.Clear()
            Me.cmbx7.Items.Add(INI.ReadLanguageFile("[form.HygroStat]", "000027"))
            Me.cmbx7.Items.Add(INI.ReadLanguageFile("[form.HygroStat]", "000028"))
            Me.cmbx7.Items.Add(INI.ReadLanguageFile("[form.HygroStat]", "000029"))
            Me.cmbx7.Items.Add(INI.ReadLanguageFile("[form.HygroStat]", "000030"))
            Me.Lbl20.Text = INI.ReadLanguageFile("[form.HygroStat]", "000031")
            Me.Lbl21.Text = INI.ReadLanguageFile("[form.HygroStat]", "000032")
            Me.ChckBx3.Text = INI.ReadLanguageFile("[form.HygroStat]", "000033")
            Me.LblCont.Text = INI.ReadLanguageFile("[form.HygroStat]", "000034")
            Me.Lbl0.Text = INI.ReadLanguageFile("[form.HygroStat]", "000035")
            Me.Lbl100.Text = INI.ReadLanguageFile("[form.HygroStat]", "000036")

            ' Without the write right, the OK button is disabled and the new-address link is
            ' hidden, so the form can only show what the device reports.
            If Not meRight(eUserRights.WriteToDevice) Then
                Me.BtnOK.Enabled = False
                Me.LLbl_newAdr.Visible = False
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the settings of the unit at Index in StrUnit into DeviceData and fills DeviceStatus
    ''' from them. The result is True only when the device read returns SUCCESS. It stays False when
    ''' the port is still busy, when the read fails or when an exception is logged.
    ''' </summary>
    Public Function ReadProperties(ByVal Index As Integer) As Boolean
        Try
            Dim bTmpComportIsUsed As Boolean
            ' Waits up to the 8000 timeout for another user of the port to clear ComportIsUsed,
            ' pumping messages so the UI keeps responding. When the timeout expires the loop
            ' simply ends, and the locked check below decides whether this call may go on.
            Dim waitTimer As New Timeout(8000)
            While ComportIsUsed = True
                If waitTimer.Expired Then Exit While
                Application.DoEvents()
            End While

            ' The read, test and set of ComportIsUsed happen under one lock, so only one
            ' caller can claim the port. bTmpComportIsUsed keeps the value seen before claiming: True means
            ' another user still holds the port after the wait, and this call must leave
            ' without touching it.
            SyncLock Me
                bTmpComportIsUsed = ComportIsUsed
                If ComportIsUsed = False Then ComportIsUsed = True
            End SyncLock
            If bTmpComportIsUsed Then Exit Function

            ' The unit's com settings, ID and address select the device. The read fills
            ' DeviceData, the same field that ShowProperties later displays.
            If ReadHygroStat(INI.GetComSettings(Index), StrUnit(Index).sUnitID, StrUnit(Index).byUnitAddress, DeviceData) = Command.eCode.SUCCESS Then
                ' The interface label comes from the unit's entry. An empty interface address
                ' means RS485. Otherwise iUnitInterface 0 gives "COM" plus the address, for
                ' example "COM3" for address "3"; 1 gives "USB"; and 2 gives "Ethernet " plus the
                ' address. Any other value leaves InterfaceType as it was.
                If StrUnit(Index).sUnitInterfaceAdr = "" Then
                    DeviceStatus.InterfaceType = "RS485"
                Else
                    If StrUnit(Index).iUnitInterface = 0 Then
                        DeviceStatus.InterfaceType = "COM" & StrUnit(Index).sUnitInterfaceAdr
                    End If
                    If StrUnit(Index).iUnitInterface = 1 Then
                        DeviceStatus.InterfaceType = "USB"
                    End If
                    If StrUnit(Index).iUnitInterface = 2 Then
                        DeviceStatus.InterfaceType = "Ethernet " & StrUnit(Index).sUnitInterfaceAdr
                    End If
                End If
                DeviceStatus.Address = DeviceData.Adress
                DeviceStatus.DeviceName = DeviceData.UserText
                DeviceStatus.ID = DeviceData.ID
                ' Assigning to the function name sets the return value; execution still continues
                ' so that the port is released below.
                ReadProperties = True
            End If
            ' The port is released whether the read succeeded or not, but this line is reached
            ' only after this call has claimed the port itself.
            ComportIsUsed = False
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Copies the values left in DeviceData and DeviceStatus by ReadProperties into the controls,
    ''' then moves the tree to its first node.
    ''' </summary>
    Private Sub ShowProperties()
        Try
            Me.LblResultGName.Text = DeviceData.UserText
            Me.LblResultRelease.Text = DeviceData.FWVersion
            Me.LblResultSnr.Text = DeviceData.SNR
            Me.txbUsertext.Text = DeviceData.UserText
            Me.lblConnectNr_result.Text = DeviceData.Adress

            ' In OPC mode, a unit with any of its OPC alert, info or measure options set gets a
            ' read-only user text box.
            If StrHW4Set.bOpcMode AndAlso _
               (StrUnit(INI_Index).bOpcAlert Or _
               StrUnit(INI_Index).bOpcInfo Or _
               StrUnit(INI_Index).bOpcMeasure) Then Me.txbUsertext.Enabled = False

            ' Each unit code from the device is turned into a zero-based list index by subtracting
            ' the first code of its range: humidity starts at 1, temperature at 3, pressure at 5,
            ' enthalpy at 8, concentration at 10 and absolute humidity at 12. For example, a
            ' temperature code of 4 selects item 1. A code outside a list's range throws; the
            ' inner Catch swallows it, and the remaining assignments in this block are skipped.
            Try
                Me.cmbUnitHumidity.SelectedIndex = DeviceData.Unit.H - 1
                Me.cmbUnitTemperature.SelectedIndex = DeviceData.Unit.T - 3
                Me.cmbUnitPressure.SelectedIndex = DeviceData.Unit.Preas - 5
                Me.cmbUnitEnthalpie.SelectedIndex = DeviceData.Unit.Enth - 8
                Me.cmbUnitAbsHumi.SelectedIndex = DeviceData.Unit.DpG - 12
                Me.cmbUnitConcentration.SelectedIndex = DeviceData.Unit.DpV - 10
                Me.txtHumiUnit.Text = DeviceData.Unit.HSigns
            Catch ex As Exception

            End Try

            Me.lblInterfaceType.Text = DeviceStatus.InterfaceType

            ' Baud code 4 selects the first list entry, and every other code selects the second.
            If DeviceData.Uart.Baud = 4 Then
                Me.cbBaudrate.SelectedIndex = 0
            Else
                Me.cbBaudrate.SelectedIndex = 1
            End If

            Me.txbProbeName1.Text = DeviceData.Probe.Name
            ' A Calc value past the end of cbCalc1 leaves the previous selection in place instead
            ' of throwing.
            If DeviceData.Probe.Calc < cbCalc1.Items.Count Then
                Me.cbCalc1.SelectedIndex = DeviceData.Probe.Calc
            End If
            Me.txbPressConst1.Text = DeviceData.Probe.PreasConst.ToString
            Me.ckbHumiAlarm1.Checked = DeviceData.Probe.AlertHumi
            Me.txbHumiLo1.Text = DeviceData.Probe.AlertHDown
            Me.txbHumiHi1.Text = DeviceData.Probe.AlertHUp
            Me.txbHumiHys1.Text = DeviceData.Probe.AlertHHys
            Me.ckbTempAlarm1.Checked = DeviceData.Probe.AlertTemp
            Me.txbTempLo1.Text = DeviceData.Probe.AlertTDown
            Me.txbTempHi1.Text = DeviceData.Probe.AlertTUp
            Me.txbTempHys1.Text = DeviceData.Probe.AlertTHys
            Me.ckbCalcAlarm1.Checked = DeviceData.Probe.AlertCalc
            Me.txbCalcLo1.Text = DeviceData.Probe.AlertCDown
            Me.txbCalcHi1.Text = DeviceData.Probe.AlertCUp
            Me.txbCalcHys1.Text = DeviceData.Probe.AlertCHys


            ' These selections use raw device values as indexes. A value outside a list's range
            ' throws, and the outer Catch logs it, which skips everything after that point in this
            ' method.
            CmbBx1.SelectedIndex = DeviceData.Relais1
            CmbBx2.SelectedIndex = DeviceData.Out1
            CmbBx4.SelectedIndex = DeviceData.Relais2
            CmbBx3.SelectedIndex = DeviceData.Out2

            TxtBx1.Text = DeviceData.Val1.ToString
            TxtBx2.Text = DeviceData.Hys1L.ToString
            TxtBx3.Text = DeviceData.Hys1H.ToString
            TxtBx6.Text = DeviceData.Val2.ToString
            TxtBx5.Text = DeviceData.Hys2L.ToString
            TxtBx4.Text = DeviceData.Hys2H.ToString
            ' Both time groups show the same ActTime on/off flag and the same on and off times.
            ChckBx1.Checked = CBool(DeviceData.ActTime.OnOff)
            ChckBx2.Checked = CBool(DeviceData.ActTime.OnOff)
            ' Times are stored in steps of 5 seconds and shown as an offset from a fixed base
            ' date. For example, an OnTime of 720 becomes 3600 seconds, so the picker shows
            ' 01:00:00 on that date.
            DTP1.Value = DateAdd(DateInterval.Second, DeviceData.ActTime.OnTime * 5, #1/1/2000#)
            DTP3.Value = DateAdd(DateInterval.Second, DeviceData.ActTime.OnTime * 5, #1/1/2000#)
            DTP2.Value = DateAdd(DateInterval.Second, DeviceData.ActTime.OffTime * 5, #1/1/2000#)
            DTP4.Value = DateAdd(DateInterval.Second, DeviceData.ActTime.OffTime * 5, #1/1/2000#)

            ' Each display setting is used directly as a check state, list index or trackbar
            ' value. A value outside the control's range throws and ends the method through the
            ' outer Catch.
            ChckBx3.CheckState = DeviceData.Display.Trend
            Cmbx5.SelectedIndex = DeviceData.Display.Accurancy
            cmbx6.SelectedIndex = DeviceData.Display.Value_Mode
            TB1.Value = DeviceData.Display.Contrast
            cmbx8.SelectedIndex = DeviceData.Display.DateMode
            cmbx7.SelectedIndex = DeviceData.Display.Modus
            cmbx9.SelectedIndex = DeviceData.Display.DateSign

            ' DeviceLock stores the lock state read from the device, and the status text and link
            ' caption are picked to match it.
            DeviceLock = DeviceData.LockStatus
            If DeviceLock = False Then 'Device not Lock
                Me.lblDeviceLockStatus.Text = INI.ReadLanguageFile("[form.HygroStat]", "000040")
                Me.llDeviceLock.Text = INI.ReadLanguageFile("[form.HygroStat]", "000042")
            Else
                Me.lblDeviceLockStatus.Text = INI.ReadLanguageFile("[form.HygroStat]", "000041")
                Me.llDeviceLock.Text = INI.ReadLanguageFile("[form.HygroStat]", "000043")
            End If

            ' In handheld mode, the probe's serial number, version and adjustment data are shown
            ' when Probe.Typ is 0 and blanked otherwise. In any other mode, the device-specific
            ' result labels and the new-address link are hidden instead.
            If Mode = eMode.Handhold Then
                If DeviceData.Probe.Typ = 0 Then
                    Me.lblSerialResult1.Text = CStr(DeviceData.Probe.SNR) & " / " & DeviceData.Probe.Version

                    Me.lblAdjustResult1.Text = CStr(DeviceData.Probe.AdjustDate) & "  (" & CStr(DeviceData.Probe.AdjustID) & ")"
                Else
                    Me.lblSerialResult1.Text = ""
                    Me.lblAdjustResult1.Text = ""
                End If
            Else
                Me.lblSerialResult1.Visible = False
                Me.lblAdjustResult1.Visible = False
                Me.LblResultRelease.Visible = False
                Me.LblResultSnr.Visible = False
                Me.lblConnectNr_result.Visible = False
                Me.LLbl_newAdr.Visible = False

            End If

            ' The first tree node is selected last, after all values are filled in. The cursor is
            ' reset to the default only when the whole method has run through.
            Me.TrvSYS.SelectedNode = Me.TrvSYS.Nodes(0)
            Me.Cursor = Cursors.Default



        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

End Class
