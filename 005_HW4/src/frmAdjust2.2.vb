' Reads a connected device on a background worker and shows its calibration and measurement data
' in a multi-panel form. InitForm sets up backgrounds, menus, tooltips and rights-dependent links
' before any data arrives. The worker's DoWork configures the port through SetRoPCBPortSettings,
' reads the basic data blocks and then the sensor data, and afterwards polls measurement or
' simulation values every five seconds. It reports each stage through ReportProgress codes 1 to 4,
' or 99 on failure, which ProgressChanged turns into binding, CopyFDA/ShowFDAInfo and chart
' updates. DoRetry restarts the worker, and InitPT100 switches the form to a PT100-only view
' driven by Timer1.
Imports System.ComponentModel
Imports System.Threading
Imports System.IO
Imports IxlaVia
Imports IxlaVia.Communication
Imports System.Math
Imports MigraDocCore.DocumentObjectModel
Imports MigraDocCore.Rendering.PdfDocumentRenderer

Imports System.Drawing
Imports System.Drawing.Drawing2D

Partial Public Class frmAdjust2
  Inherits MyBaseForm

  ''' <summary>
  ''' Prepares the form before the worker delivers data: panel backgrounds, licence- and
  ''' rights-dependent menu items, stored adjust-range settings, charts and placeholder texts.
  ''' </summary>
  Private Sub InitForm()
    Try
      If IniFile.StrHW4Set.bShowBackgroundImageHW4 = True Then
        ' The bitmap is scaled once to the 510x300 panel size and shared by both info panels, so
        ' they show the same image instance.
        Dim bm As New Bitmap(510, 300, System.Drawing.Imaging.PixelFormat.Format32bppPArgb)
        Dim gr As Graphics = Graphics.FromImage(bm)
        gr.InterpolationMode = InterpolationMode.NearestNeighbor
        gr.DrawImage(Bitmap.FromFile(AppDirectory & "/picture/picSYS1h1.bmp"), New Rectangle(0, 0, 510, 300))
        pnlTempInfo.BackgroundImage = bm
        pnlHumiInfo.BackgroundImage = bm

        Dim bm1 As New Bitmap(510, 300, System.Drawing.Imaging.PixelFormat.Format32bppPArgb)
        Dim gr1 As Graphics = Graphics.FromImage(bm1)
        gr1.InterpolationMode = InterpolationMode.NearestNeighbor
        gr1.DrawImage(Bitmap.FromFile(AppDirectory & "/picture/picSYS1a0.bmp"), New Rectangle(0, 0, 510, 300))

        pnlSimulation.BackgroundImage = bm1
        pnlTempAdjust.BackgroundImage = bm1
        pnlHumiExtras.BackgroundImage = bm1
        pnlTempExtras.BackgroundImage = bm1
        pnlHumiAdjust.BackgroundImage = bm1
        pnlNewSensor.BackgroundImage = bm1
      End If

      ' Only the three listed licence IDs keep the load, default-generation and
      ' restore-calibration items; for every other licence these are hidden and top-level tree
      ' node 3 is removed.
      If IniFile.StrLiscense.ByLiscenseID = 99 Or IniFile.StrLiscense.ByLiscenseID = 98 Or IniFile.StrLiscense.ByLiscenseID = 1 Then
        LadenToolStripMenuItem.Visible = True
        tsmGenerateDefault.Visible = True
        tsmRestoreKalibration.Visible = True
      Else
        LadenToolStripMenuItem.Visible = False
        tsmGenerateDefault.Visible = False
        tsmRestoreKalibration.Visible = False
        TreeView1.Nodes.Item(3).Remove()
      End If

      If IniFile.StrHW4Set.AdjustRange = True Then
        ' Applies the stored adjust-range setting by running the menu handler as if it had been
        ' clicked; the handler receives Nothing for sender and arguments.
        tsmAdjustRange_Click(Nothing, Nothing)
      End If

      txbAdjustRange.Text = IniFile.StrHW4Set.AdjustRangeContent

      ckbRHS.Checked = IniFile.StrHW4Set.RoPCBAdjustRHS

      TreeView1.ExpandAll()

      InitChart()
      InitMeasurementChart()

      lblStatus.Text = LNG("$101Daten werden gelesen...")

      ' The nine leading line breaks push the reading message down towards the middle of the empty
      ' text box.
      txbNoValuesHumi.Text = vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & LNG("$101Daten werden gelesen...")
      txbNoValuesTemp.Text = vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & LNG("$101Daten werden gelesen...")

      ToolTip1.SetToolTip(Label74, LNG("$220"))
      ToolTip1.SetToolTip(Label72, LNG("$221"))
      ToolTip1.SetToolTip(Label70, LNG("$222"))
      ToolTip1.SetToolTip(Label47, LNG("$223"))
      ToolTip1.SetToolTip(Label52, LNG("$224"))
      ToolTip1.SetToolTip(Label58, LNG("$225"))
      ToolTip1.SetToolTip(Label62, LNG("$226"))
      ToolTip1.SetToolTip(Label64, LNG("$227"))
      ToolTip1.SetToolTip(Label54, LNG("$228"))
      ToolTip1.SetToolTip(Label56, LNG("$229"))
      ToolTip1.SetToolTip(Label66, LNG("$230"))
      ToolTip1.SetToolTip(Label68, LNG("$231"))

      ' Blendet die Menüpunkte ohne Justierrecht aus
      If Not meRight(eUserRights.Adjust) Then
        llAdjustTemp.Visible = False
        llGewichtenHumi.Visible = False
        llGewichtenHumipF.Visible = False
        llGewichtenTemp.Visible = False
        llHumiAdjust.Visible = False
        llHumiAquire.Visible = False
        llTempAquire.Visible = False
        llWriteTempCoeff.Visible = False
        llPT100Adjust.Visible = False
        tsmExtras.Visible = False
      End If

    Catch ex As Exception
      Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' Switches the form into a PT100-only mode: it clears the tree, disables load/save and hides
  ''' extras, then shows the PT100 panel and starts Timer1 for periodic updates.
  ''' </summary>
  Private Sub InitPT100()
    If IniFile.StrHW4Set.bShowBackgroundImageHW4 = True Then
      Dim bm1 As New Bitmap(510, 300, System.Drawing.Imaging.PixelFormat.Format32bppPArgb)
      Dim gr1 As Graphics = Graphics.FromImage(bm1)
      gr1.InterpolationMode = InterpolationMode.NearestNeighbor
      gr1.DrawImage(Bitmap.FromFile(AppDirectory & "/picture/picSYS1a0.bmp"), New Rectangle(0, 0, 510, 300))
      pnlPT100.BackgroundImage = bm1
    End If

    ' IsFarenheit is only ever set to True here, when the probe's second unit ends in "F"; it is
    ' never reset to False.
    If StrMyUnitDB(INI_Index).MyData.Probe(Device.HCCProbeNumber).Value2Unit.EndsWith("F") Then IsFarenheit = True
    lblPT100Unit.Text = StrMyUnitDB(INI_Index).MyData.Probe(Device.HCCProbeNumber).Value2Unit

    ' Runs one tick immediately, so values appear before Timer1 fires for the first time.
    Timer1_Tick(Nothing, Nothing)

    ' The port settings must be applied before Timer1 is enabled below, so that its ticks talk to
    ' the configured port.
    SetRoPCBPortSettings(INI_Index, Device)

    TreeView1.Nodes.Clear()
    LadenToolStripMenuItem.Enabled = False
    SpeichernToolStripMenuItem.Enabled = False
    tsmExtras.Visible = False

    Label1.DataBindings.Clear()
    lblStatus.Text = ""

    pbProgress.Visible = False

    Timer1.Enabled = True

    pnlPT100.BringToFront()
  End Sub

  ''' <summary>
  ''' Restarts reading after a failure. RunWorkerAsync throws if the worker is still busy, so this
  ''' is only valid once the previous run has ended.
  ''' </summary>
  Public Overrides Sub DoRetry()
    CommunicationStatus = eStatus.InProgress
    lblStatus.Text = LNG("$101Daten werden gelesen...")

    ThreadWorker.RunWorkerAsync()
  End Sub

  ''' <summary>
  ''' Copies address and port settings for the given INI unit onto the device object. An empty unit
  ''' interface address means the device is reached through the master interface as a slave;
  ''' otherwise its own interface is used. For example, sUnitInterfaceAdr = "" with iMasterInterface
  ''' = 2 gives Slave = True, PortType TCP and the master address. Interface values other than 0 to
  ''' 2 leave PortType unchanged.
  ''' </summary>
  Public Shared Sub SetRoPCBPortSettings(ByVal IniIndex As Integer, ByRef RoPCBRef As HygroClip)
    Try
      'Set the address
      RoPCBRef.Address = IniFile.StrUnit(IniIndex).byUnitAddress

      If IniFile.StrUnit(IniIndex).sUnitInterfaceAdr = "" Then
        RoPCBRef.Slave = True

        'Set Port type COM, USB or TCP
        If IniFile.StrUnit(IniIndex).iMasterInterface = 0 Then RoPCBRef.PortType = ePortType.COM
        If IniFile.StrUnit(IniIndex).iMasterInterface = 1 Then RoPCBRef.PortType = ePortType.USB
        If IniFile.StrUnit(IniIndex).iMasterInterface = 2 Then RoPCBRef.PortType = ePortType.TCP

        'Master
        RoPCBRef.PortAddress = IniFile.StrUnit(IniIndex).sMasterInterfaceAdr
      Else
        RoPCBRef.Slave = False

        'Set Port type COM, USB or TCP
        If IniFile.StrUnit(IniIndex).iUnitInterface = 0 Then RoPCBRef.PortType = ePortType.COM
        If IniFile.StrUnit(IniIndex).iUnitInterface = 1 Then RoPCBRef.PortType = ePortType.USB
        If IniFile.StrUnit(IniIndex).iUnitInterface = 2 Then RoPCBRef.PortType = ePortType.TCP

        'Slave
        RoPCBRef.PortAddress = IniFile.StrUnit(IniIndex).sUnitInterfaceAdr
      End If
    Catch ex As Exception
      Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' Runs on the worker thread. Stage one reads six blocks in order; stage two reads the sensor
  ''' data; stage three polls until cancellation. The UI learns each outcome only through
  ''' ReportProgress codes (1 basic data, 2 sensor data, 3 measurement, 4 simulation, 99 failure).
  ''' </summary>
  Protected Overridable Sub backgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ThreadWorker.DoWork
    Dim eCode As AsciiProtocol.eCODE
    Dim EndTime As Date
    Dim Errors As Integer
    Try
      ' Settings are reapplied on every run, so a retry picks up changed INI values.
      SetRoPCBPortSettings(INI_Index, Device)

      '
      ' Auslesen der HygroClip Daten.
      '
      For loop1 As Integer = 0 To 5
        ' The cases run in order: measurement, FDA info, temperature acquire data, status,
        ' password, then manufacturer data.
        Select Case loop1
          Case 0
            eCode = Device.Read(Device.Measure)
          Case 1
            eCode = Device.Read(Device.FDAInfo)
          Case 2
            eCode = Device.Read(TempAquire)
          Case 3
            eCode = Device.Read(Device.StatusInfo)
          Case 4
            eCode = Device.Read(DevicePassword)
          Case 5
            eCode = Device.Read(Device.MFG)
        End Select

        ' For unit ID "K" the worker pauses 1.5 s after the first measurement read.
        If IniFile.StrUnit(INI_Index).sUnitID = "K" And loop1 = 0 Then System.Threading.Thread.Sleep(1500)

        ' A measurement where both humidity and temperature are NaN counts as a timeout, so step 0
        ' is retried instead of being treated as successful.
        If loop1 = 0 AndAlso Single.IsNaN(Device.Measure.Probe(0).Humi) And Single.IsNaN(Device.Measure.Probe(0).Temp) Then
          eCode = AsciiProtocol.eCODE.TIMEOUT_ERROR
        End If

        If eCode = AsciiProtocol.eCODE.SUCCESS Then
          Thread.Sleep(20)
          Errors = 0
        Else
          Thread.Sleep(200)
          Errors += 1
          ' On failure, decrementing loop1 makes Next repeat the same step. Errors resets on any
          ' success, so only three consecutive failures of one step abort the loop. For example,
          ' FAIL, FAIL, OK, FAIL continues, but FAIL, FAIL, FAIL exits with a non-success eCode.
          loop1 -= 1
        End If

        If Errors = 3 Then
          Exit For
        End If
      Next

      ' eCode still holds the last step's result, so it is SUCCESS only if the loop completed
      ' rather than stopping after three errors.
      If eCode = AsciiProtocol.eCODE.SUCCESS Then
        ThreadWorker.ReportProgress(1)

        ' ReadTimerTick is attached only for the long sensor-data read and detached straight after
        ' it, so progress events from other reads do not reach it.
        AddHandler Device.ReadDataProgress, AddressOf ReadTimerTick

        '
        ' This read command reads out the adjust and aquire values of the HygroClip
        '   Aquire values are only the last two aquire points
        '   Adjust values are all values.
        '
        eCode = Device.Read(Device.SensorData)

        RemoveHandler Device.ReadDataProgress, AddressOf ReadTimerTick

        If eCode = AsciiProtocol.eCODE.SUCCESS Then
          ThreadWorker.ReportProgress(2)
        Else
          ThreadWorker.ReportProgress(99)
          Exit Sub
        End If

        '
        ' Auslesen der Gerätekommandos wie Feuchte, Temperaturmessung, Simulation.
        '
        While Not (ThreadWorker.CancellationPending)
          ' EndTime starts at the default date, so the first pass polls at once; after that, one
          ' poll happens every five seconds. The 200 ms sleep limits how long a cancellation
          ' request waits.
          If Now > EndTime Then
            ' The panel shown on the right selects what is polled: measurement for the adjust and
            ' new-sensor pages, the test command for the simulation page, and nothing for any
            ' other page.
            If SplitContainer1.Panel2.Tag = "pnlHumiAdjust" Or SplitContainer1.Panel2.Tag = "pnlTempAdjust" Or SplitContainer1.Panel2.Tag = "pnlNewSensor" Then
              Device.Read(Device.Measure)
              ThreadWorker.ReportProgress(3)
            ElseIf SplitContainer1.Panel2.Tag = "pnlSimulation" Then
              Device.Test.TestNumber = 10  ' 10 Abruf der TP100

              If Device.TestCommand(Device.Test, 0) = AsciiProtocol.eCODE.SUCCESS Then
                ThreadWorker.ReportProgress(4)
              End If
            End If

            EndTime = Now.AddSeconds(5)
          End If
          System.Threading.Thread.Sleep(200) ' Warten bis zum nächsten Start.
        End While
      Else
        ThreadWorker.ReportProgress(99)
      End If
    Catch ex As Exception
      Event_Logg(ex.Message, ex.StackTrace)
      ThreadWorker.ReportProgress(99)
    End Try
  End Sub

  ''' <summary>
  ''' Raised on the form's thread for each ReportProgress code from DoWork, so all control updates
  ''' for the worker's stages happen here.
  ''' </summary>
  Protected Overridable Sub backgroundWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles ThreadWorker.ProgressChanged
    Try
      '
      ' Kennzeichnung, das die Grundkommandos ausgelesen wurden.
      '
      If e.ProgressPercentage = 1 Then
        CommunicationStatus = eStatus.Success

        ' Like the PT100 path, these flags are only switched on, never off.
        If Device.Measure.Probe(0).TempUnit.Trim.EndsWith("F") Then IsFarenheit = True
        If Device.MFG.AwUnit Then IsAwUnit = True

        ' A missing temperature removes tree node 1 before a missing humidity removes node 0. In
        ' the other order, removing node 0 first would shift the temperature node down to index 0.
        If Single.IsNaN(Device.Measure.Probe(0).Temp) Then
          TreeView1.Nodes.Item(1).Remove()
          TemperaturToolStripMenuItem.Visible = False
          pnlTempSim.Visible = False
        End If

        If Single.IsNaN(Device.Measure.Probe(0).Humi) Then
          TreeView1.Nodes.Item(0).Remove()
          FeuchteToolStripMenuItem.Visible = False
          pnlHumiSim.Visible = False
        End If

        ' Devices with ID char "F" and device ID &H14 hide the SQ simulation model and use a
        ' different info-panel background.
        If Device.MFG.IDChar = "F"c AndAlso Device.MFG.DeviceID = &H14 Then HideSQSimModel()

        If (Device.MFG.IDChar = "F"c AndAlso Device.MFG.DeviceID = &H14) Then
          Dim bm As New Bitmap(510, 300, System.Drawing.Imaging.PixelFormat.Format32bppPArgb)
          Dim gr As Graphics = Graphics.FromImage(bm)
          gr.InterpolationMode = InterpolationMode.NearestNeighbor
          gr.DrawImage(Bitmap.FromFile(AppDirectory & "/picture/picSYS1h2.bmp"), New Rectangle(0, 0, 510, 300))
          pnlTempInfo.BackgroundImage = bm
          pnlHumiInfo.BackgroundImage = bm
        End If

        'Zeigt die Feuchte-, Temperatur und Tabwerte an. Keine neuen Werte, aber die Daten kommen direct von die einzelne Property. So ist der Zugriff schneller
        MeasurementBindingSource.DataSource = Device.Measure
        ' Mono drops the designer's DataMember "Probe" while the measurement source holds only its
        ' type; set again, the probe labels follow Measure.Probe(0).
        ProbeBindingSource.DataMember = "Probe"
        StatusInfoBindingSource.DataSource = Device.StatusInfo
        DeviceWriteDatesBindingSource.DataSource = Device.FDAInfo
        SimulationBindingSource.DataSource = InternalSimulation
        InternalValuesBindingSource.DataSource = InternalReadout

        ' CopyFDA must run before ShowFDAInfo so that OldFDAInfo keeps the values as read,
        ' independent of later edits to Device.FDAInfo.
        CopyFDA()
        ShowFDAInfo()
        ShowHumiRef()
        ' the first adjust page, whose current value the worker reads (Mono selects no node itself)
        TreeView1.SelectedNode = TreeView1.Nodes(0).Nodes(0)
        '
        ' Kennzeichnung, das die Sensordaten ausgelesen wurden.
        '
      ElseIf e.ProgressPercentage = 2 Then
        pbProgress.Visible = False
        ShowHumiGraph()
        ShowHumiPoints()
        ShowTempPoints()

        ' The PT100 coefficients are shown in scientific notation with four decimals, e.g.
        ' 0.0039083 becomes "3.9083e-03".
        txbKoeffizientA.Text = Format(Device.SensorData.PT100Koefficients(0), "0.0000e-00")
        txbKoeffizientB.Text = Format(Device.SensorData.PT100Koefficients(1), "0.0000e-00")
        txbKoeffizientC.Text = Format(Device.SensorData.PT100Koefficients(2), "0.0000e-00")

        lblVersion.Text = Device.SensorData.Version

        lblStatus.Text = LNG("$002OK")
        ' Completed, set after the sensor data arrive, differs from the Success set at code 1.
        CommunicationStatus = eStatus.Completed
        UpdateMeasurementChart()

        Timer2.Enabled = True

        '
        ' Kennzeichnung, das die Werte oben im Menübaum aktualisiert werden sollen.
        '
      ElseIf e.ProgressPercentage = 3 Then
        ' Code 3 only refreshes the existing bindings, because DoWork has already updated
        ' Device.Measure in place.
        MeasurementBindingSource.ResetBindings(False)
        '
        ' Kennzeichnung, das der Simulation Wert aktualisiert werden soll.
        '
      ElseIf e.ProgressPercentage = 4 Then
        UpdateSimulation()
      Else
        ' Code 99, and any unexpected code, marks the communication as failed.
        pbProgress.Visible = False
        CommunicationStatus = eStatus.Failed
        lblStatus.Text = LNG("$006Lesefehler")
      End If
    Catch ex As Exception
      Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' Makes a deep copy of Device.FDAInfo through a binary-serialization round trip, so OldFDAInfo
  ''' shares no objects with the live data.
  ''' </summary>
  Protected Sub CopyFDA()
    Dim ms As New System.IO.MemoryStream(5000)
    Dim formatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

    Try
      formatter.Serialize(ms, Device.FDAInfo)
      ms.Seek(0, SeekOrigin.Begin)

      OldFDAInfo = New HygroClip.DeviceFDAInfo
      OldFDAInfo = DirectCast(formatter.Deserialize(ms), HygroClip.DeviceFDAInfo)
      ms.Close()
    Catch ex As Exception
      Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' Fills the FDA labels from Device.FDAInfo and uses IsAwUnit and IsFarenheit, so it must run
  ''' after code 1 has set those flags.
  ''' </summary>
  Protected Overridable Sub ShowFDAInfo()
    Dim ValueStr As String
    Try
      Dim loop1 As Integer
      Dim end1 As Integer

      If Device.FDAInfo.OriginalHumiCount = 0 Then
        lblOriginalHumiPoints.Visible = False
        Label2.Visible = False
        Label26.Visible = False
        lblOriginalTempKomp.Visible = False
        Label93.Visible = False
      Else
        lblOriginalHumiPoints.Visible = True
        Label2.Visible = True
        Label26.Visible = True
        ' Humidity lists show at most five points. With OriginalHumiCount = 7, indices 0 to 4 are
        ' shown and " ..." is appended; the hover handlers then show the full list.
        end1 = Min(Device.FDAInfo.OriginalHumiCount - 1, 4)
        For loop1 = 0 To end1
          If IsAwUnit Then
            ' Each entry is prefixed with ", " and the first prefix is removed afterwards. In Aw
            ' mode the value is divided by 100: points 35 and 80 give "0.350Aw, 0.800Aw";
            ' otherwise "35.0%, 80.0%".
            ValueStr &= ", " & Format(Device.FDAInfo.OriginalHumiPoints(loop1) / 100, "0.000") & "Aw"
          Else
            ValueStr &= ", " & Format(Device.FDAInfo.OriginalHumiPoints(loop1), "0.0") & "%"
          End If
        Next loop1

        If Device.FDAInfo.OriginalHumiCount > 5 Then
          AddHandler lblOriginalHumiPoints.MouseEnter, AddressOf lblOriginalHumiPoints_MouseEnter
          AddHandler lblOriginalHumiPoints.MouseLeave, AddressOf lblOriginalHumiPoints_MouseLeave

          ValueStr &= " ..."
        End If

        lblOriginalHumiPoints.Text = ValueStr.Remove(0, 2)

        ' Original temperature compensation points are listed only when there are at least two.
        If Device.FDAInfo.OriginalTempKompCount >= 2 Then
          Label93.Visible = True
          lblOriginalTempKomp.Visible = True
          ValueStr = ""
          end1 = Device.FDAInfo.OriginalTempKompCount - 1
          For loop1 = 0 To end1
            If IsFarenheit = True Then
              ' Converts Celsius to Fahrenheit as C*1.8+32, e.g. 25 becomes "77.00°F"; the
              ' trailing ", " is cut off afterwards.
              ValueStr &= Format(Device.FDAInfo.OriginalTempKompPoints(loop1) * 1.8 + 32, "0.00") & "°F, "
            Else
              ValueStr &= Device.FDAInfo.OriginalTempKompPoints(loop1) & "°C, "
            End If
          Next loop1
          lblOriginalTempKomp.Text = ValueStr.Remove(ValueStr.Length - 2)
        Else
          lblOriginalTempKomp.Visible = False
          Label93.Visible = False
        End If
      End If

      ValueStr = ""
      ' With HumiAdjustCount = 0, end1 is -1 and the loop does not run; the count check below then
      ' clears the label instead of removing characters from an empty string.
      end1 = Min(Device.FDAInfo.HumiAdjustCount - 1, 4)
      For loop1 = 0 To end1
        If IsAwUnit Then
          ValueStr &= ", " & Format(Device.FDAInfo.HumiAdjustPoints(loop1) / 100, "0.000") & "Aw"
        Else
          ValueStr &= ", " & Format(Device.FDAInfo.HumiAdjustPoints(loop1), "0.0") & "%"
        End If
      Next loop1
      If Device.FDAInfo.HumiAdjustCount > 5 Then
        AddHandler lblHumiAdjustPoints.MouseEnter, AddressOf lblHumiAdjustPoints_MouseEnter
        AddHandler lblHumiAdjustPoints.MouseLeave, AddressOf lblHumiAdjustPoints_MouseLeave

        ValueStr &= " ..."
      End If
      If Device.FDAInfo.HumiAdjustCount > 0 Then
        lblHumiAdjustPoints.Text = ValueStr.Remove(0, 2)
        lblHumiNa.Visible = False

        Label11.Visible = True
        Label21.Visible = True

        ' An adjust date of 1 January 2000 is treated as having no real date: the date label is
        ' hidden and the localized "NV" text is shown instead.
        If Device.FDAInfo.HumiAdjustDate = #01/01/2000# Then
          Label21.Visible = False
          lblHumiNa.Text = LNG("$260NV")
          lblHumiNa.Visible = True
        End If
      Else
        lblHumiAdjustPoints.Text = ""
        lblHumiNa.Visible = False

        Label11.Visible = False
        Label21.Visible = False
      End If

      If Device.FDAInfo.OriginalTempCount = 0 Then
        Label59.Visible = False
        Label60.Visible = False
        lblOriginalTempPoints.Visible = False
      Else
        Label59.Visible = True
        Label60.Visible = True
        lblOriginalTempPoints.Visible = True

        ValueStr = ""
        end1 = Device.FDAInfo.OriginalTempCount - 1
        For loop1 = 0 To end1
          If IsFarenheit = True Then
            ValueStr &= Format(Device.FDAInfo.OriginalTempPoints(loop1) * 1.8 + 32, "0.00") & "°F, "
          Else
            ValueStr &= Device.FDAInfo.OriginalTempPoints(loop1) & "°C, "
          End If
        Next loop1
        lblOriginalTempPoints.Text = ValueStr.Remove(ValueStr.Length - 2)
      End If

      ValueStr = ""
      ' Unlike the humidity lists, temperature adjust points are not capped at five.
      end1 = Device.FDAInfo.TempAdjustCount - 1
      For loop1 = 0 To end1
        If IsFarenheit Then
          ValueStr &= Format(Device.FDAInfo.TempAdjustPoints(loop1) * 1.8 + 32, "0.00") & "°F, "
        Else
          ValueStr &= Device.FDAInfo.TempAdjustPoints(loop1) & "°C, "
        End If
      Next loop1
      If Device.FDAInfo.TempAdjustCount > 0 Then
        lblTempAdjustPoints.Text = ValueStr.Remove(ValueStr.Length - 2)
        lblTempNa.Visible = False

        lblTempAdjDate.Visible = True
        lblTempAdjID.Visible = True

        If Device.FDAInfo.TempAdjustDate = #01/01/2000# Then
          lblTempAdjDate.Visible = False
          lblTempNa.Text = LNG("$260NV")
          lblTempNa.Visible = True
        End If
      Else
        lblTempAdjustPoints.Text = ""
        lblTempNa.Visible = False

        lblTempAdjDate.Visible = False
        lblTempAdjID.Visible = False
      End If

      ' Refreshes the bound date labels from the updated FDA data.
      DeviceWriteDatesBindingSource.ResetBindings(False)
    Catch ex As Exception
      Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' On the first call only, a 10 ms tooltip is shown before the 3 s one; the Static flag keeps
  ''' this state for the lifetime of the process.
  ''' </summary>
  Protected Sub ShowToolTip(ByVal Text As String, ByVal Position As Control)
    Static FirstOpen As Boolean = False
    Try
      If FirstOpen = False Then
        ToolTip1.Show(Text, Position, 10)
        FirstOpen = True
      End If

      ToolTip1.Show(Text, Position, 3000)
    Catch ex As Exception
      Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

End Class
