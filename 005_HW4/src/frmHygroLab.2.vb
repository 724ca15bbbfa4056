' Shows and edits the settings of one HygroLab unit, either live from the unit configured at an
' INI index or offline from an XML file. In live mode a constructor creates Device and starts
' ThreadWorker, which sets the port and reads status, measurement, properties, manufacturing and
' FDA data from the unit. RunWorkerCompleted then fills the labels on the UI thread, binds the
' data and starts Timer1. In offline mode the file is loaded straight into Device.Properties and
' controls that act on a unit are hidden. InitForm fills the combo boxes and binds them to binding
' sources whose data sources are only set later by ActivateDataBinding. The constructors, the
' worker and its completion handler share INI_Index, Device, TimeDeviation and
' CommunicationStatus.
Imports System
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Threading
Imports System.Math
Imports System.Timers
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Color

Partial Public Class frmHygroLab
    Inherits MyBaseForm

    Private WithEvents ProgressWorker As System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' Live mode for the unit whose INI index is taken from Var.StrTrv_.iMem.
    ''' </summary>
    Sub New()
        ThreadWorker = New System.ComponentModel.BackgroundWorker()
        PasswordEntered = False
        CurrentProbe = -1
        Try
            INI_Index = Var.StrTrv_.iMem

            ' Stays InProgress until the completion handler sets Success or Failed.
            CommunicationStatus = eStatus.InProgress
            ' Device must exist before the worker starts, because DoWork configures and reads it.
            Device = New IxlaVia.HygroLab(IniFile.StrUnit(INI_Index).sUnitID)
            ' The worker is started before InitializeComponent, so the read runs alongside form
            ' setup. Its completion handler runs later on the UI thread and uses the controls.
            ThreadWorker.RunWorkerAsync()

            ' Dieser Aufruf ist für den Designer erforderlich.
            InitializeComponent()

            InitForm()
            InitLanguage(Me)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the parameterless constructor, but the INI index is given by the caller.
    ''' </summary>
    Sub New(ByVal Index As Int32)
        ThreadWorker = New System.ComponentModel.BackgroundWorker()
        PasswordEntered = False
        CurrentProbe = -1
        Try
            INI_Index = Index

            CommunicationStatus = eStatus.InProgress
            Device = New IxlaVia.HygroLab(IniFile.StrUnit(INI_Index).sUnitID)
            ThreadWorker.RunWorkerAsync()

            ' Dieser Aufruf ist für den Designer erforderlich.
            InitializeComponent()

            InitForm()
            InitLanguage(Me)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

  
    ''' <summary>
    ''' Offline mode: no worker is started, so the completion handler never runs, Timer1 stays off
    ''' and all data comes from the XML file.
    ''' </summary>
    Sub New(ByVal Filename As String)
        ThreadWorker = New System.ComponentModel.BackgroundWorker()
        PasswordEntered = False
        CurrentProbe = -1
        Try
            InitializeComponent()


            INI_Index = Var.StrTrv_.iMem
            Device = New IxlaVia.HygroLab("T")
            OfflineMode = True

            InitLanguage(Me)
            InitForm()
            ' Hides the OK and adopt buttons and several links, labels and menu entries, as no
            ' unit is connected in this mode.
            btnOK.Visible = False
            btAdopt.Visible = False
            Me.LLbl1kLanguage.Visible = False
            Me.llContrast.Visible = False
            llChangeProtection.Visible = False
            tsmExtras.Visible = False
            llSetTime.Visible = False
            LblNow.Visible = False
            LblNewResult.Visible = False
            ' Remove Menu
            TreeView1.Nodes(0).Remove()
            llTestAwqBeeper.Visible = False

            ' LoadFromXML returns False on failure. The status label then shows the error and the
            ' title keeps no file name.
            If False = IxlaVia.HygroLab.LoadFromXML(Filename, Me.Device.Properties) Then
                lblStatus.Text = LNG("$058Fehler in der Datei")
            Else
                lblStatus.Text = ""
                ' For a path such as "C:\a\b.xml" this appends "b.xml".
                Me.Text = Me.Text & " - " & IO.Path.GetFileName(Filename)
            End If

            ' Runs whether or not loading succeeded, binding whatever Device.Properties holds.
            ActivateDataBinding()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Restarts the whole read sequence in DoWork. BackgroundWorker raises
    ''' InvalidOperationException if RunWorkerAsync is called while a run is still busy.
    ''' </summary>
    Public Overrides Sub DoRetry()
        CommunicationStatus = eStatus.InProgress
        ThreadWorker.RunWorkerAsync()
    End Sub


    ''' <summary>
    ''' An empty unit interface address means the unit is reached as a slave through the master
    ''' interface. Otherwise the unit's own interface is used. Interface codes 0, 1 and 2 map to
    ''' COM, USB and TCP. Any other code leaves PortType unchanged.
    ''' </summary>
    Public Shared Sub SetHygroLabPortSettings(ByVal IniIndex As Int32, ByRef HygroLabRef As IxlaVia.HygroLab)
        Try

            ' The address always comes from the unit entry. Only the port type and port address
            ' depend on the slave/master choice.
            HygroLabRef.Address = IniFile.StrUnit(IniIndex).byUnitAddress
            If IniFile.StrUnit(IniIndex).sUnitInterfaceAdr = "" Then
                HygroLabRef.Slave = True
                If IniFile.StrUnit(IniIndex).iMasterInterface = 0 Then HygroLabRef.PortType = IxlaVia.Communication.ePortType.COM
                If IniFile.StrUnit(IniIndex).iMasterInterface = 1 Then HygroLabRef.PortType = IxlaVia.Communication.ePortType.USB
                ' Example: iMasterInterface = 2 selects TCP, and PortAddress is set to the master
                ' interface address.
                If IniFile.StrUnit(IniIndex).iMasterInterface = 2 Then HygroLabRef.PortType = IxlaVia.Communication.ePortType.TCP
                HygroLabRef.PortAddress = IniFile.StrUnit(IniIndex).sMasterInterfaceAdr
            Else
                HygroLabRef.Slave = False
                If IniFile.StrUnit(IniIndex).iUnitInterface = 0 Then HygroLabRef.PortType = IxlaVia.Communication.ePortType.COM
                If IniFile.StrUnit(IniIndex).iUnitInterface = 1 Then HygroLabRef.PortType = IxlaVia.Communication.ePortType.USB
                If IniFile.StrUnit(IniIndex).iUnitInterface = 2 Then HygroLabRef.PortType = IxlaVia.Communication.ePortType.TCP
                HygroLabRef.PortAddress = IniFile.StrUnit(IniIndex).sUnitInterfaceAdr
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Must run after Device holds data, either read from the unit or loaded from XML, because it
    ''' points the binding sources used by InitForm's combo bindings at Device's objects.
    ''' </summary>
    Private Sub ActivateDataBinding()
        ' Reset to -1 immediately before SelectProbe(0), the same value the constructors start
        ' with.
        CurrentProbe = -1
        PropertiesBinding.DataSource = Device.Properties
        SelectProbe(0)

        StatusInfoBinding.DataSource = Device.StatusInfo
        MeasureBinding.DataSource = Device.Measure
        ' Probe1Binding shows the measurement of the first probe, index 0.
        Probe1Binding.DataSource = Device.Measure.Probe(0)
        ' The radio buttons are set by hand rather than bound. If AWMode is neither AWQ nor AWE,
        ' both keep their current state.
        If Device.Properties.AWMode = IxlaVia.HygroLab.HygroLabProperties.eAWMode.AWQ Then rbAWQ.Checked = True
        If Device.Properties.AWMode = IxlaVia.HygroLab.HygroLabProperties.eAWMode.AWE Then rbAWE.Checked = True
        lblHWVersionData.Text = CStr(Device.MFG.HWVersion)
        lblDeviceID.Text = Device.MFG.ProdIDString
        ' Called after all data sources are set.
        InitTextBoxValidation(Me)
    End Sub

#Region "ThreadWorker"
    ''' <summary>
    ''' Each read runs only if the previous one returned SUCCESS. e.Result therefore holds either
    ''' SUCCESS or the code of the first failed read.
    ''' </summary>
    Private Sub backgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ThreadWorker.DoWork
        'Runs in worker thread
        Try
            Dim ReadResult As IxlaVia.AsciiProtocol.eCODE

            ' Port settings are applied on every run, including retries, so they reflect the INI
            ' entry at that moment.
            SetHygroLabPortSettings(INI_Index, Device)

            ReadResult = Device.Read(Device.StatusInfo)
            If ReadResult = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                ' Device clock minus PC clock in seconds. For example, a unit at 12:00:30 and a PC
                ' at 12:00:00 give 30.
                TimeDeviation = DateDiff(DateInterval.Second, Now, Device.StatusInfo.DeviceTime)
            End If
            If ReadResult = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then ReadResult = Device.Read(Device.Measure)
            If ReadResult = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then ReadResult = Device.Read(Device.Properties)
            If ReadResult = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then ReadResult = Device.Read(Device.MFG)
            If ReadResult = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then ReadResult = Device.Read(Device.FDA)
            e.Result = ReadResult
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread, so it may update controls and bindings directly.
    ''' </summary>
    Private Sub backgroundWorker1_completed(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ThreadWorker.RunWorkerCompleted
        'Runs in main thread
        Try
            If e.Result = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                CommunicationStatus = eStatus.Success
                lblStatus.Text = LNG("$002OK")
                ' Appends the device name to the caption on each successful read.
                Me.Text = Me.Text & " " & Device.MFG.DeviceName
                ' Index 6 is the AW-Quick node of the full tree, with no node removed before it.
                If Device.MFG.AwQuick = False Then TreeView1.Nodes(6).Remove()
                ' A unit with AW-Quick but no beeper gets CheckBox10 disabled and the beeper test
                ' link hidden.
                If Device.MFG.AwQuick = True AndAlso Device.MFG.Beeper = False Then CheckBox10.Enabled = False : llTestAwqBeeper.Visible = False
                ' Binding happens here, after all five reads have succeeded, so the controls show
                ' the unit's values.
                ActivateDataBinding()
                lblDeviceNameData.Text = Device.MFG.DeviceName()
                lblFdaDate.Text = Device.FDA.PropertyDate.ToShortDateString() & " " & Device.FDA.PropertyDate.ToShortTimeString()
                ' The "00000000" format pads to eight digits, so 1234 becomes "00001234".
                lblFdaId.Text = Format(Device.FDA.PropertyID, "00000000")
                lblFWUpdDate.Text = Device.FDA.UpdateDate.ToShortDateString() & " " & Device.FDA.UpdateDate.ToShortTimeString()
                lblFWUpdID.Text = Format(Device.FDA.UpdateID, "00000000")
                If Device.Properties.Protection = True Then
                    lblProtectionData.Text = LNG("$005Ein")
                Else
                    lblProtectionData.Text = LNG("$004Aus")
                End If

                ' Adds a "not connected" note to the display label when StatusInfo reports no
                ' display.
                If Device.StatusInfo.Display = False Then lblDisplay.Text += "  (" & LNG("$064Nicht angeschlossen") & ")"
                ' Timer1 is started only after a successful read and ticks every 1000 ms.
                Timer1.Interval = 1000
                Timer1.Enabled = True
            Else
                CommunicationStatus = eStatus.Failed
                lblStatus.Text = LNG("$007Lesefehler")
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Redraws the image file into a fixed 510 x 300 bitmap. Nearest-neighbour interpolation keeps
    ''' pixels hard-edged when scaling.
    ''' </summary>
    Public Sub SetPanelBitmap(ByVal FileName As String, ByVal PanelRef As Panel)
        Dim Bmp As New Bitmap(510, 300, PixelFormat.Format32bppPArgb)
        Using Gfx As Graphics = Graphics.FromImage(Bmp)
            Gfx.InterpolationMode = InterpolationMode.NearestNeighbor
            ' Image.FromFile keeps the file open until the image is disposed. The Using block
            ' releases it once it has been copied into Bmp.
            Using Src As Image = Image.FromFile(FileName)
                Gfx.DrawImage(Src, _
                New Rectangle(0, 0, 510, 300))
            End Using
        End Using
        ' A missing or unreadable file throws out of this method. Inside InitForm that lands in
        ' its Catch, which skips all the combo setup that follows.
        PanelRef.BackgroundImage = Bmp
    End Sub


    ''' <summary>
    ''' Each combo gets ValueMember and DisplayMember set before its DataSource, then binds
    ''' SelectedValue to a property with OnPropertyChanged, so a selection is written to the bound
    ''' object at once. The bindings are made before ActivateDataBinding assigns the data sources.
    ''' </summary>
    Private Sub InitForm()
        Try
            If IniFile.StrHW4Set.bShowBackgroundImageHW4 = True Then
                SetPanelBitmap(Var.AppDirectory & "/picture/picSYS1b0.bmp", pnlSystem)
                SetPanelBitmap(Var.AppDirectory & "/picture/picSYS1k0.bmp", pnlLanguage)
                SetPanelBitmap(Var.AppDirectory & "/picture/picSYS1h1.bmp", pnlProbe1)
                SetPanelBitmap(Var.AppDirectory & "/picture/picSYS1d0.bmp", pnlDisplay)
                SetPanelBitmap(Var.AppDirectory & "/picture/picSYS1a0.bmp", pnlSettings)
                SetPanelBitmap(Var.AppDirectory & "/picture/picSYS1a0.bmp", pnlAWQ)
                SetPanelBitmap(Var.AppDirectory & "/picture/picSYS1a0.bmp", pnlBatchRead)
                SetPanelBitmap(Var.AppDirectory & "/picture/picSYS1a0.bmp", pnlFormula)
            End If

            Dim UnitList As New List(Of Unit)
            Dim CalcList As New List(Of Calc)
            Dim BackLightList As New List(Of BackLightMode)
            Dim DateFormatList As New List(Of DateFormat)
            Dim TimeFormatList As New List(Of TimeFormat)
            Dim ByteClassList As New List(Of ByteClass)

            'Unit Temp
            UnitList.Add(New Unit("°C", IxlaVia.HygroLab.HygroLabProperties.eUnit.UNIT_C))
            UnitList.Add(New Unit("°F", IxlaVia.HygroLab.HygroLabProperties.eUnit.UNIT_F))
            cmbUnitTemperature.ValueMember = "Value"
            cmbUnitTemperature.DisplayMember = "Name"
            cmbUnitTemperature.DataSource = UnitList
            ' UnitTemp on Device.Properties receives the eUnit value of the chosen entry, for
            ' example UNIT_F for "°F".
            cmbUnitTemperature.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitTemp", False, DataSourceUpdateMode.OnPropertyChanged)



            'pressure Unit
            Dim PressureUnitList As New List(Of Unit)
            PressureUnitList.Add(New Unit("hPa", IxlaVia.HygroLab.HygroLabProperties.eUnit.UNIT_hPa))
            PressureUnitList.Add(New Unit("Inch hg", IxlaVia.HygroLab.HygroLabProperties.eUnit.UNIT_InHG))
            PressureUnitList.Add(New Unit("PSI", IxlaVia.HygroLab.HygroLabProperties.eUnit.UNIT_PSI))
            cmbUnitPressure.ValueMember = "Value"
            cmbUnitPressure.DisplayMember = "Name"
            cmbUnitPressure.DataSource = PressureUnitList
            cmbUnitPressure.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitPressure", False, DataSourceUpdateMode.OnPropertyChanged)

            'Enthalpie Unit
            Dim EnthalpieUnitList As New List(Of Unit)
            EnthalpieUnitList.Add(New Unit("kJ/kg", IxlaVia.HygroLab.HygroLabProperties.eUnit.UNIT_kJkg))
            EnthalpieUnitList.Add(New Unit("BTU/lb", IxlaVia.HygroLab.HygroLabProperties.eUnit.UNIT_BTUlb))
            cmbUnitEnthalpie.ValueMember = "Value"
            cmbUnitEnthalpie.DisplayMember = "Name"
            cmbUnitEnthalpie.DataSource = EnthalpieUnitList
            cmbUnitEnthalpie.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitEnthalpie", False, DataSourceUpdateMode.OnPropertyChanged)

            'Conc Volume Unit
            Dim ConcVolumeUnitList As New List(Of Unit)
            ConcVolumeUnitList.Add(New Unit("g/m3", IxlaVia.HygroLab.HygroLabProperties.eUnit.UNIT_gm3))
            ConcVolumeUnitList.Add(New Unit("gr/ft3", IxlaVia.HygroLab.HygroLabProperties.eUnit.UNIT_grft3))
            cmbUnitConcentration.ValueMember = "Value"
            cmbUnitConcentration.DisplayMember = "Name"
            cmbUnitConcentration.DataSource = ConcVolumeUnitList
            cmbUnitConcentration.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitConcVolume", False, DataSourceUpdateMode.OnPropertyChanged)

            'Conc Weigth Unit
            Dim ConcWeigthUnitList As New List(Of Unit)
            ConcWeigthUnitList.Add(New Unit("g/kg", IxlaVia.HygroLab.HygroLabProperties.eUnit.UNIT_gkg))
            ConcWeigthUnitList.Add(New Unit("gr/lb", IxlaVia.HygroLab.HygroLabProperties.eUnit.UNIT_grlb))
            cmbUnitAbsHumi.ValueMember = "Value"
            cmbUnitAbsHumi.DisplayMember = "Name"
            cmbUnitAbsHumi.DataSource = ConcWeigthUnitList
            cmbUnitAbsHumi.DataBindings.Add("SelectedValue", PropertiesBinding, "UnitConcWeigth", False, DataSourceUpdateMode.OnPropertyChanged)


            'Calc1 List
            CalcList.Add(New Calc(LNG("$110Keine"), IxlaVia.HygroLab.ProbeSettings.eCalculation.CALC_NONE))
            CalcList.Add(New Calc(LNG("$111Taupunkt (Dp)"), IxlaVia.HygroLab.ProbeSettings.eCalculation.CALC_DEWPOINT_DP))
            CalcList.Add(New Calc(LNG("$112Frostpunkt (Fp)"), IxlaVia.HygroLab.ProbeSettings.eCalculation.CALC_FROSTPOINT_FP))
            CalcList.Add(New Calc(LNG("$113Nasstemperatur (Tw)"), IxlaVia.HygroLab.ProbeSettings.eCalculation.CALC_WETBULB_Tw))
            CalcList.Add(New Calc(LNG("$114Enthalpie (H)"), IxlaVia.HygroLab.ProbeSettings.eCalculation.CALC_ENTHALPY_H))
            CalcList.Add(New Calc(LNG("$115Wassergehalt feucht  (Dv)"), IxlaVia.HygroLab.ProbeSettings.eCalculation.CALC_VAPOR_CONC_Dv))
            CalcList.Add(New Calc(LNG("$116Wassergehalt gemischt (Q)"), IxlaVia.HygroLab.ProbeSettings.eCalculation.CALC_SPEC_HUMI_Q))
            CalcList.Add(New Calc(LNG("$117Wassergehalt trocken (R)"), IxlaVia.HygroLab.ProbeSettings.eCalculation.CALC_MIXING_RATIO_R))
            CalcList.Add(New Calc(LNG("$118Sättigungs-Dampfdichte (Dvs)"), IxlaVia.HygroLab.ProbeSettings.eCalculation.CALC_CONC_AT_SAT_Dvs))
            CalcList.Add(New Calc(LNG("$119Sättigungs-Dampfdichte (Dvs)"), IxlaVia.HygroLab.ProbeSettings.eCalculation.CALC_PARTIAL_PR_E))
            CalcList.Add(New Calc(LNG("$120Wasserdampf Sättigungsdruck (Ew)"), IxlaVia.HygroLab.ProbeSettings.eCalculation.CALC_SATURATION_PR_Ew))
            cbCalc1.ValueMember = "Value"
            cbCalc1.DisplayMember = "Name"
            cbCalc1.DataSource = CalcList
            ' The Calculation property on PropertiesP1Binding receives the chosen eCalculation
            ' value.
            cbCalc1.DataBindings.Add("SelectedValue", PropertiesP1Binding, "Calculation", False, DataSourceUpdateMode.OnPropertyChanged)



            ''''BACKLIGHT
            'BackLight List
            BackLightList.Add(New BackLightMode(LNG("$121Immer aus"), IxlaVia.HygroLab.HygroLabProperties.eBacklightMode.AllwaysOff))
            BackLightList.Add(New BackLightMode(LNG("$122Immer ein"), IxlaVia.HygroLab.HygroLabProperties.eBacklightMode.AllwaysOn))
            BackLightList.Add(New BackLightMode(LNG("$123bei Tastendruck"), IxlaVia.HygroLab.HygroLabProperties.eBacklightMode.AtKeyPress))
            cbBacklight.ValueMember = "Value"
            cbBacklight.DisplayMember = "Name"
            cbBacklight.DataSource = BackLightList
            cbBacklight.DataBindings.Add("SelectedValue", PropertiesBinding, "BacklightMode", False, DataSourceUpdateMode.OnPropertyChanged)


            'Date Format
            DateFormatList.Add(New DateFormat(LNG("$203ddmmyyyy"), IxlaVia.HygroLab.HygroLabProperties.eDateFormat.DDMMYYYY))
            DateFormatList.Add(New DateFormat(LNG("$204mmddyyyy"), IxlaVia.HygroLab.HygroLabProperties.eDateFormat.MMDDYYYY))
            DateFormatList.Add(New DateFormat(LNG("$205yyyymmdd"), IxlaVia.HygroLab.HygroLabProperties.eDateFormat.YYYYMMDD))
            cbDate.ValueMember = "Value"
            cbDate.DisplayMember = "Name"
            cbDate.DataSource = DateFormatList
            cbDate.DataBindings.Add("SelectedValue", PropertiesBinding, "DateFormat", False, DataSourceUpdateMode.OnPropertyChanged)


            'Time Format
            TimeFormatList.Add(New TimeFormat(LNG("$206_24h"), IxlaVia.HygroLab.HygroLabProperties.eTimeFormat.h24))
            TimeFormatList.Add(New TimeFormat(LNG("$207_12h"), IxlaVia.HygroLab.HygroLabProperties.eTimeFormat.h12))
            cbTime.ValueMember = "Value"
            cbTime.DisplayMember = "Name"
            cbTime.DataSource = TimeFormatList
            cbTime.DataBindings.Add("SelectedValue", PropertiesBinding, "TimeFormat", False, DataSourceUpdateMode.OnPropertyChanged)


            'RefProbe ByteProvider
            ByteClassList.Add(New ByteClass(LNG("$025"), 0))
            ByteClassList.Add(New ByteClass(LNG("$026"), 1))
            ByteClassList.Add(New ByteClass(LNG("$027"), 2))
            ByteClassList.Add(New ByteClass(LNG("$028"), 3))
            cbRefProbe.ValueMember = "Value"
            cbRefProbe.DisplayMember = "Name"
            cbRefProbe.DataSource = ByteClassList
            cbRefProbe.DataBindings.Add("SelectedValue", PropertiesBinding, "RefProbe", False, DataSourceUpdateMode.OnPropertyChanged)

            'Digitcount 1/2
            Dim DigitCountList As New List(Of ByteClass)
            ' LCDAccuracy can be set only to 1 or 2.
            DigitCountList.Add(New ByteClass(LNG("$210_1"), 1))
            DigitCountList.Add(New ByteClass(LNG("$211_2"), 2))
            cbAccuracy.ValueMember = "Value"
            cbAccuracy.DisplayMember = "Name"
            cbAccuracy.DataSource = DigitCountList
            cbAccuracy.DataBindings.Add("SelectedValue", PropertiesBinding, "LCDAccuracy", False, DataSourceUpdateMode.OnPropertyChanged)

            ' Only licence IDs 99, 98 and 1 show the serial-number menu item.
            If (IniFile.StrLiscense.ByLiscenseID = 99 Or IniFile.StrLiscense.ByLiscenseID = 98 Or IniFile.StrLiscense.ByLiscenseID = 1) Then
                SerienummerÄndernToolStripMenuItem.Visible = True
            End If

            ' Without the WriteToDevice right, OK and update are disabled and the links that
            ' change unit settings are hidden.
            If (Var.meRight(Var.eUserRights.WriteToDevice) = False) Then
                btnOK.Enabled = False
                tsmUpdate.Enabled = False
                LLbl1kLanguage.Visible = False
                llChangeProtection.Visible = False
                llContrast.Visible = False
                llUnitEnglish.Visible = False
                llUnitMetric.Visible = False
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub ShowDeviceTime()
        ' Estimates the unit's current clock. With TimeDeviation = 30 and a PC time of 12:00:00,
        ' it shows 12:00:30.
        LblNewResult.Text = CStr(Now.AddSeconds(TimeDeviation))
    End Sub

    ''' <summary>
    ''' The only feedback is a message box. A parse error also selects the faulty part of the text
    ''' box.
    ''' </summary>
    Private Sub CheckFormula(ByVal textBoxRef As TextBox)
        Dim FormulaParser As New CSharpClasses.FormulaParserC1
        Dim DecodeResult As Integer
        Try

            DecodeResult = FormulaParser.DecodeString(textBoxRef.Text)
            ' The codes -10000, -10001 and -10002 are checked first, so they are not decoded as
            ' positions by the general branch below.
            If DecodeResult = -10000 Then 'ParseExceptionErrorClosingParenthesisMissing
                MsgBox(LNG("$300Klammer fehler"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, LNG("$290"))
                Exit Sub
            End If
            If DecodeResult = -10001 Then 'ParseExceptionStackOverflow
                MsgBox(LNG("$301Formel zu gross"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, LNG("$290"))
                Exit Sub
            End If
            If DecodeResult = -10002 Then 'ParseExceptionUnknown
                MsgBox(LNG("$302unbekannter Fehler"), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, LNG("$290"))
                Exit Sub
            End If
            ' Other non-positive results encode the position as the last two digits and the extra
            ' length in the hundreds. For -305, Mod gives -5 (position 5) and \ gives -3 (length
            ' 4). A result of 0 selects one character at position 0.
            If DecodeResult <= 0 Then
                ' Str puts a leading space before a positive number, so the message shows two
                ' spaces before the position.
                MsgBox(LNG("$303Fehler an Position") & " " & Str(Math.Abs(DecodeResult Mod 100)), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, LNG("$290"))
                textBoxRef.Focus()
                textBoxRef.SelectionStart = Math.Abs(DecodeResult Mod 100)
                textBoxRef.SelectionLength = 1 + Math.Abs(DecodeResult \ 100)
            Else
                MsgBox(LNG("$304Formel ok!"), MsgBoxStyle.OkOnly + MsgBoxStyle.Information, LNG("$290"))
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    Private Sub ShowUnitChangeWarning()
        ' A Static local in an instance method keeps one value per form instance, so the warning
        ' appears once per open form.
        Static DoShow As Boolean = True
        Try
            If DoShow = True Then
                MsgBox(LNG("$190Einheiten werden geändert, Eingaben für Alarm und Druck kontrollieren!"), MsgBoxStyle.OkOnly, LNG("$191Einheiten ändern"))
                DoShow = False
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub ShowAwUnitChangeWarning()
        ' Uses its own flag, so this warning and the one above are each shown once per form,
        ' independently.
        Static DoShow As Boolean = True
        Try
            If DoShow = True Then
                MsgBox(LNG("$192Einheiten werden geändert"), MsgBoxStyle.OkOnly, LNG("$191Einheiten ändern"))
                DoShow = False
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

End Class
