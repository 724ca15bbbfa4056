' Reads a probe's status, manufacturer data, measurements and properties on a background worker,
' then binds the results to this dialog's controls on the UI thread and reports device write
' progress in the status bar. The worker first calls SetAWDPortSettings to copy the port settings
' from the unit's ini entry into Device. The completed handler then fills the labels, binds the
' four BindingSources, sets the humidity mode and only afterwards attaches cbAWMode's handler.
' Humidity limits move between Device.Properties and the text boxes through ApplyHumiValues and
' RetrieveHumiValues, which scale by 100 in aW mode. Texts are localized by LNG and the recursive
' Init methods using six-digit keys in the [form.AWD] section, and errors are logged through
' Var.Event_Logg rather than rethrown.
Partial Public Class frmAWD
    Inherits MyBaseForm

#Region "TOOLS"

    ''' <summary>
    ''' An empty sUnitInterfaceAdr means the probe is reached as a slave through the master
    ''' interface; otherwise it is reached through its own unit interface. PortType is only assigned
    ''' for USB, COM or TCP, so any other value leaves the previous PortType. Errors are logged and
    ''' not rethrown, so the caller goes on with whatever was set so far.
    ''' </summary>
    Public Shared Sub SetAWDPortSettings(ByVal IniIndex As Integer, ByRef AWDRef As IxlaVia.AWD)
        'Portsetting
        Try
            ' The address is set first, before either branch, so it is written whichever interface
            ' path is taken.
            AWDRef.Address = IniFile.StrUnit(IniIndex).byUnitAddress 'Integer
            ' VB's = "" comparison also treats Nothing as equal, so a unit with no interface
            ' address at all takes the slave path.
            If IniFile.StrUnit(IniIndex).sUnitInterfaceAdr = "" Then 'Normaler RS485
                AWDRef.Slave = True 'Boolean
                If IniFile.StrUnit(IniIndex).iMasterInterface = IxlaVia.Communication.ePortType.USB Then AWDRef.PortType = IxlaVia.Communication.ePortType.USB 'IxlaVia.Communication.ePortType
                If IniFile.StrUnit(IniIndex).iMasterInterface = IxlaVia.Communication.ePortType.COM Then AWDRef.PortType = IxlaVia.Communication.ePortType.COM
                If IniFile.StrUnit(IniIndex).iMasterInterface = IxlaVia.Communication.ePortType.TCP Then AWDRef.PortType = IxlaVia.Communication.ePortType.TCP
                ' In the slave branch the port address comes from the master interface, so the
                ' port type and address chosen here both describe the master, not the unit itself.
                AWDRef.PortAddress = IniFile.StrUnit(IniIndex).sMasterInterfaceAdr
            Else
                'Pseudoslave RS232 -> RS485
                AWDRef.Slave = False 'Boolean
                If IniFile.StrUnit(IniIndex).iUnitInterface = IxlaVia.Communication.ePortType.USB Then AWDRef.PortType = IxlaVia.Communication.ePortType.USB 'IxlaVia.Communication.ePortType
                If IniFile.StrUnit(IniIndex).iUnitInterface = IxlaVia.Communication.ePortType.COM Then AWDRef.PortType = IxlaVia.Communication.ePortType.COM
                If IniFile.StrUnit(IniIndex).iUnitInterface = IxlaVia.Communication.ePortType.TCP Then AWDRef.PortType = IxlaVia.Communication.ePortType.TCP
                AWDRef.PortAddress = IniFile.StrUnit(IniIndex).sUnitInterfaceAdr
            End If
        Catch ex As Exception
            ' A failure part way through, for example a bad IniIndex, leaves AWDRef with only the
            ' fields assigned before the exception.
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

#End Region

#Region "MultiThread"

    ''' <summary>
    ''' Runs on the worker thread and touches only Device, not any control; every UI update is left
    ''' to the completed handler.
    ''' </summary>
    Private Sub backgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ThreadWorker.DoWork
        Try

            Dim Result As IxlaVia.AsciiProtocol.eCODE


            'Portdaten eintragen
            SetAWDPortSettings(INI_Index, Device)

            'Read Device
            Result = Device.Read(Device.StatusInfo)

            ' The reads are chained: each one runs only if the one before it returned SUCCESS, so
            ' Result holds the first failing code, or SUCCESS after all four reads (StatusInfo,
            ' MFG, Measure, Properties) succeed.
            If Result = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then Result = Device.Read(Device.MFG)

            If Result = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then Result = Device.Read(Device.Measure)

            If Result = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then Result = Device.Read(Device.Properties)

            'Übergabeargument für eRGN
            e.Result = Result

        Catch ex As Exception 'Fehler
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Raised after DoWork returns and does all the control work. e.Result carries the eCODE that
    ''' DoWork stored.
    ''' </summary>
    Private Sub backgroundWorker1_completed(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ThreadWorker.RunWorkerCompleted
        Try
            ' Only a fully successful read chain binds data; any other code takes the Failed
            ' branch and leaves the controls unbound.
            If e.Result = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then 'OK, gleich prüfung DeviceOK
                CommunicationStatus = eStatus.Success

                'Statusbar
                lblStatus.Text = LNG("$002OK")

                ' The device name is appended to the current caption rather than replacing it.
                Me.Text = Me.Text & " " & Device.MFG.DeviceName

                'Binding
                PropertiesBinding.DataSource = Device.Properties
                ' Each BindingSource gets the matching object read by DoWork, so controls bound in
                ' InitForm show and write these same objects.
                StatusInfoBinding.DataSource = Device.StatusInfo
                MeasureBinding.DataSource = Device.Measure
                MFGBinding.DataSource = Device.MFG

                ' Called after the data sources are set, so the validation setup sees the bound
                ' values.
                InitTextBoxValidation(Me)

                'Datenfelder
                lblDeviceNameData.Text = Device.MFG.DeviceName
                lblFdaDate.Text = Device.Properties.FDADate.ToShortDateString & " " & Device.Properties.FDADate.ToShortTimeString
                ' The "00000000" format pads to eight digits, for example FDA_ID 1234 shows as
                ' "00001234".
                lblFdaId.Text = Format(Device.Properties.FDA_ID, "00000000")
                lblFWUpdDate.Text = Device.Properties.UpdateDate.ToShortDateString & " " & Device.Properties.UpdateDate.ToShortTimeString
                lblFWUpdID.Text = Format(Device.Properties.Update_ID, "00000000")

                'Schutz
                If Device.Properties.Protection Then lblProtectionData.Text = LNG("$005Ein") Else lblProtectionData.Text = LNG("$004Aus")

                'Feuchtemodus setzen
                If Device.Properties.UnitHumi = IxlaVia.AWD.DeviceProperties.eUnit.UNIT_HUMI_AW Then
                    ' Checked is set while cbAWMode's handler is not yet attached, so this initial
                    ' state change does not run the handler.
                    cbAWMode.Checked = True
                Else
                    ' Any humidity unit other than aW is forced to UNIT_HUMI here, so the
                    ' Properties object holds one of exactly these two values from now on.
                    Device.Properties.UnitHumi = IxlaVia.AWD.DeviceProperties.eUnit.UNIT_HUMI
                    cbAWMode.Checked = False
                End If

                'Grenzen eintragen
                ApplyHumiValues()

                'Adresse eintragen
                lblAddressData.Text = Format(Device.ReceiveAddress, "0")

                ' Attached only after Checked and the limit fields hold the device's values, so
                ' later changes come from the user.
                AddHandler cbAWMode.CheckedChanged, AddressOf cbAWMode_CheckedChanged

            Else 'Fehler
                CommunicationStatus = eStatus.Failed
                ' On failure CommunicationStatus is set to Failed and the bindings and labels stay
                ' as they were before the read.
                lblStatus.Text = LNG("$007Lesefehler")
            End If
        Catch ex As Exception 'Fehler
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' The loop pumps messages until ThreadWorker is no longer busy, so the read has finished
    ''' before the control handlers are attached and btAdopt is disabled.
    ''' </summary>
    Private Sub frmAWD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Warte auf Backgroundworker
        While ThreadWorker.IsBusy = True
            Application.DoEvents()
        End While

        AddHandlerToControls(Me)

        'Disable Macro OK Button this must be updated when reading data is done
        btAdopt.Enabled = False

    End Sub

#Region "Language"

    Private Sub InitLanguage(ByVal Contr As Control)
        Try
            Dim NewText As String
            ' Only controls whose Tag parses to a positive number are translated; for example Tag
            ' "42" looks up key "000042".
            If Val(Contr.Tag) > 0 Then
                NewText = Var.INI.ReadLanguageFile("[form.AWD]", Format(Val(Contr.Tag), "000000"))
                ' String > "" is true for any non-empty text, so an empty or missing entry keeps
                ' the designer text.
                If NewText > "" Then Contr.Text = NewText
            End If

            If Contr.Controls.Count > 0 Then
                ' Recurses into child controls so that nested panels and containers are translated
                ' too.
                For Each constr As Control In Contr.Controls
                    InitLanguage(constr)
                Next
            End If

            ' GetType Is compares the exact type, so only controls whose runtime type is exactly
            ' MenuStrip or TreeView get their items translated.
            If Contr.GetType Is GetType(MenuStrip) Then
                Dim Menu As MenuStrip = Contr
                For Each Item As ToolStripMenuItem In Menu.Items
                    InitMenu(Item)
                Next
            End If

            If Contr.GetType Is GetType(TreeView) Then
                Dim Tview As TreeView = Contr
                For Each child As TreeNode In Tview.Nodes
                    InitTreeNode(child)
                Next
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub InitTreeNode(ByVal Node As TreeNode)
        Try
            Dim NewText As String
            If Val(Node.Tag) > 0 Then
                NewText = Var.INI.ReadLanguageFile("[form.AWD]", Format(Val(Node.Tag), "000000"))
                If NewText > "" Then Node.Text = NewText
            End If

            ' Child nodes are translated whether or not the parent node has a positive Tag.
            For Each nodechild As TreeNode In Node.Nodes
                InitTreeNode(nodechild)
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub InitMenu(ByVal Menu As ToolStripMenuItem)
        Try
            Dim NewText As String
            If Val(Menu.Tag) > 0 Then
                NewText = Var.INI.ReadLanguageFile("[form.AWD]", Format(Val(Menu.Tag), "000000"))
                If NewText > "" Then Menu.Text = NewText
            End If

            For Each child As ToolStripItem In Menu.DropDownItems
                ' Only ToolStripMenuItem children are recursed into; separators and other item
                ' types are skipped.
                If child.GetType Is GetType(ToolStripMenuItem) Then
                    InitMenu(child)
                End If
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' TextConst is "$" plus a three-digit ID plus fallback text; "$110Keine" gives ID 110 and key
    ''' "000110". When the ID is 0 NewText stays Nothing, which VB compares equal to "", so the
    ''' fallback (the text without "$" and its three ID characters) is returned. Strings shorter
    ''' than four characters throw and return "???".
    ''' </summary>
    Private Function LNG(ByVal TextConst As String) As String
        Try
            Dim LNGTextID As Integer
            Dim NewText As String

            ' Characters 1 to 3 hold the ID; Val turns non-numeric text into 0, which skips the
            ' lookup.
            LNGTextID = Val(TextConst.Substring(1, 3))
            If LNGTextID > 0 Then
                NewText = Var.INI.ReadLanguageFile("[form.AWD]", Format(LNGTextID, "000000"))
            End If
            ' Remove(0, 4) drops the "$" and the three ID digits, so "$002OK" falls back to "OK".
            If NewText = "" Then NewText = TextConst.Remove(0, 4)

            Return NewText

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return "???"
        End Try
    End Function

#End Region

#Region "Init"
    '''<summary>
    ''' Basic Init of Form
    ''' </summary>
    Private Sub InitForm()
        Try
            Dim UnitCconverterTemperature As List(Of Unit)
            Dim UnitCconverterPressure As List(Of Unit)
            Dim UnitCconverterEnthalpie As List(Of Unit)
            Dim UnitCconverterConcentration1 As List(Of Unit)
            Dim UnitCconverterConcentration2 As List(Of Unit)
            Dim CalcList As List(Of Calc)
            Dim ListMeasureIntervall As List(Of ByteClass)


            'SetBackground of Pages
            If IniFile.StrHW4Set.bShowBackgroundImageHW4 Then 'If background image = true in ini
                ' Each page background is redrawn into a fresh 510x300 bitmap with
                ' nearest-neighbour scaling. Only the Graphics is disposed, because the bitmap
                ' stays in use as the panel's BackgroundImage.
                Dim btmp As New Bitmap(510, 300, Drawing.Imaging.PixelFormat.Format32bppPArgb)
                Dim grTmp As Graphics = Graphics.FromImage(btmp)
                grTmp.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                ' The Using block disposes the loaded image once it has been drawn into the copy.
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/" & "picSYS1b0.bmp")
                    grTmp.DrawImage(Img, New Rectangle(0, 0, 510, 300))
                End Using
                pnlSystem.BackgroundImage = btmp
                grTmp.Dispose()
                Dim btmp2 As New Bitmap(510, 300, Drawing.Imaging.PixelFormat.Format32bppPArgb)
                Dim grTmp2 As Graphics = Graphics.FromImage(btmp2)
                grTmp2.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/" & "picSYS1k0.bmp")
                    grTmp2.DrawImage(Img, New Rectangle(0, 0, 510, 300))
                End Using
                pnlLanguage.BackgroundImage = btmp2
                grTmp2.Dispose()
                Dim btmp3 As New Bitmap(510, 300, Drawing.Imaging.PixelFormat.Format32bppPArgb)
                Dim grTmp3 As Graphics = Graphics.FromImage(btmp3)
                grTmp3.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/" & "picSYS1h1.bmp")
                    grTmp3.DrawImage(Img, New Rectangle(0, 0, 510, 300))
                End Using
                pnlProbe.BackgroundImage = btmp3
                grTmp3.Dispose()
                Dim btmp4 As New Bitmap(510, 300, Drawing.Imaging.PixelFormat.Format32bppPArgb)
                Dim grTmp4 As Graphics = Graphics.FromImage(btmp4)
                grTmp4.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/" & "picSYS1a0.bmp")
                    grTmp4.DrawImage(Img, New Rectangle(0, 0, 510, 300))
                End Using
                pnlSettings.BackgroundImage = btmp4
                grTmp4.Dispose()

            End If

            'Einheiten Temperatur
            UnitCconverterTemperature = New List(Of Unit)
            UnitCconverterTemperature.Add(New Unit("°C", IxlaVia.AWD.DeviceProperties.eUnit.UNIT_C))
            UnitCconverterTemperature.Add(New Unit("°F", IxlaVia.AWD.DeviceProperties.eUnit.UNIT_F))

            cmbUnitTemperature.ValueMember = "Value"
            cmbUnitTemperature.DisplayMember = "Name"
            ' ValueMember and DisplayMember are set before DataSource, so the list binds with the
            ' right members from the start.
            cmbUnitTemperature.DataSource = UnitCconverterTemperature
            ' SelectedValue is bound to UnitTemp with OnPropertyChanged, so picking an entry
            ' writes the eUnit value straight into the bound Properties object.
            cmbUnitTemperature.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitTemp", False, DataSourceUpdateMode.OnPropertyChanged)


            'Einheiten Druck
            UnitCconverterPressure = New List(Of Unit)
            UnitCconverterPressure.Add(New Unit("hPa", IxlaVia.AWD.DeviceProperties.eUnit.UNIT_hPa))
            UnitCconverterPressure.Add(New Unit("Inch hg", IxlaVia.AWD.DeviceProperties.eUnit.UNIT_InHG))
            UnitCconverterPressure.Add(New Unit("PSI", IxlaVia.AWD.DeviceProperties.eUnit.UNIT_PSI))

            cmbUnitPressure.ValueMember = "Value"
            cmbUnitPressure.DisplayMember = "Name"
            cmbUnitPressure.DataSource = UnitCconverterPressure
            cmbUnitPressure.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitPressure", False, DataSourceUpdateMode.OnPropertyChanged)

            'Einheiten Enthalpy
            UnitCconverterEnthalpie = New List(Of Unit)
            UnitCconverterEnthalpie.Add(New Unit("kJ/kg", IxlaVia.AWD.DeviceProperties.eUnit.UNIT_kJkg))
            UnitCconverterEnthalpie.Add(New Unit("BTU/lb", IxlaVia.AWD.DeviceProperties.eUnit.UNIT_BTUlb))

            cmbUnitEnthalpie.ValueMember = "Value"
            cmbUnitEnthalpie.DisplayMember = "Name"
            cmbUnitEnthalpie.DataSource = UnitCconverterEnthalpie
            cmbUnitEnthalpie.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitEnthalpy", False, DataSourceUpdateMode.OnPropertyChanged)

            'Einheiten Konzentration 1
            UnitCconverterConcentration1 = New List(Of Unit)
            UnitCconverterConcentration1.Add(New Unit("g/m3", IxlaVia.AWD.DeviceProperties.eUnit.UNIT_gm3))
            UnitCconverterConcentration1.Add(New Unit("gr/ft3", IxlaVia.AWD.DeviceProperties.eUnit.UNIT_grft3))

            cmbUnitConcentration.ValueMember = "Value"
            cmbUnitConcentration.DisplayMember = "Name"
            cmbUnitConcentration.DataSource = UnitCconverterConcentration1
            cmbUnitConcentration.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitConcentration1", False, DataSourceUpdateMode.OnPropertyChanged)

            'Einheiten Konzentration 2
            UnitCconverterConcentration2 = New List(Of Unit)
            UnitCconverterConcentration2.Add(New Unit("g/kg", IxlaVia.AWD.DeviceProperties.eUnit.UNIT_gkg))
            UnitCconverterConcentration2.Add(New Unit("gr/lb", IxlaVia.AWD.DeviceProperties.eUnit.UNIT_grlb))

            cmbUnitAbsHumi.ValueMember = "Value"
            cmbUnitAbsHumi.DisplayMember = "Name"
            cmbUnitAbsHumi.DataSource = UnitCconverterConcentration2
            cmbUnitAbsHumi.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitConcentration2", False, DataSourceUpdateMode.OnPropertyChanged)


            'Berechnung
            CalcList = New List(Of Calc)
            ' The display names pass through LNG, so each entry shows the translated text or the
            ' German fallback, while Value keeps the eCalculation code bound to Calculation.
            CalcList.Add(New Calc(LNG("$110Keine"), IxlaVia.AWD.DeviceProperties.eCalculation.CALC_NONE))
            CalcList.Add(New Calc(LNG("$111Taupunkt (Dp)"), IxlaVia.AWD.DeviceProperties.eCalculation.CALC_DEWPOINT_DP))
            CalcList.Add(New Calc(LNG("$112Frostpunkt (Fp)"), IxlaVia.AWD.DeviceProperties.eCalculation.CALC_FROSTPOINT_FP))
            CalcList.Add(New Calc(LNG("$113Nasstemperatur (Tw)"), IxlaVia.AWD.DeviceProperties.eCalculation.CALC_WETBULB_Tw))
            CalcList.Add(New Calc(LNG("$114Enthalpie (H)"), IxlaVia.AWD.DeviceProperties.eCalculation.CALC_ENTHALPY_H))
            CalcList.Add(New Calc(LNG("$115Wassergehalt feucht  (Dv)"), IxlaVia.AWD.DeviceProperties.eCalculation.CALC_VAPOR_CONC_Dv))
            CalcList.Add(New Calc(LNG("$116Wassergehalt gemischt (Q)"), IxlaVia.AWD.DeviceProperties.eCalculation.CALC_SPEC_HUMI_Q))
            CalcList.Add(New Calc(LNG("$117Wassergehalt trocken (R)"), IxlaVia.AWD.DeviceProperties.eCalculation.CALC_MIXING_RATIO_R))
            CalcList.Add(New Calc(LNG("$118Sättigungs-Dampfdichte (Dvs)"), IxlaVia.AWD.DeviceProperties.eCalculation.CALC_CONC_AT_SAT_Dvs))
            CalcList.Add(New Calc(LNG("$119Sättigungs-Dampfdichte (Dvs)"), IxlaVia.AWD.DeviceProperties.eCalculation.CALC_PARTIAL_PR_E))
            CalcList.Add(New Calc(LNG("$120Wasserdampf Sättigungsdruck (Ew)"), IxlaVia.AWD.DeviceProperties.eCalculation.CALC_SATURATION_PR_Ew))

            cbCalc.ValueMember = "Value"
            cbCalc.DisplayMember = "Name"
            cbCalc.DataSource = CalcList
            cbCalc.DataBindings.Add("SelectedValue", PropertiesBinding, "Calculation", False, DataSourceUpdateMode.OnPropertyChanged)


            ' The interval choices are whole seconds held as ByteClass values; SelectedValue binds
            ' to MeasureIntervall, so a device value outside 1, 5, 10, 30 or 60 matches no entry.
            ListMeasureIntervall = New List(Of ByteClass)
            ListMeasureIntervall.Add(New ByteClass("1s", 1))
            ListMeasureIntervall.Add(New ByteClass("5s", 5))
            ListMeasureIntervall.Add(New ByteClass("10s", 10))
            ListMeasureIntervall.Add(New ByteClass("30s", 30))
            ListMeasureIntervall.Add(New ByteClass("60s", 60))
            cbInterval.ValueMember = "Value"
            cbInterval.DisplayMember = "Name"
            cbInterval.DataSource = ListMeasureIntervall
            cbInterval.DataBindings.Add("SelectedValue", PropertiesBinding, "MeasureIntervall", False, DataSourceUpdateMode.OnPropertyChanged)

            If IniFile.StrLiscense.ByLiscenseID = 99 Or IniFile.StrLiscense.ByLiscenseID = 98 Or IniFile.StrLiscense.ByLiscenseID = 1 Then 'special license
                SerienummerÄndernToolStripMenuItem.Text = LNG("$200Serienummer ändern")
                ' The serial-number menu item is shown only for the three listed license IDs.
                SerienummerÄndernToolStripMenuItem.Visible = True
            End If

            'Check Right to Write to Device
            If Var.meRight(Var.eUserRights.WriteToDevice) = False Then
                ' Without the WriteToDevice right the write and update paths are disabled and the
                ' unit and protection links are hidden. btAdopt is not touched here, because Load
                ' disables it separately.
                btnOK.Enabled = False
                tsmUpdate.Enabled = False
                llChangeProtection.Visible = False
                llUnitEnglish.Visible = False
                llUnitMetric.Visible = False
            End If


        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "Humidity"

    Private Sub ApplyHumiValues()
        ' In aW mode the device stores limits as hundredths, so a stored Alarm1Low of 85 shows as
        ' 0.85; in rh mode values are shown unscaled.
        If Device.Properties.UnitHumi = IxlaVia.AWD.DeviceProperties.eUnit.UNIT_HUMI_AW Then
            cbHumiLimit.Text = LNG("$146aW")
            txtHumiLow.Text = Device.Properties.Alarm1Low / 100
            txtHumiHigh.Text = Device.Properties.Alarm1Hi / 100
            txtHumiHysterese.Text = Device.Properties.Alarm1Hy / 100
            txtFix1.Text = Device.Properties.FixValue1 / 100
            Label5.Visible = False
        Else
            cbHumiLimit.Text = LNG("$145rh")
            txtHumiLow.Text = Device.Properties.Alarm1Low
            txtHumiHigh.Text = Device.Properties.Alarm1Hi
            txtHumiHysterese.Text = Device.Properties.Alarm1Hy
            txtFix1.Text = Device.Properties.FixValue1
            Label5.Visible = True
        End If
    End Sub

    Private Sub RetrieveHumiValues()
        If Device.Properties.UnitHumi = IxlaVia.AWD.DeviceProperties.eUnit.UNIT_HUMI_AW Then
            ' This reverses ApplyHumiValues: text "0.855" becomes 85.5. Rounding the product to
            ' three decimals removes floating-point noise from the multiply before it is stored as
            ' Single.
            Device.Properties.Alarm1Low = CSng(Math.Round(Var.RoVal(txtHumiLow.Text) * 100, 3))
            Device.Properties.Alarm1Hi = CSng(Math.Round(Var.RoVal(txtHumiHigh.Text) * 100, 3))
            Device.Properties.Alarm1Hy = CSng(Math.Round(Var.RoVal(txtHumiHysterese.Text) * 100, 3))
            Device.Properties.FixValue1 = CSng(Math.Round(Var.RoVal(txtFix1.Text) * 100, 3))
        Else
            ' In rh mode the text values are stored as entered, without scaling.
            Device.Properties.Alarm1Low = Var.RoVal(txtHumiLow.Text)
            Device.Properties.Alarm1Hi = Var.RoVal(txtHumiHigh.Text)
            Device.Properties.Alarm1Hy = Var.RoVal(txtHumiHysterese.Text)
            Device.Properties.FixValue1 = Var.RoVal(txtFix1.Text)
        End If
    End Sub
#End Region

#Region "JobControls"

    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Try
            ' Each control in Panel2 is cast to Panel, and the panel whose Name equals the
            ' selected node's Name is brought to front, so page panels and tree nodes must share
            ' names.
            For Each pnl As Panel In SplitContainer1.Panel2.Controls
                'Check Name of the Panel
                If pnl.Name = e.Node.Name Then
                    pnl.BringToFront()
                End If
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#End Region

#Region "Buttons"
    '''<summary>
    ''' Cancel Clicked
    ''' </summary>
    ''' <param name="sender">Sender of the Event</param>
    ''' <param name="e">EventArgs</param>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' DialogResult is set before Close so the caller that showed the dialog sees Cancel.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    '''<summary>
    ''' Save Clicked
    ''' </summary>
    ''' <param name="sender">Sender of the Event</param>
    ''' <param name="e">EventArgs</param>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        'Write to Device
        WriteDeviceData(True)
    End Sub

    ''' <summary>
    ''' Calls the same write path as btnOK, differing only in the False flag passed to
    ''' WriteDeviceData.
    ''' </summary>
    Private Sub btAdopt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdopt.Click

        'Write to Device
        WriteDeviceData(False)

    End Sub

#End Region

#Region "Backgroundworker"

    ''' <summary>
    ''' Aktuellen Status des Schreibvorgangs zurückgeben
    ''' </summary>
    ''' <param name="WriteIndex">Aktull geschriebener Index</param>
    ''' <param name="MaxIndex">Gesamtmenge der zu schreibenden Werte</param>
    Private Sub WriteDataProgress(ByVal WriteIndex As Integer, ByVal MaxIndex As Integer) Handles Device.WriteDataProgress

        Try
            'Nullen des Indexes
            If WriteIndex = 0 Then
                ' WriteIndex 0 starts a new write: the bar is reset, its Maximum becomes MaxIndex
                ' and it is shown.
                pbProgress.Value = 0
                pbProgress.Maximum = MaxIndex
                pbProgress.Visible = True
            ElseIf WriteIndex <= MaxIndex Then
                ' The percentage is rounded to a whole number; for example WriteIndex 3 of
                ' MaxIndex 12 shows "25%".
                lblStatus.Text = LNG("$050Writing") & " " & Format(WriteIndex / MaxIndex * 100, "0") & "%"
                pbProgress.Value = WriteIndex
            Else
                ' An index past MaxIndex signals the end of the write and hides the bar.
                pbProgress.Visible = False
            End If
            'Repaint Form
            StatusStrip1.Refresh()
            ' Refresh and DoEvents let the status strip repaint and keep the form responsive while
            ' the device write continues.
            Application.DoEvents()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub


#End Region

End Class
