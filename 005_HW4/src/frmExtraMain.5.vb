' Copies the options dialog's controls into the shared IniFile settings and saves them when OK is
' pressed. BtnOK_Click checks the paths first and may move the INI location, then calls
' ChangeValues to transfer the control values, copies alarm settings and per-device alarm schemas,
' writes the INI file and, if a protocol flag is set, builds a protocol before closing with OK.
' ChangeTool builds the 24 graph tooltips from LabelX_LineStyle, the same array ChangeValues saves
' as each graph's line style, shifted by one. The language link picks a language file whose first
' line must be a header, and only its bare name is kept until OK. Handlers log exceptions through
' Event_Logg; ChangeValues also rethrows, so OK stops before writing.
Imports System.Runtime.InteropServices
Imports System.IO
Imports C1.Win.C1Chart
Imports System.Security.Permissions

Partial Public Class frmExtraMain
    Inherits System.Windows.Forms.Form


#Region "Methoden..."
    ''' <summary>
    ''' Maps an alarm level to a zero-based position: LOW 0, MEDIUM 1, HIGH 2. The checks are
    ''' separate Ifs, not ElseIf, so every one is evaluated, and a level matching none of them
    ''' leaves the return value at the Integer default of 0, the same as LOW.
    ''' </summary>
    Private Function LevelToIndex(Level As clAlarm.eAlarmLevel) As Integer
        Try
            ' NO_LEVEL maps to -1, which is outside the 0-based range used for the other levels.
            If Level = clAlarm.eAlarmLevel.NO_LEVEL Then LevelToIndex = -1
            If Level = clAlarm.eAlarmLevel.LOW Then LevelToIndex = 0
            If Level = clAlarm.eAlarmLevel.MEDIUM Then LevelToIndex = 1
            If Level = clAlarm.eAlarmLevel.HIGH Then LevelToIndex = 2
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the tooltip of each of the 24 graph swatches as a localized caption, " :", then a
    ''' text picture of that graph's current line style. LabelX_LineStyle is read at positions 1 to
    ''' 24, one per swatch Graph1 to Graph24, and its value picks the picture from aTools.
    ''' </summary>
    Private Sub ChangeTool()
        ' Six slots, 0 to 5, with only 0 to 4 filled. A style value of 5 picks Nothing, which &
        ' turns into an empty string. A value above 5 or below 0 throws IndexOutOfRangeException,
        ' and the Catch logs it while every tooltip after the failing one keeps its old text.
        Dim aTools(5) As String 'ToolTip
        Try
            aTools(0) = "__________ " 'Original Linie
            aTools(1) = "__  __  __ " 'Kurze Linie
            aTools(2) = ". . . . . ." 'Puncktiert
            aTools(3) = "_ ._ . _ ._" 'Dash-Dot-Dot
            aTools(4) = "_ . . _ . ." 'Strich, Punkt , Punkt

            ' Example: with LabelX_LineStyle(1) = 2, Graph1 shows the caption, " :" and the dotted
            ' picture.
            ToolTip1.SetToolTip(Graph1, INI.ReadLanguageFile("[form.optionHW4]", "000500") & " :" & aTools(LabelX_LineStyle(1)))
            ToolTip1.SetToolTip(Graph2, INI.ReadLanguageFile("[form.optionHW4]", "000500") & " :" & aTools(LabelX_LineStyle(2)))
            ToolTip1.SetToolTip(Graph3, INI.ReadLanguageFile("[form.optionHW4]", "000500") & " :" & aTools(LabelX_LineStyle(3)))
            ToolTip1.SetToolTip(Graph4, INI.ReadLanguageFile("[form.optionHW4]", "000500") & " :" & aTools(LabelX_LineStyle(4)))
            ToolTip1.SetToolTip(Graph5, INI.ReadLanguageFile("[form.optionHW4]", "000500") & " :" & aTools(LabelX_LineStyle(5)))
            ToolTip1.SetToolTip(Graph6, INI.ReadLanguageFile("[form.optionHW4]", "000500") & " :" & aTools(LabelX_LineStyle(6)))
            ToolTip1.SetToolTip(Graph7, INI.ReadLanguageFile("[form.optionHW4]", "000500") & " :" & aTools(LabelX_LineStyle(7)))
            ToolTip1.SetToolTip(Graph8, INI.ReadLanguageFile("[form.optionHW4]", "000500") & " :" & aTools(LabelX_LineStyle(8)))
            ToolTip1.SetToolTip(Graph9, INI.ReadLanguageFile("[form.optionHW4]", "000500") & " :" & aTools(LabelX_LineStyle(9)))
            ToolTip1.SetToolTip(Graph10, INI.ReadLanguageFile("[form.optionHW4]", "000500") & " :" & aTools(LabelX_LineStyle(10)))
            ToolTip1.SetToolTip(Graph11, INI.ReadLanguageFile("[form.optionHW4]", "000500") & " :" & aTools(LabelX_LineStyle(11)))
            ToolTip1.SetToolTip(Graph12, INI.ReadLanguageFile("[form.optionHW4]", "000500") & " :" & aTools(LabelX_LineStyle(12)))
            ToolTip1.SetToolTip(Graph13, INI.ReadLanguageFile("[form.optionHW4]", "000500") & " :" & aTools(LabelX_LineStyle(13)))
            ToolTip1.SetToolTip(Graph14, INI.ReadLanguageFile("[form.optionHW4]", "000500") & " :" & aTools(LabelX_LineStyle(14)))
            ToolTip1.SetToolTip(Graph15, INI.ReadLanguageFile("[form.optionHW4]", "000500") & " :" & aTools(LabelX_LineStyle(15)))
            ToolTip1.SetToolTip(Graph16, INI.ReadLanguageFile("[form.optionHW4]", "000500") & " :" & aTools(LabelX_LineStyle(16)))
            ToolTip1.SetToolTip(Graph17, INI.ReadLanguageFile("[form.optionHW4]", "000500") & " :" & aTools(LabelX_LineStyle(17)))
            ToolTip1.SetToolTip(Graph18, INI.ReadLanguageFile("[form.optionHW4]", "000500") & " :" & aTools(LabelX_LineStyle(18)))
            ToolTip1.SetToolTip(Graph19, INI.ReadLanguageFile("[form.optionHW4]", "000500") & " :" & aTools(LabelX_LineStyle(19)))
            ToolTip1.SetToolTip(Graph20, INI.ReadLanguageFile("[form.optionHW4]", "000500") & " :" & aTools(LabelX_LineStyle(20)))
            ToolTip1.SetToolTip(Graph21, INI.ReadLanguageFile("[form.optionHW4]", "000500") & " :" & aTools(LabelX_LineStyle(21)))
            ToolTip1.SetToolTip(Graph22, INI.ReadLanguageFile("[form.optionHW4]", "000500") & " :" & aTools(LabelX_LineStyle(22)))
            ToolTip1.SetToolTip(Graph23, INI.ReadLanguageFile("[form.optionHW4]", "000500") & " :" & aTools(LabelX_LineStyle(23)))
            ToolTip1.SetToolTip(Graph24, INI.ReadLanguageFile("[form.optionHW4]", "000500") & " :" & aTools(LabelX_LineStyle(24)))
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Any exception here is logged and passed on, so every setting after the failing step keeps
    ''' its old value. BtnOK_Click then does not write the file and the dialog stays open.
    ''' </summary>
    Private Sub ChangeValues()
        ' Copies values from the controls into IniFile in one pass. The caller writes the file
        ' afterwards, so a throw here leaves the stored file as it was.
        Try
            IniFile.Languagefile = LLLQ.Text.Trim()
            ' Set before any conversion can fail, so it stays True even when a later step throws
            ' and nothing is written.
            SettingHasChanged = True

            'Unit Handling
            IniFile.StrHW4Set.bUnitHumidity = Convert.ToByte(cmbUnitHumidity.SelectedIndex)
            ' Each unit combo's SelectedIndex is stored as a byte. A combo with no selection has
            ' -1, which makes Convert.ToByte throw OverflowException and ends the save through the
            ' Catch below.
            IniFile.StrHW4Set.bUnitTemperature = Convert.ToByte(cmbUnitTemperature.SelectedIndex)
            IniFile.StrHW4Set.bUnitPressure = Convert.ToByte(cmbUnitPressure.SelectedIndex)
            IniFile.StrHW4Set.bUnitEnthalpie = Convert.ToByte(cmbUnitEnthalpie.SelectedIndex)
            IniFile.StrHW4Set.bUnitAbsHumi = Convert.ToByte(cmbUnitAbsHumi.SelectedIndex)
            IniFile.StrHW4Set.bUnitConcentration = Convert.ToByte(cmbUnitConcentration.SelectedIndex)

            'Altitude
            IniFile.StrHW4Set.bUnitAltitude = Convert.ToByte(cmbUnitHM.SelectedIndex)

            'H wird anders gehandelt, nicht nach Index
            IniFile.StrHW4Set.sUnitH = lbl1kUnitH_result.Text

            'L wird nicht umgerechnet, nur übernommen!
            IniFile.StrHW4Set.sValuesPressureKonstant = TxtBxKonstPres.Text

            'MKT Constant
            IniFile.StrHW4Set.ActivationEnergy = txtMKTConst.Text

            'CBox Font Manager
            IniFile.StrHW4Set.iSingleFont = TxSingleFont.Text
            IniFile.StrHW4Set.iGroupFont = TxGroupFont.Text

            IniFile.StrHW4Set.UserInterfaceVisible = CBxHello.Checked
            IniFile.StrHW4Set.bOnlineViewCart = CBoxViewChart.Checked

            IniFile.StrHW4Set.bShowBackgroundImageHW4 = CBxViewPicAll.Checked             'ViewDaten: Background on/off
            'Kann irgendwann raus, da war das mal ein Fehler.
            IniFile.StrViewData.ShowBackgroundImage = CkBxPic.Checked

            'In diese Abschnit gehoert noch die Kontrolbox fuedas bild im richtigen Tab
            If RBtViewG.Checked = True Then
                ' RBtViewG checked stores tab 0. Any other state, including neither radio button
                ' checked, stores 1.
                IniFile.StrViewData.SelectedTab = 0
            Else
                IniFile.StrViewData.SelectedTab = 1
            End If
            IniFile.StrHW4Set.bTrendVisible = CBxTrend.Checked

            IniFile.StrHW4Set.StartInSystray = ckbSystray.Checked


            'Monitoring
            IniFile.StrHW4Set.bOnlineMonitoring = CBoxMonitoring.Checked

            'Update Buffer
            IniFile.StrHW4Set.BufferSizeTimeSpan = New TimeSpan(Integer.Parse(tbBuffDays.Text), Integer.Parse(tbBuffHours.Text), Integer.Parse(tbBuffMinutes.Text), 0)

            'Error Log
            IniFile.StrHW4Set.bHW4LogControl = CkBxHW4Err.Checked
            'If MUC DCF77 Time check
            IniFile.StrHW4Set.bChangePW = ChkBPWW.Checked
            'if a password is required on QUIT
            IniFile.StrHW4Set.bQuitCheckPw = cbPwdBeforeQuit.Checked

            'disable exit after wrong password
            IniFile.StrHW4Set.DisableExitAfterWrongLogin = Not cbQuitAfterWrongPassword.Checked

            'disable USB Device autodetect
            IniFile.StrHW4Set.DisableUSBAutoDetect = Not cbAutoDetectUSB.Checked

            'Time Delay Peer Day
            IniFile.StrHW4Set.bPwTimeOK = ChkBxCeck.Checked

            'Online Interval
            Dim OnlineIntervall As Integer = dtpIntervall.Value.Second
            ' Only the picker's time of day counts, turned into seconds. For 00:01:30 this gives
            ' 30 + 1*60 + 0*3600 = 90. The date part is ignored.
            OnlineIntervall += dtpIntervall.Value.Minute * 60
            OnlineIntervall += dtpIntervall.Value.Hour * 3600
            IniFile.StrHW4Set.iOnlineinterval = OnlineIntervall

            'Update Online Intervall
            IniFile.StrHW4Set.UpdateIntervall = DateDiff(DateInterval.Second, New Date(630822816000000000L), dtpUpdate.Value)

            IniFile.StrHW4Set.bNewUnitProcoll = True
            IniFile.StrHW4Set.bNewUnitProcollOpen = True


            'BlueTooth-Schnittstellen
            Dim aComStr() As String
            Dim iComCount As Integer
            ' Ports may be separated by semicolons or commas, mixed freely. For "3;5,,7", Split
            ' gives "3", "5", "" and "7".
            aComStr = txtBluetooth.Text.Split(";,".ToCharArray)
            ' The stored port list is emptied first, so the text replaces it rather than adding to
            ' it. An empty text box leaves no ports.
            INI.ClearBluetooth()
            For iComCount = 0 To aComStr.Length - 1
                ' Comparing with the empty string is true for any non-empty part, so only the
                ' empty pieces between adjacent separators are skipped. "3;5,,7" adds ports 3, 5
                ' and 7.
                If aComStr(iComCount) > "" Then
                    ' Val reads only a leading number, so " 4" gives 4, while a part such as
                    ' "COM4" gives 0.
                    INI.AddBluetoothPort(Val(aComStr(iComCount)))
                End If
            Next

            'Pathes
            GetPathData()

            'Viewdaten
            IniFile.StrViewData.ChartData.ShowVerticalGrid = CBx1.Checked
            IniFile.StrViewData.ChartData.ShowHorizontalGrid = CBx2.Checked
            IniFile.StrViewData.ChartData.DataReduction = CBx8.Checked
            IniFile.StrViewData.ChartData.CombinedMode = cbCombineCharts.Checked
            ' Stored inverted: ticking automatic scale saves ManualScale as False.
            IniFile.StrViewData.ChartData.ManualScale = Not cbScaleAuto.Checked
            IniFile.StrViewData.ChartData.XAxisDescription = cbXAxisDesc.SelectedIndex
            IniFile.StrViewData.PrintDeviceName = ckbPrintDeviceName.Checked
            IniFile.StrViewData.PrintDeviceSerial = ckbPrintDeviceSerial.Checked
            IniFile.StrViewData.PrintDeviceVersion = ckbPrintDeviceVersion.Checked
            IniFile.StrViewData.PrintProbeInfo = ckbPrintProbeInfo.Checked
            IniFile.StrViewData.PrintProcessName = ckbPrintProcess.Checked
            IniFile.StrViewData.PrintUserInfo = ckbPrintUserInfo.Checked

            ' Update suchen
            IniFile.brasatraINFO.sUpdateHW4 = ckbInfo.Checked

            'Time Synch
            IniFile.StrHW4Set.TimeSynchEnable = ckbTimeSynch.Checked

            'Autologin on HW4 start
            IniFile.StrHW4Set.AutoLogin = ckbAutoRun.Checked

            'Change Chart
            IniFile.StrViewData.ChartData.GraphStyle(0).Color = Graph1.BackColor
            ' Each swatch GraphN supplies the colour of GraphStyle(N-1), because the controls are
            ' numbered from 1 and the styles from 0.
            IniFile.StrViewData.ChartData.GraphStyle(1).Color = Graph2.BackColor
            IniFile.StrViewData.ChartData.GraphStyle(2).Color = Graph3.BackColor
            IniFile.StrViewData.ChartData.GraphStyle(3).Color = Graph4.BackColor
            IniFile.StrViewData.ChartData.GraphStyle(4).Color = Graph5.BackColor
            IniFile.StrViewData.ChartData.GraphStyle(5).Color = Graph6.BackColor
            IniFile.StrViewData.ChartData.GraphStyle(6).Color = Graph7.BackColor
            IniFile.StrViewData.ChartData.GraphStyle(7).Color = Graph8.BackColor
            IniFile.StrViewData.ChartData.GraphStyle(8).Color = Graph9.BackColor
            IniFile.StrViewData.ChartData.GraphStyle(9).Color = Graph10.BackColor
            IniFile.StrViewData.ChartData.GraphStyle(10).Color = Graph11.BackColor
            IniFile.StrViewData.ChartData.GraphStyle(11).Color = Graph12.BackColor
            IniFile.StrViewData.ChartData.GraphStyle(12).Color = Graph13.BackColor
            IniFile.StrViewData.ChartData.GraphStyle(13).Color = Graph14.BackColor
            IniFile.StrViewData.ChartData.GraphStyle(14).Color = Graph15.BackColor
            IniFile.StrViewData.ChartData.GraphStyle(15).Color = Graph16.BackColor
            IniFile.StrViewData.ChartData.GraphStyle(16).Color = Graph17.BackColor
            IniFile.StrViewData.ChartData.GraphStyle(17).Color = Graph18.BackColor
            IniFile.StrViewData.ChartData.GraphStyle(18).Color = Graph19.BackColor
            IniFile.StrViewData.ChartData.GraphStyle(19).Color = Graph20.BackColor
            IniFile.StrViewData.ChartData.GraphStyle(20).Color = Graph21.BackColor
            IniFile.StrViewData.ChartData.GraphStyle(21).Color = Graph22.BackColor
            IniFile.StrViewData.ChartData.GraphStyle(22).Color = Graph23.BackColor
            IniFile.StrViewData.ChartData.GraphStyle(23).Color = Graph24.BackColor
            ' The grid, selection, roller and both background colours are likewise read back from
            ' the BackColor of their preview controls.
            IniFile.StrViewData.ChartData.GridColor = LblColor.BackColor

            IniFile.StrViewData.ChartData.SelectedStyle.Color = LblSelect.BackColor
            IniFile.StrViewData.ChartData.RollerStyle.Color = lblRoller.BackColor
            IniFile.StrViewData.ChartData.ChartBackgroundColor = PnlOut.BackColor
            IniFile.StrViewData.ChartData.PlotAreaBackgroundColor = PnlIn.BackColor

            ' The swatch's pixel height is stored as the line thickness, so the saved thickness is
            ' whatever height the swatch has when OK is pressed.
            IniFile.StrViewData.ChartData.GraphStyle(0).Thickness = Graph1.Height
            IniFile.StrViewData.ChartData.GraphStyle(1).Thickness = Graph2.Height
            IniFile.StrViewData.ChartData.GraphStyle(2).Thickness = Graph3.Height
            IniFile.StrViewData.ChartData.GraphStyle(3).Thickness = Graph4.Height
            IniFile.StrViewData.ChartData.GraphStyle(4).Thickness = Graph5.Height
            IniFile.StrViewData.ChartData.GraphStyle(5).Thickness = Graph6.Height
            IniFile.StrViewData.ChartData.GraphStyle(6).Thickness = Graph7.Height
            IniFile.StrViewData.ChartData.GraphStyle(6).Thickness = Graph7.Height
            IniFile.StrViewData.ChartData.GraphStyle(6).Thickness = Graph7.Height
            IniFile.StrViewData.ChartData.GraphStyle(6).Thickness = Graph7.Height
            IniFile.StrViewData.ChartData.GraphStyle(7).Thickness = Graph8.Height
            IniFile.StrViewData.ChartData.GraphStyle(8).Thickness = Graph9.Height
            IniFile.StrViewData.ChartData.GraphStyle(9).Thickness = Graph10.Height
            IniFile.StrViewData.ChartData.GraphStyle(10).Thickness = Graph11.Height
            IniFile.StrViewData.ChartData.GraphStyle(11).Thickness = Graph12.Height
            IniFile.StrViewData.ChartData.GraphStyle(12).Thickness = Graph13.Height
            IniFile.StrViewData.ChartData.GraphStyle(13).Thickness = Graph14.Height
            IniFile.StrViewData.ChartData.GraphStyle(14).Thickness = Graph15.Height
            IniFile.StrViewData.ChartData.GraphStyle(15).Thickness = Graph16.Height
            IniFile.StrViewData.ChartData.GraphStyle(16).Thickness = Graph17.Height
            IniFile.StrViewData.ChartData.GraphStyle(17).Thickness = Graph18.Height
            IniFile.StrViewData.ChartData.GraphStyle(18).Thickness = Graph19.Height
            IniFile.StrViewData.ChartData.GraphStyle(19).Thickness = Graph20.Height
            IniFile.StrViewData.ChartData.GraphStyle(20).Thickness = Graph21.Height
            IniFile.StrViewData.ChartData.GraphStyle(21).Thickness = Graph22.Height
            IniFile.StrViewData.ChartData.GraphStyle(22).Thickness = Graph23.Height
            IniFile.StrViewData.ChartData.GraphStyle(23).Thickness = Graph24.Height

            ' These are the same LabelX_LineStyle values that ChangeTool shows in the tooltips,
            ' again shifted by one: position 1 goes to GraphStyle(0).
            IniFile.StrViewData.ChartData.GraphStyle(0).LineStyle = LabelX_LineStyle(1)
            IniFile.StrViewData.ChartData.GraphStyle(1).LineStyle = LabelX_LineStyle(2)
            IniFile.StrViewData.ChartData.GraphStyle(2).LineStyle = LabelX_LineStyle(3)
            IniFile.StrViewData.ChartData.GraphStyle(3).LineStyle = LabelX_LineStyle(4)
            IniFile.StrViewData.ChartData.GraphStyle(4).LineStyle = LabelX_LineStyle(5)
            IniFile.StrViewData.ChartData.GraphStyle(5).LineStyle = LabelX_LineStyle(6)
            IniFile.StrViewData.ChartData.GraphStyle(6).LineStyle = LabelX_LineStyle(7)
            IniFile.StrViewData.ChartData.GraphStyle(7).LineStyle = LabelX_LineStyle(8)
            IniFile.StrViewData.ChartData.GraphStyle(8).LineStyle = LabelX_LineStyle(9)
            IniFile.StrViewData.ChartData.GraphStyle(9).LineStyle = LabelX_LineStyle(10)
            IniFile.StrViewData.ChartData.GraphStyle(10).LineStyle = LabelX_LineStyle(11)
            IniFile.StrViewData.ChartData.GraphStyle(11).LineStyle = LabelX_LineStyle(12)
            IniFile.StrViewData.ChartData.GraphStyle(12).LineStyle = LabelX_LineStyle(13)
            IniFile.StrViewData.ChartData.GraphStyle(13).LineStyle = LabelX_LineStyle(14)
            IniFile.StrViewData.ChartData.GraphStyle(14).LineStyle = LabelX_LineStyle(15)
            IniFile.StrViewData.ChartData.GraphStyle(15).LineStyle = LabelX_LineStyle(16)
            IniFile.StrViewData.ChartData.GraphStyle(16).LineStyle = LabelX_LineStyle(17)
            IniFile.StrViewData.ChartData.GraphStyle(17).LineStyle = LabelX_LineStyle(18)
            IniFile.StrViewData.ChartData.GraphStyle(18).LineStyle = LabelX_LineStyle(19)
            IniFile.StrViewData.ChartData.GraphStyle(19).LineStyle = LabelX_LineStyle(20)
            IniFile.StrViewData.ChartData.GraphStyle(20).LineStyle = LabelX_LineStyle(21)
            IniFile.StrViewData.ChartData.GraphStyle(21).LineStyle = LabelX_LineStyle(22)
            IniFile.StrViewData.ChartData.GraphStyle(22).LineStyle = LabelX_LineStyle(23)
            IniFile.StrViewData.ChartData.GraphStyle(23).LineStyle = LabelX_LineStyle(24)

            'Log Out Handling
            IniFile.StrHW4Set.bUserControl = CkBxUserSing.Checked
            'Ask if Exit? 
            IniFile.StrHW4Set.bCeck = CkBxElSign.Checked


            ' Licence ID 24 forces both protocol flags off whatever the check boxes say. Every
            ' other licence takes the flags from CkBP and CkBP_Open.
            If IniFile.StrLiscense.ByLiscenseID = 24 Then
                'Sensor Edition, none Protocol handling
                IniFile.StrHW4Set.bNewUnitProcoll = False
                IniFile.StrHW4Set.bNewUnitProcollOpen = False
            Else
                'All others
                IniFile.StrHW4Set.bNewUnitProcoll = CkBP.Checked
                IniFile.StrHW4Set.bNewUnitProcollOpen = CkBP_Open.Checked
                ' Keeps the rule that the open flag is never saved without the main flag. With
                ' CkBP unticked and CkBP_Open ticked, both are saved as False.
                If IniFile.StrHW4Set.bNewUnitProcoll = False Then
                    IniFile.StrHW4Set.bNewUnitProcollOpen = False
                End If
            End If
            'Log die Events / Ereignisse
            INI.WriteUserEvt(Now, 297, "") 'Settings has been changed
            ' The logged path is built from the same folder that LLLQ_LinkClicked browses: the
            ' application folder, the language subfolder, then the stored bare name plus ".txt".
            If CheckLanguageFile Then INI.WriteUserEvt(Now, 320, AppDirectory & "\language\" & IniFile.Languagefile & ".txt")
            ' Works with LLLQ_LinkClicked, which clears sMeName when it holds this same localized
            ' text. Here an empty value is filled with that text again.
            If sMeName = "" Then sMeName = INI.ReadLanguageFile("[Event.Messages]", "000265")


        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            Throw
        End Try

    End Sub
#End Region

#Region "Help..."
    ''' <summary>
    ''' Opens the help document for the options category. A failure is only logged.
    ''' </summary>
    Private Sub BtnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnHelp.Click
        Try
            Hw4Help.ShowDocument(Hw4Help.Category.HW4_Options)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "OK und Cancel"

    ''' <summary>
    ''' Saves in a fixed order. Paths are checked, and the INI location moved if needed, before
    ''' ChangeValues runs. A rejected path therefore returns before any control value is copied or
    ''' written.
    ''' </summary>
    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        Try
            'Check on Selectet Pathes

            If CheckPath() = False Then
                ' Switches to the tab with the path fields and returns. The dialog stays open.
                TabControl1.SelectedTab = TabPage2
                Exit Sub
            End If

            ' The comparison ignores case, so changing only the letter case of the INI path does
            ' not trigger a move.
            If IniFile.StrHW4Set.sDefaultPathINI.ToLower <> txtIniPath.Text.ToLower Then
                'Check and Change path for IniFile
                If ChangeIniPath(txtIniPath.Text) = False Then
                    TabControl1.SelectedTab = TabPage2
                    Exit Sub
                End If
            End If

            'Verlassen Change values werden via Return Dialog weiter gegeben 
            ChangeValues()

            ' Reached only after ChangeValues succeeds. If ChangeValues throws, control jumps to
            ' the Catch, and neither this copy nor the file write happens.
            INI.AlarmSettings = AlarmSettings

            'allocations 
            'Für alle MUCS machen

            Dim j As Integer
            ' Starts at 1, so element 0 of StrUnit never gets a schema from this loop. Each device
            ' j takes the allocation that the alarm control holds for j.
            For j = 1 To IniFile.StrUnit.Length - 1
                IniFile.StrUnit(j).AlarmSchema = UCtrlAlarmConfig1.DeviceAllocation(j)
            Next

            'Save Settings
            INI.WriteIniFile()


            ' Runs after the file write and uses the flags ChangeValues just settled, including
            ' the licence override.
            If IniFile.StrHW4Set.bNewUnitProcollOpen = True Or IniFile.StrHW4Set.bNewUnitProcoll = True Then
                makeProtokoll()
            End If
            ' Reached only when every step above succeeded, so a result of OK means the settings
            ' file was written.
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Closes without calling ChangeValues or WriteIniFile, so this handler copies and saves
    ''' nothing from the controls. DialogResult is not set to OK here.
    ''' </summary>
    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Try
            Close()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "LanguageControl"
    ''' <summary>
    ''' Lets the user pick a file from the application's language folder, checks its first line, and
    ''' puts only the bare file name into the link text. The choice is stored only when OK runs
    ''' ChangeValues, which reads that text.
    ''' </summary>
    Private Sub LLLQ_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLLQ.LinkClicked
        Dim aFilter As String = ""
        Try

            ' Clears the placeholder text, so ChangeValues refills it if it is still empty when
            ' settings are saved.
            If sMeName = INI.ReadLanguageFile("[Event.Messages]", "000265") Then sMeName = ""

            ' The filter has the form "description|patterns": the localized caption plus the
            ' visible pattern, then both casings of the extension.
            aFilter = INI.ReadLanguageFile("[form.optionHW4]", "000211").Trim & "*.TXT |*.TXT;*.txt"

            OpenFileDialog1.InitialDirectory = AppDirectory & "\language"
            OpenFileDialog1.Filter = aFilter
            OpenFileDialog1.Title = INI.ReadLanguageFile("[form.optionHW4]", "000201")

            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

                ' A case-sensitive search over the whole path for either casing. A selection that
                ' fails it is ignored with no message.
                If (OpenFileDialog1.FileName.IndexOf("txt") > 0) Or (OpenFileDialog1.FileName.IndexOf("TXT") > 0) Then

                    ' Only the first line is read, and the reader is closed before that line is
                    ' tested.
                    Dim objreader As New System.IO.StreamReader(OpenFileDialog1.FileName)
                    Dim sLine As String = objreader.ReadLine
                    objreader.Close()
                    ' A valid language file starts with the "[Made.by]" header line. For an empty
                    ' file ReadLine returns Nothing, so Trim throws and the Catch logs it.
                    If sLine.Trim = "[Made.by]" Then
                        LLLQ.Text = meNewLanquage(OpenFileDialog1.FileName)
                        MsgBox(INI.ReadLanguageFile("[form.optionHW4]", "000153"))
                    Else
                        MsgBox(INI.ReadLanguageFile("[Error.Message]", "000010"))
                    End If
                End If
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the file name without its folder and extension. For example,
    ''' "C:\App\language\Deutsch.txt" gives "Deutsch".
    ''' </summary>
    Private Function meNewLanquage(ByVal NewFile As String) As String
        Try
            meNewLanquage = IO.Path.GetFileNameWithoutExtension(NewFile)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            ' On failure the empty string goes into the link text, and ChangeValues would then
            ' store it as the language name.
            meNewLanquage = ""
        End Try
    End Function

#End Region

#Region "1.3 Set Default Units"
    ''' <summary>
    ''' Resets six unit combos to their first entry. The humidity combo keeps its selection, and
    ''' ChangeValues later stores all seven indexes as bytes.
    ''' </summary>
    Private Sub LLbl1kUnitMetrish_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LLbl1kUnitMetrish.LinkClicked
        Try
            cmbUnitTemperature.SelectedIndex = 0  ' °C
            cmbUnitPressure.SelectedIndex = 0 ' mbar
            cmbUnitEnthalpie.SelectedIndex = 0 ' kJ/kg
            cmbUnitAbsHumi.SelectedIndex = 0  ' g/kg
            cmbUnitConcentration.SelectedIndex = 0 ' ppm
            cmbUnitHM.SelectedIndex = 0 ' m
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

End Class
