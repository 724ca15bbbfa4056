' Prepares the adjustment dialog on first display and reads the connected unit's state for it.
' SetAdjust sets colours, clears fields and loads localized captions, then waits for the shared
' serial-port flag Var.ComportIsUsed. If it gets the port, it asks UnitReadProperties whether the
' unit answers. A successful answer fills the unit labels from Var.StrMyUnitDB, and a failed one
' switches the form to offline mode. User rights are applied last, so OK stays disabled for users
' without adjust rights even after a failure.
Option Strict Off
Option Explicit On

Partial Public Class frmAdjust
    Inherits MyBaseForm

#Region " first time "
    Private Sub SetAdjust()

        ' Records whether this call set the shared port flag, so the Finally block clears only a
        ' claim made here and never one held by another form.
        Dim bPortClaimed As Boolean = False
        Try

            ' Ice is preselected as the dew point reference, so one of the ice/water pair is
            ' always checked when the dialog opens.
            RB_ICE.Checked = True

            TxtRefT.BackColor = Color.LightBlue
            TxtRefH.BackColor = Color.LightBlue
            TxtRefDp.BackColor = Color.LightBlue
            lblDP_F1.BackColor = Color.LightBlue
            lblDP_F2.BackColor = Color.LightBlue
            lblDP_F3.BackColor = Color.LightBlue
            lblDP_F4.BackColor = Color.LightBlue
            lblDP_F5.BackColor = Color.LightBlue
            lblDP_F6.BackColor = Color.LightBlue
            lblDP_F7.BackColor = Color.LightBlue

            ' Against the background image, each checkbox and its second value label get white and
            ' the first value label light blue. The image is loaded from the picture folder under
            ' Var.AppDirectory.
            If IniFile.StrHW4Set.bShowBackgroundImageHW4 = True Then
                CkBx1.BackColor = Color.White
                Lbl1MW1.BackColor = Color.LightBlue
                Lbl1MW2.BackColor = Color.White
                CkBx2.BackColor = Color.White
                Lbl2MW1.BackColor = Color.LightBlue
                Lbl2MW2.BackColor = Color.White
                CkBx3.BackColor = Color.White
                Lbl3MW1.BackColor = Color.LightBlue
                Lbl3MW2.BackColor = Color.White
                CkBx4.BackColor = Color.White
                Lbl4MW1.BackColor = Color.LightBlue
                Lbl4MW2.BackColor = Color.White
                CkBx5.BackColor = Color.White
                Lbl5MW1.BackColor = Color.LightBlue
                Lbl5MW2.BackColor = Color.White
                CkBx6.BackColor = Color.White
                Lbl6MW1.BackColor = Color.LightBlue
                Lbl6MW2.BackColor = Color.White
                CkBx7.BackColor = Color.White
                Lbl7MW1.BackColor = Color.LightBlue
                Lbl7MW2.BackColor = Color.White
                PnlNavi.BackgroundImage = Image.FromFile(Var.AppDirectory & "/picture/picSYS1h1.bmp")
            End If

            ' The reference inputs start empty, so no old value can be applied by mistake.
            TxtRefT.Text = ""
            TxtRefH.Text = ""
            TxtRefDp.Text = ""

            BtnOK.Text = Var.INI.ReadLanguageFile("[form.Adjust]", "000101")
            BtnCancel.Text = Var.INI.ReadLanguageFile("[form.Adjust]", "000100")

            ''''''''''''''''''''''''''''''''''''''''''''''''
            ' linke seite unten    Refernz 
            LblRefH.Text = Var.INI.ReadLanguageFile("[form.Adjust]", "000004")
            ' All three reference labels share language key 000004.
            LblRefT.Text = Var.INI.ReadLanguageFile("[form.Adjust]", "000004")
            LblRefDp.Text = Var.INI.ReadLanguageFile("[form.Adjust]", "000004")

            ' rechts Check button real humidity
            ChkRHS.Text = Var.INI.ReadLanguageFile("[form.Adjust]", "000005")

            lblDp.Text = Var.INI.ReadLanguageFile("[form.Adjust]", "000214")

            ' Adjust Menu Left side 
            TrvProg.Nodes.Add(Var.INI.ReadLanguageFile("[form.Adjust]", "000001"))
            ' The tree gets three nodes in a fixed order. The group box headers reuse the first
            ' two keys, but the dew point header uses 000016 rather than the tree's 000015.
            TrvProg.Nodes.Add(Var.INI.ReadLanguageFile("[form.Adjust]", "000002"))
            TrvProg.Nodes.Add(Var.INI.ReadLanguageFile("[form.Adjust]", "000015"))

            ' Adjust header 
            GroupBoxH.Text = Var.INI.ReadLanguageFile("[form.Adjust]", "000001")
            GroupBoxT.Text = Var.INI.ReadLanguageFile("[form.Adjust]", "000002")
            GroupBoxDP.Text = Var.INI.ReadLanguageFile("[form.Adjust]", "000016")

            ' Checkbox

            CkBx1.Text = ""
            Lbl1MW1.Text = ""
            Lbl1MW2.Text = ""
            CkBx2.Text = ""
            Lbl2MW1.Text = ""
            Lbl2MW2.Text = ""
            CkBx3.Text = ""
            Lbl3MW1.Text = ""
            Lbl3MW2.Text = ""
            CkBx4.Text = ""
            Lbl4MW1.Text = ""
            Lbl4MW2.Text = ""
            CkBx5.Text = ""
            Lbl5MW1.Text = ""
            Lbl5MW2.Text = ""
            CkBx6.Text = ""
            Lbl6MW1.Text = ""
            Lbl6MW2.Text = ""
            CkBx7.Text = ""
            Lbl7MW1.Text = ""
            Lbl7MW2.Text = ""


            ' These menu items are hidden before their captions are set, so the captions set below
            ' for MenuItem400 do not make it visible.
            MenuItem400.Visible() = False
            MenuItem4.Visible() = False


            ' menuitem
            MenuItem100.Text = Var.INI.ReadLanguageFile("[form.Adjust]", "000027")
            MenuItem110.Text = Var.INI.ReadLanguageFile("[form.Adjust]", "000028")
            MenuItem111.Text = Var.INI.ReadLanguageFile("[form.Adjust]", "000029")
            MenuItem120.Text = Var.INI.ReadLanguageFile("[form.Adjust]", "000030")
            MenuItem400.Text = Var.INI.ReadLanguageFile("[form.Adjust]", "000031")
            MenuItem430.Text = Var.INI.ReadLanguageFile("[form.Adjust]", "000032")
            MenuItem600.Text = Var.INI.ReadLanguageFile("[form.Adjust]", "000034")
            MenuItem610.Text = Var.INI.ReadLanguageFile("[form.Adjust]", "000035")
            MenuItem650.Text = Var.INI.ReadLanguageFile("[form.Adjust]", "000036")

            MenuItem110.Visible = False
            MenuItem111.Visible = False

            ' OEM builds also hide MenuItem600.
            If IniFile.StrHW4Set.OEM Then

                MenuItem600.Visible = False

            End If


            RBtOffset_DP.Text = Var.INI.ReadLanguageFile("[form.Adjust]", "000200")
            RBtGain_DP.Text = Var.INI.ReadLanguageFile("[form.Adjust]", "000201")
            RB_ICE.Text = Var.INI.ReadLanguageFile("[form.Adjust]", "000211")
            RB_Water.Text = Var.INI.ReadLanguageFile("[form.Adjust]", "000210")

            RBOffset_H.Text = Var.INI.ReadLanguageFile("[form.Adjust]", "000202")
            RBGain_H.Text = Var.INI.ReadLanguageFile("[form.Adjust]", "000203")
            RBOffset_T.Text = Var.INI.ReadLanguageFile("[form.Adjust]", "000204")
            RBGain_T.Text = Var.INI.ReadLanguageFile("[form.Adjust]", "000205")

            RequestComPort()

            Dim Result As Boolean
            ' Waits for the port, calling DoEvents so the window keeps processing messages, until
            ' no other user holds Var.ComportIsUsed or the Timeout built from 8 * 1000 expires.
            Dim TimeOut As New Timeout(8 * 1000)
            While Var.ComportIsUsed
                If TimeOut.Expired Then
                    Exit While
                End If
                Application.DoEvents()
            End While
            ' The flag is tested and set under one lock, so the check and the claim happen
            ' together. Result True means the port was still busy after the wait.
            SyncLock Me
                Result = Var.ComportIsUsed
                If Var.ComportIsUsed = False Then
                    Var.ComportIsUsed = True
                    bPortClaimed = True
                End If
            End SyncLock
            ' If the port is still busy, nothing is read from the device. The unit labels then
            ' keep their designer text and the form is not marked offline.
            If Result = True Then
            Else
                Var.INI.GetComSettings(INI_Index)
                If UnitReadProperties(INI_Index) = 0 Then
                    ' The unit labels are cleared first, so any unit code not matched below leaves
                    ' them blank.
                    LblUnitT.Text = ""
                    LblUnitH.Text = ""
                    LblUnitDP.Text = ""
                    ' Temperature and dew point always show the same unit, since both labels are
                    ' set from the temperature setting.
                    If Var.StrMyUnitDB(INI_Index).MyData.sUnits.Temperature = Command.eUnit.UNIT_C Then
                        LblUnitT.Text = "°C"
                        LblUnitDP.Text = "°C"
                    End If
                    If Var.StrMyUnitDB(INI_Index).MyData.sUnits.Temperature = Command.eUnit.UNIT_F Then
                        LblUnitT.Text = "°F"
                        LblUnitDP.Text = "°F"
                    End If
                    ' Water activity has no unit, while relative humidity shows "%" followed by
                    ' the unit's HumidityString.
                    If Var.StrMyUnitDB(INI_Index).MyData.sUnits.Humidity = Command.eUnit.UNIT_HUMI_AW Then
                        LblUnitH.Text = ""
                    End If
                    If Var.StrMyUnitDB(INI_Index).MyData.sUnits.Humidity = Command.eUnit.UNIT_HUMI Then
                        LblUnitH.Text = "%" & Var.StrMyUnitDB(INI_Index).MyData.sUnits.HumidityString
                    End If
                Else
                    ' Any non-success answer switches to offline adjustment. The title joins two
                    ' language strings, and OK is disabled.
                    Mode = ePropertyMode.Offline
                    Text = Var.INI.ReadLanguageFile("[form.Adjust]", "000003") + Var.INI.ReadLanguageFile("[form.Adjust]", "000010")
                    BtnOK.Enabled = False
                    OfflineAdj = True
                End If
            End If

            ' Rights are checked after the connection attempt, so they can disable OK even after a
            ' successful read.
            If Var.meRight(Var.eUserRights.Adjust) = False Then
                BtnOK.Enabled = False
            End If

        Catch ex As Exception
            ' After logging, the rights check is repeated so an exception cannot leave OK enabled
            ' for a user without adjust rights.
            Var.Event_Logg(ex.Message, ex.StackTrace)
            If Var.meRight(Var.eUserRights.Adjust) = False Then
                BtnOK.Enabled = False
            End If
        Finally
            ' Clears the port flag on every exit path once this dialog claimed it, including after an exception.
            If bPortClaimed Then Var.ComportIsUsed = False
        End Try


    End Sub
#End Region

    ''' <summary>
    ''' Reads the unit's properties and status from the device, as frmsys does for its pages; here
    ''' only the lock state is kept (DeviceLock, checked by BtnOK_Click). The other units of the
    ''' tree's adjustment node (Flex, D, S) have no such block: their identification answers.
    ''' Returns the device answer code, SUCCESS being 0.
    ''' </summary>
    Private Function UnitReadProperties(ByVal Index As Integer) As Command.eCode
        ' IDs that are not a substring of "LK" only get a detection call. For example, "X" gives
        ' -1 and takes this path, while "L" gives 0 and "K" gives 1 and both go on to
        ' ReadProperties.
        If "LK".IndexOf(IniFile.StrUnit(Index).sUnitID) < 0 Then
            Dim Found As New Command.tsInstrument
            ' The detected instrument data is discarded; only the answer code is returned, and
            ' DeviceLock is left unchanged.
            Return Cmd.DetectInstrument(Var.INI.GetComSettings(Index), IniFile.StrUnit(Index).sUnitID, IniFile.StrUnit(Index).byUnitAddress, Found)
        End If
        Dim Properties As New Command.tsProperties
        Dim Status As New Command.tsStatus
        Dim Answere As Command.eCode = Cmd.ReadProperties(Var.INI.GetComSettings(Index), IniFile.StrUnit(Index).sUnitID, IniFile.StrUnit(Index).byUnitAddress, Properties, Status)
        ' DeviceLock is updated only on success, so a failed read keeps its previous value.
        If Answere = Command.eCode.SUCCESS Then DeviceLock = Status.DeviceLock
        Return Answere
    End Function


End Class
