' Runs the humidity and temperature adjustment actions of the adjustment form: acquiring reference
' points, producing a calibration report, limiting the adjustment to a range, running the humidity
' adjustment, and resetting or deleting humidity and temperature data. Acquiring sends an Adjust
' request with Action Aquire. It then mirrors the new point into the device's SensorData arrays
' (nominal, raw and temperature values) so the point list and graph can show it. The adjust
' handler later reads those arrays, and ProgramAdjustRange appends extra bound points to them
' before the adjustment runs. Successful changes update FDAInfo and write it back to the device.
' Unexpected exceptions are logged through Var.Event_Logg and not rethrown, so users see only
' status text or a default return value.
Imports IxlaVia
Imports IxlaVia.AsciiProtocol

Partial Public Class frmAdjust2
  Inherits MyBaseForm

  ''' <summary>
  ''' Takes the reference typed in txbHumiRef, converts it to a humidity value according to the
  ''' configured reference mode, validates it, and stores it on the device as the next acquired
  ''' point.
  ''' </summary>
  Private Sub llHumiAquire_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llHumiAquire.LinkClicked
    Dim result As eCODE
    Try
      If Not CheckWriteProtection() Then Exit Sub

      ' Old points are offered for deletion only when some exist and the last acquisition is more
      ' than seven days old. Yes deletes them, Cancel aborts, and No keeps them and adds the new
      ' point to them.
      If Me.Device.SensorData.AquireCount > 0 Then
        If Me.Device.FDAInfo.AquireDate < Now.AddDays(-7) Then
          ' MsgBox returns a MsgBoxResult, which is matched against DialogResult members. This
          ' works because both enums use the same numbers for Yes and Cancel.
          Select Case MsgBox(LNG("$157Es sind noch alte Messwerte erfasst, sollen diese vorher gelöscht werden?"), MsgBoxStyle.YesNoCancel, LNG("$054Messwert erfassen"))
            Case DialogResult.Yes
              DeleteHumiAquired()
            Case DialogResult.Cancel
              Exit Sub
          End Select
        End If
      End If

      Dim TempVal As Single
      Dim RefVal As Single

      ' Both the probe temperature and the typed reference are turned into Celsius before the dew
      ' or frost point conversion, e.g. 68 °F gives (68 - 32) / 1.8 = 20 °C.
      If Me.IsFarenheit Then
        'Feuerungskontrolle oder Routinemessung
        'damit nicht zweimal teilen (3*3 1/9) muss entweder die ADjustKurve also RefWert oder
        'der Temp. Vergleichswert in Fahrenheit denkbar sein.
        'Nun muss auches wieder RefWert oder TempWert wieder auf Grad Celcius umgerechnet werden.
        TempVal = CSng((Me.Device.Measure.Probe(0).Temp - 32) / 1.8)
        ' Under Fahrenheit the converted RefVal is used only by modes 1 and 2. Modes 0 and 3 read
        ' the raw text again.
        RefVal = CSng((Var.RoVal(Me.txbHumiRef.Text) - 32) / 1.8)
      Else
        TempVal = Me.Device.Measure.Probe(0).Temp
        RefVal = Var.RoVal(Me.txbHumiRef.Text)
      End If

      'Mit RefvalComboBox kann an Stelle der Feuchtereferenz die tat. Taupunkt- oder Reftemp. Adjustiert werden.
      If IniFile.StrHW4Set.RoPCBAdjustRef = 0 Then Me.Device.Adjust.RefValue = Var.RoVal(Me.txbHumiRef.Text)
      ' Mode 1 treats the entry as a dew point and mode 2 as a frost point, each turned into
      ' humidity at the probe temperature. Mode 3 scales a fraction to percent, e.g. 0.75 becomes
      ' 75.
      If IniFile.StrHW4Set.RoPCBAdjustRef = 1 Then Me.Device.Adjust.RefValue = DpToHumi(TempVal, RefVal)
      If IniFile.StrHW4Set.RoPCBAdjustRef = 2 Then Me.Device.Adjust.RefValue = FpToHumi(TempVal, RefVal)
      If IniFile.StrHW4Set.RoPCBAdjustRef = 3 Then Me.Device.Adjust.RefValue = Var.RoVal(Me.txbHumiRef.Text) * 100

      ' These checks run after RefValue is already set, so an aborted attempt leaves the computed
      ' value on Adjust.
      If Var.StrMyUnitDB(Me.INI_Index).MyData.Alert.IsHeating Then
        ShowToolTip(LNG("$302Heizen aktiv"), Me.txbHumiRef) : Exit Sub
      End If

      If Me.txbHumiRef.Text = "" Then
        ShowToolTip(LNG("$150Hier Referenzwert eingeben"), Me.txbHumiRef) : Exit Sub
      End If

      If Not CheckFloat(Me.txbHumiRef.Text) Then
        ShowToolTip(LNG("$151Referenzwert ungültig"), Me.txbHumiRef) : Exit Sub
      End If

      ' The 0 to 100 range applies to the derived value. In mode 3 the typed fraction must
      ' therefore lie between 0 and 1.
      If Me.Device.Adjust.RefValue < 0.0 Or Me.Device.Adjust.RefValue > 100.0 Then
        ShowToolTip(LNG("$151Referenzwert ungültig"), Me.txbHumiRef) : Exit Sub
      End If

      ' Once 100 points are stored, the click does nothing further.
      If Me.Device.SensorData.AquireCount < 100 Then
        Me.lblStatus.Text = LNG("$155Messpunkt erfassen...") : Me.StatusStrip1.Refresh()

        'Ask for new TempValue
        If Me.Device.CommViaHCC Or Me.Device.CommViaHygroLog Then
          ' HCC and HygroLog connections get a fresh measurement and a fixed 2 s pause before the
          ' acquire command, whatever the read returns.
          Me.Device.Read(Me.Device.Measure)
          System.Threading.Thread.Sleep(2000)
        End If

        'aw unit: convert reference value from %
        If Me.Device.MFG.AwUnit Then Me.Device.Adjust.RefValue /= 100

        'set ref value digits
        Me.Device.Adjust.RefValueResolution = CInt(IIf(Me.Device.MFG.AwUnit, 4, 2))

        ' Action, Parameter and ProbeNumber must all be set before Write, because the same Adjust
        ' object is reused by the adjust and reset handlers.
        Me.Device.Adjust.Action = Ixlavia.Devicebase.DeviceAdjust.eAdjAction.Aquire
        Me.Device.Adjust.Parameter = Ixlavia.Devicebase.DeviceAdjust.eAdjParameter.Humi
        Me.Device.Adjust.ProbeNumber = 0
        result = Me.Device.Write(Me.Device.Adjust, -1)
        ' The count and date are bumped only on success. The date persisted here drives the
        ' seven-day stale check above.
        If result = eCODE.SUCCESS Then
          With Me.Device
            .SensorData.AquireCount += 1
            .FDAInfo.AquireDate = Now
            .Write(.FDAInfo, -1)
          End With
          ' Refreshes the bound date display so it shows the new acquire date.
          Me.DeviceWriteDatesBindingSource.ResetBindings(False)

          '*******************************************
          'between >> read RH NomValues ...

          'Daten für neuen Punkt zurücklesen. Wird für Anzeige in Hygroview benötigt
          Dim NomVal() As UInt16 = Me.Device.SensorData.NominalValues
          ' The index is AquireCount - 1 because the count was already incremented. Both units end
          ' up in hundredths of a percent: 75.0 %RH × 100 and aw 0.75 × 10000 both store 7500.
          NomVal(Me.Device.SensorData.AquireCount - 1) = CType(IIf(Me.Device.MFG.AwUnit, _
                                                           Me.Device.Adjust.RefValue * 10000.0!, _
                                                           Me.Device.Adjust.RefValue * 100.0!), UInt16)

          ' Assigning the array back keeps SensorData as the source that ShowHumiPoints and the
          ' adjust handler read.
          Me.Device.SensorData.NominalValues = NomVal

          ' Requests data for all Count points, with the same object read twice in two modes.
          Dim TempPoints As New HygroClip.AquiredPoints
          TempPoints.Count = Me.Device.SensorData.AquireCount
          TempPoints.ReadMode = HygroClip.AquiredPoints.eReadMode.RawValues

          ' Raw values are replaced only when the read succeeds. Otherwise the previous array
          ' stays in place.
          result = Me.Device.Read(TempPoints)
          If result = eCODE.SUCCESS Then Me.Device.SensorData.RawValues = TempPoints.RawValues

          'Daten für neuen Punkt zurücklesen. Wird für Anzeige in Hygroview benötigt
          TempPoints.ReadMode = HygroClip.AquiredPoints.eReadMode.TempValues
          result = Me.Device.Read(TempPoints)
          ' Temperatures follow the same rule as the raw values: they are kept only on success.
          If result = eCODE.SUCCESS Then Me.Device.SensorData.TemperatureValues = TempPoints.TempValues

          '... end
          '*******************************************

          Me.ShowHumiPoints()
          ' The list is brought to the front so the newly added point is visible.
          Me.lblStatus.Text = LNG("$002OK")
          Me.lwHumi.BringToFront()

          ' Clearing the entry forces a fresh reference for the next point and trips the empty
          ' check if the link is clicked again.
          Me.txbHumiRef.Text = ""
        Else
          Me.lblStatus.Text = LNG("$006Fehler")
        End If
      End If
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' Needs at least one listed point. It opens the report options dialog and, on OK, builds the
  ''' calibration protocol; it deletes acquired points afterwards only if the options ask for it.
  ''' </summary>
  Private Sub llHumiCalibrate_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llHumiCalibrate.LinkClicked
    Try
      'check if any humi points have been acquired
      If Me.lwHumi.Items.Count = 0 Then
        ShowToolTip(LNG("$100keine Messpunkte erfasst"), Me.txbHumiRef)
        Exit Sub
      End If

      Dim Report As New frmCalibReportSettings
      If Report.ShowDialog() = DialogResult.OK Then
        Dim Opt As frmCalibReportSettings.ReportCreationOptions = Report.Settings
        Me.ShowKalibrationProtokoll(True, Opt)

        If Opt.DeleteAcquired Then
          Me.DeleteHumiAquired()
        End If
      End If
      ' The dialog is disposed whether or not it was confirmed.
      Report.Dispose()

    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' Accepts only "&lt;N" or "&gt;N" with whole-number digits. "&lt;" needs N in 1..100 with every
  ''' acquired point below N; "&gt;" needs N in 0..99 with every point above N. Text that does not
  ''' match leaves the result False.
  ''' </summary>
  Private Function CheckAdjustRange() As Boolean
    Try
      If System.Text.RegularExpressions.Regex.IsMatch(Me.txbAdjustRange.Text.Trim, _
                                                      "^[\<>][\d]+$") Then
        Dim sign As Char = Me.txbAdjustRange.Text.Trim.Chars(0)
        Dim fvalue As Single = Var.RoVal(Me.txbAdjustRange.Text.Trim.Remove(0, 1))

        Select Case sign
          Case "<"
            If fvalue >= 1.0 And fvalue <= 100.0 Then
              CheckAdjustRange = True
            End If

            ' Nominal values are hundredths of a percent. With "<80", a stored 8500 (85 %) is at
            ' or above 80 and rejects the range with its own tooltip.
            For icount As Integer = 0 To Me.Device.SensorData.AquireCount - 1
              If (Me.Device.SensorData.NominalValues(icount) / 100.0) >= fvalue Then
                ShowToolTip(LNG("$264Erfasste Punkte dürfen nicht ausserhalb des Justierbereiches liegen"), Me.txbHumiRef)
                Return False
              End If
            Next

          Case Else
            If fvalue >= 0.0 And fvalue <= 99.0 Then
              CheckAdjustRange = True
            End If

            For icount As Integer = 0 To Me.Device.SensorData.AquireCount - 1
              If (Me.Device.SensorData.NominalValues(icount) / 100.0) <= fvalue Then
                ShowToolTip(LNG("$264Erfasste Punkte dürfen nicht ausserhalb des Justierbereiches liegen"), Me.txbHumiRef)
                Return False
              End If
            Next
        End Select
      End If

      ' Refers to the function's own return variable, not a recursive call. A bound outside the
      ' allowed range reaches here still False and shows the range-invalid tooltip.
      If Not CheckAdjustRange Then
        ShowToolTip(LNG("$265Justierbereich ungültig"), Me.txbAdjustRange)
      End If

    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Function

  ''' <summary>
  ''' Expects CheckAdjustRange to have passed, so the text starts with a sign. It appends two points
  ''' after the acquired ones and writes the whole set to the device.
  ''' </summary>
  Private Function ProgramAdjustRange() As eCODE
    Try
      ProgramAdjustRange = eCODE.UNDEFINED
      Dim sign As Char = Me.txbAdjustRange.Text.Trim.Chars(0)
      Dim fvalue As Single = _
          Var.RoVal(Me.txbAdjustRange.Text.Trim.Remove(0, 1))

      'add bounds points
      Dim hpts As New HygroClip.AquiredPoints

      'to keep all points
      hpts.AdjValues = Me.Device.SensorData.NominalValues
      ' The appended points go into these arrays at index Count. The arrays must have free slots
      ' past the last acquired point.
      hpts.RawValues = Me.Device.SensorData.RawValues
      hpts.TempValues = Me.Device.SensorData.TemperatureValues

      'set for filling from last acquired (count) to 9
      hpts.Count = Me.Device.SensorData.AquireCount

      'add referecnce point
      Dim oldRh As Single = Me.CalcRohwert(fvalue)
      ' For "<80" the range point stores adj 8000, raw CalcRohwert(80) × 100 and temperature 2000.
      hpts.AdjValues(hpts.Count) = CUShort(fvalue * 100)
      hpts.RawValues(hpts.Count) = CUShort((oldRh * 100))
      hpts.TempValues(hpts.Count) = 2000
      hpts.Count += 1

      'add bounds
      Select Case sign
        ' The upper bound is 100 %. If the current curve maps 100 above 100, e.g. 103, the nominal
        ' becomes 199 - 103 = 96 and its raw value is recomputed.
        Case "<"
          fvalue = 100.0
          oldRh = Me.CalcRohwert(fvalue)
          If oldRh > 100.0 Then
            fvalue = 199.0! - oldRh
            oldRh = Me.CalcRohwert(fvalue)
          End If
        ' The lower bound is 0 %. If the curve maps 0 below 0, e.g. -2, the nominal becomes 1 -
        ' (-2) = 3 and is recomputed.
        Case ">"
          fvalue = 0.0
          oldRh = Me.CalcRohwert(fvalue)
          If oldRh < 0.0 Then
            fvalue = 1.0! - oldRh
            oldRh = Me.CalcRohwert(fvalue)
          End If
      End Select

      'add 90% or 5% value
      hpts.AdjValues(hpts.Count) = CUShort(fvalue * 100)
      hpts.RawValues(hpts.Count) = CUShort((oldRh * 100))
      hpts.TempValues(hpts.Count) = 2000
      hpts.Count += 1

      'write points
      ProgramAdjustRange = Me.Device.Write(hpts, -1)
    Catch Oex As OverflowException
      ' CUShort throws when a scaled value is negative or above 65535. Any other exception is
      ' logged, and the result stays UNDEFINED from the start of the function.
      Return eCODE.DATA_ERROR
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Function

  ''' <summary>
  ''' Runs the humidity adjustment over the listed points, optionally limited to a range first. On
  ''' success it records FDA data, reads the sensor data back and compares the humidity before and
  ''' after.
  ''' </summary>
  Private Sub llHumiAdjust_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llHumiAdjust.LinkClicked
    Try
      If Not CheckWriteProtection() Then Exit Sub

      'check if any humi points have been acquired
      If Me.lwHumi.Items.Count = 0 Then
        ShowToolTip(LNG("$100keine Messpunkte erfasst"), Me.txbHumiRef)

      Else
        Me.lblStatus.Text = LNG("$158Justiere Feuchte")
        Me.StatusStrip1.Refresh()

        ' With more than 30 points the user must confirm. Cancel clears the status and stops.
        If Me.lwHumi.Items.Count > 30 Then
          If MsgBox(LNG("$261Viele Punkte erfasst") + vbCrLf + LNG("$262"), _
                    MsgBoxStyle.OkCancel Or MsgBoxStyle.Information, LNG("$263Justieren")) = _
                    MsgBoxResult.Cancel Then
            Me.lblStatus.Text = "" : Exit Sub
          End If
        End If

        Dim i As Integer
        Dim result As eCODE

        '---------------------- HB -------------------
        'Ask for new TempValue
        If Me.Device.CommViaHCC Or Me.Device.CommViaHygroLog Then
          ' Unlike acquisition, the 2 s pause here happens only when the measurement read fails.
          result = Me.Device.Read(Me.Device.Measure)
          If result <> eCODE.SUCCESS Then
            System.Threading.Thread.Sleep(2000)
          End If
        End If
        '-----------------------------------------------

        If Me.tsmAdjustRange.Checked And Me.txbAdjustRange.Text.Trim > "" Then
          'check
          If Not Me.CheckAdjustRange Then Me.lblStatus.Text = "" : Exit Sub

          'do setting
          If Me.ProgramAdjustRange <> eCODE.SUCCESS Then _
              Me.lblStatus.Text = LNG("$162Justierfehler") : Exit Sub

          'save to inifile for next adjust process
          IniFile.StrHW4Set.AdjustRangeContent = Me.txbAdjustRange.Text
        End If

        ' The displayed value is saved before adjusting, to pair with AfterAdjustValue in the
        ' protocol.
        Me.BeforeAdjustValue = Me.Label32.Text

        Me.Device.Adjust.Action = Ixlavia.Devicebase.DeviceAdjust.eAdjAction.Adjust
        Me.Device.Adjust.Parameter = Ixlavia.Devicebase.DeviceAdjust.eAdjParameter.Humi

        'einstellen des Offsets im Sensor, Wizzard und Datei.
        If IniFile.StrHW4Set.RoPCBAdjustRHS Then _
            Me.Device.Adjust.Parameter = Ixlavia.Devicebase.DeviceAdjust.eAdjParameter.HumiRHS

        Me.Device.Adjust.ProbeNumber = 0
        ' The adjust action carries no reference value, so it is zeroed rather than left over from
        ' the last acquisition.
        Me.Device.Adjust.RefValue = 0
        Me.pbProgress.Visible = True
        Me.pbProgress.Maximum = 100
        ' The progress handler is attached only around the long call and removed right after, so
        ' later reads do not drive the bar unexpectedly.
        AddHandler Me.Device.ReadDataProgress, AddressOf ReadTimerTick
        result = Me.Device.AdjustHumiWithDynDelay(Me.lwHumi.Items.Count)
        RemoveHandler Me.Device.ReadDataProgress, AddressOf ReadTimerTick

        If result = eCODE.SUCCESS Then
          Var.INI.WriteUserEvt(Now, 270, IniFile.StrUnit(Me.INI_Index).UnitTypeName + " " + Me.Device.Measure.Serialnumber)
          Me.Device.FDAInfo.HumiAdjustDate = Now
          ' The adjusting user is identified by the license serial number.
          Me.Device.FDAInfo.HumiAdjustID = CInt(IniFile.StrLiscense.lLiscenseSNR)
          Me.Device.FDAInfo.HumiAdjustCount = Me.Device.SensorData.AquireCount

          'Diese Daten werden für die Geradengleichung benötigt und als .Points in Dat gespeichert und von Hygroview ausgewertet.
          'Sind die Daten keine Punkte werden anschliessend für den Wizzard eingesetzt, welcher nur 2Punkte benötigt.
          '.Points werden verwendet, wenn der Feuchtewert um mehr als 20% vom Feuchtewert der letzten Adjustierung abweicht.
          Dim Points(9) As Single
          ' At most ten points are copied, each converted from hundredths to percent, e.g. 7500
          ' becomes 75. Unused slots stay 0.
          For i = 0 To Math.Min(Me.Device.SensorData.AquireCount, Points.Length) - 1
            'Feuchtewert aus Gerät ist in % mit Faktor 100
            Points(i) = CSng(Me.Device.SensorData.NominalValues(i) / 100)
          Next
          Me.Device.FDAInfo.HumiAdjustPoints = Points
          Me.Device.Write(Me.Device.FDAInfo, -1)
          Me.ShowFDAInfo()

          Me.lblStatus.Text = LNG("$159Sensordaten zurücklesen")
          Me.SetupReadProgress(Me.Device.SensorData)
          Me.pbProgress.Visible = True
          Me.StatusStrip1.Refresh()

          'Read date from Device
          AddHandler Me.Device.ReadDataProgress, AddressOf ReadTimerTick
          ' Reading the sensor data back makes the list and graph show the curve the device now
          ' holds.
          result = Me.Device.Read(Me.Device.SensorData)
          RemoveHandler Me.Device.ReadDataProgress, AddressOf ReadTimerTick
          Me.pbProgress.Visible = False

          'ask for new value
          result = Me.Device.Read(Me.Device.Measure)
          ' A failed read is retried once after 200 ms. If it still fails, the after value shows
          ' "--.--".
          If result <> eCODE.SUCCESS Then
            '----------- maybe phase adjust is running -------------------------------
            System.Threading.Thread.Sleep(200)
            result = Me.Device.Read(Me.Device.Measure)
          End If

          Me.AfterAdjustValue = CStr(IIf(result = eCODE.SUCCESS, Me.Device.Measure.Probe(0).HumiString, "--.--"))
          ' Runs only after the after value is set, because the protocol needs both the before and
          ' after readings.
          Me.CheckMakeAdjustProtokoll(True)
          Me.ShowHumiGraph()

          Me.ShowHumiPoints()
          Me.lblStatus.Text = LNG("$160Feuchte erfolgreich justiert")
          Me.StatusStrip1.Refresh()
        Else
          Var.INI.WriteUserEvt(Now, 269, IniFile.StrUnit(Me.INI_Index).UnitTypeName + " " + Me.Device.Measure.Serialnumber)
          Me.lblStatus.Text = LNG("$162Justierfehler")
        End If
      End If

    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' After confirmation, asks the device to restore factory humidity settings. On success it zeroes
  ''' the adjust count and redraws the graph and points.
  ''' </summary>
  Private Sub tsmResetHumi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmResetHumi.Click
    Try
      If Not CheckWriteProtection() Then Exit Sub

      If MsgBox(LNG("$163Soll die Feuchtekennlinie auf die Werkseinstellung zurückgesetzt werden?"), _
                MsgBoxStyle.YesNo, LNG("$164Feuchtekennlinie zurücksetzen")) = MsgBoxResult.Yes Then

        Var.INI.WriteUserEvt(Now, 335, IniFile.StrUnit(Me.INI_Index).UnitTypeName + " " + Me.Device.Measure.Serialnumber)

        '---------------------- HB -------------------
        'Ask for new TempValue
        If Me.Device.CommViaHCC Or Me.Device.CommViaHygroLog Then
          If Me.Device.Read(Me.Device.Measure) <> eCODE.SUCCESS Then
            System.Threading.Thread.Sleep(2000)
          End If
        End If
        '-----------------------------------------------

        Me.Device.Adjust.Action = Ixlavia.Devicebase.DeviceAdjust.eAdjAction.SetFactoryDefaults
        Me.Device.Adjust.Parameter = Ixlavia.Devicebase.DeviceAdjust.eAdjParameter.Humi
        Me.Device.Adjust.ProbeNumber = 0
        Me.Device.Adjust.RefValue = 0.0

        If Me.Device.Write(Me.Device.Adjust, -1) = eCODE.SUCCESS Then
          Me.Device.FDAInfo.HumiAdjustCount = 0
          Me.Device.Write(Me.Device.FDAInfo, -1)
          Me.ShowFDAInfo()

          'Kurve auf Default zurücksetzen
          Dim StrArr(100) As Short
          ' Dim StrArr(100) gives 101 zeros (indices 0..100), which become the shown adjust curve.
          Me.Device.SensorData.AdjustValues = StrArr

          'Grafik und Punkte löschen
          Me.ShowHumiPoints()
          Me.ShowHumiGraph()
        End If
      End If
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' The status text reflects the Boolean returned by DeleteHumiAquired.
  ''' </summary>
  Private Sub tsmDeleteHumi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmDeleteHumi.Click
    Try
      If Not CheckWriteProtection() Then Exit Sub

      If MsgBox(LNG("$166Sollen die erfassten Messwerte wirklich gelöscht werden?"), MsgBoxStyle.YesNo, _
                LNG("$167Erfasste Messwerte löschen")) = MsgBoxResult.Yes Then
        Me.lblStatus.Text = LNG("$167Messwerte löschen")
        Me.StatusStrip1.Refresh()
        If Me.DeleteHumiAquired() Then
          Me.lblStatus.Text = LNG("$168Messwerte gelöscht")
        Else
          Me.lblStatus.Text = LNG("$006Kommunikationsfehler")
        End If
      End If
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' Writes default temperature coefficients to the device. On success it clears the temperature
  ''' adjust count, displays the coefficients and mirrors them into SensorData for the graph.
  ''' </summary>
  Protected Sub tsmResetTemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmResetTemp.Click
    Dim PT As HygroClip.DeviceTempCoefficients
    Dim newadjcore(2) As Single
    Dim result As eCODE
    Try
      If Not CheckWriteProtection() Then Exit Sub

      Me.lblStatus.Text = LNG("$169Temperaturkennlinie zurücksetzen") : Me.StatusStrip1.Refresh()
      PT = New HygroClip.DeviceTempCoefficients
      PT.SetToDefault()

      'Ask for new TempValue
      If Me.Device.CommViaHCC Or Me.Device.CommViaHygroLog Then
        If Me.Device.Read(Me.Device.Measure) <> eCODE.SUCCESS Then
          System.Threading.Thread.Sleep(2000)
        End If
      End If

      result = Me.Device.Write(PT, -1)
      If result = eCODE.SUCCESS Then
        Me.Device.FDAInfo.TempAdjustCount = 0
        Me.Device.Write(Me.Device.FDAInfo, -1)
        Me.ShowFDAInfo()

        Var.INI.WriteUserEvt(Now, 334, IniFile.StrUnit(Me.INI_Index).UnitTypeName + " " + Me.Device.Measure.Serialnumber)
        ' Scientific format with four decimals, e.g. 0.0039083 shows as "3.9083e-03".
        Me.txbKoeffizientA.Text = Format(PT.CoefficientA, "0.0000e-00")
        Me.txbKoeffizientB.Text = Format(PT.CoefficientB, "0.0000e-00")
        Me.txbKoeffizientC.Text = Format(PT.CoefficientC, "0.0000e-00")

        Me.lblStatus.Text = LNG("$170Temperaturkennlinie zurückgesetzt")

        'write to inifile
        newadjcore(0) = PT.CoefficientA
        newadjcore(1) = PT.CoefficientB
        newadjcore(2) = PT.CoefficientC
        ' The array is ordered A, B, C, matching the text boxes above.
        Me.Device.SensorData.PT100Koefficients = newadjcore
        Me.Device.SensorData.TempOffset = PT.Offset

        'reset graph
        Me.ShowTempGraph()
      Else
        Me.lblStatus.Text = LNG("$006Kommunikationsfehler")
      End If
    Catch ex As Exception
      Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

  ''' <summary>
  ''' Deletes acquired temperature points after confirmation. The status reports success after a
  ''' fixed 400 ms pause whatever DeleteTempAquired did.
  ''' </summary>
  Protected Sub tsmDeleteTemp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmDeleteTemp.Click
    Try
      If MsgBox(LNG("$166Sollen die erfassten Messwerte wirklich gelöscht werden?"), MsgBoxStyle.YesNo, _
                LNG("$167Erfasste Messwerte löschen")) = MsgBoxResult.Yes Then
        Me.lblStatus.Text = LNG("$167Messwerte löschen")
        Me.StatusStrip1.Refresh()
        Me.DeleteTempAquired()
        Call System.Threading.Thread.Sleep(400)
        Me.lblStatus.Text = LNG("$168Messwerte gelöscht")
      End If
    Catch ex As Exception
      ' An exception replaces the status with the delete error text before logging.
      Me.lblStatus.Text = LNG("$171Fehler beim löschen der Datei")
      Var.Event_Logg(ex.Message, ex.StackTrace)
    End Try
  End Sub

End Class
