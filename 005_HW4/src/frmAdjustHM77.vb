' Drives the adjustment screen for an HM77 device on top of the base form frmAdjust2, which keeps
' a second device object, Device, for status, humidity and sensor data. A background worker reads
' both devices, reports progress codes that the UI-thread handler turns into views, and then polls
' measurements every five seconds while an adjust panel is shown. The link and menu handlers in
' this class collect up to two temperature reference points, write them to the HM77, compute or
' reset the PT100 coefficients and log each adjustment in the FDA record. Snapshots of both FDA
' records, taken after the first read, supply the "old adjustment" section of the printed report.
Option Explicit On
Option Strict Off

Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary


Public Class frmAdjustHM77
    Inherits frmAdjust2

  ''' <summary>
  ''' HM77 instance created in the worker; every temperature read, write and coefficient calculation
  ''' in this form goes through it.
  ''' </summary>
  Private WithEvents HMDevice As IxlaVia.HM77
  ''' <summary>
  ''' Password block read from the HM77 during start-up and handed to the base form as
  ''' DevicePassword.
  ''' </summary>
  Private HM77Password As IxlaVia.HM77.HM77Password
  ''' <summary>
  ''' Deep copy of the HM77 FDA record taken once after the first read; the report prints it as the
  ''' state before this session's adjustments.
  ''' </summary>
  Private OldTempFDA As IxlaVia.HM77.HM77FDAInfo
  ''' <summary>
  ''' Result flag of tsmResetTemp_Click, cleared at its start and set only after a successful reset;
  ''' llGewichtenTemp_LinkClicked reads it after calling that handler.
  ''' </summary>
  Private ResetTempDone As Boolean

  ''' <summary>
  ''' Parameterless constructor; only rewires the base form's handlers through Init.
  ''' </summary>
  Public Sub New()

    Call Init()

  End Sub

  ''' <summary>
  ''' Builds the base form for the given unit index before rewiring, so the controls Init touches
  ''' already exist.
  ''' </summary>
  Public Sub New(ByVal index As Integer)
    MyBase.new(index)

    Call Init()

  End Sub

  ''' <summary>
  ''' Detaches the base form's handlers for the temperature links and menu items, so that only this
  ''' class's Handles-bound versions run when they are clicked; without this each click would also
  ''' run the base form's handler.
  ''' </summary>
  Private Sub Init()
    RemoveHandler llTempAquire.LinkClicked, AddressOf MyBase.llTempAquire_LinkClicked
    RemoveHandler llAdjustTemp.LinkClicked, AddressOf MyBase.llAdjustTemp_LinkClicked
    RemoveHandler tsmResetTemp.Click, AddressOf MyBase.tsmResetTemp_Click
    RemoveHandler llTempCalibrate.LinkClicked, AddressOf llTempCalibrate_LinkClicked
    RemoveHandler tsmDeleteTemp.Click, AddressOf MyBase.tsmDeleteTemp_Click
    RemoveHandler llGewichtenTemp.LinkClicked, AddressOf MyBase.llGewichtenTemp_LinkClicked
    RemoveHandler llWriteTempCoeff.LinkClicked, AddressOf MyBase.llWriteTempCoeff_LinkClicked
    RemoveHandler cmDeleteItem.Click, AddressOf MyBase.cmDeleteItem_Click
    ' Drops the third top-level tree node; the worker's first progress report may later remove
    ' nodes 1 and 0, which relies on this one already being gone.
    Me.TreeView1.Nodes.Item(2).Remove()
    Me.AwReferenzToolStripMenuItem.Visible = False
  End Sub

  ''' <summary>
  ''' Fills the connection settings of a device from the INI entry at IniIndex; errors are logged,
  ''' not thrown, so the device may be left partly configured.
  ''' </summary>
  Public Overloads Sub SetPortSettings(ByVal IniIndex As Integer, ByRef DeviceRef As IxlaVia.DeviceBase)
    Try
      DeviceRef.Address = CInt(IniFile.StrUnit(IniIndex).byUnitAddress)
      ' An empty unit interface address means the unit is reached as a slave through the master
      ' interface; otherwise its own interface is used directly.
      If (IniFile.StrUnit(IniIndex).sUnitInterfaceAdr = "") Then
        DeviceRef.Slave = True
        ' Interface codes 0, 1 and 2 map to COM, USB and TCP; any other code leaves PortType as it
        ' was.
        If (IniFile.StrUnit(IniIndex).iMasterInterface = 0) Then DeviceRef.PortType = IxlaVia.Communication.ePortType.COM
        If (IniFile.StrUnit(IniIndex).iMasterInterface = 1) Then DeviceRef.PortType = IxlaVia.Communication.ePortType.USB
        If (IniFile.StrUnit(IniIndex).iMasterInterface = 2) Then DeviceRef.PortType = IxlaVia.Communication.ePortType.TCP
        DeviceRef.PortAddress = IniFile.StrUnit(IniIndex).sMasterInterfaceAdr
      Else
        DeviceRef.Slave = False
        If (IniFile.StrUnit(IniIndex).iUnitInterface = 0) Then DeviceRef.PortType = IxlaVia.Communication.ePortType.COM
        If (IniFile.StrUnit(IniIndex).iUnitInterface = 1) Then DeviceRef.PortType = IxlaVia.Communication.ePortType.USB
        If (IniFile.StrUnit(IniIndex).iUnitInterface = 2) Then DeviceRef.PortType = IxlaVia.Communication.ePortType.TCP
        DeviceRef.PortAddress = IniFile.StrUnit(IniIndex).sUnitInterfaceAdr
      End If
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try

  End Sub

  ''' <summary>
  ''' Worker-thread routine: configures both devices, reads their data blocks with retries, then
  ''' loops until cancellation, refreshing measurements for the UI. Results reach the form only
  ''' through ReportProgress codes: 1 after the initial reads, 2 after sensor data, 3 after a
  ''' measurement refresh and 99 on failure.
  ''' </summary>
  Protected Overrides Sub backgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
    Dim Code As IxlaVia.AsciiProtocol.eCODE
    Dim TimeOutCode As Date
    Dim Retry As Integer
    Dim i As Integer

    Try
      ' Device (base form object) and HMDevice are set up from the same INI entry; HMDevice gets
      ' fresh acquisition and password blocks that the base form's fields TempAquire and
      ' DevicePassword are then pointed at.
      Call SetRoPCBPortSettings(INI_Index, Device)
      HMDevice = New IxlaVia.HM77(IniFile.StrUnit(INI_Index).sUnitID)
      Call SetPortSettings(INI_Index, HMDevice)
      HMDevice.TempAcquire = New IxlaVia.HM77.HM77TempAquire
      TempAquire = HMDevice.TempAcquire
      HM77Password = New IxlaVia.HM77.HM77Password()
      DevicePassword = HM77Password

      ' Eight reads run in fixed order; a failed step repeats itself, so the loop ends either
      ' after step 7 succeeds or after three failures in a row.
      For i = 0 To 7
        Select Case i
          Case 0 : Code = Device.Read(Device.StatusInfo)
          Case 1 : Code = Device.Read(Device.FDAInfo)
          Case 2 : Code = HMDevice.Read(HMDevice.TempAcquire)
          Case 3 : Code = HMDevice.Read(HMDevice.Measure)
          Case 4 : Code = HMDevice.Read(HMDevice.FDAInfo)
          Case 5 : Code = HMDevice.Read(HM77Password)
          Case 6 : Code = HMDevice.Read(HMDevice.Coefficients)
          Case 7 : Code = Device.Read(Device.Measure)
        End Select
        ' Step 3 counts as failed when the probe reports neither humidity nor temperature, so a
        ' unit with no usable probe values is retried like a communication error.
        If (i = 3 AndAlso Single.IsNaN(HMDevice.Measure.Probe(0).Humi) And Single.IsNaN(HMDevice.Measure.Probe(0).Temp)) Then
          Code = IxlaVia.AsciiProtocol.eCODE.DATA_ERROR
        End If
        ' Success waits 20 ms and clears the retry count; failure waits 200 ms and decrements i so
        ' the Next brings the same step back.
        If (Code = IxlaVia.AsciiProtocol.eCODE.SUCCESS) Then
          Call System.Threading.Thread.Sleep(20)
          Retry = 0
        Else
          Call System.Threading.Thread.Sleep(200)
          Retry += 1
          i -= 1
        End If
        ' Example: step 4 failing three consecutive times leaves Code at a failure value, exits
        ' here and leads to progress code 99 below.
        If (Retry = 3) Then Exit For
      Next i

      ' Code holds the result of the last read attempted, so it is SUCCESS only when all eight
      ' steps completed.
      If (Code = IxlaVia.AsciiProtocol.eCODE.SUCCESS) Then
        Me.ThreadWorker.ReportProgress(1)
        ' ReadTimerTick is attached only for the duration of the SensorData read and detached
        ' right after, so later reads do not raise it.
        AddHandler Device.ReadDataProgress, AddressOf ReadTimerTick
        Code = Device.Read(Device.SensorData)
        RemoveHandler Device.ReadDataProgress, AddressOf ReadTimerTick
        If (Code = IxlaVia.AsciiProtocol.eCODE.SUCCESS) Then
          Me.ThreadWorker.ReportProgress(2)
        Else
          Me.ThreadWorker.ReportProgress(99)
          Exit Sub
        End If
        ' Polling loop. TimeOutCode starts at the Date default (the minimum date), so the first
        ' pass reads at once and later passes every five seconds; the 200 ms sleep keeps a cancel
        ' request answered within about that time.
        Do While Me.ThreadWorker.CancellationPending = False

          'check if sensor data are requested and send it to progresschanged
          If (Now > TimeOutCode) Then
            ' Measurements are read only while one of these adjust panels is shown, identified by
            ' the Tag string of the right split panel; progress code 3 makes the UI rebind them.
            If (SplitContainer1.Panel2.Tag = "pnlTempAdjust" Or SplitContainer1.Panel2.Tag = "pnlHumiAdjust" Or SplitContainer1.Panel2.Tag = "pnlNewSensor") Then
              HMDevice.Read(HMDevice.Measure)
              Me.ThreadWorker.ReportProgress(3)
            End If
            ' The base device's measurement is also read on the humidity and new-sensor panels,
            ' not on the temperature panel.
            If (SplitContainer1.Panel2.Tag = "pnlHumiAdjust" Or SplitContainer1.Panel2.Tag = "pnlNewSensor") Then
              Code = Device.Read(Device.Measure)
            End If
            TimeOutCode = Now.AddSeconds(5)
          End If
          System.Threading.Thread.Sleep(200)
        Loop
      Else
        Me.ThreadWorker.ReportProgress(99)
      End If
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
      Me.ThreadWorker.ReportProgress(99)
    End Try
  End Sub

  ''' <summary>
  ''' Runs the UI work for each progress code from the worker: 1 builds the views from the first
  ''' reads, 2 finishes after sensor data, 3 refreshes measurements, 4 refreshes simulation and any
  ''' other code shows a read failure.
  ''' </summary>
  Protected Overrides Sub backgroundWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs)
    Try
      If (e.ProgressPercentage = 1) Then
        Me.CommunicationStatus = MyBaseForm.eStatus.Success
        ' A temperature unit ending in "F" switches the whole form to Fahrenheit display and
        ' conversion; the flag is only ever set here, never cleared.
        If (Me.HMDevice.Measure.Probe(0).TempUnit.Trim.EndsWith("F")) Then IsFarenheit = True
        'Temp
        If (Single.IsNaN(Me.HMDevice.Measure.Probe(0).Temp)) Then
          ' A NaN temperature hides the temperature branch. Node 1 is removed before node 0 so
          ' that removing humidity next still finds it at index 0.
          Me.TreeView1.Nodes.Item(1).Remove()
          Me.TemperaturToolStripMenuItem.Visible = False
          Me.pnlTempSim.Visible = False
        End If

        'FT ?
        If (Single.IsNaN(Me.HMDevice.Measure.Probe(0).Humi)) Then
          Me.TreeView1.Nodes.Item(0).Remove()
          Me.FeuchteToolStripMenuItem.Visible = False
          Me.pnlHumiSim.Visible = False
        End If

        ' Coefficients are shown in exponent notation, which is the form
        ' llWriteTempCoeff_LinkClicked later reads back and validates.
        Me.txbKoeffizientA.Text = Format(Me.HMDevice.Coefficients.PT100(0), "0.0000e-00")
        Me.txbKoeffizientB.Text = Format(Me.HMDevice.Coefficients.PT100(1), "0.0000e-00")
        Me.txbKoeffizientC.Text = Format(Me.HMDevice.Coefficients.PT100(2), "0.0000e-00")

        ' Binding the HM77 measurement object lets progress code 3 refresh the displayed values
        ' with ResetBindings alone.
        Me.MeasurementBindingSource.DataSource = Me.HMDevice.Measure
        ' as in frmAdjust2: Mono drops the designer's DataMember "Probe" until it is set again
        Me.ProbeBindingSource.DataMember = "Probe"
        Me.StatusInfoBindingSource.DataSource = Me.Device.StatusInfo
        Me.DeviceWriteDatesBindingSource.DataSource = Me.Device.FDAInfo
        Me.SimulationBindingSource.DataSource = Me.InternalSimulation
        Me.InternalValuesBindingSource.DataSource = Me.InternalReadout
        ' Both FDA snapshots are taken here, before any adjustment in this session, so the report
        ' can show the previous state.
        Call CopyFDA()
        Call CopyTempFDA()
        Call ShowFDAInfo()
        Call ShowHumiRef()
        ' as frmAdjust2: the first adjust page, whose current value the worker reads
        Me.TreeView1.SelectedNode = Me.TreeView1.Nodes(0).Nodes(0)

      ElseIf (e.ProgressPercentage = 2) Then
        Me.pbProgress.Visible = False
        Call ShowHumiGraph()
        Call ShowHumiPoints()
        Call ShowTempPoints()
        Me.lblVersion.Text = Me.Device.SensorData.Version
        Me.lblStatus.Text = LNG("$002OK")
        Me.CommunicationStatus = MyBaseForm.eStatus.Completed
      ElseIf (e.ProgressPercentage = 3) Then
        Me.MeasurementBindingSource.ResetBindings(False)
      ElseIf (e.ProgressPercentage = 4) Then
        Call UpdateSimulation()
      Else
        ' Any unrecognised code, including 99, ends in the failed state with a read-error message.
        Me.pbProgress.Visible = False
        Me.CommunicationStatus = MyBaseForm.eStatus.Failed
        Me.lblStatus.Text = LNG("$006Lesefehler")
      End If
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub


  ''' <summary>
  ''' Fills the FDA history labels: humidity original and user points from Device.FDAInfo,
  ''' temperature original and user points from HMDevice.FDAInfo, with temperatures converted when
  ''' IsFarenheit is set. Called after the first read and again after each adjustment or reset.
  ''' </summary>
  Protected Overrides Sub ShowFDAInfo()
    Dim sText As String
    Dim i, iMaxCount As Integer

    ' sText starts as Nothing, which VB concatenation treats as an empty string, so the first "&="
    ' needs no initialisation.
    Try
      'Feuchtejsutierung
      'original
      If (Device.FDAInfo.OriginalHumiCount = 0) Then
        Me.lblOriginalHumiPoints.Visible = False
        Me.Label2.Visible = False
        Me.Label26.Visible = False
        Me.lblOriginalTempKomp.Visible = False
        Me.Label93.Visible = False
      Else
        Me.lblOriginalHumiPoints.Visible = True
        Me.Label2.Visible = True
        Me.Label26.Visible = True
        ' At most five points are listed (indices 0 to 4). Example: three points 10, 35 and 80
        ' build ", 10.0%, 35.0%, 80.0%".
        iMaxCount = Math.Min(Device.FDAInfo.OriginalHumiCount - 1, 4)
        For i = 0 To iMaxCount
          sText &= ", " & Format(Me.Device.FDAInfo.OriginalHumiPoints(i), "0.0") & "%"
        Next
        ' More than five points adds " ..." and hover handlers; removing before adding keeps one
        ' subscription each even though this method runs repeatedly.
        If (Device.FDAInfo.OriginalHumiCount > 5) Then
          RemoveHandler Me.lblOriginalHumiPoints.MouseEnter, AddressOf Me.lblOriginalHumiPoints_MouseEnter
          RemoveHandler Me.lblOriginalHumiPoints.MouseLeave, AddressOf Me.lblOriginalHumiPoints_MouseLeave
          AddHandler Me.lblOriginalHumiPoints.MouseEnter, AddressOf Me.lblOriginalHumiPoints_MouseEnter
          AddHandler Me.lblOriginalHumiPoints.MouseLeave, AddressOf Me.lblOriginalHumiPoints_MouseLeave
          sText &= " ..."
        End If
        ' Strips the leading ", " so the example becomes "10.0%, 35.0%, 80.0%"; the branch is
        ' reached only with at least one point, so the string is never empty here.
        lblOriginalHumiPoints.Text = sText.Remove(0, 2)

        'original temp
        If (Device.FDAInfo.OriginalTempKompCount >= 2) Then 'Kompensation einer anderen Temperatur
          Me.Label93.Visible = True
          Me.lblOriginalTempKomp.Visible = True
          sText = ""
          iMaxCount = Device.FDAInfo.OriginalTempKompCount - 1
          For i = 0 To iMaxCount
            If (Me.IsFarenheit) Then
              ' Stored values are Celsius; Fahrenheit display uses F = C * 1.8 + 32, so 25 becomes
              ' "77.00°F".
              sText &= Format((Device.FDAInfo.OriginalTempKompPoints(i) * 1.8 + 32), "0.00") & "°F, "
            Else
              sText &= Device.FDAInfo.OriginalTempKompPoints(i) & "°C, "
            End If
          Next i
          ' Removes the trailing ", " after the last point.
          Me.lblOriginalTempKomp.Text = sText.Remove(sText.Length - 2)
        Else
          Me.lblOriginalTempKomp.Visible = False
          Me.Label93.Visible = False
        End If
      End If


      'user
      sText = ""
      ' With a count of zero the loop runs from 0 to -1 and adds nothing; the Remove below is
      ' guarded by the count check.
      iMaxCount = Math.Min(Device.FDAInfo.HumiAdjustCount - 1, 4)
      For i = 0 To iMaxCount
        sText &= ", " & Format(Me.Device.FDAInfo.HumiAdjustPoints(i), "0.0") & "%"
      Next i
      ' Same five-point cap and hover hooking as the original humidity list.
      If (Device.FDAInfo.HumiAdjustCount > 5) Then
        RemoveHandler Me.lblHumiAdjustPoints.MouseEnter, AddressOf Me.lblHumiAdjustPoints_MouseEnter
        RemoveHandler Me.lblHumiAdjustPoints.MouseLeave, AddressOf Me.lblHumiAdjustPoints_MouseLeave
        AddHandler Me.lblHumiAdjustPoints.MouseEnter, AddressOf Me.lblHumiAdjustPoints_MouseEnter
        AddHandler Me.lblHumiAdjustPoints.MouseLeave, AddressOf Me.lblHumiAdjustPoints_MouseLeave
        sText &= " ..."
      End If
      If (Device.FDAInfo.HumiAdjustCount > 0) Then
        Me.lblHumiAdjustPoints.Text = sText.Remove(0, 2)
        Me.lblHumiNa.Visible = False
        Me.Label11.Visible = True
        Me.Label21.Visible = True
        ' A stored date equal to this fixed literal hides the date label and shows the localized
        ' not-available text instead.
        If (Me.Device.FDAInfo.HumiAdjustDate = #1/1/2000#) Then
          Me.Label21.Visible = False
          Me.lblHumiNa.Text = LNG("$260NV") 'n/v
          Me.lblHumiNa.Visible = True
        End If
      Else
        Me.lblHumiAdjustPoints.Text = ""
        Me.lblHumiNa.Visible = False
        Me.Label11.Visible = False
        Me.Label21.Visible = False
      End If

      'temp
      ' Mono leaves a cleared binding hooked to the source and to the label's handle, so a reset
      ' or the label's first showing would write the HygroClip's values over the HM77's: it is
      ' told never to write before it is cleared.
      For Each Lbl As Label In New Label() {Me.Label60, Me.Label59, Me.lblTempAdjDate, Me.lblTempAdjID}
        ' The mode is changed on each binding before Clear so the cleared bindings cannot push
        ' values into these labels afterwards.
        For Each Bound As Binding In Lbl.DataBindings
          Bound.ControlUpdateMode = ControlUpdateMode.Never
        Next
        Lbl.DataBindings.Clear()
      Next

      'original temp
      If (HMDevice.FDAInfo.OriginalTempCount = 0) Then
        ' No original temperature points: hide the ID, date and point labels rather than showing
        ' stale text.
        Me.Label59.Visible = False
        Me.Label60.Visible = False
        Me.lblOriginalTempPoints.Visible = False
      Else
        Me.Label59.Visible = True
        Me.Label59.Text = Format(HMDevice.FDAInfo.OriginalTempID, "00000000")
        Me.Label60.Visible = True
        Me.Label60.Text = HMDevice.FDAInfo.OriginalTempDate.ToString
        Me.lblOriginalTempPoints.Visible = True
        sText = ""
        ' Lists every original point without a cap, unlike the five-point humidity lists.
        For i = 0 To HMDevice.FDAInfo.OriginalTempCount - 1
          If (Me.IsFarenheit) Then
            sText &= Format((HMDevice.FDAInfo.OriginalTempPoints(i) * 1.8 + 32), "0.00") & "°F, "
          Else
            sText &= HMDevice.FDAInfo.OriginalTempPoints(i) & "°C, "
          End If
        Next i
        Me.lblOriginalTempPoints.Text = sText.Remove(sText.Length - 2)
      End If

      'user
      sText = ""
      ' The user point string is built first; it is used only when the count is positive, so the
      ' Remove below never sees an empty string.
      For i = 0 To HMDevice.FDAInfo.TempAdjustCount - 1
        If (Me.IsFarenheit) Then
          sText &= Format((HMDevice.FDAInfo.TempAdjustPoints(i) * 1.8 + 32), "0.00") & "°F, "
        Else
          sText &= HMDevice.FDAInfo.TempAdjustPoints(i) & "°C, "
        End If
      Next
      ' ID is shown as eight digits, zero-padded.
      If (HMDevice.FDAInfo.TempAdjustCount > 0) Then
        Me.lblTempAdjDate.Text = HMDevice.FDAInfo.TempAdjustDate.ToString
        Me.lblTempAdjID.Text = Format(HMDevice.FDAInfo.TempAdjustID, "00000000")
        Me.lblTempAdjustPoints.Text = sText.Remove(sText.Length - 2)
        Me.lblTempNa.Visible = False
        Me.lblTempAdjDate.Visible = True
        Me.lblTempAdjID.Visible = True
        If (Me.HMDevice.FDAInfo.TempAdjustDate = #1/1/2000#) Then
          Me.lblTempAdjDate.Visible = False
          Me.lblTempNa.Text = LNG("$260NV")
          Me.lblTempNa.Visible = True
        End If
      Else
        Me.lblTempAdjustPoints.Text = ""
        Me.lblTempNa.Visible = False
        Me.lblTempAdjDate.Visible = False
        Me.lblTempAdjID.Visible = False
      End If
      ' Refreshes controls still bound to the base device's FDA record after the manual label
      ' updates above.
      Me.DeviceWriteDatesBindingSource.ResetBindings(False)
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' Applies the acquired temperature points: one point is sent to the device as an adjust command,
  ''' two points are turned into new coefficients locally. On success the FDA record is updated and
  ''' the acquired points are cleared.
  ''' </summary>
  Private Sub llAdjustTemp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llAdjustTemp.LinkClicked
    Dim Code As IxlaVia.AsciiProtocol.eCODE

    Try
      ' Write protection is checked before anything is sent; a refusal ends the handler silently.
      If (Not Me.CheckWriteProtection) Then Exit Sub
      If (CInt(Me.HMDevice.TempAcquire.AquireCount) = 0) Then
        Call Me.ShowToolTip(LNG("$175Es muss mindestens 1 Messwert erfasst sein"), Me.txbTempCali)
      Else
        lblStatus.Text = LNG("$152Justiere Temperatur...")
        Me.StatusStrip1.Refresh()
        'Calc Coeff
        Dim Ref1 As Single = Me.HMDevice.TempAcquire.RefValue1
        ' The four values are saved so a failure can restore the Fahrenheit inputs, because the
        ' lines below convert them in place.
        Dim Ref2 As Single = Me.HMDevice.TempAcquire.RefValue2
        Dim Nom1 As Single = Me.HMDevice.TempAcquire.NominalValue1
        Dim Nom2 As Single = Me.HMDevice.TempAcquire.NominalValue2
        ' Device and coefficient math work in Celsius: C = (F - 32) / 1.8, so 77 °F becomes 25 °C.
        If (Me.IsFarenheit) Then
          Me.HMDevice.TempAcquire.RefValue1 = (Me.HMDevice.TempAcquire.RefValue1 - 32) / 1.8
          Me.HMDevice.TempAcquire.RefValue2 = (Me.HMDevice.TempAcquire.RefValue2 - 32) / 1.8
          Me.HMDevice.TempAcquire.NominalValue1 = (Me.HMDevice.TempAcquire.NominalValue1 - 32) / 1.8
          Me.HMDevice.TempAcquire.NominalValue2 = (Me.HMDevice.TempAcquire.NominalValue2 - 32) / 1.8
        End If
        ' A single point is adjusted by the device itself, after which the coefficients are reread
        ' so the view and graph match the device.
        If (Me.HMDevice.TempAcquire.AquireCount = 1) Then
          Me.HMDevice.Adjust.Action = IxlaVia.HM77.DeviceAdjust.eAdjAction.Adjust
          Me.HMDevice.Adjust.Parameter = IxlaVia.HM77.DeviceAdjust.eAdjParameter.TEMP
          Me.HMDevice.Adjust.ProbeNumber = 0
          Me.HMDevice.Adjust.RefValue = Me.HMDevice.TempAcquire.RefValue1
          Code = Me.HMDevice.Write(Me.HMDevice.Adjust)
          If (Code = IxlaVia.AsciiProtocol.eCODE.SUCCESS) Then
            Me.HMDevice.Read(Me.HMDevice.Coefficients)
          End If
        Else
          ' Two points: the return value of AdjustTemp2P is not checked, and the coefficient block
          ' it changed in memory is written either way.
          Call Me.AdjustTemp2P()
          Code = Me.HMDevice.Write(Me.HMDevice.Coefficients)
        End If
        If (Code = IxlaVia.AsciiProtocol.eCODE.SUCCESS) Then
          Var.INI.WriteUserEvt(Now, 270, IniFile.StrUnit(INI_Index).UnitTypeName & " " & Me.Device.Measure.Serialnumber)
          Me.lblStatus.Text = LNG("$153Temperatur erfolgreich justiert")
          Me.StatusStrip1.Refresh()
          ' The FDA record gets the time, the licence serial as the adjuster ID and the points,
          ' all in Celsius since conversion happened above.
          Me.HMDevice.FDAInfo.TempAdjustDate = Now
          Me.HMDevice.FDAInfo.TempAdjustID = IniFile.StrLiscense.lLiscenseSNR
          Me.HMDevice.FDAInfo.TempAdjustCount = Me.TempAquire.AquireCount
          ' Two slots; with one point the second slot stays 0, but TempAdjustCount of 1 keeps it
          ' from being listed.
          Dim TempPoints(1) As Single
          TempPoints(0) = Me.TempAquire.RefValue1
          If (Me.TempAquire.AquireCount = 2) Then TempPoints(1) = Me.TempAquire.RefValue2
          Me.HMDevice.FDAInfo.TempAdjustPoints = TempPoints
          Me.HMDevice.Write(Me.HMDevice.FDAInfo)
          Call ShowFDAInfo()
          Call ShowTempGraph()
          Call CheckMakeAdjustProtokoll(False)
          ' Clearing the acquisition after success also discards the converted values, so no
          ' Fahrenheit restore is needed on this path.
          Call DeleteTempAquired()
        Else
          Var.INI.WriteUserEvt(Now, 269, IniFile.StrUnit(INI_Index).UnitTypeName & " " & Me.Device.Measure.Serialnumber)
          lblStatus.Text = LNG("$154Fehler beim Temperatur justieren")
          ' Restores what the user entered so a retry does not convert an already converted value
          ' a second time.
          If (Me.IsFarenheit) Then
            Me.HMDevice.TempAcquire.RefValue1 = Ref1
            Me.HMDevice.TempAcquire.RefValue2 = Ref2
            Me.HMDevice.TempAcquire.NominalValue1 = Nom1
            Me.HMDevice.TempAcquire.NominalValue2 = Nom2
          End If
        End If
      End If
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub


  ''' <summary>
  ''' Empties the device's temperature acquisition; returns True only when the write succeeds. The
  ''' local count is set to zero even if the write fails.
  ''' </summary>
  Private Function DeleteTempAquired() As Boolean
    Dim Code As IxlaVia.AsciiProtocol.eCODE

    Try
      Me.HMDevice.TempAcquire.AquireCount = 0
      Code = Me.HMDevice.Write(Me.HMDevice.TempAcquire)
      If (Code = IxlaVia.AsciiProtocol.eCODE.SUCCESS) Then
        DeleteTempAquired = True
        Call ShowTempPoints()
      End If
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Function


  ''' <summary>
  ''' Asks for confirmation, then clears the acquired temperature points on the device.
  ''' </summary>
  Private Sub tsmDeleteTemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmDeleteTemp.Click

    Try
      If (MsgBox(LNG("$166Sollen die erfassten Messwerte wirklich gelöscht werden?"), _
                 MsgBoxStyle.YesNo, LNG("$167Erfasste Messwerte löschen")) = MsgBoxResult.Yes) Then
        Me.lblStatus.Text = LNG("$167Messwerte löschen")
        Me.StatusStrip1.Refresh()
        Call DeleteTempAquired()
        ' The pause keeps the progress message readable before the done message replaces it; the
        ' done text is shown whatever the delete returned.
        System.Threading.Thread.Sleep(400)
        Me.lblStatus.Text = LNG("$168Messwerte gelöscht")
      End If
    Catch ex As Exception
      lblStatus.Text = LNG("$171Fehler beim löschen der Datei")
      Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' Weighted temperature adjustment from one reference value: resets the curve to defaults first,
  ''' then sends the reference to the device and records it as the original temperature adjustment.
  ''' </summary>
  Private Sub llGewichtenTemp_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llGewichtenTemp.LinkClicked
    Dim Code As IxlaVia.AsciiProtocol.eCODE

    Try
      If (Not Me.CheckWriteProtection) Then Exit Sub
      If (Me.txtTempRef.Text = "") Then
        Call Me.ShowToolTip(LNG("$150Hier Referenzwert eingeben"), Me.txtTempRef)
      ElseIf (Not CheckFloat(Me.txtTempRef.Text)) Then
        Call Me.ShowToolTip(LNG("$151Referenzwert ungültig"), Me.txtTempRef)
      ElseIf (Var.RoVal(Me.txtTempRef.Text) < -100 Or Var.RoVal(Me.txtTempRef.Text) > 200) Then
        Call Me.ShowToolTip(LNG("$151Referenzwert ungültig"), Me.txtTempRef)
      Else
        lblStatus.Text = LNG("$152Justiere Temperatur...")
        Me.StatusStrip1.Refresh()
        ' Reuses the reset handler; it reports through ResetTempDone, which is False after any
        ' early exit including write protection.
        Call Me.tsmResetTemp_Click(Me, Nothing)
        ' The reset result is mapped onto a protocol code so that the two success checks below
        ' share one flow.
        If (Me.ResetTempDone) Then Code = IxlaVia.AsciiProtocol.eCODE.SUCCESS Else Code = IxlaVia.AsciiProtocol.eCODE.DATA_ERROR
        If (Code = IxlaVia.AsciiProtocol.eCODE.SUCCESS) Then
          Me.HMDevice.Adjust.Action = IxlaVia.HM77.DeviceAdjust.eAdjAction.Adjust
          Me.HMDevice.Adjust.Parameter = IxlaVia.HM77.DeviceAdjust.eAdjParameter.GewichtungTemp
          Me.HMDevice.Adjust.ProbeNumber = 0
          Me.HMDevice.Adjust.RefValue = Var.RoVal(Me.txtTempRef.Text)
          ' Converted to Celsius after assignment, so the device and the FDA point below both get
          ' Celsius.
          If (Me.IsFarenheit) Then
            Me.HMDevice.Adjust.RefValue = (Me.HMDevice.Adjust.RefValue - 32) / 1.8
          End If
          Code = Me.HMDevice.Write(Me.HMDevice.Adjust)
        End If
        If (Code = IxlaVia.AsciiProtocol.eCODE.SUCCESS) Then
          Me.lblStatus.Text = LNG("$153Temperatur erfolgreich justiert")
          Me.StatusStrip1.Refresh()
          ' A weighted adjustment replaces the history: user points are cleared and one original
          ' point is stored with time and licence serial.
          Me.HMDevice.FDAInfo.TempAdjustCount = 0
          Me.HMDevice.FDAInfo.OriginalTempDate = Now
          Me.HMDevice.FDAInfo.OriginalTempID = IniFile.StrLiscense.lLiscenseSNR
          Me.HMDevice.FDAInfo.OriginalTempCount = 1
          ' Two slots, only the first used, matching OriginalTempCount of 1.
          Dim TempPoints(1) As Single
          TempPoints(0) = Me.HMDevice.Adjust.RefValue
          Me.HMDevice.FDAInfo.OriginalTempPoints = TempPoints
          Me.HMDevice.Write(Me.HMDevice.FDAInfo)
          Call ShowFDAInfo()
        Else
          Me.lblStatus.Text = LNG("$154Fehler beim Temperatur justieren")
        End If
      End If
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' Writes the three coefficient boxes to the device after validating each with CheckFloat2; the
  ''' first invalid box gets the tooltip and nothing is sent.
  ''' </summary>
  Private Sub llWriteTempCoeff_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llWriteTempCoeff.LinkClicked
    Dim Temp As IxlaVia.HM77.HM77Coefficients
    Dim Code As IxlaVia.AsciiProtocol.eCODE
    Dim Koeff(2) As Single

    Try
      If (Not Me.CheckWriteProtection) Then Exit Sub
      If (Not CheckFloat2(Me.txbKoeffizientA.Text)) Then
        Call Me.ShowToolTip(LNG("$174Ungültige Eingabe"), Me.txbKoeffizientA)
      ElseIf (Not CheckFloat2(Me.txbKoeffizientB.Text)) Then
        Call Me.ShowToolTip(LNG("$174Ungültige Eingabe"), Me.txbKoeffizientB)
      ElseIf (Not CheckFloat2(Me.txbKoeffizientC.Text)) Then
        Call Me.ShowToolTip(LNG("$174Ungültige Eingabe"), Me.txbKoeffizientC)
      Else
        ' The user event is logged before communication, so it is recorded even if the read or
        ' write below fails.
        Var.INI.WriteUserEvt(Now, 333, IniFile.StrUnit(INI_Index).UnitTypeName & " " & Me.HMDevice.Measure.Serialnumber)
        Me.lblStatus.Text = LNG("$172Temperaturkennlinie akualisieren")
        Me.StatusStrip1.Refresh()
        ' Reading a fresh block first keeps the device's other coefficient fields; only PT100 is
        ' replaced before writing back.
        Temp = New IxlaVia.HM77.HM77Coefficients
        Code = Me.HMDevice.Read(Temp)
        If (Code = IxlaVia.AsciiProtocol.eCODE.SUCCESS) Then
          Koeff(0) = Var.RoVal(Me.txbKoeffizientA.Text)
          Koeff(1) = Var.RoVal(Me.txbKoeffizientB.Text)
          Koeff(2) = Var.RoVal(Me.txbKoeffizientC.Text)
          Temp.PT100 = Koeff
          Code = Me.HMDevice.Write(Temp)
          ' A short pause follows the write before the status is shown.
          System.Threading.Thread.Sleep(400)
        End If
        If (Code = IxlaVia.AsciiProtocol.eCODE.SUCCESS) Then
          Me.lblStatus.Text = LNG("$173Temperaturkennlinie aktualisiert")
          Call Me.ShowTempGraph()
        Else
          Me.lblStatus.Text = LNG("$006Kommunikationsfehler")
        End If
      End If
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' Records one temperature point: the typed reference plus the probe's current reading as the
  ''' nominal value. At most two points are kept.
  ''' </summary>
  Private Sub llTempAquire_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llTempAquire.LinkClicked
    Dim Code As IxlaVia.AsciiProtocol.eCODE

    Try
      ' Point capture is refused while heating is reported for this unit, the first check before
      ' any input validation.
      If (Var.StrMyUnitDB(Me.INI_Index).MyData.Alert.IsHeating) Then
        Call Me.ShowToolTip(LNG("$302Heizen aktiv"), Me.txbTempCali)
      ElseIf (CInt(Me.HMDevice.TempAcquire.AquireCount) >= 2) Then
        Call Me.ShowToolTip(LNG("$176Es können nicht mehr als 2 Messpunkte erfasst werden"), Me.txbTempCali)
      ElseIf (Me.txbTempCali.Text = "") Then
        Call Me.ShowToolTip(LNG("$150Hier Referenzwert eingeben"), Me.txbTempCali)
      ElseIf (Not CheckFloat(Me.txbTempCali.Text)) Then
        Call Me.ShowToolTip(LNG("$151Referenzwert ungültig"), Me.txbTempCali)
      ElseIf (Var.RoVal(Me.txbTempCali.Text) < -100 Or Var.RoVal(Me.txbTempCali.Text) > 200) Then
        Call Me.ShowToolTip(LNG("$151Referenzwert ungültig"), Me.txbTempCali)
      Else
        Me.lblStatus.Text = LNG("$155Messpunkt erfassen...")
        Me.StatusStrip1.Refresh()
        ' The count selects the slot: 0 fills point 1, 1 fills point 2; the guard above keeps the
        ' count below 2 here.
        If (Me.HMDevice.TempAcquire.AquireCount = 0) Then
          Me.HMDevice.TempAcquire.RefValue1 = Var.RoVal(Me.txbTempCali.Text)
          ' The nominal value is the last measurement the worker polled, up to five seconds old.
          Me.HMDevice.TempAcquire.NominalValue1 = Me.HMDevice.Measure.Probe(0).Temp
        Else
          Me.HMDevice.TempAcquire.RefValue2 = Var.RoVal(Me.txbTempCali.Text)
          Me.HMDevice.TempAcquire.NominalValue2 = Me.HMDevice.Measure.Probe(0).Temp
        End If
        Me.HMDevice.TempAcquire.AquireDate = Now
        ' The count rises before the write so the device receives the new point count; a failed
        ' write takes it back below.
        Me.HMDevice.TempAcquire.AquireCount += 1
        Code = Me.HMDevice.Write(Me.HMDevice.TempAcquire)
        If (Code = IxlaVia.AsciiProtocol.eCODE.SUCCESS) Then
          Call ShowTempPoints()
          Me.txbTempCali.Text = ""
          Me.lblStatus.Text = LNG("$002OK")
        Else
          Me.HMDevice.TempAcquire.AquireCount -= 1
          Me.lblStatus.Text = LNG("$006Fehler")
        End If
      End If
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' Two-point fit. The lower reference sets the user gain offset and the higher one sets the
  ''' linear PT100 coefficient, with the quadratic coefficient kept fixed. Returns False with fewer
  ''' than two points and the default False after an exception.
  ''' </summary>
  Private Function AdjustTemp2P() As Boolean
    Try
      Dim NomC1, NomC2, AbgC0, RefT2, Off As Single
      ' Koeff is assigned back to Coefficients.PT100 on every pass, so CalcOffset always sees the
      ' newest linear coefficient.
      Dim Koeff() As Single = Me.HMDevice.Coefficients.PT100
      Dim Count As Integer

      ' The quadratic coefficient, taken before the loop and never changed by it.
      AbgC0 = Koeff(1)
      If (Me.TempAquire.AquireCount < 2) Then Return False
      ' Sorting the points by reference puts the lower one in slot 1 for the offset and the higher
      ' in slot 2 for the slope, whatever order they were captured in.
      If (Me.TempAquire.RefValue1 > Me.TempAquire.RefValue2) Then
        Dim temp As Single = Me.TempAquire.RefValue1
        Me.TempAquire.RefValue1 = Me.TempAquire.RefValue2
        Me.TempAquire.RefValue2 = temp
        temp = Me.TempAquire.NominalValue1
        Me.TempAquire.NominalValue1 = Me.TempAquire.NominalValue2
        Me.TempAquire.NominalValue2 = temp
      End If

      ' Counts are computed once, with the user gain reset to zero just after, and stay fixed
      ' while the loop iterates.
      NomC1 = Me.CalcCount(Me.TempAquire.NominalValue1)
      NomC2 = Me.CalcCount(Me.TempAquire.NominalValue2)
      Me.HMDevice.Coefficients.TempUserAdjust = 0
      ' Nine alternating passes: the offset depends on the slope and the slope on the offset, so
      ' repeating lets both settle.
      For Count = 0 To 8
        Off = CalcOffset(Me.TempAquire.RefValue1, NomC1)
        Me.HMDevice.Coefficients.TempUserAdjust = Off
        ' Solves counts = 100 * (1 + C1*T + C2*T²) * gain for C1. Example with gain 1, C2 =
        ' -5.775e-7, T = 25 and 109.73 counts: (109.73 - 100 + 0.0361) / 2500 ≈ 0.003906.
        RefT2 = ((NomC2 / (HMDevice.Coefficients.TempFactoryAdjust + HMDevice.Coefficients.TempUserAdjust)) - 100 - 100 * AbgC0 * Me.TempAquire.RefValue2 ^ 2) / (100 * Me.TempAquire.RefValue2)
        Koeff(0) = RefT2
        HMDevice.Coefficients.PT100 = Koeff
      Next Count
      Return True
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try

  End Function

  ''' <summary>
  ''' User gain needed so that Count corresponds to Temp under the current PT100 coefficients: the
  ''' required total gain minus the factory part.
  ''' </summary>
  Private Function CalcOffset(ByVal Temp As Single, ByVal Count As Single) As Single
    Try
      Dim C1, C2, RefC1 As Single
      C1 = HMDevice.Coefficients.PT100(0)
      C2 = HMDevice.Coefficients.PT100(1)

      ' Expected resistance factor at Temp with no gain; for C1 = 0.0039083, C2 = -5.775e-7 and
      ' Temp = 25 it is 109.73.
      RefC1 = 100 * (1 + C1 * Temp + C2 * Temp * Temp)
      ' Example: Count 110.83 against RefC1 109.73 needs a total gain of about 1.01; with factory
      ' gain 1.0 the offset is about 0.01.
      CalcOffset = (Count / RefC1) - HMDevice.Coefficients.TempFactoryAdjust


    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try

  End Function

  ''' <summary>
  ''' Inverse of CalcOffset's relation: converts a temperature into the count the current
  ''' coefficients and total gain would produce.
  ''' </summary>
  Private Function CalcCount(ByVal Temp As Single) As Single
    Try
      Dim C1, C2 As Single
      C1 = HMDevice.Coefficients.PT100(0)
      C2 = HMDevice.Coefficients.PT100(1)
      ' Counts are 100 * (1 + C1*T + C2*T²) times the total gain (factory + user). Example: C1 =
      ' 0.0039083, C2 = -5.775e-7 and T = 25 give 109.73 with a gain of 1.
      CalcCount = (100 * (1 + C1 * Temp + C2 * Temp * Temp) * (HMDevice.Coefficients.TempFactoryAdjust + HMDevice.Coefficients.TempUserAdjust))
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Function

  ''' <summary>
  ''' Shows the acquired temperature points in lwTemp, or a placeholder text when there are none.
  ''' </summary>
  Protected Overrides Sub ShowTempPoints()
    Dim tempLvItem As ListViewItem

    Try
      ' A count outside 1 to 2 is treated as empty and reset to zero locally, so later code never
      ' sees more than two points.
      If (Me.TempAquire.AquireCount = 0 Or Me.TempAquire.AquireCount > 2) Then
        Me.txbNoValuesTemp.Text = vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & vbCrLf & LNG("$100keine Messwerte erfasst")
        Me.txbNoValuesTemp.BringToFront()
        lblTempAquire.Visible = False
        lblTempAquire2.Visible = False
        ' Only the in-memory count is reset here; nothing is written to the device.
        Me.TempAquire.AquireCount = 0
      Else
        Me.lblTempAquire.Visible = True
        Me.lblTempAquire2.Visible = True
        Me.lblTempAquire2.Text = Format(Me.TempAquire.AquireDate, "d")
        Me.lwTemp.BeginUpdate()
        Me.lwTemp.BringToFront()
        Me.lwTemp.Items.Clear()
        ' Each row holds the reference and the nominal value, suffixed with the probe's unit text.
        If (Me.TempAquire.AquireCount >= 1) Then
          tempLvItem = New ListViewItem(CStr(1))
          tempLvItem.SubItems.Add(Format(TempAquire.RefValue1, "0.00") & HMDevice.Measure.Probe(0).TempUnit)
          tempLvItem.SubItems.Add(Format(TempAquire.NominalValue1, "0.00") & HMDevice.Measure.Probe(0).TempUnit)
          Me.lwTemp.Items.Add(tempLvItem)
        End If
        If (Me.TempAquire.AquireCount = 2) Then
          tempLvItem = New ListViewItem(CStr(2))
          tempLvItem.SubItems.Add(Format(TempAquire.RefValue2, "0.00") & HMDevice.Measure.Probe(0).TempUnit)
          tempLvItem.SubItems.Add(Format(TempAquire.NominalValue2, "0.00") & HMDevice.Measure.Probe(0).TempUnit)
          Me.lwTemp.Items.Add(tempLvItem)
        End If
        Me.lwTemp.EndUpdate()
      End If
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' Draws two resistance-over-temperature curves: a fixed default curve and the curve from the
  ''' current HM77 coefficients. The chart is created on first call and its series are rebuilt each
  ''' time.
  ''' </summary>
  Protected Overrides Sub ShowTempGraph()
    Dim Temp(125) As Single
    Dim RefC1(125) As Single
    Dim RefC1Korr(125) As Single
    Dim i, RefTemp As Integer

    Try
      ' Chart setup runs once; later calls reuse the control and only replace the series.
      If (Me.Chart2 Is Nothing) Then
        Me.Chart2 = New C1.Win.C1Chart.C1Chart
        Me.Chart2.Dock = DockStyle.Fill
        Me.Chart2.Header.Visible = False
        Me.Chart2.Footer.Visible = False
        Me.Chart2.Legend.Visible = True
        Me.Chart2.Legend.Compass = C1.Win.C1Chart.CompassEnum.East
        Me.Chart2.ChartGroups.Group0.ChartType = C1.Win.C1Chart.Chart2DTypeEnum.XYPlot
        Me.Chart2.ChartGroups.Group0.Stacked = False

        Me.Chart2.ChartArea.PlotArea.BackColor = Color.WhiteSmoke
        Me.Chart2.BackColor = Color.WhiteSmoke
        Me.Chart2.ChartArea.AxisY.GridMajor.Visible = True
        Me.Chart2.ChartArea.AxisY.GridMajor.Color = Color.LightGray
        Me.Chart2.ChartArea.AxisY.AnnoFormat = C1.Win.C1Chart.FormatEnum.Number
        Me.Chart2.ChartArea.AxisY.Compass = C1.Win.C1Chart.CompassEnum.West
        Me.Chart2.ChartArea.AxisY.ForeColor = Color.Black
        Me.Chart2.ChartArea.AxisY.Visible = True
        Me.Chart2.ChartArea.AxisY.Min = 80
        Me.Chart2.ChartArea.AxisY.Max = 140
        Me.Chart2.ChartArea.AxisY.Text = LNG("$202PT100 [Ohm]")

        Me.Chart2.ChartArea.AxisX.GridMajor.Visible = True
        Me.Chart2.ChartArea.AxisX.GridMajor.Color = Color.LightGray
        Me.Chart2.ChartArea.AxisX.AnnoFormat = C1.Win.C1Chart.FormatEnum.Number
        Me.Chart2.ChartArea.AxisX.Compass = C1.Win.C1Chart.CompassEnum.South
        Me.Chart2.ChartArea.AxisX.ForeColor = Color.Black
        Me.Chart2.ChartArea.AxisX.Visible = True
        Me.Chart2.ChartArea.AxisX.Min = -40
        Me.Chart2.ChartArea.AxisX.Max = 80
        Me.Chart2.ChartArea.AxisX.Text = LNG("$203Temperatur") & " [°C]"
        Me.pnlTempExtras.Controls.Add(Me.Chart2)
        Me.Chart2.BringToFront()
      End If
      ' Clearing first prevents repeated calls from stacking duplicate curves.
      Me.Chart2.ChartGroups.Group0.ChartData.SeriesList.Clear()


      i = 0
      ' -40 to 85 inclusive is 126 values, filling indices 0 to 125 of the arrays.
      For RefTemp = -40 To 85
        Temp(i) = RefTemp
        Dim AbgC0 As Single = 0.0039083
        Dim AbgC1 As Single = -0.0000005775
        Dim AbgC2 As Single = -0.000000000004183
        ' Fixed coefficients give the default curve: at 0 the result is 100, at 25 about 109.73;
        ' the cubic term adds a further correction.
        RefC1(i) = 100 * (1 + AbgC0 * RefTemp + AbgC1 * RefTemp ^ 2 + AbgC2 * (RefTemp - 100) * RefTemp ^ 3)
        i += 1
      Next

      'Default curve
      Dim Series As C1.Win.C1Chart.ChartDataSeries
      Series = New C1.Win.C1Chart.ChartDataSeries
      Me.Chart2.ChartGroups.Group0.ChartData.SeriesList.Add(Series)
      With Series
        .Label = LNG("$082Default")
        .LineStyle.Thickness = 1
        .FitType = C1.Win.C1Chart.FitTypeEnum.Line
        .SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
        .LineStyle.Color = Color.Blue
        .LineStyle.Pattern = C1.Win.C1Chart.LinePatternEnum.Solid
        .Display = C1.Win.C1Chart.SeriesDisplayEnum.Show
        .LegendEntry = True
        .X.CopyDataIn(Temp)
        .Y.CopyDataIn(RefC1)
      End With

      'Aktuell
      i = 0
      For RefTemp = -40 To 85
        ' The current curve's X values are shifted by the user gain offset, while the Y values use
        ' the device's three coefficients.
        Temp(i) = RefTemp + HMDevice.Coefficients.TempUserAdjust
        Dim AbgC0 As Single = HMDevice.Coefficients.PT100(0)
        Dim AbgC1 As Single = HMDevice.Coefficients.PT100(1)
        Dim AbgC2 As Single = HMDevice.Coefficients.PT100(2)
        RefC1Korr(i) = 100 * (1 + AbgC0 * RefTemp + AbgC1 * RefTemp ^ 2 + AbgC2 * (RefTemp - 100) * RefTemp ^ 3)
        i += 1
      Next

      Dim Series2 As C1.Win.C1Chart.ChartDataSeries
      Series2 = New C1.Win.C1Chart.ChartDataSeries
      Me.Chart2.ChartGroups.Group0.ChartData.SeriesList.Add(Series2)
      With Series2
        .Label = LNG("$083Aktuell")
        .LineStyle.Thickness = 1
        .FitType = C1.Win.C1Chart.FitTypeEnum.Line
        .SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
        .LineStyle.Color = Color.Red
        .LineStyle.Pattern = C1.Win.C1Chart.LinePatternEnum.Solid
        .Display = C1.Win.C1Chart.SeriesDisplayEnum.Show
        .LegendEntry = True
        .X.CopyDataIn(Temp)
        .Y.CopyDataIn(RefC1Korr)
      End With
      Me.llShowTempChart.BringToFront()

    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try

  End Sub

  ''' <summary>
  ''' Resets the temperature curve: reads the coefficient block, sets it to defaults, writes it,
  ''' then clears the user temperature history. Also used as the first step of the weighted
  ''' adjustment.
  ''' </summary>
  Private Sub tsmResetTemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmResetTemp.Click
    Dim Coff As IxlaVia.HM77.HM77Coefficients
    Dim Code As IxlaVia.AsciiProtocol.eCODE
    Dim Temp(2) As Single

    Try
      ' Cleared first so every early exit, including write protection, reports failure to
      ' llGewichtenTemp_LinkClicked.
      Me.ResetTempDone = False
      If (Not Me.CheckWriteProtection) Then Exit Sub
      Me.lblStatus.Text = LNG("$169Temperaturkennlinie zurücksetzen")
      Me.StatusStrip1.Refresh()
      ' A fresh block is read so SetToDefault works on the device's current values rather than on
      ' the form's copy.
      Coff = New IxlaVia.HM77.HM77Coefficients()
      Code = Me.HMDevice.Read(Coff)
      If (Code = IxlaVia.AsciiProtocol.eCODE.SUCCESS) Then
        Coff.SetToDefault()
        Code = Me.HMDevice.Write(Coff)
        System.Threading.Thread.Sleep(400)
      End If
      If (Code = IxlaVia.AsciiProtocol.eCODE.SUCCESS) Then
        ' The user history is cleared only after the defaults were written; ResetTempDone below is
        ' set no matter how this FDA write ends.
        Me.HMDevice.FDAInfo.TempAdjustCount = 0
        Code = Me.HMDevice.Write(Me.HMDevice.FDAInfo)
        Call ShowFDAInfo()
        Var.INI.WriteUserEvt(Now, 334, IniFile.StrUnit(INI_Index).UnitTypeName & " " & Me.Device.Measure.Serialnumber)

        Me.txbKoeffizientA.Text = Format(Coff.PT100(0), "0.0000e-00")
        Me.txbKoeffizientB.Text = Format(Coff.PT100(1), "0.0000e-00")
        Me.txbKoeffizientC.Text = Format(Coff.PT100(2), "0.0000e-00")
        Me.lblStatus.Text = LNG("$170Temperaturkennlinie zurückgesetzt")
        Me.ResetTempDone = True
        Call Me.ShowTempGraph()
      Else
        Me.lblStatus.Text = LNG("$006Kommunikationsfehler")
      End If
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' Builds the plain-text adjustment or calibration report: header and time, system info, the
  ''' previous adjustment from the snapshots, the points from the list views and a footer with user
  ''' and licence data. Returns Nothing if an exception occurs.
  ''' </summary>
  Protected Overrides Function CreateProtocollText(ByVal IsAdjust As Boolean, ByVal IsHumi As Boolean, ByVal settings As frmCalibReportSettings.ReportCreationOptions) As String
    Dim sLine As String = "__________________________________________________"

    Try

      Dim sw As New IO.StringWriter
      If (IsAdjust) Then
        sw.WriteLine(LNG("$105Justierprotokoll"))
      End If
      If (Not IsAdjust) Then
        sw.WriteLine(LNG("$106Kalibrierprotokoll"))
      End If
      sw.WriteLine(sLine)
      sw.WriteLine(LNG("$107Datum") & ": " & Format(Now, "Long date"))
      sw.WriteLine(LNG("$108Zeit") & ": " & Format(Now, "Long time"))
      sw.WriteLine(sLine)
      Dim CalibValueText As String = LNG("$124Erfasster Messwert")
      ' For calibration reports the measured-value label depends on whether the report is taken
      ' after or before adjustment.
      If (Not IsAdjust) Then
        If (settings.AfterAdjust) Then
          CalibValueText = LNG("$306NachJustierung")
        Else
          CalibValueText = LNG("$305VorJustierung")
        End If
      End If

      ' PT100 mode reports only a single point taken from the PT100 fields; the rest of the report
      ' is skipped.
      If (Me.IsPT100) Then
        sw.WriteLine(LNG("$109SystemInfo"))
        sw.WriteLine(LNG("$110Gerät") & ": " & IniFile.StrUnit(INI_Index).UnitTypeName)
        sw.WriteLine(LNG("$112Serienummer") & ": " & Var.StrMyUnitDB(INI_Index).MyData.SerialNumber)
        sw.WriteLine("")
        sw.WriteLine(LNG("$122Temperatur Einpunktjustierung"))
        sw.WriteLine(LNG("$117Referenzwert") & ": " & Me.tbPT100Ref.Text & Me.lblPT100Unit.Text)
        sw.WriteLine(LNG("$118Erfasster Messwert") & ": " & Me.lblPT100Value.Text)
      Else

        sw.WriteLine(LNG("$109SystemInfo"))
        sw.WriteLine(LNG("$111Version") & ": " & Me.HMDevice.Measure.Version)
        sw.WriteLine(LNG("$112Serienummer") & ": " & Me.HMDevice.Measure.Serialnumber)
        sw.WriteLine(LNG("$113Beschreibung") & ": " & Me.HMDevice.Measure.Description)
        sw.WriteLine(LNG("$114Adresse") & ": " & CStr(Me.HMDevice.Address))
        If (Not Me.HMDevice.Properties.Protection) Then sw.WriteLine(LNG("$115Schutz") & ": " & LNG("$004Aus"))
        If (Me.HMDevice.Properties.Protection) Then sw.WriteLine(LNG("$115Schutz") & ": " & LNG("$005Ein"))
        sw.WriteLine(sLine)
        sw.WriteLine(LNG("$250Alte Justierung"))
        sw.WriteLine("")


        ' Humidity history is printed only when the base device reports a humidity value.
        If (Not Single.IsNaN(Me.Device.Measure.Probe(0).Humi)) Then 'if no rh sensor
          If (Me.OldFDAInfo.OriginalHumiCount > 0) Then
            sw.WriteLine(LNG("$251Feuchte Original"))
            Dim Date1 As String
            If (Me.OldFDAInfo.OriginalHumiDate = #1/1/2000#) Then
              Date1 = LNG("$252n/a")
            Else
              Date1 = Format(Me.OldFDAInfo.OriginalHumiDate, "short date")
            End If
            sw.WriteLine(LNG("$253Datum") & ": " & Date1 & " / " & Format(Me.OldFDAInfo.OriginalHumiID, "00000000"))
            Dim Val As String = LNG("$254Punkte") & ": "
            ' The loop bound is the smaller of the count and the array length, so a count larger
            ' than the stored array cannot index past it.
            For i As Integer = 0 To Math.Min(Me.OldFDAInfo.OriginalHumiCount - 1, Me.OldFDAInfo.OriginalHumiPoints.Length - 1)
              Val &= " " & Format(Me.OldFDAInfo.OriginalHumiPoints(i), "0.0") & "%"
            Next
            sw.WriteLine(Val)
          End If
          If (Me.OldFDAInfo.HumiAdjustCount > 0) Then
            sw.WriteLine(LNG("$255Feuchte Benutzer"))
            Dim Date1 As String
            If (Me.OldFDAInfo.HumiAdjustDate = #1/1/2000#) Then
              Date1 = LNG("$252n/a")
            Else
              Date1 = Format(Me.OldFDAInfo.HumiAdjustDate, "short date")
            End If
            sw.WriteLine(LNG("$253Datum") & ": " & Date1 & " / " & Format(Me.OldFDAInfo.HumiAdjustID, "00000000"))
            Dim Val As String = LNG("$254Punkte") & ": "
            For i As Integer = 0 To Math.Min(Me.OldFDAInfo.HumiAdjustCount - 1, Me.OldFDAInfo.HumiAdjustPoints.Length - 1)
              Val &= " " & Format(Me.OldFDAInfo.HumiAdjustPoints(i), "0.0") & "%"
            Next
            sw.WriteLine(Val)
          End If
        End If

        ' Temperature history comes from OldTempFDA, the copy taken before this session, not from
        ' the live record.
        If (Not Single.IsNaN(Me.HMDevice.Measure.Probe(0).Temp)) Then
          If (Me.OldTempFDA.OriginalTempCount > 0) Then
            sw.WriteLine(LNG("$256Temperatur Original"))
            Dim Date1 As String
            If (Me.OldTempFDA.OriginalTempDate = #1/1/2000#) Then
              Date1 = LNG("$252n/a")
            Else
              Date1 = Format(Me.OldTempFDA.OriginalTempDate, "short date")
            End If
            sw.WriteLine(LNG("$253Datum") & ": " & Date1 & " / " & Format(Me.OldTempFDA.OriginalTempID, "00000000"))
            Dim Val As String = LNG("$254Punkte") & ": "
            For i As Integer = 0 To Math.Min(Me.OldTempFDA.OriginalTempCount - 1, Me.OldTempFDA.OriginalTempPoints.Length - 1)
              If (IsFarenheit) Then
                Val &= Format((Me.OldTempFDA.OriginalTempPoints(i) * 1.8 + 32), "0.00") & "°F "
              Else
                Val &= Me.OldTempFDA.OriginalTempPoints(i) & "°C "
              End If
            Next
            sw.WriteLine(Val)
          End If
          If (Me.OldTempFDA.TempAdjustCount > 0) Then
            sw.WriteLine(LNG("$257Temperatur Benutzer"))
            Dim Date1 As String
            If (Me.OldTempFDA.TempAdjustDate = #1/1/2000#) Then
              Date1 = LNG("$252n/a")
            Else
              Date1 = Format(Me.OldTempFDA.TempAdjustDate, "short date")
            End If
            sw.WriteLine(LNG("$253Datum") & ": " & Date1 & " / " & Format(Me.OldTempFDA.TempAdjustID, "00000000"))
            Dim Val As String = LNG("$254Punkte") & ": "
            For i As Integer = 0 To Math.Min(Me.OldTempFDA.TempAdjustCount - 1, Me.OldTempFDA.TempAdjustPoints.Length - 1)
              If (IsFarenheit) Then
                Val &= Format((Me.OldTempFDA.TempAdjustPoints(i) * 1.8 + 32), "0.00") & "°F "
              Else
                Val &= Me.OldTempFDA.TempAdjustPoints(i) & "°C "
              End If
            Next
            sw.WriteLine(Val)
          End If
        End If

        sw.WriteLine(sLine)
        sw.WriteLine("")
        ' IsAdjust picks the adjustment layout and IsHumi picks humidity or temperature; the
        ' points come from the list views as displayed.
        If (IsAdjust) Then 'Justierung
          If (IsHumi) Then
            ' One listed point gives the single-point heading; any other count gives the
            ' multi-point layout.
            If (Me.lwHumi.Items.Count = 1) Then
              sw.WriteLine(LNG("$116Feuchte Einpunktjustierung"))
              sw.WriteLine(LNG("$121Messpunkt") & " 1 (" & Format(Device.FDAInfo.AquireDate, "short date") & ")")
              sw.WriteLine(LNG("$117Referenzwert") & ": " & Me.lwHumi.Items(0).SubItems(1).Text)
              sw.WriteLine(LNG("$118Erfasster Messwert") & ": " & Me.lwHumi.Items(0).SubItems(2).Text)
              If (Me.pnlTempSim.Visible) Then
                sw.WriteLine(LNG("$119Temperatur") & ": " & Me.GetAquiredTemp(0))
              End If
            Else
              sw.WriteLine(LNG("$120Feuchte Mehrpunktjustierung"))
              For i As Integer = 0 To Me.lwHumi.Items.Count - 1
                If (i < Me.lwHumi.Items.Count - 1) Then
                  sw.WriteLine(LNG("$121Messpunkt") & " " & Format(i + 1, "0"))
                End If
                If (i = Me.lwHumi.Items.Count - 1) Then
                  ' Only the last point carries the acquisition date, since one date is stored for
                  ' the whole acquisition.
                  sw.WriteLine(LNG("$121Messpunkt") & " " & Format(i + 1, "0") & " (" & Format(Device.FDAInfo.AquireDate, "short date") & ")")
                End If
                sw.WriteLine(LNG("$117Referenzwert") & ": " & Me.lwHumi.Items(i).SubItems(1).Text)
                sw.WriteLine(LNG("$118Erfasster Messwert") & ": " & Me.lwHumi.Items(i).SubItems(2).Text)
                If (Me.pnlTempSim.Visible) Then
                  sw.WriteLine(LNG("$119Temperatur") & ": " & Me.GetAquiredTemp(i))
                End If
                sw.WriteLine("")
              Next i
            End If
          Else
            If (Me.lwTemp.Items.Count = 1) Then
              sw.WriteLine(LNG("$122Temperatur Einpunktjustierung"))
              sw.WriteLine(LNG("$121Messpunkt") & " 1 (" & Format(Me.TempAquire.AquireDate, "short date") & ")")
              sw.WriteLine(LNG("$117Referenzwert") & ": " & Me.lwTemp.Items(0).SubItems(1).Text)
              sw.WriteLine(LNG("$118Erfasster Messwert") & ": " & Me.lwTemp.Items(0).SubItems(2).Text)
            Else
              sw.WriteLine(LNG("$125Temperatur Mehrpunktjustierung"))
              For i As Integer = 0 To Me.lwTemp.Items.Count - 1
                If (i < Me.lwTemp.Items.Count - 1) Then
                  sw.WriteLine(LNG("$121Messpunkt") & " " & Format(i + 1, "0"))
                End If
                If (i = Me.lwTemp.Items.Count - 1) Then
                  sw.WriteLine(LNG("$121Messpunkt") & " " & Format(i + 1, "0") & " (" & Format(Me.TempAquire.AquireDate, "short date") & ")")
                End If
                sw.WriteLine(LNG("$117Referenzwert") & ": " & Me.lwTemp.Items(i).SubItems(1).Text)
                sw.WriteLine(LNG("$118Erfasster Messwert") & ": " & Me.lwTemp.Items(i).SubItems(2).Text)
                sw.WriteLine("")
              Next
            End If
          End If
        Else 'kalibrierung
          If (IsHumi) Then
            sw.WriteLine(LNG("$126Feuchte kalibrierung"))
            For i As Integer = 0 To Me.lwHumi.Items.Count - 1
              If (i < Me.lwHumi.Items.Count - 1) Then
                sw.WriteLine(LNG("$121Messpunkt") & " " & Format(i + 1, "0"))
              End If
              If (i = Me.lwHumi.Items.Count - 1) Then
                sw.WriteLine(LNG("$121Messpunkt") & " " & Format(i + 1, "0") & " (" & Format(Device.FDAInfo.AquireDate, "short date") & ")")
              End If

              sw.WriteLine(LNG("$117Referenzwert") & ": " & Me.lwHumi.Items(i).SubItems(1).Text)
              sw.WriteLine(CalibValueText & ": " & Me.lwHumi.Items(i).SubItems(2).Text)
              If (Me.pnlTempSim.Visible) Then
                sw.WriteLine(LNG("$119Temperatur") & ": " & Me.GetAquiredTemp(i))
              End If
              ' Deviation is measured minus reference as read back from the list text; if RoVal
              ' reads 45.3 and 45.0 the line shows 0.30 plus the humidity unit.
              sw.WriteLine(String.Format("{0}: {1:0.00}{2}", LNG("$307Abweichung"), Var.RoVal(Me.lwHumi.Items(i).SubItems(2).Text) - Var.RoVal(Me.lwHumi.Items(i).SubItems(1).Text), Me.Device.Measure.Probe(0).HumiUnit))
              sw.WriteLine("")
            Next
          Else
            sw.WriteLine(LNG("$127Temperatur kalibrierung"))
            For i As Integer = 0 To Me.lwTemp.Items.Count - 1
              If (i < Me.lwTemp.Items.Count - 1) Then
                sw.WriteLine(LNG("$121Messpunkt") & " " & Format(i + 1, "0"))
              End If
              If (i = Me.lwTemp.Items.Count - 1) Then
                sw.WriteLine(LNG("$121Messpunkt") & " " & Format(i + 1, "0") & " (" & Format(TempAquire.AquireDate, "short date") & ")")
              End If

              sw.WriteLine(LNG("$117Referenzwert") & ": " & Me.lwTemp.Items(i).SubItems(1).Text)
              sw.WriteLine(CalibValueText & ": " & Me.lwTemp.Items(i).SubItems(2).Text)
              ' Same deviation for temperature, with the unit taken from the base device's probe.
              sw.WriteLine(String.Format("{0}: {1:0.00}{2}", LNG("$307Abweichung"), Var.RoVal(Me.lwTemp.Items(i).SubItems(2).Text) - Var.RoVal(Me.lwTemp.Items(i).SubItems(1).Text), Me.Device.Measure.Probe(0).TempUnit))
              sw.WriteLine("")
            Next
          End If
        End If
      End If

      sw.WriteLine(sLine)
      sw.WriteLine(LNG("$130User") & ": " & Var.sMeName)
      sw.WriteLine(LNG("$131Beschreibung") & ": " & Var.sMeDescript)
      sw.WriteLine("")
      sw.WriteLine(LNG("$133HW4Version") & ": " & Var.GetHW4Version)
      sw.WriteLine(LNG("$134HW4ID") & ": " & Format(IniFile.StrLiscense.ByLiscenseID, "00") & " " & Format(IniFile.StrLiscense.lLiscenseSNR, "00000000"))
      If (IniFile.StrHW4Set.bUserControl) Then
        sw.WriteLine(sLine)
        sw.WriteLine(LNG("$135DateiBenutzerüberwachung"))
        ' The event file name includes the current year as four digits.
        sw.WriteLine(IniFile.StrHW4Set.sDefaultPathSEventUserFile & "\HW4USER_" & Format(Now.Year(), "0000") & ".evt")
      End If
      CreateProtocollText = sw.ToString
      sw.Dispose()
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try

  End Function


  ''' <summary>
  ''' Takes a deep copy of the HM77 FDA record by serialising it into memory and deserialising it,
  ''' so later writes to the live record do not change the snapshot.
  ''' </summary>
  Protected Sub CopyTempFDA()
    Dim Buffer As MemoryStream
    Dim BinFormatter As BinaryFormatter

    Buffer = New MemoryStream(5000)
    BinFormatter = New BinaryFormatter
    Try
      ' BinaryFormatter needs the type to be serialisable; otherwise it throws and the exception
      ' is only logged.
      BinFormatter.Serialize(Buffer, Me.HMDevice.FDAInfo)
      Buffer.Seek(0, SeekOrigin.Begin)
      ' If deserialising fails, OldTempFDA is left as this empty instance rather than the old
      ' snapshot.
      Me.OldTempFDA = New IxlaVia.HM77.HM77FDAInfo
      Me.OldTempFDA = DirectCast(BinFormatter.Deserialize(Buffer), IxlaVia.HM77.HM77FDAInfo)
      Buffer.Close()
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub


  ''' <summary>
  ''' Deletes the selected point in whichever list has focus: humidity points are deleted by the
  ''' base device, temperature points by rewriting the acquisition block.
  ''' </summary>
  Private Sub cmDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmDeleteItem.Click
    Try
      ' Acts only with exactly one selected item in a focused list; the write-protection check is
      ' inside, so unfocused clicks do nothing.
      If (Me.lwHumi.Focused = True And Me.lwHumi.SelectedItems.Count = 1) Then
        If (Not Me.CheckWriteProtection) Then Exit Sub
        Me.lblStatus.Text = LNG("$167Messwerte löschen")
        Me.StatusStrip1.Refresh()
        If (Me.Device.DeleteAquiredHumiPoint(Me.lwHumi.SelectedIndices(0))) Then
          Me.lblStatus.Text = LNG("$168Messwerte gelöscht")
          Call ShowHumiPoints()
        Else
          Me.lblStatus.Text = LNG("$006Kommunikationsfehler")
        End If
      End If
      If (Me.lwTemp.Focused = True And Me.lwTemp.SelectedItems.Count = 1) Then
        If (Not Me.CheckWriteProtection) Then Exit Sub
        Me.lblStatus.Text = LNG("$167Messwerte löschen")
        Me.StatusStrip1.Refresh()
        ' Temperature points have two slots. Deleting row 2 lowers the count to 1; deleting row 1
        ' either empties the list or moves point 2 into slot 1.
        If (Me.lwTemp.SelectedIndices(0) = 1) Then
          Me.TempAquire.AquireCount = 1
        ElseIf (Me.lwTemp.SelectedIndices(0) = 0) Then
          ' Example: points (20, 60) with row 1 deleted leaves a single point 60 in slot 1.
          If (Me.TempAquire.AquireCount = 1) Then
            Me.TempAquire.AquireCount = 0
          Else
            Me.TempAquire.AquireCount = 1
            Me.TempAquire.RefValue1 = Me.TempAquire.RefValue2
            Me.TempAquire.NominalValue1 = Me.TempAquire.NominalValue2
          End If
        End If
        ' Written through HMDevice, so the change reaches the device before the list is redrawn.
        Dim Code As IxlaVia.AsciiProtocol.eCODE = Me.HMDevice.Write(Me.TempAquire)
        If (Code = IxlaVia.AsciiProtocol.eCODE.SUCCESS) Then
          Me.lblStatus.Text = LNG("$168Messwerte gelöscht")
          Call Me.ShowTempPoints()
        Else
          Me.lblStatus.Text = LNG("$006Kommunikationsfehler")
        End If
      End If
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' Shadows the base form's single-point humidity adjustment for the base device: factory defaults
  ''' are restored first, then the reference is applied. Returns False, the function default, when
  ''' either write fails.
  ''' </summary>
  Private Shadows Function HumiAdjustSinglePoint(ByVal refValue As Single) As Boolean
    Dim Code As IxlaVia.AsciiProtocol.eCODE

    ' RefValue is set once and kept for both commands; only Action changes between them.
    Device.Adjust.RefValue = refValue
    ' The defaults command goes first so the adjustment starts from the factory state instead of
    ' stacking on an earlier user adjustment.
    Device.Adjust.Action = IxlaVia.HygroClip.DeviceAdjust.eAdjAction.SetFactoryDefaults
    Device.Adjust.Parameter = IxlaVia.HygroClip.DeviceAdjust.eAdjParameter.Humi
    Device.Adjust.ProbeNumber = 0
    Code = Me.Device.Write(Device.Adjust)
    If (Code = IxlaVia.AsciiProtocol.eCODE.SUCCESS) Then
      Device.Adjust.Action = IxlaVia.HygroClip.DeviceAdjust.eAdjAction.Adjust
      Device.Adjust.Parameter = IxlaVia.HygroClip.DeviceAdjust.eAdjParameter.Humi
      Device.Adjust.ProbeNumber = 0
      Code = Me.Device.Write(Device.Adjust)
    End If
    ' Only after both writes succeed is the humidity history replaced by this single point, with
    ' time and licence serial.
    If (Code = IxlaVia.AsciiProtocol.eCODE.SUCCESS) Then
      Me.Device.FDAInfo.HumiAdjustDate = Now
      Me.Device.FDAInfo.HumiAdjustID = IniFile.StrLiscense.lLiscenseSNR
      Me.Device.FDAInfo.HumiAdjustCount = 1
      ' Ten slots with only the first used, matching HumiAdjustCount of 1.
      Dim Points(9) As Single
      Points(0) = refValue
      Me.Device.FDAInfo.HumiAdjustPoints = Points
      Me.Device.Write(Me.Device.FDAInfo)
      Return True
    End If
  End Function

End Class
