' Fills the HW4 options form from the shared settings objects StrHW4Set, StrViewData, StrLiscense
' and brasatraINFO, and labels its controls with localized strings from Var.INI.ReadLanguageFile.
' InitMain sets captions first, then the stored values, then the license, OEM and user-rights
' restrictions, so those restrictions override the loaded check states. It then loads the alarm
' settings from XML and passes them to UCtrlAlarmConfig1. CheckLiteVersion runs last because it
' can move a group box out of that control, which has to be initialised first. TestAlarmHandler
' forwards the alarm control's test request as this form's TestAlarm event.
Imports System.Xml.Serialization
Imports C1.Win.C1Chart
Imports Microsoft.Win32
Imports System.DirectoryServices


Partial Public Class frmExtraMain
    Inherits System.Windows.Forms.Form


#Region "Init"

    ''' <summary>
    ''' The whole body sits in one Try block, so the first statement that throws ends initialisation
    ''' and leaves the remaining controls at their designer defaults. The order of steps matters:
    ''' combo item texts are replaced before their SelectedIndex is set, and the restrictions come
    ''' after the stored values they override.
    ''' </summary>
    Private Sub InitMain()
        Try
            'Get the name of this window
            sMeName = sMeName


            ' This compares against a translated string, so the match depends on the active
            ' language file; when the window name equals that text, the auto-run option is greyed
            ' out for the rest of the session.
            If sMeName = Var.INI.ReadLanguageFile("[Event.Messages]", "000265") Then
                ckbAutoRun.Enabled = False
            End If


            'Reduztion des Flickerns beim Resizing des Forms um die 
            'Flickern bereffenden Konstanten setzen
            Me.SetStyle(ControlStyles.DoubleBuffer, True)
            ' DoubleBuffer only takes effect together with UserPaint and AllPaintingInWmPaint, so
            ' these three SetStyle calls have to stay together.
            Me.SetStyle(ControlStyles.UserPaint, True)
            Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)

            'Mehrsprachfähikeit 
            Me.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000000")
            TabPage1.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000001")
            TabPage3.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000002")
            TabPage5.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000003")
            TabPage2.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000004")
            TabPage4.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000005")
            TabPage6.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000316")
            TabPage7.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000120")

            LblVisible.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000100")
            CBxHello.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000101")

            LblAllgemein.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000102")
            CBoxViewChart.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000103")
            CBxViewPicAll.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000104")
            LblDefault.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000107")
            RBtViewG.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000108")
            RBtViewN.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000109")
            BtnOK.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000006")
            BtnCancel.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000007")
            BtnHelp.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000008")
            LblBuffer.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000009")
            lblBuffDaysTitle.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000010")
            lblBuffHoursTitle.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000011")
            lblBuffMinutesTitle.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000012")
            LblFontSingle.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000708")
            LblFontGroup.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000709")

            CBxTrend.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000111")
            ckbSystray.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000112")

            lblSet.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000200")
            lblLanquage.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000201")
            ' Unlike the other captions, this link shows the name of the language file itself,
            ' taken from IniFile.Languagefile, instead of a localized text.
            LLLQ.Text = IniFile.Languagefile
            lbl1kUnits.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000202")
            lbl1k_H.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000203")
            lbl1k_T.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000204")
            lbl1k_P.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000205")
            lbl1k_E.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000206")
            lbl1k_DV.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000207")
            lbl1k_DG.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000208")
            LblK.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000209")
            LblPresMan.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000210")
            lbl1k_HM.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000214")
            lblMKT.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000215")
            LinkLabel2.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000216")

            ' Items.Item(n) replaces an existing entry in place and adds nothing, so each combo
            ' must already hold at least as many designer items as are indexed here. A missing
            ' entry throws ArgumentOutOfRangeException, which lands in the Catch and skips
            ' everything below. The item order must match the stored unit codes applied further
            ' down.
            cmbUnitHumidity.Items.Item(0) = Var.INI.ReadLanguageFile("[form.optionHW4]", "000219")
            cmbUnitHumidity.Items.Item(1) = Var.INI.ReadLanguageFile("[form.optionHW4]", "000220")
            cmbUnitTemperature.Items.Item(0) = Var.INI.ReadLanguageFile("[form.optionHW4]", "000221")
            cmbUnitTemperature.Items.Item(1) = Var.INI.ReadLanguageFile("[form.optionHW4]", "000222")

            cmbUnitPressure.Items.Item(0) = Var.INI.ReadLanguageFile("[form.optionHW4]", "000223")
            cmbUnitPressure.Items.Item(1) = Var.INI.ReadLanguageFile("[form.optionHW4]", "000224")
            cmbUnitPressure.Items.Item(2) = Var.INI.ReadLanguageFile("[form.optionHW4]", "000225")

            cmbUnitEnthalpie.Items.Item(0) = Var.INI.ReadLanguageFile("[form.optionHW4]", "000226")
            cmbUnitEnthalpie.Items.Item(1) = Var.INI.ReadLanguageFile("[form.optionHW4]", "000227")

            cmbUnitAbsHumi.Items.Item(0) = Var.INI.ReadLanguageFile("[form.optionHW4]", "000228")
            cmbUnitAbsHumi.Items.Item(1) = Var.INI.ReadLanguageFile("[form.optionHW4]", "000229")

            cmbUnitConcentration.Items.Item(0) = Var.INI.ReadLanguageFile("[form.optionHW4]", "000230")
            cmbUnitConcentration.Items.Item(1) = Var.INI.ReadLanguageFile("[form.optionHW4]", "000231")


            cmbUnitHM.Items.Item(0) = Var.INI.ReadLanguageFile("[form.optionHW4]", "000217")
            cmbUnitHM.Items.Item(1) = Var.INI.ReadLanguageFile("[form.optionHW4]", "000218")

            LLbl1kUnitMetrish.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000232")
            LLbl1kUnitEnglish.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000233")

            ' Each stored unit value is used directly as a list position, e.g. bUnitPressure 2
            ' selects the third pressure entry. A value outside 0 to Count-1 (other than -1, which
            ' clears the selection) throws and ends initialisation through the Catch.
            cmbUnitHumidity.SelectedIndex = StrHW4Set.bUnitHumidity
            cmbUnitTemperature.SelectedIndex = StrHW4Set.bUnitTemperature
            cmbUnitPressure.SelectedIndex = StrHW4Set.bUnitPressure
            cmbUnitEnthalpie.SelectedIndex = StrHW4Set.bUnitEnthalpie
            cmbUnitAbsHumi.SelectedIndex = StrHW4Set.bUnitAbsHumi
            cmbUnitConcentration.SelectedIndex = StrHW4Set.bUnitConcentration
            cmbUnitHM.SelectedIndex = StrHW4Set.bUnitAltitude


            ' These three fields are shown as stored, without a language lookup or unit
            ' conversion.
            lbl1kUnitH_result.Text = StrHW4Set.sUnitH
            TxtBxKonstPres.Text = StrHW4Set.sValuesPressureKonstant
            txtMKTConst.Text = StrHW4Set.ActivationEnergy

            LblM.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000300")
            LblM1.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000301")
            LblM2.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000302")
            LblKnf.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000303")
            LblKnf1.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000304")
            LblKnf2.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000305")
            lblHW4Synch.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000325")
            lblE.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000306")
            lblE1.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000307")
            lblE2.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000308")
            lblE3.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000309")
            lblE4.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000310")
            lblAlarmPath.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000324")


            LblSys1.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000400")
            CBoxMonitoring.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000401")
            LblLogg.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000402")
            lblUpdate.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000416")
            LblSys2.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000403")

            ckbTimeSynch.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000417")
            ckbAutoRun.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000418")


            LblSign.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000314")
            CkBxHW4Err.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000311")

            ' The stored number is placed between two localized fragments, e.g. iChangeNow 90
            ' gives the text for key 000320, a space, "90", a space and the text for key 000321.
            ChkBPWW.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000320") & " " & CStr(StrHW4Set.iChangeNow) & " " & Var.INI.ReadLanguageFile("[form.optionHW4]", "000321")
            ' iPwTimeNew is divided by 60 and formatted with "0", which drops the fraction by
            ' rounding, e.g. 320 / 60 = 5.33 is shown as "5".
            ChkBxCeck.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000522") & " " & Format(StrHW4Set.iPwTimeNew / 60, "0") & " " & Var.INI.ReadLanguageFile("[form.optionHW4]", "000523")
            cbPwdBeforeQuit.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000707")
            cbQuitAfterWrongPassword.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000710")
            cbAutoDetectUSB.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000711")

            CkBxElSign.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000312")
            LblElSign.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000313")
            CkBxUserSing.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000315")

            LblTitle.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000520")
            CkBxPic.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000504")
            LLblNewColorIn.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000505")
            LLblNewColorOut.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000506")
            LLblColor.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000507")
            LLblSelect.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000508")
            LLblRoller.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000509")


            CBx1.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000512")
            CBx2.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000513")
            CBx8.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000519")
            cbCombineCharts.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000712")
            cbScaleAuto.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000514")
            LLblOpenEVT.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000317")
            lblXAxisDesc.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000524")
            cbXAxisDesc.Items(0) = Var.INI.ReadLanguageFile("[form.optionHW4]", "000525")
            cbXAxisDesc.Items(1) = Var.INI.ReadLanguageFile("[form.optionHW4]", "000526")
            cbXAxisDesc.Items(2) = Var.INI.ReadLanguageFile("[form.optionHW4]", "000527")
            cbXAxisDesc.Items(3) = Var.INI.ReadLanguageFile("[form.optionHW4]", "000528")
            cbXAxisDesc.Items(4) = Var.INI.ReadLanguageFile("[form.optionHW4]", "000529")
            ckbInfo.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000530")

            'Print-Properties
            lblPrintChartTitle.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000700")
            ckbPrintProcess.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000701")
            ckbPrintDeviceName.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000702")
            ckbPrintDeviceVersion.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000703")
            ckbPrintDeviceSerial.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000704")
            ckbPrintProbeInfo.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000705")
            ckbPrintUserInfo.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000706")


            Label15.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000415")


            ' These two captions come from the Programming section of the language file, not from
            ' the optionHW4 section used everywhere else here.
            CkBP.Text = Var.INI.ReadLanguageFile("[form.Programming]", "000063")
            CkBP_Open.Text = Var.INI.ReadLanguageFile("[form.Programming]", "000064")

            CkBxUserSing.Checked = StrHW4Set.bUserControl
            CkBxElSign.Checked = StrHW4Set.bCeck
            CkBP_Open.Checked = StrHW4Set.bNewUnitProcollOpen
            CkBP.Checked = StrHW4Set.bNewUnitProcoll

            TxSingleFont.Text = CStr(StrHW4Set.iSingleFont)
            TxGroupFont.Text = CStr(StrHW4Set.iGroupFont)

            'einbinden der aktuellen Variableen
            CBxHello.Checked = StrHW4Set.UserInterfaceVisible
            CBoxViewChart.Checked = StrHW4Set.bOnlineViewCart
            CBxViewPicAll.Checked = StrHW4Set.bShowBackgroundImageHW4
            CkBxPic.Checked = StrViewData.ShowBackgroundImage
            ' Both radio buttons are cleared first and then exactly one is set: SelectedTab 0
            ' selects RBtViewG, and any other value, including negative ones, selects RBtViewN.
            RBtViewG.Checked = False
            RBtViewN.Checked = False

            If StrViewData.SelectedTab = 0 Then
                RBtViewG.Checked = True
            Else
                RBtViewN.Checked = True
            End If

            CBxTrend.Checked = StrHW4Set.bTrendVisible
            ckbSystray.Checked = StrHW4Set.StartInSystray

            ' The 24 swatches Graph1 to Graph24 map to GraphStyle indices 0 to 23, so GraphStyle
            ' must hold at least 24 entries or the indexer throws into the Catch.
            Graph1.BackColor = StrViewData.ChartData.GraphStyle(0).Color
            Graph2.BackColor = StrViewData.ChartData.GraphStyle(1).Color
            Graph3.BackColor = StrViewData.ChartData.GraphStyle(2).Color
            Graph4.BackColor = StrViewData.ChartData.GraphStyle(3).Color
            Graph5.BackColor = StrViewData.ChartData.GraphStyle(4).Color
            Graph6.BackColor = StrViewData.ChartData.GraphStyle(5).Color
            Graph7.BackColor = StrViewData.ChartData.GraphStyle(6).Color
            Graph8.BackColor = StrViewData.ChartData.GraphStyle(7).Color
            Graph9.BackColor = StrViewData.ChartData.GraphStyle(8).Color
            Graph10.BackColor = StrViewData.ChartData.GraphStyle(9).Color
            Graph11.BackColor = StrViewData.ChartData.GraphStyle(10).Color
            Graph12.BackColor = StrViewData.ChartData.GraphStyle(11).Color
            Graph13.BackColor = StrViewData.ChartData.GraphStyle(12).Color
            Graph14.BackColor = StrViewData.ChartData.GraphStyle(13).Color
            Graph15.BackColor = StrViewData.ChartData.GraphStyle(14).Color
            Graph16.BackColor = StrViewData.ChartData.GraphStyle(15).Color
            Graph17.BackColor = StrViewData.ChartData.GraphStyle(16).Color
            Graph18.BackColor = StrViewData.ChartData.GraphStyle(17).Color
            Graph19.BackColor = StrViewData.ChartData.GraphStyle(18).Color
            Graph20.BackColor = StrViewData.ChartData.GraphStyle(19).Color
            Graph21.BackColor = StrViewData.ChartData.GraphStyle(20).Color
            Graph22.BackColor = StrViewData.ChartData.GraphStyle(21).Color
            Graph23.BackColor = StrViewData.ChartData.GraphStyle(22).Color
            Graph24.BackColor = StrViewData.ChartData.GraphStyle(23).Color
            ' The grid, selection and roller colours are shown as the back colours of their
            ' labels, and the two panels below show the chart and plot-area backgrounds.
            LblColor.BackColor = StrViewData.ChartData.GridColor
            LblSelect.BackColor = StrViewData.ChartData.SelectedStyle.Color
            lblRoller.BackColor = StrViewData.ChartData.RollerStyle.Color

            PnlOut.BackColor = StrViewData.ChartData.ChartBackgroundColor
            PnlIn.BackColor = StrViewData.ChartData.PlotAreaBackgroundColor

            ' Each swatch's Height is set to the style's Thickness, so the swatch's pixel height
            ' displays the line width, e.g. a thickness of 3 gives a 3-pixel-high swatch.
            Graph1.Height = StrViewData.ChartData.GraphStyle(0).Thickness
            Graph2.Height = StrViewData.ChartData.GraphStyle(1).Thickness
            Graph3.Height = StrViewData.ChartData.GraphStyle(2).Thickness
            Graph4.Height = StrViewData.ChartData.GraphStyle(3).Thickness
            Graph5.Height = StrViewData.ChartData.GraphStyle(4).Thickness
            Graph6.Height = StrViewData.ChartData.GraphStyle(5).Thickness
            Graph7.Height = StrViewData.ChartData.GraphStyle(6).Thickness
            Graph7.Height = StrViewData.ChartData.GraphStyle(6).Thickness
            Graph7.Height = StrViewData.ChartData.GraphStyle(6).Thickness
            Graph7.Height = StrViewData.ChartData.GraphStyle(6).Thickness
            Graph8.Height = StrViewData.ChartData.GraphStyle(7).Thickness
            Graph9.Height = StrViewData.ChartData.GraphStyle(8).Thickness
            Graph10.Height = StrViewData.ChartData.GraphStyle(9).Thickness
            Graph11.Height = StrViewData.ChartData.GraphStyle(10).Thickness
            Graph12.Height = StrViewData.ChartData.GraphStyle(11).Thickness
            Graph13.Height = StrViewData.ChartData.GraphStyle(12).Thickness
            Graph14.Height = StrViewData.ChartData.GraphStyle(13).Thickness
            Graph15.Height = StrViewData.ChartData.GraphStyle(14).Thickness
            Graph16.Height = StrViewData.ChartData.GraphStyle(15).Thickness
            Graph17.Height = StrViewData.ChartData.GraphStyle(16).Thickness
            Graph18.Height = StrViewData.ChartData.GraphStyle(17).Thickness
            Graph19.Height = StrViewData.ChartData.GraphStyle(18).Thickness
            Graph20.Height = StrViewData.ChartData.GraphStyle(19).Thickness
            Graph21.Height = StrViewData.ChartData.GraphStyle(20).Thickness
            Graph22.Height = StrViewData.ChartData.GraphStyle(21).Thickness
            Graph23.Height = StrViewData.ChartData.GraphStyle(22).Thickness
            Graph24.Height = StrViewData.ChartData.GraphStyle(23).Thickness


            ' LabelX_LineStyle is filled from slot 1 upwards, so slot n holds GraphStyle(n - 1),
            ' e.g. slot 1 takes style 0 and slot 24 takes style 23, and slot 0 is not set here.
            LabelX_LineStyle(1) = StrViewData.ChartData.GraphStyle(0).LineStyle
            LabelX_LineStyle(2) = StrViewData.ChartData.GraphStyle(1).LineStyle
            LabelX_LineStyle(3) = StrViewData.ChartData.GraphStyle(2).LineStyle
            LabelX_LineStyle(4) = StrViewData.ChartData.GraphStyle(3).LineStyle
            LabelX_LineStyle(5) = StrViewData.ChartData.GraphStyle(4).LineStyle
            LabelX_LineStyle(6) = StrViewData.ChartData.GraphStyle(5).LineStyle
            LabelX_LineStyle(7) = StrViewData.ChartData.GraphStyle(6).LineStyle
            LabelX_LineStyle(8) = StrViewData.ChartData.GraphStyle(7).LineStyle
            LabelX_LineStyle(9) = StrViewData.ChartData.GraphStyle(8).LineStyle
            LabelX_LineStyle(10) = StrViewData.ChartData.GraphStyle(9).LineStyle
            LabelX_LineStyle(11) = StrViewData.ChartData.GraphStyle(10).LineStyle
            LabelX_LineStyle(12) = StrViewData.ChartData.GraphStyle(11).LineStyle
            LabelX_LineStyle(13) = StrViewData.ChartData.GraphStyle(12).LineStyle
            LabelX_LineStyle(14) = StrViewData.ChartData.GraphStyle(13).LineStyle
            LabelX_LineStyle(15) = StrViewData.ChartData.GraphStyle(14).LineStyle
            LabelX_LineStyle(16) = StrViewData.ChartData.GraphStyle(15).LineStyle
            LabelX_LineStyle(17) = StrViewData.ChartData.GraphStyle(16).LineStyle
            LabelX_LineStyle(18) = StrViewData.ChartData.GraphStyle(17).LineStyle
            LabelX_LineStyle(19) = StrViewData.ChartData.GraphStyle(18).LineStyle
            LabelX_LineStyle(20) = StrViewData.ChartData.GraphStyle(19).LineStyle
            LabelX_LineStyle(21) = StrViewData.ChartData.GraphStyle(20).LineStyle
            LabelX_LineStyle(22) = StrViewData.ChartData.GraphStyle(21).LineStyle
            LabelX_LineStyle(23) = StrViewData.ChartData.GraphStyle(22).LineStyle
            LabelX_LineStyle(24) = StrViewData.ChartData.GraphStyle(23).LineStyle

            ' ChangeTool is called only after every colour, height and line-style value above has
            ' been applied.
            ChangeTool()
            CBx1.Checked = StrViewData.ChartData.ShowVerticalGrid
            CBx2.Checked = StrViewData.ChartData.ShowHorizontalGrid
            CBx8.Checked = StrViewData.ChartData.DataReduction

            cbCombineCharts.Checked = StrViewData.ChartData.CombinedMode

            ' The check box is the inverse of the stored flag: auto scale is shown as checked when
            ' ManualScale is False.
            cbScaleAuto.Checked = Not StrViewData.ChartData.ManualScale
            ' XAxisDescription is used as a position in the five items labelled just above, so it
            ' must be 0 to 4.
            cbXAxisDesc.SelectedIndex = StrViewData.ChartData.XAxisDescription

            'Print-Properties
            ckbPrintDeviceName.Checked = StrViewData.PrintDeviceName
            ckbPrintDeviceSerial.Checked = StrViewData.PrintDeviceSerial
            ckbPrintDeviceVersion.Checked = StrViewData.PrintDeviceVersion
            ckbPrintProbeInfo.Checked = StrViewData.PrintProbeInfo
            ckbPrintProcess.Checked = StrViewData.PrintProcessName
            ckbPrintUserInfo.Checked = StrViewData.PrintUserInfo

            ' The update-info option is read from brasatraINFO instead of StrHW4Set.
            ckbInfo.Checked = brasatraINFO.sUpdateHW4

            ckbTimeSynch.Checked = StrHW4Set.TimeSynchEnable
            ckbAutoRun.Checked = StrHW4Set.AutoLogin

            SetPathData()
            CBoxMonitoring.Checked = StrHW4Set.bOnlineMonitoring

            ' Only the Days, Hours and Minutes components of the TimeSpan are shown, and seconds
            ' are dropped, e.g. 1 day 02:30:15 gives 1, 2 and 30.
            tbBuffDays.Text = CStr(StrHW4Set.BufferSizeTimeSpan.Days)
            tbBuffHours.Text = CStr(StrHW4Set.BufferSizeTimeSpan.Hours)
            tbBuffMinutes.Text = CStr(StrHW4Set.BufferSizeTimeSpan.Minutes)

            CkBxHW4Err.Checked = StrHW4Set.bHW4LogControl
            ChkBPWW.Checked = StrHW4Set.bChangePW
            ChkBxCeck.Checked = StrHW4Set.bPwTimeOK

            cbPwdBeforeQuit.Checked = StrHW4Set.bQuitCheckPw
            ' Both settings are stored as Disable flags, so the check boxes show the negation:
            ' checked means the behaviour is active.
            cbQuitAfterWrongPassword.Checked = Not StrHW4Set.DisableExitAfterWrongLogin
            cbAutoDetectUSB.Checked = Not StrHW4Set.DisableUSBAutoDetect

            ' The interval in seconds is added to midnight of today so the picker shows it as a
            ' time of day, e.g. 90 gives 00:01:30. A value of a day or more moves into the next
            ' date.
            Dim dtTmp As DateTime = DateTime.Today
            dtTmp = dtTmp.AddSeconds(StrHW4Set.iOnlineinterval)
            dtpIntervall.Value = dtTmp
            ' Unlike the interval above, this is counted from a fixed base date, so the result
            ' does not depend on the current day.
            dtpUpdate.Value = New DateTime(2000, 1, 1, 0, 0, 0).AddSeconds(StrHW4Set.UpdateIntervall)

            lblSys3.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000322")
            lblBluetooth.Text = Var.INI.ReadLanguageFile("[form.optionHW4]", "000323")

            ' Builds a semicolon-separated list of the numbers 1 to 255 for which IsBluetooth is
            ' True, e.g. matches at 3 and 7 give "3;7". Only the first match is written without a
            ' separator, and no match leaves the box empty.
            txtBluetooth.Text = ""
            For iLoop As Integer = 1 To 255
                If Var.INI.IsBluetooth(iLoop) = True Then
                    If txtBluetooth.Text = "" Then
                        txtBluetooth.Text = iLoop.ToString
                    Else
                        txtBluetooth.Text += ";" + iLoop.ToString
                    End If
                End If
            Next

            ' This runs after the stored values were applied, so it forces the password and
            ' signature options off and unchecks them whatever the settings say. It also hides the
            ' event-log link and the chart print panel.
            If StrLiscense.ByLiscenseID = 24 Then 'simple Programming with BlueTooth Access
                ChkBPWW.Enabled = False
                ChkBPWW.Checked = False
                ChkBxCeck.Enabled = False
                ChkBxCeck.Checked = False
                CkBxElSign.Enabled = False
                CkBxElSign.Checked = False
                LblElSign.Enabled = False
                CkBxUserSing.Enabled = False
                CkBxUserSing.Checked = False
                LLblOpenEVT.Visible = False
                pnlChartPrint.Visible = False
            End If


            ' The OEM build only hides these two check boxes; their Checked values were already
            ' loaded above.
            If StrHW4Set.OEM = True Then  ' oem version
                CkBxPic.Visible = False
                ckbInfo.Visible = False
            End If

            ' Without the OpenOptions right the settings stay visible, but they cannot be
            ' confirmed through BtnOK, and the language link is disabled.
            If Var.meRight(Var.eUserRights.OpenOptions) = False Then
                BtnOK.Enabled = False
                LLLQ.Enabled = False
            End If

            'Load Alarm Settings
            m_AlarmSettings = CType(IniFile.LoadFromXML(Var.INI.IniFilePath + "\HW4_AlarmSettings.xml", GetType(Alarm.AlarmSettings)), Alarm.AlarmSettings)
            ' When the loader returns Nothing, a default settings object is created, so
            ' UCtrlAlarmConfig1.Init is never given Nothing.
            If m_AlarmSettings Is Nothing Then
                m_AlarmSettings = Alarm.CreateDefaultAlarmSettings
            End If
            ' repair ProfilId
            AlarmSettings.RepairProfilIds()

            UCtrlAlarmConfig1.Init(m_AlarmSettings)
            ' Test requests from the alarm control reach TestAlarmHandler, which re-raises them as
            ' the form's TestAlarm event.
            AddHandler UCtrlAlarmConfig1.OnTestAlarm, AddressOf TestAlarmHandler
            ' This has to come after UCtrlAlarmConfig1.Init, because for the lite license it moves
            ' that control's email group box onto its own tab.
            CheckLiteVersion()

        Catch ex As Exception
            ' The exception is logged with its message and stack trace and not rethrown, so the
            ' form still opens, partly filled, after a failure.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing unless the license id is 20. In that case it removes the print, chart-option
    ''' and second system tabs, hides the Bluetooth, password, auto-run and time-sync controls, and
    ''' shows the email server settings as a separate tab.
    ''' </summary>
    Private Sub CheckLiteVersion()
        If StrLiscense.ByLiscenseID = 20 Then 'LITE version
            TabControl1.TabPages.Remove(TabPage7) 'Print
            TabControl1.TabPages.Remove(TabPage6) ' Options Chart
            TabControl1.TabPages.Remove(TabPage2) 'System 2
            lblSys3.Visible = False
            txtBluetooth.Visible = False
            lblBluetooth.Visible = False
            Label14.Visible = False
            ChkBPWW.Visible = False
            ChkBxCeck.Visible = False
            cbPwdBeforeQuit.Visible = False
            cbQuitAfterWrongPassword.Visible = False
            ckbAutoRun.Visible = False
            ckbTimeSynch.Visible = False

            'Add alarmConfig as new Tab
            Dim tabEmailAlarm As New TabPage(UCtrlAlarmConfig1.gbEmailServer.Text)
            TabControl1.TabPages.Add(tabEmailAlarm)
            ' Adding the group box to the new tab's Controls collection moves it there, because a
            ' WinForms control has only one parent and is removed from UCtrlAlarmConfig1. Docking
            ' with Fill then lets it fill the whole tab.
            tabEmailAlarm.Controls.Add(UCtrlAlarmConfig1.gbEmailServer)
            UCtrlAlarmConfig1.gbEmailServer.Dock = DockStyle.Fill
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Passes on neither sender nor EventArgs, so handlers of TestAlarm only learn that a test was
    ''' requested.
    ''' </summary>
    Private Sub TestAlarmHandler(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent TestAlarm()
    End Sub

End Class
