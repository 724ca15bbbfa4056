' Partial form code that drives device adjustment and shows its results. Temperature and humidity
' weighting are adjusted by filling the shared Device.Adjust record and writing it. After a
' successful write the Device.FDAInfo adjustment record is updated, written back and shown again.
' Menu handlers store the chosen humidity reference type and range option in StrHW4Set and refresh
' the labels. Timers show the live probe value and redraw a time chart of recent measurements from
' Var.StrMyUnitDB. InitMeasurementChart must have run before UpdateMeasurementChart, which reuses
' the first chart series.
Imports IxlaVia
Imports System.Threading
Imports Microsoft.Win32

Partial Public Class frmAdjust2
    Inherits MyBaseForm

#Region "Variablen"
#End Region

#Region "Controls"
#End Region

#Region "Property"
#End Region

#Region "Temperaturjustierung"
    ''' <summary>
    ''' Validates the reference text, resets temperature weighting to factory defaults, then adjusts
    ''' it to the reference. The second write is sent only if the reset succeeded. On success the
    ''' FDA record is restarted as an original one-point temperature adjustment.
    ''' </summary>
    Protected Sub llGewichtenTemp_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llGewichtenTemp.LinkClicked
        Try
            ' CheckWriteProtection returning False ends the handler before any input is checked or
            ' anything is sent.
            If CheckWriteProtection() = False Then Exit Sub
            If txtTempRef.Text = "" Then
                ShowToolTip(LNG("$150Hier Referenzwert eingeben"), txtTempRef)
            ElseIf CheckFloat(txtTempRef.Text) = False Then
                ShowToolTip(LNG("$151Referenzwert ungültig"), txtTempRef)
                Exit Sub
            ElseIf RoVal(txtTempRef.Text) < -100 Or RoVal(txtTempRef.Text) > 200 Then
                ShowToolTip(LNG("$151Referenzwert ungültig"), txtTempRef)
            Else
                lblStatus.Text = LNG("$152Justiere Temperatur...")
                StatusStrip1.Refresh()
                Dim ret As AsciiProtocol.eCODE
                ' Over HCC or HygroLog a measurement is read first, and the adjust commands follow
                ' only after a 2 second pause.
                If Device.CommViaHCC Or Device.CommViaHygroLog Then
                    ret = Device.Read(Device.Measure)
                    Thread.Sleep(2000)
                End If

                'erst mal nullen
                Device.Adjust.Action = DeviceBase.DeviceAdjust.eAdjAction.SetFactoryDefaults
                ' The reset record carries probe 0 and a zero reference, so only the action and
                ' parameter select what the device restores.
                Device.Adjust.Parameter = DeviceBase.DeviceAdjust.eAdjParameter.GewichtungTemp
                Device.Adjust.ProbeNumber = 0
                Device.Adjust.RefValue = 0
                ret = Device.Write(Device.Adjust)
                'dann mit referenzwert justieren
                If ret = AsciiProtocol.eCODE.SUCCESS Then
                    Device.Adjust.Action = DeviceBase.DeviceAdjust.eAdjAction.Adjust
                    Device.Adjust.Parameter = DeviceBase.DeviceAdjust.eAdjParameter.GewichtungTemp
                    Device.Adjust.ProbeNumber = 0
                    Device.Adjust.RefValue = RoVal(txtTempRef.Text)
                    ' The device receives Celsius, for example 77 °F becomes (77 - 32) / 1.8 = 25.
                    If IsFarenheit Then Device.Adjust.RefValue = (Device.Adjust.RefValue - 32) / 1.8
                    ret = Device.Write(Device.Adjust)
                End If
                If ret = AsciiProtocol.eCODE.SUCCESS Then
                    lblStatus.Text = LNG("$153Temperatur erfolgreich justiert")
                    StatusStrip1.Refresh()
                    ' A fresh original adjustment clears the temperature offset and the adjust
                    ' count, and records now and the licence serial as its date and ID.
                    Device.SensorData.TempOffset = 0
                    Device.FDAInfo.TempAdjustCount = 0
                    Device.FDAInfo.OriginalTempDate = Now
                    Device.FDAInfo.OriginalTempID = IniFile.StrLiscense.lLiscenseSNR
                    Device.FDAInfo.OriginalTempCount = 1
                    ' A two-element Single array, of which only element 0 is filled, with the
                    ' reference value already converted to Celsius.
                    Dim arr(1) As Single
                    arr(0) = Device.Adjust.RefValue
                    Device.FDAInfo.OriginalTempPoints = arr
                    Device.Write(Device.FDAInfo)
                    ' Redraws the FDA fields from the updated Device.FDAInfo.
                    ShowFDAInfo()
                Else
                    lblStatus.Text = LNG("$154Fehler beim Temperatur justieren")
                End If
            End If
        Catch ex As Exception
            ' Any exception is logged and the status label keeps its last text.
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

#Region "Feuchtejustierung"
    Private Sub ckbRHS_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckbRHS.CheckedChanged
        ' Stores the checkbox state in the shared settings. ShowHumiRef shows the checkbox only
        ' for the humidity reference type.
        StrHW4Set.RoPCBAdjustRHS = ckbRHS.Checked
    End Sub

    ''' <summary>
    ''' Maps StrHW4Set.RoPCBAdjustRef to the checked menu item and the prefix and unit labels. 0 is
    ''' humidity in "%" plus sUnitH, 1 is dew point and 2 is frost point, both in probe 0's
    ''' temperature unit, and 3 is Aw. Any other value leaves all four items unchecked and the
    ''' labels unchanged.
    ''' </summary>
    Protected Sub ShowHumiRef()
        Try
            ' All four items are cleared first, so at most one is checked after a call.
            FeuchteReferenzToolStripMenuItem.Checked = False
            AwReferenzToolStripMenuItem.Checked = False
            TaupunktReferenzToolStripMenuItem.Checked = False
            FrostpunktReferenzToolStripMenuItem.Checked = False

            If StrHW4Set.RoPCBAdjustRef = 0 Then
                FeuchteReferenzToolStripMenuItem.Checked = True
                lblRefPrefix.Text = ""
                lblRefUnit.Text = "%" + StrHW4Set.sUnitH
                Label86.Text = "%" + StrHW4Set.sUnitH
                ckbRHS.Visible = True
            ElseIf StrHW4Set.RoPCBAdjustRef = 1 Then
                TaupunktReferenzToolStripMenuItem.Checked = True
                lblRefPrefix.Text = LNG("$190Dp")
                lblRefUnit.Text = Device.Measure.Probe(0).TempUnit
                ckbRHS.Visible = False
            ElseIf StrHW4Set.RoPCBAdjustRef = 2 Then
                FrostpunktReferenzToolStripMenuItem.Checked = True
                lblRefPrefix.Text = LNG("$191Fp")
                lblRefUnit.Text = Device.Measure.Probe(0).TempUnit
                ckbRHS.Visible = False
            ElseIf StrHW4Set.RoPCBAdjustRef = 3 Then
                ' Aw is accepted only while its menu item is visible. Otherwise the setting falls
                ' back to 0 and the method runs once more, which ends in the humidity branch.
                If AwReferenzToolStripMenuItem.Visible Then
                    AwReferenzToolStripMenuItem.Checked = True
                    lblRefPrefix.Text = ""
                    lblRefUnit.Text = "Aw"
                    Label86.Text = "Aw"
                    ckbRHS.Visible = False
                Else
                    StrHW4Set.RoPCBAdjustRef = 0
                    ShowHumiRef()
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' The four reference menu handlers each store their code (0 humidity, 3 Aw, 1 dew point, 2
    ''' frost point) and redraw through ShowHumiRef.
    ''' </summary>
    Private Sub FeuchteReferenzToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FeuchteReferenzToolStripMenuItem.Click
        StrHW4Set.RoPCBAdjustRef = 0
        ShowHumiRef()
    End Sub

    Private Sub AwReferenzToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AwReferenzToolStripMenuItem.Click
        StrHW4Set.RoPCBAdjustRef = 3
        ShowHumiRef()
    End Sub

    Private Sub TaupunktReferenzToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TaupunktReferenzToolStripMenuItem.Click
        StrHW4Set.RoPCBAdjustRef = 1
        ShowHumiRef()
    End Sub

    Private Sub FrostpunktReferenzToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FrostpunktReferenzToolStripMenuItem.Click
        StrHW4Set.RoPCBAdjustRef = 2
        ShowHumiRef()
    End Sub

    ''' <summary>
    ''' Builds one line per original humidity point, each with one decimal and "%", separated by
    ''' carriage returns. For example, count 3 with points 10, 50 and 80 gives "10.0%", "50.0%" and
    ''' "80.0%" on three lines.
    ''' </summary>
    Protected Sub lblOriginalHumiPoints_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Element 0 is formatted before the loop, so one line appears even when the count is 0
            ' or 1.
            Dim Str As String = Format(Device.FDAInfo.OriginalHumiPoints(0), "0.0") & "%"
            Dim i As Integer
            For i = 1 To Device.FDAInfo.OriginalHumiCount - 1
                Str &= vbCr & Format(Device.FDAInfo.OriginalHumiPoints(i), "0.0") & "%"
            Next
            ' Shown at the label's right edge for up to 20000 ms, or until MouseLeave hides it.
            ToolTip2.Show(Str, lblOriginalHumiPoints, lblOriginalHumiPoints.Width, 0, 20000)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Protected Sub lblOriginalHumiPoints_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ToolTip2.Hide(lblOriginalHumiPoints)
    End Sub

    ''' <summary>
    ''' Same layout as the original points tooltip, but for the later humidity adjustment points and
    ''' their count.
    ''' </summary>
    Protected Sub lblHumiAdjustPoints_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim Str As String = Format(Device.FDAInfo.HumiAdjustPoints(0), "0.0") & "%"
            Dim i As Integer
            For i = 1 To Device.FDAInfo.HumiAdjustCount - 1
                Str &= vbCr & Format(Device.FDAInfo.HumiAdjustPoints(i), "0.0") & "%"
            Next
            ToolTip2.Show(Str, lblHumiAdjustPoints, lblHumiAdjustPoints.Width, 0, 20000)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Protected Sub lblHumiAdjustPoints_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        ToolTip2.Hide(lblHumiAdjustPoints)
    End Sub

    ''' <summary>
    ''' Adjusts humidity weighting at probe 0 with a reference between 1000 and 4000. It is a single
    ''' Adjust write with no factory reset first. On success it records a one-point original
    ''' humidity adjustment and reads the sensor data back for the graph and the point list.
    ''' </summary>
    Private Sub llGewichtenHumipF_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llGewichtenHumipF.LinkClicked
        Try
            If CheckWriteProtection() = False Then Exit Sub
            If txtSensorRef.Text = "" Then
                ShowToolTip(LNG("$150Hier Referenzwert eingeben"), txtSensorRef)
            ElseIf RoVal(txtSensorRef.Text) < 1000 Or RoVal(txtSensorRef.Text) > 4000 Then
                ShowToolTip(LNG("$151Referenzwert ungültig"), txtSensorRef)
                Exit Sub
            Else
                lblStatus.Text = LNG("$158Justiere Feuchte")
                StatusStrip1.Refresh()
                Dim ret As AsciiProtocol.eCODE
                If Device.CommViaHCC Or Device.CommViaHygroLog Then
                    Device.Read(Device.Measure)
                    Thread.Sleep(2000)
                End If

                Device.Adjust.Action = DeviceBase.DeviceAdjust.eAdjAction.Adjust
                Device.Adjust.Parameter = DeviceBase.DeviceAdjust.eAdjParameter.GewichtungFeuchte
                Device.Adjust.ProbeNumber = 0
                Device.Adjust.RefValue = RoVal(txtSensorRef.Text)
                ret = Device.Write(Device.Adjust)

                If ret = AsciiProtocol.eCODE.SUCCESS Then
                    Device.FDAInfo.OriginalHumiDate = Now
                    Device.FDAInfo.OriginalHumiID = IniFile.StrLiscense.lLiscenseSNR
                    Device.FDAInfo.OriginalHumiCount = 1
                    ' Ten Single slots, of which only element 0 is set, to the fixed value 50
                    ' rather than the entered reference. The count of 1 makes the tooltip show
                    ' only that first point.
                    Dim arr(9) As Single
                    arr(0) = 50
                    Device.FDAInfo.OriginalHumiPoints = arr
                    Device.Write(Device.FDAInfo)
                    ShowFDAInfo()
                    lblStatus.Text = LNG("$159Sensordaten zurücklesen")
                    StatusStrip1.Refresh()
                    ' Reloads SensorData after the adjustment so ShowHumiGraph and ShowHumiPoints
                    ' draw the device's new values.
                    Device.Read(Device.SensorData)
                    ShowHumiGraph()
                    ShowHumiPoints()
                    lblStatus.Text = LNG("$160Feuchte erfolgreich justiert")
                    StatusStrip1.Refresh()
                Else
                    lblStatus.Text = LNG("$162Justierfehler")
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

#End Region

#Region "About"

    Private Sub mnuHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        Hw4Help.ShowDocument(Hw4Help.Category.Adjust2)
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        ' Opens the about box modally and disposes it once it is closed.
        Dim Form As New frmabout
        Form.ShowDialog()
        Form.Dispose()
    End Sub

#End Region

#Region "NG-Kalibrierung"
    ''' <summary>
    ''' Toggles the range option. When it is on, Label92 and txbAdjustRange are shown and both
    ''' acquire labels move from 138 to 162 pixels down to make room. The state is stored in
    ''' StrHW4Set.AdjustRange.
    ''' </summary>
    Private Sub tsmAdjustRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmAdjustRange.Click
        tsmAdjustRange.Checked = Not tsmAdjustRange.Checked
        If tsmAdjustRange.Checked = False Then
            Label92.Visible = False
            txbAdjustRange.Visible = False
            lblHumiAquire.Top = 138
            lblHumiAquire2.Top = 138
            StrHW4Set.AdjustRange = False
        Else
            Label92.Visible = True
            txbAdjustRange.Visible = True
            lblHumiAquire.Top = 162
            lblHumiAquire2.Top = 162
            StrHW4Set.AdjustRange = True
        End If
    End Sub
#End Region

#Region "Datenerfassung"

    ''' <summary>
    ''' Shows Value2 of the HCC probe in the unit database with two decimals and its own unit
    ''' string, for example 23.456 with "°C" gives "23.46°C".
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim sUnit As String = Var.StrMyUnitDB(INI_Index).MyData.Probe(Device.HCCProbeNumber).Value2Unit
        lblPT100Value.Text = Format(Var.StrMyUnitDB(INI_Index).MyData.Probe(Device.HCCProbeNumber).Value2, "0.00") & sUnit
    End Sub

    ''' <summary>
    ''' Sets the device's acquired-point counter to the point count of the most recent humidity
    ''' adjustment. The later adjustment count is used only when it is nonzero and dated after the
    ''' original. Otherwise the original count is used.
    ''' </summary>
    Private Sub tsmRestoreKalibration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmRestoreKalibration.Click
        Try
            If CheckWriteProtection() = False Then Exit Sub
            Dim AdjustCount As Integer
            If Device.FDAInfo.HumiAdjustCount > 0 And Device.FDAInfo.HumiAdjustDate > Device.FDAInfo.OriginalHumiDate Then
                AdjustCount = Device.FDAInfo.HumiAdjustCount
            Else
                AdjustCount = Device.FDAInfo.OriginalHumiCount
            End If
            ' Nothing is left to restore once the acquired count already reaches the target, so
            ' the handler warns and stops.
            If Device.SensorData.AquireCount >= AdjustCount Then
                MsgBox(LNG("$271Es sind bereits Messwerte erfasst"), MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            ' With some points already acquired, a critical Yes/No prompt must be confirmed. With
            ' none, the question shows AdjustCount in its format text. For example, adjust count 5
            ' dated after the original, with 2 acquired points, takes the critical path and then
            ' writes 5.
            If Device.SensorData.AquireCount > 0 Then
                If MsgBox(LNG("$272Es sind bereits Messwerte erfasst"), MsgBoxStyle.Critical + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then Exit Sub
            ElseIf MsgBox(String.Format(LNG("$273Fortfahren"), AdjustCount), MsgBoxStyle.Question + MsgBoxStyle.YesNo) <> MsgBoxResult.Yes Then
                Exit Sub
            End If
            Dim ret As AsciiProtocol.eCODE
            If Device.CommViaHCC Or Device.CommViaHygroLog Then
                Device.Read(Device.Measure)
                Thread.Sleep(2000)
            End If
            Dim AqReq As New HygroClip.AquiredPoints
            ' CountOnly mode sends just the count to the device.
            AqReq.WriteMode = HygroClip.AquiredPoints.eWriteMode.CountOnly
            AqReq.Count = AdjustCount
            ret = Device.Write(AqReq)
            If ret = AsciiProtocol.eCODE.SUCCESS Then
                ' The local counter is changed only after the device reports SUCCESS, so the point
                ' list stays in step with the device.
                Device.SensorData.AquireCount = AdjustCount
                ShowHumiPoints()
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

#End Region

#Region "Chart-Anzeige"

    ''' <summary>
    ''' Sets up a single-series XY time chart. X holds OLE Automation dates spanning the last 10
    ''' minutes, and Y starts fixed at 0 to 100. The series list is cleared before one line series
    ''' is added, so UpdateMeasurementChart always finds exactly one series at index 0.
    ''' </summary>
    Private Sub InitMeasurementChart()
        Try
            '------------------------------------------------------ Anzeige generell
            RoChart1.Header.Visible = False
            RoChart1.Footer.Visible = False
            RoChart1.Legend.Visible = False
            RoChart1.Legend.Compass = C1.Win.C1Chart.CompassEnum.North
            RoChart1.ChartGroups.Group0.ChartType = C1.Win.C1Chart.Chart2DTypeEnum.XYPlot
            RoChart1.ChartGroups.Group0.Stacked = False
            RoChart1.ChartArea.PlotArea.BackColor = Color.WhiteSmoke
            RoChart1.BackColor = Color.WhiteSmoke
            '-------------------------------------------------------------- Anzeige X-Achse
            RoChart1.ChartArea.AxisX.GridMajor.Visible = True
            RoChart1.ChartArea.AxisX.GridMajor.Color = Color.LightGray
            RoChart1.ChartArea.AxisX.AnnoFormat = C1.Win.C1Chart.FormatEnum.DateLongTime
            RoChart1.ChartArea.AxisX.Compass = C1.Win.C1Chart.CompassEnum.South
            RoChart1.ChartArea.AxisX.ForeColor = Color.Black
            RoChart1.ChartArea.AxisX.Visible = True
            RoChart1.ChartArea.AxisX.Min = Now.AddMinutes(-10).ToOADate
            RoChart1.ChartArea.AxisX.Max = Now.ToOADate
            RoChart1.ChartArea.AxisX.Text = ""
            '-------------------------------------------------------------- Anzeige Y-Achse
            RoChart1.ChartArea.AxisY.GridMajor.Visible = True
            RoChart1.ChartArea.AxisY.GridMajor.Color = Color.LightGray
            RoChart1.ChartArea.AxisY.AnnoFormat = C1.Win.C1Chart.FormatEnum.NumericManual
            RoChart1.ChartArea.AxisY.Compass = C1.Win.C1Chart.CompassEnum.West
            RoChart1.ChartArea.AxisY.ForeColor = Color.Black
            RoChart1.ChartArea.AxisY.Visible = True
            RoChart1.ChartArea.AxisY.AutoMin = False
            RoChart1.ChartArea.AxisY.AutoMax = False
            RoChart1.ChartArea.AxisY.Min = 0
            RoChart1.ChartArea.AxisY.Max = 100
            RoChart1.ChartArea.AxisY.Text = ""
            '------------------------------------------------------------- Datenreihen init
            RoChart1.ChartGroups.Group0.ChartData.SeriesList.Clear()
            'fügt Kanal1 hinzu
            Dim cds As New C1.Win.C1Chart.ChartDataSeries
            cds.LineStyle.Thickness = 1
            cds.FitType = C1.Win.C1Chart.FitTypeEnum.Line
            cds.SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
            cds.LineStyle.Color = Color.Blue
            cds.LineStyle.Pattern = C1.Win.C1Chart.LinePatternEnum.Solid
            cds.Display = C1.Win.C1Chart.SeriesDisplayEnum.Show
            cds.LegendEntry = False
            RoChart1.ChartGroups.Group0.ChartData.SeriesList.Add(cds)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies all stored times and measurement values into the series. It then fits the Y axis to
    ''' the values inside the trackbar window and sets X from the window start to the newest
    ''' timestamp.
    ''' </summary>
    Private Sub UpdateMeasurementChart()
        Dim MaxW As Single = Single.MaxValue
        Dim MinW As Single = Single.MinValue
        ' ChartMode follows the panel tag. Any other tag keeps the previous mode, which only
        ' selects blue (0) or red (1).
        If SplitContainer1.Panel2.Tag = "pnlHumiChart" Then ChartMode = 0
        If SplitContainer1.Panel2.Tag = "pnlHumiChart_2" Then ChartMode = 1
        Dim TimeArr() As Double = Var.StrMyUnitDB(INI_Index).MyDatumZeit.ToArray
        Dim ValueArr() As Single = GetMeasureValues()
        ' At least two timestamps and two values are needed to draw a line. Otherwise the chart
        ' keeps its previous contents.
        If TimeArr Is Nothing OrElse TimeArr.Length < 2 OrElse ValueArr Is Nothing OrElse ValueArr.Length < 2 Then Exit Sub

        ' TrackBar1.Value is the window length in minutes back from now.
        Dim StartTime As DateTime = Now.AddMinutes(TrackBar1.Value * -1)

        Dim cds As C1.Win.C1Chart.ChartDataSeries = RoChart1.ChartGroups.Group0.ChartData.SeriesList(0)
        If ChartMode = 0 Then
            cds.LineStyle.Color = Color.Blue
        Else
            cds.LineStyle.Color = Color.Red
        End If
        cds.X.CopyDataIn(TimeArr)
        cds.Y.CopyDataIn(ValueArr)

        ' MaxW ends as the smallest windowed value and MinW as the largest. Points older than
        ' StartTime and Single.MaxValue entries are left out of the range.
        For n As Integer = 0 To ValueArr.Length - 1
            If TimeArr(n) >= StartTime.ToOADate AndAlso ValueArr(n) <> Single.MaxValue Then
                If ValueArr(n) < MaxW Then
                    MaxW = ValueArr(n)
                End If
                If ValueArr(n) > MinW Then MinW = ValueArr(n)
            End If
        Next

        ' True only if at least one value fell inside the window. Otherwise the Y range stays as
        ' it was. A spread at or above the threshold gets a margin of spread/40 on each side; for
        ' example 40 to 60 gives 39.5 to 60.5. A narrower spread is centred on the rounded
        ' midpoint with a fixed half-width.
        If MinW > MaxW Then
            RoChart1.ChartArea.AxisY.Max = 100
            RoChart1.ChartArea.AxisY.Min = -100
            If CheckAwUnit() Then
                ' For Aw a threshold of 0.009 and a half-width of 0.005 apply. For example, 0.750
                ' to 0.754 gives midpoint 0.752 and an axis of 0.747 to 0.757.
                If MinW - MaxW >= 0.009 Then
                    RoChart1.ChartArea.AxisY.Min = (MaxW - ((MinW - MaxW) / 40))
                    RoChart1.ChartArea.AxisY.Max = (MinW + ((MinW - MaxW) / 40))
                Else
                    RoChart1.ChartArea.AxisY.Min = System.Math.Round(CDbl((MinW + MaxW) / 2), 3) - 0.005
                    RoChart1.ChartArea.AxisY.Max = System.Math.Round(CDbl((MinW + MaxW) / 2), 3) + 0.005
                End If
            Else
                ' Other units use 0.9 and 0.5. For example, 50.02 to 50.30 has midpoint 50.16,
                ' rounded to 50.2, so the axis runs 49.7 to 50.7.
                If MinW - MaxW >= 0.9 Then
                    RoChart1.ChartArea.AxisY.Min = (MaxW - ((MinW - MaxW) / 40))
                    RoChart1.ChartArea.AxisY.Max = (MinW + ((MinW - MaxW) / 40))
                Else
                    RoChart1.ChartArea.AxisY.Min = System.Math.Round(CDbl((MinW + MaxW) / 2), 1) - 0.5
                    RoChart1.ChartArea.AxisY.Max = System.Math.Round(CDbl((MinW + MaxW) / 2), 1) + 0.5
                End If
            End If
        End If
        ' Points older than StartTime stay in the series but fall left of the visible X range.
        RoChart1.ChartArea.AxisX.Min = StartTime.ToOADate
        RoChart1.ChartArea.AxisX.Max = TimeArr(TimeArr.Length - 1)

        ' Shows the window length with the localized minute unit.
        lblChartSpan.Text = CStr(TrackBar1.Value) & " " & LNG("$281min")
    End Sub

    ''' <summary>
    ''' Periodic redraw, and any exception is logged so the timer keeps running.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Try
            UpdateMeasurementChart()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Redraws at once when the window length changes.
    ''' </summary>
    Private Sub TrackBar1_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        Try
            UpdateMeasurementChart()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' True only when the humidity chart panel is shown and the selected probe's Value1 unit is
    ''' "aw" in any letter case. Otherwise the function ends without Return and gives VB's default
    ''' False, which selects the non-Aw scaling in UpdateMeasurementChart.
    ''' </summary>
    Private Function CheckAwUnit() As Boolean
        If SplitContainer1.Panel2.Tag = "pnlHumiChart" AndAlso Var.StrMyUnitDB(INI_Index).MyData.Probe(SelectedProbeNumber).Value1Unit.ToLowerInvariant = "aw" Then
            Return True
        End If
    End Function

#End Region

End Class
