' Builds the text of a printable adjustment or calibration report for a humidity/temperature
' device or a PT100 unit, and draws the comparison charts shown beside the adjustment lists.
' CreateProtocollText reads device data, the previous adjustment record in OldFDAInfo and the
' reference/measured rows of lwHumi or lwTemp, and writes them line by line into one string.
' InitChart builds Chart1 once for the humidity panel; ShowHumiGraph then redraws its two series
' and fills the lwHumiData table. ShowTempGraph creates Chart2 on its first call and redraws the
' default and current PT100 resistance curves each time.
Imports C1.Win.C1Chart
Imports IxlaVia
Imports IxlaVia.HygroClip


Partial Public Class frmAdjust2
    Inherits HW4.MyBaseForm





    ''' <summary>
    ''' Returns the whole report as one string: a title chosen by IsAdjust, a system block, the old
    ''' adjustment record, then either adjustment points (IsAdjust) or calibration points with
    ''' deviations (otherwise), and a common user/licence footer. IsHumi chooses between the
    ''' humidity rows in lwHumi and the temperature rows in lwTemp. settings is only read for the
    ''' before/after label, the limit check and the optional comments.
    ''' </summary>
    Protected Overridable Function CreateProtocollText(ByVal IsAdjust As Boolean, ByVal IsHumi As Boolean, ByVal settings As frmCalibReportSettings.ReportCreationOptions) As String
        Dim sText As String
        Dim sTextOut As System.IO.StringWriter
        Dim sBegin As String
        Dim lIndex As Integer
        Dim sTemp As String
        Dim nIndex As Integer
        Dim sDate As String


        ' Any exception is logged and the function returns Nothing, because the return value is
        ' assigned only at the end of the Try block.
        Try
            ' Separator line written between the report sections.
            sBegin = "______________________________________________________________________"

            sTextOut = New System.IO.StringWriter

            If IsAdjust = True Then sTextOut.WriteLine(LNG("$105Justierprotokoll"))
            If IsAdjust = False Then sTextOut.WriteLine(LNG("$106Kalibrierprotokoll"))

            sTextOut.WriteLine(sBegin)
            ' Date and time are taken when the report is built, not when the points were acquired.
            sTextOut.WriteLine(LNG("$107Datum") & ": " & Format(Now, "Long date"))
            sTextOut.WriteLine(LNG("$108Zeit") & ": " & Format(Now, "Long time"))
            sTextOut.WriteLine(sBegin)

            Dim valueName As String
            ' valueName labels the measured value only in the calibration section; there it
            ' switches between the before-adjustment and after-adjustment text according to
            ' settings.AfterAdjust.
            valueName = LNG("$124Erfasster Messwert")
            If Not IsAdjust Then
                If settings.AfterAdjust Then
                    valueName = LNG("$306NachJustierung")
                Else
                    valueName = LNG("$305VorJustierung")
                End If
            End If

            ' A PT100 unit gets a short report: unit type, serial number and the single
            ' reference/measured pair from the PT100 controls. It skips the old adjustment, point
            ' lists and comments and goes straight to the footer.
            If IsPT100 Then
                sTextOut.WriteLine(LNG("$109SystemInfo"))
                sTextOut.WriteLine(LNG("$110Gerät") & ": " & StrUnit(INI_Index).UnitTypeName)
                sTextOut.WriteLine(LNG("$112Serienummer") & ": " & StrMyUnitDB(INI_Index).MyData.SerialNumber)
                sTextOut.WriteLine("")
                sTextOut.WriteLine(LNG("$122Temperatur Einpunktjustierung"))
                ' The reference is the raw textbox text followed by the unit label, so the value
                ' is printed exactly as the user typed it.
                sTextOut.WriteLine(LNG("$117Referenzwert") & ": " & tbPT100Ref.Text & lblPT100Unit.Text)
                sTextOut.WriteLine(LNG("$118Erfasster Messwert") & ": " & lblPT100Value.Text)
            Else
                ' For other devices the system block comes from Device.Measure and Device.Address,
                ' followed by the stored adjustment history.
                sTextOut.WriteLine(LNG("$109SystemInfo"))
                sTextOut.WriteLine(LNG("$111Version") & ": " & Device.Measure.Version)
                sTextOut.WriteLine(LNG("$112Serienummer") & ": " & Device.Measure.Serialnumber)
                sTextOut.WriteLine(LNG("$113Beschreibung") & ": " & Device.Measure.Description)
                sTextOut.WriteLine(LNG("$114Adresse") & ": " & Device.Address)
                ' Protection is printed as off or on; the two opposite If tests make sure exactly
                ' one line is written.
                If Not Device.Properties.Protection Then sTextOut.WriteLine(LNG("$115Schutz") & ": " & LNG("$004Aus"))
                If Device.Properties.Protection Then sTextOut.WriteLine(LNG("$115Schutz") & ": " & LNG("$005Ein"))
                sTextOut.WriteLine(sBegin)

                ' Old adjustment block, read from OldFDAInfo, which holds the device's adjustment
                ' record as it was before this session.
                sTextOut.WriteLine(LNG("$250Alte Justierung"))
                sTextOut.WriteLine("")

                ' The humidity history is printed only when the probe reports a humidity value; a
                ' NaN reading means the probe has no humidity channel.
                If Not Single.IsNaN(Device.Measure.Probe(0).Humi) Then
                    If OldFDAInfo.OriginalHumiCount > 0 Then
                        sTextOut.WriteLine(LNG("$251Feuchte Original"))
                        ' 1/1/2000 is treated as "no date stored" and printed as the n/a text
                        ' instead of a date.
                        If OldFDAInfo.OriginalHumiDate = #1/1/2000# Then
                            sDate = LNG("$252n/a")
                        Else
                            sDate = Format(OldFDAInfo.OriginalHumiDate, "short date")
                        End If
                        ' The adjustment ID is zero-padded to eight digits, e.g. 42 becomes
                        ' 00000042.
                        sTextOut.WriteLine(LNG("$253Datum") & ": " & sDate & " / " & Format(OldFDAInfo.OriginalHumiID, "00000000"))
                        sTemp = LNG("$254Punkte") & ": "
                        ' The upper bound is the smaller of the stored count and the array length,
                        ' so a count larger than the array cannot index past its end. With a count
                        ' of 0 the whole block is skipped by the test above.
                        For lIndex = 0 To Math.Min(OldFDAInfo.OriginalHumiCount - 1, OldFDAInfo.OriginalHumiPoints.Length - 1)
                            ' Each point gets one decimal and a percent sign, e.g. 35 becomes "
                            ' 35.0%".
                            sTemp = sTemp & " " & Format(OldFDAInfo.OriginalHumiPoints(lIndex), "0.0") & "%"
                        Next
                        sTextOut.WriteLine(sTemp)
                    End If
                    ' Same layout as the original humidity block, but for the user adjustment.
                    If OldFDAInfo.HumiAdjustCount > 0 Then
                        sTextOut.WriteLine(LNG("$255Feuchte Benutzer"))
                        If OldFDAInfo.HumiAdjustDate = #1/1/2000# Then
                            sDate = LNG("$252n/a")
                        Else
                            sDate = Format(OldFDAInfo.HumiAdjustDate, "short date")
                        End If
                        sTextOut.WriteLine(LNG("$253Datum") & ": " & sDate & " / " & Format(OldFDAInfo.HumiAdjustID, "00000000"))
                        sTemp = LNG("$254Punkte") & ": "
                        For lIndex = 0 To Math.Min(OldFDAInfo.HumiAdjustCount - 1, OldFDAInfo.HumiAdjustPoints.Length - 1)
                            sTemp = sTemp & " " & Format(OldFDAInfo.HumiAdjustPoints(lIndex), "0.0") & "%"
                        Next
                        sTextOut.WriteLine(sTemp)
                    End If
                End If

                ' Temperature history follows the same rules as humidity: shown only if the probe
                ' temperature is not NaN, with the 1/1/2000 date shown as n/a.
                If Not Single.IsNaN(Device.Measure.Probe(0).Temp) Then
                    If OldFDAInfo.OriginalTempCount > 0 Then
                        sTextOut.WriteLine(LNG("$256Temperatur Original"))
                        If OldFDAInfo.OriginalTempDate = #1/1/2000# Then
                            sDate = LNG("$252n/a")
                        Else
                            sDate = Format(OldFDAInfo.OriginalTempDate, "short date")
                        End If
                        sTextOut.WriteLine(LNG("$253Datum") & ": " & sDate & " / " & Format(OldFDAInfo.OriginalTempID, "00000000"))
                        sTemp = LNG("$254Punkte") & ": "
                        For lIndex = 0 To Math.Min(OldFDAInfo.OriginalTempCount - 1, OldFDAInfo.OriginalTempPoints.Length - 1)
                            ' Stored points are in °C and are converted for Fahrenheit display as
                            ' C*1.8+32 with two decimals, e.g. 25 becomes "77.00°F ".
                            If IsFarenheit Then
                                sTemp = sTemp & Format(OldFDAInfo.OriginalTempPoints(lIndex) * 1.8 + 32, "0.00") & "°F "
                            Else
                                ' In Celsius the point is concatenated with default number
                                ' formatting, so its decimals are not fixed as they are in the
                                ' Fahrenheit branch.
                                sTemp = sTemp & OldFDAInfo.OriginalTempPoints(lIndex) & "°C "
                            End If
                        Next
                        sTextOut.WriteLine(sTemp)
                    End If
                    If OldFDAInfo.TempAdjustCount > 0 Then
                        sTextOut.WriteLine(LNG("$257Temperatur Benutzer"))
                        If OldFDAInfo.TempAdjustDate = #1/1/2000# Then
                            sDate = LNG("$252n/a")
                        Else
                            sDate = Format(OldFDAInfo.TempAdjustDate, "short date")
                        End If
                        sTextOut.WriteLine(LNG("$253Datum") & ": " & sDate & " / " & Format(OldFDAInfo.TempAdjustID, "00000000"))

                        sTemp = LNG("$254Punkte") & ": "
                        For lIndex = 0 To Math.Min(OldFDAInfo.TempAdjustCount - 1, OldFDAInfo.TempAdjustPoints.Length - 1)
                            If IsFarenheit Then
                                sTemp = sTemp & Format(OldFDAInfo.TempAdjustPoints(lIndex) * 1.8 + 32, "0.00") & "°F "
                            Else
                                sTemp = sTemp & OldFDAInfo.TempAdjustPoints(lIndex) & "°C "
                            End If
                        Next
                        sTextOut.WriteLine(sTemp)
                    End If

                End If

                sTextOut.WriteLine(sBegin)
                sTextOut.WriteLine("")

                ' Adjustment report: the rows of lwHumi or lwTemp are listed with sub-item 1 as
                ' the reference and sub-item 2 as the measured value.
                If IsAdjust Then '=========================== T E I L  1   J U S T I E R p R O T O K O L L
                    If IsHumi Then
                        ' Exactly one row gives the single-point heading. Any other count,
                        ' including zero, gives the multi-point heading, and zero rows then print
                        ' only that heading.
                        If lwHumi.Items.Count = 1 Then
                            sTextOut.WriteLine(LNG("$116Feuchte Einpunktjustierung"))
                            ' The single point is dated with Device.FDAInfo.AquireDate.
                            sTextOut.WriteLine(LNG("$121Messpunkt") & " 1 (" & Format(Device.FDAInfo.AquireDate, "short date") & ")")
                            sTextOut.WriteLine(LNG("$117Referenzwert") & ": " & lwHumi.Items(0).SubItems(1).Text)
                            sTextOut.WriteLine(LNG("$118Erfasster Messwert") & ": " & lwHumi.Items(0).SubItems(2).Text)
                            ' The temperature of each point is added only while the temperature
                            ' simulation panel is visible; GetAquiredTemp is indexed by the same
                            ' row number.
                            If pnlTempSim.Visible Then
                                sTextOut.WriteLine(LNG("$119Temperatur") & ": " & GetAquiredTemp(0))
                            End If

                            sTextOut.WriteLine("")
                        Else
                            sTextOut.WriteLine(LNG("$120Feuchte Mehrpunktjustierung"))

                            For nIndex = 0 To lwHumi.Items.Count - 1
                                ' Only the last point is printed with the acquisition date;
                                ' earlier points get just their 1-based number.
                                If nIndex < lwHumi.Items.Count - 1 Then sTextOut.WriteLine(LNG("$121Messpunkt") & " " & Format(nIndex + 1, "0"))
                                If nIndex = lwHumi.Items.Count - 1 Then sTextOut.WriteLine(LNG("$121Messpunkt") & " " & Format(nIndex + 1, "0") & " (" & Format(Device.FDAInfo.AquireDate, "short date") & ")")
                                sTextOut.WriteLine(LNG("$117Referenzwert") & ": " & lwHumi.Items(nIndex).SubItems(1).Text)
                                sTextOut.WriteLine(LNG("$118Erfasster Messwert") & ": " & lwHumi.Items(nIndex).SubItems(2).Text)
                                If pnlTempSim.Visible Then
                                    sTextOut.WriteLine(LNG("$119Temperatur") & ": " & GetAquiredTemp(nIndex))
                                End If
                                sTextOut.WriteLine("")
                            Next
                        End If
                    Else
                        ' Temperature adjustment uses lwTemp and dates the last point with
                        ' TempAquire.AquireDate instead of the device's FDAInfo date.
                        If lwTemp.Items.Count = 1 Then
                            sTextOut.WriteLine(LNG("$122Temperatur Einpunktjustierung"))
                            sTextOut.WriteLine(LNG("$121Messpunkt") & " 1 (" & Format(TempAquire.AquireDate, "short date") & ")")
                            sTextOut.WriteLine(LNG("$117Referenzwert") & ": " & lwTemp.Items(0).SubItems(1).Text)
                            sTextOut.WriteLine(LNG("$118Erfasster Messwert") & ": " & lwTemp.Items(0).SubItems(2).Text)
                            sTextOut.WriteLine("")
                        Else
                            sTextOut.WriteLine(LNG("$125Temperatur Mehrpunktjustierung"))

                            For nIndex = 0 To lwTemp.Items.Count - 1
                                If nIndex < lwTemp.Items.Count - 1 Then sTextOut.WriteLine(LNG("$121Messpunkt") & " " & Format(nIndex + 1, "0"))
                                If nIndex = lwTemp.Items.Count - 1 Then sTextOut.WriteLine(LNG("$121Messpunkt") & " " & Format(nIndex + 1, "0") & " (" & Format(TempAquire.AquireDate, "short date") & ")")

                                sTextOut.WriteLine(LNG("$117Referenzwert") & ": " & lwTemp.Items(nIndex).SubItems(1).Text)
                                sTextOut.WriteLine(LNG("$118Erfasster Messwert") & ": " & lwTemp.Items(nIndex).SubItems(2).Text)
                                sTextOut.WriteLine("")
                            Next
                        End If
                    End If
                    sTextOut.WriteLine("")

                Else '================================================= T E I L  1  K A L I B R I E R P R O T O K O L L
                    ' Calibration report: each humidity row is printed with its deviation. When a
                    ' limit is enabled, each row also gets a pass/fail mark, and the limit is
                    ' shown once in the probe's humidity unit.
                    If IsHumi Then
                        sTextOut.WriteLine(LNG("$126Feuchte kalibrierung"))

                        If settings.EnableLimit Then
                            sTextOut.WriteLine(String.Format("{0}: {1}{2}", LNG("$309Limit"), settings.Limit, Device.Measure.Probe(0).HumiUnit))
                        End If

                        sTextOut.WriteLine("")

                        For nIndex = 0 To lwHumi.Items.Count - 1
                            If nIndex < lwHumi.Items.Count - 1 Then sTextOut.WriteLine(LNG("$121Messpunkt") & " " & Format(nIndex + 1, "0"))
                            If nIndex = lwHumi.Items.Count - 1 Then sTextOut.WriteLine(LNG("$121Messpunkt") & " " & Format(nIndex + 1, "0") & " (" & Format(Device.FDAInfo.AquireDate, "short date") & ")")
                            sTextOut.WriteLine(LNG("$117Referenzwert") & ": " & lwHumi.Items(nIndex).SubItems(1).Text)
                            ' The measured value uses valueName, so it reads as the
                            ' before-adjustment or after-adjustment value.
                            sTextOut.WriteLine(valueName & ": " & lwHumi.Items(nIndex).SubItems(2).Text)

                            If pnlTempSim.Visible Then
                                sTextOut.WriteLine(LNG("$119Temperatur") & ": " & GetAquiredTemp(nIndex))
                            End If

                            ' The deviation is measured minus reference, converted from the cell
                            ' text by RoVal, with two decimals and the probe unit. Example:
                            ' reference 50.0 and measured 51.3 give 1.30.
                            Dim sOffset = String.Format("{0}: {1:0.00}{2}", LNG("$307Abweichung"), RoVal(lwHumi.Items(nIndex).SubItems(2).Text) - RoVal(lwHumi.Items(nIndex).SubItems(1).Text), Device.Measure.Probe(0).HumiUnit)
                            If settings.EnableLimit Then
                                ' Passing uses the absolute deviation and includes the limit
                                ' itself. With a deviation of 1.30, a limit of 1.5 gives Pass and
                                ' a limit of 1.0 gives Fail.
                                Dim IsValuePassed = Math.Abs(RoVal(lwHumi.Items(nIndex).SubItems(2).Text) - RoVal(lwHumi.Items(nIndex).SubItems(1).Text)) <= settings.Limit
                                sOffset = String.Format("{0} [{1}]", sOffset, If(IsValuePassed, LNG("$310Pass"), LNG("$311Fail")))
                            End If
                            sTextOut.WriteLine(sOffset)
                            sTextOut.WriteLine("")
                        Next
                    Else
                        ' Temperature calibration mirrors the humidity branch but uses lwTemp,
                        ' TempAquire's date and the probe temperature unit, and prints no
                        ' per-point temperature line.
                        sTextOut.WriteLine(LNG("$127Temperatur kalibrierung"))

                        If settings.EnableLimit Then
                            sTextOut.WriteLine(String.Format("{0}: {1}{2}", LNG("$309Limit"), settings.Limit, Device.Measure.Probe(0).TempUnit))
                        End If

                        sTextOut.WriteLine("")

                        For nIndex = 0 To lwTemp.Items.Count - 1
                            If nIndex < lwTemp.Items.Count - 1 Then sTextOut.WriteLine(LNG("$121Messpunkt") & " " & Format(nIndex + 1, "0"))
                            If nIndex = lwTemp.Items.Count - 1 Then sTextOut.WriteLine(LNG("$121Messpunkt") & " " & Format(nIndex + 1, "0") & " (" & Format(TempAquire.AquireDate, "short date") & ")")
                            sTextOut.WriteLine(LNG("$117Referenzwert") & ": " & lwTemp.Items(nIndex).SubItems(1).Text)
                            sTextOut.WriteLine(valueName & ": " & lwTemp.Items(nIndex).SubItems(2).Text)

                            ' Temperature deviation is computed in the same way, measured minus
                            ' reference, e.g. reference 20.00 and measured 19.85 give -0.15.
                            Dim sOffset = String.Format("{0}: {1:0.00}{2}", LNG("$307Abweichung"), RoVal(lwTemp.Items(nIndex).SubItems(2).Text) - RoVal(lwTemp.Items(nIndex).SubItems(1).Text), Device.Measure.Probe(0).TempUnit)

                            If settings.EnableLimit Then
                                Dim IsValuePassed = Math.Abs(RoVal(lwTemp.Items(nIndex).SubItems(2).Text) - RoVal(lwTemp.Items(nIndex).SubItems(1).Text)) <= settings.Limit
                                sOffset = String.Format("{0} [{1}]", sOffset, If(IsValuePassed, LNG("$310Pass"), LNG("$311Fail")))
                            End If

                            sTextOut.WriteLine(sOffset)
                            sTextOut.WriteLine("")
                        Next
                    End If

                End If
                ' The user comments are appended only for non-PT100 devices, after all point data.
                If settings.EnableComments Then
                    sTextOut.WriteLine(sBegin)
                    sTextOut.WriteLine("")
                    sTextOut.WriteLine(LNG("$308Kommenatre"))
                    sTextOut.WriteLine("")
                    sTextOut.WriteLine(settings.Comments)
                End If
            End If

            ' Footer written for every device type: user name, description, program version and
            ' licence identification.
            sTextOut.WriteLine(sBegin)

            sTextOut.WriteLine(LNG("$130User") & ": " & sMeName)
            sTextOut.WriteLine(LNG("$131Beschreibung") & ": " & sMeDescript)
            sTextOut.WriteLine("")

            sTextOut.WriteLine(LNG("$133HW4Version") & ": " & GetHW4Version())
            ' The licence ID is printed with two digits and the licence serial with eight
            ' zero-padded digits.
            sTextOut.WriteLine(LNG("$134HW4ID") & ": " & Format(StrLiscense.ByLiscenseID, "00") & " " & Format(StrLiscense.lLiscenseSNR, "00000000"))

            ' When user monitoring is on, the path of this year's event file is printed; the file
            ' name carries the current four-digit year.
            If StrHW4Set.bUserControl Then
                sTextOut.WriteLine(sBegin)
                sTextOut.WriteLine(LNG("$135DateiBenutzerüberwachung"))
                sTextOut.WriteLine(StrHW4Set.sDefaultPathSEventUserFile & "\" & "HW4USER_" & Format(Now.Year, "0000") & ".evt")
            End If

            ' The text is read out of the writer before it is disposed.
            sText = sTextOut.ToString
            sTextOut.Dispose()

            CreateProtocollText = sText

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try


    End Function


    ''' <summary>
    ''' Creates Chart1 as a docked XY plot with both axes fixed at 0..100, raw value on X and
    ''' linearised value on Y, and places it in pnlHumiExtras. Each call builds and adds a new chart
    ''' without removing an earlier one, so ShowHumiGraph draws on whichever chart was created last.
    ''' </summary>
    Private Sub InitChart()

        Try
            Chart1 = New C1.Win.C1Chart.C1Chart
            Chart1.Dock = DockStyle.Fill
            Chart1.Visible = True
            Chart1.Header.Visible = False
            Chart1.Footer.Visible = False
            Chart1.Legend.Visible = True
            Chart1.Legend.Compass = C1.Win.C1Chart.CompassEnum.South

            Chart1.ChartGroups.Group0.ChartType = C1.Win.C1Chart.Chart2DTypeEnum.XYPlot
            Chart1.ChartGroups.Group0.Stacked = False
            Chart1.ChartArea.PlotArea.BackColor = System.Drawing.Color.WhiteSmoke
            Chart1.BackColor = System.Drawing.Color.WhiteSmoke

            Chart1.ChartArea.AxisY.GridMajor.Visible = True
            Chart1.ChartArea.AxisY.GridMajor.Color = System.Drawing.Color.LightGray
            Chart1.ChartArea.AxisY.AnnoFormat = C1.Win.C1Chart.FormatEnum.General
            Chart1.ChartArea.AxisY.Compass = C1.Win.C1Chart.CompassEnum.West
            Chart1.ChartArea.AxisY.ForeColor = System.Drawing.Color.Black
            Chart1.ChartArea.AxisY.Visible = True
            ' Both axes are pinned to 0..100 rather than scaled to the data, which matches the
            ' 0..100 range ShowHumiGraph plots.
            Chart1.ChartArea.AxisY.Min = 0
            Chart1.ChartArea.AxisY.Max = 100
            Chart1.ChartArea.AxisY.Text = LNG("$200linearisierter Messwert")

            Chart1.ChartArea.AxisX.GridMajor.Visible = True
            Chart1.ChartArea.AxisX.GridMajor.Color = System.Drawing.Color.LightGray
            Chart1.ChartArea.AxisX.AnnoFormat = C1.Win.C1Chart.FormatEnum.General
            Chart1.ChartArea.AxisX.Compass = C1.Win.C1Chart.CompassEnum.North
            Chart1.ChartArea.AxisX.ForeColor = System.Drawing.Color.Black
            Chart1.ChartArea.AxisX.Visible = True
            Chart1.ChartArea.AxisX.Min = 0
            Chart1.ChartArea.AxisX.Max = 100
            Chart1.ChartArea.AxisX.Text = LNG("$201roher Messwert")

            pnlHumiExtras.Controls.Add(Chart1)
            ' Docking fill plus BringToFront puts the chart above the other controls in the panel.
            Chart1.BringToFront()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub


    ''' <summary>
    ''' Draws two PT100 resistance curves over temperature: the default curve from fixed
    ''' coefficients and the current curve from the device's coefficients and temperature offset.
    ''' Chart2 is created only on the first call; later calls just replace its series.
    ''' </summary>
    Protected Overridable Sub ShowTempGraph()
        Dim i As Integer
        Dim nIndex As Integer
        ' 126 slots hold the integer temperatures from -40 to 85 °C inclusive, one per degree,
        ' which fill indices 0..125 exactly.
        Dim X(125) As Single
        Dim Y(125) As Single
        Dim y2(125) As Single

        Dim Default_Line As C1.Win.C1Chart.ChartDataSeries
        Dim Current_Line As C1.Win.C1Chart.ChartDataSeries


        Try
            ' The chart is built lazily once; later calls reuse it, so the axis setup and the
            ' panel insertion happen only once.
            If Chart2 Is Nothing Then
                Chart2 = New C1.Win.C1Chart.C1Chart
                Chart2.Dock = DockStyle.Fill

                Chart2.Header.Visible = False
                Chart2.Footer.Visible = False
                Chart2.Legend.Visible = True
                Chart2.Legend.Compass = C1.Win.C1Chart.CompassEnum.South

                Chart2.ChartGroups.Group0.ChartType = C1.Win.C1Chart.Chart2DTypeEnum.XYPlot
                Chart2.ChartGroups.Group0.Stacked = False

                Chart2.ChartArea.PlotArea.BackColor = System.Drawing.Color.WhiteSmoke
                Chart2.BackColor = System.Drawing.Color.WhiteSmoke

                Chart2.ChartArea.AxisY.GridMajor.Visible = True
                Chart2.ChartArea.AxisY.GridMajor.Color = System.Drawing.Color.LightGray
                Chart2.ChartArea.AxisY.AnnoFormat = C1.Win.C1Chart.FormatEnum.General
                Chart2.ChartArea.AxisY.Compass = C1.Win.C1Chart.CompassEnum.West
                Chart2.ChartArea.AxisY.ForeColor = System.Drawing.Color.Black
                Chart2.ChartArea.AxisY.Visible = True
                ' The Y axis is fixed at 80..140 Ω and X at -40..80 °C.
                Chart2.ChartArea.AxisY.Min = 80
                Chart2.ChartArea.AxisY.Max = 140
                Chart2.ChartArea.AxisY.Text = LNG("$202PT100 [Ohm]")

                Chart2.ChartArea.AxisX.GridMajor.Visible = True
                Chart2.ChartArea.AxisX.GridMajor.Color = System.Drawing.Color.LightGray
                Chart2.ChartArea.AxisX.AnnoFormat = C1.Win.C1Chart.FormatEnum.General
                Chart2.ChartArea.AxisX.Compass = C1.Win.C1Chart.CompassEnum.North
                Chart2.ChartArea.AxisX.ForeColor = System.Drawing.Color.Black
                Chart2.ChartArea.AxisX.Visible = True
                Chart2.ChartArea.AxisX.Min = -40
                Chart2.ChartArea.AxisX.Max = 80
                Chart2.ChartArea.AxisX.Text = LNG("$203Temperatur") & " [°C]"

                pnlTempExtras.Controls.Add(Chart2)
                Chart2.BringToFront()

            End If
            ' Old series are cleared before each redraw so the curves do not pile up.
            Chart2.ChartGroups.Group0.ChartData.SeriesList.Clear()

            i = 0
            nIndex = -40

            Do
                X(i) = nIndex
                Dim A As Single = 0.0039083
                Dim B As Single = -0.0000005775
                Dim C As Single = -0.000000000004183
                ' Resistance in ohms for a 100 Ω sensor: 100*(1 + A*T + B*T² + C*(T-100)*T³). T=0
                ' gives 100 Ω, T=-40 gives about 84.27 Ω and T=85 about 132.81 Ω.
                Y(i) = 100 * (1 + A * nIndex + B * nIndex ^ 2 + C * ((nIndex - 100)) * nIndex ^ 3)
                i = i + 1
                nIndex = nIndex + 1
            Loop Until nIndex > 85

            Default_Line = New C1.Win.C1Chart.ChartDataSeries
            Chart2.ChartGroups.Group0.ChartData.SeriesList.Add(Default_Line)

            Default_Line.Label = LNG("$082Default")
            Default_Line.LineStyle.Thickness = 1

            Default_Line.FitType = C1.Win.C1Chart.FitTypeEnum.Line
            Default_Line.SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
            Default_Line.LineStyle.Color = System.Drawing.Color.Blue
            Default_Line.LineStyle.Pattern = C1.Win.C1Chart.LinePatternEnum.Solid
            Default_Line.Display = C1.Win.C1Chart.SeriesDisplayEnum.Show

            Default_Line.LegendEntry = True
            ' The X and Y arrays are handed to the default series before the second loop writes
            ' new values into X.
            Default_Line.X.CopyDataIn(X)
            Default_Line.Y.CopyDataIn(Y)

            ' Second pass over the same -40..85 range builds the current curve.
            i = 0
            nIndex = -40
            Do
                ' The X position is shifted by the device's TempOffset while the resistance is
                ' still computed at the unshifted temperature. With an offset of 0.5, the
                ' resistance for 20 °C is plotted at 20.5.
                X(i) = nIndex + Device.SensorData.TempOffset

                Dim A = Device.SensorData.PT100Koefficients(0)
                Dim B = Device.SensorData.PT100Koefficients(1)
                Dim C = Device.SensorData.PT100Koefficients(2)
                ' Same polynomial as the default curve, but A, B and C come from PT100Koefficients
                ' elements 0..2, so the array needs at least three entries.
                y2(i) = 100 * (1 + A * nIndex + B * nIndex ^ 2 + C * ((nIndex - 100)) * nIndex ^ 3)
                i = i + 1
                nIndex = nIndex + 1
            Loop Until nIndex > 85

            Current_Line = New C1.Win.C1Chart.ChartDataSeries
            Chart2.ChartGroups.Group0.ChartData.SeriesList.Add(Current_Line)

            Current_Line.Label = LNG("$083Aktuell")
            Current_Line.LineStyle.Thickness = 1

            Current_Line.FitType = C1.Win.C1Chart.FitTypeEnum.Line
            Current_Line.SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
            Current_Line.LineStyle.Color = System.Drawing.Color.Red
            Current_Line.LineStyle.Pattern = C1.Win.C1Chart.LinePatternEnum.Solid
            Current_Line.Display = C1.Win.C1Chart.SeriesDisplayEnum.Show

            Current_Line.LegendEntry = True
            Current_Line.X.CopyDataIn(X)
            Current_Line.Y.CopyDataIn(y2)

            ' Raises llShowTempChart above its neighbours in the z-order after the chart has been
            ' placed.
            llShowTempChart.BringToFront()

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Redraws Chart1 with the default and current linearisation curves for raw values 0..100 and
    ''' refills lwHumiData with the stored tables. Chart1 is used without a Nothing check, so it
    ''' must have been created, e.g. by InitChart, before this runs; otherwise the exception is only
    ''' logged.
    ''' </summary>
    Protected Sub ShowHumiGraph()
        Dim nIndex As Integer
        Dim X(100) As Single
        Dim Y(100) As Single
        Dim Y2(100) As Single

        Dim Default_Line As C1.Win.C1Chart.ChartDataSeries
        Dim Current_Line As C1.Win.C1Chart.ChartDataSeries


        Try
            ' Old series are removed so each call shows exactly two lines.
            Chart1.ChartGroups.Group0.ChartData.SeriesList.Clear()

            For nIndex = 0 To 100
                X(nIndex) = nIndex
                ' Default curve: the raw value plus the CalcA1 correction at that raw value.
                Y(nIndex) = nIndex + Device.SensorData.CalcA1(nIndex)
                ' Current curve: the default value plus CalcA2 evaluated at the already-corrected
                ' value Y(nIndex), so the second correction is applied on top of the first.
                Y2(nIndex) = nIndex + Device.SensorData.CalcA1(nIndex) + Device.SensorData.CalcA2(Y(nIndex))
            Next nIndex


            Default_Line = New C1.Win.C1Chart.ChartDataSeries
            Chart1.ChartGroups.Group0.ChartData.SeriesList.Add(Default_Line)

            Default_Line.Label = LNG("$082Default")
            Default_Line.LineStyle.Thickness = 1

            Default_Line.FitType = C1.Win.C1Chart.FitTypeEnum.Line
            Default_Line.SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
            Default_Line.LineStyle.Color = System.Drawing.Color.Blue
            Default_Line.LineStyle.Pattern = C1.Win.C1Chart.LinePatternEnum.Solid
            Default_Line.Display = C1.Win.C1Chart.SeriesDisplayEnum.Show

            Default_Line.LegendEntry = True
            Default_Line.X.CopyDataIn(X)
            Default_Line.Y.CopyDataIn(Y)

            Current_Line = New C1.Win.C1Chart.ChartDataSeries
            Chart1.ChartGroups.Group0.ChartData.SeriesList.Add(Current_Line)

            Current_Line.Label = LNG("$083Aktuell")
            Current_Line.LineStyle.Thickness = 1

            Current_Line.FitType = C1.Win.C1Chart.FitTypeEnum.Line
            Current_Line.SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
            Current_Line.LineStyle.Color = System.Drawing.Color.Red
            Current_Line.LineStyle.Pattern = C1.Win.C1Chart.LinePatternEnum.Solid
            Current_Line.Display = C1.Win.C1Chart.SeriesDisplayEnum.Show

            Current_Line.LegendEntry = True
            Current_Line.X.CopyDataIn(X)
            Current_Line.Y.CopyDataIn(Y2)

            llChartOrTable.BringToFront()

            ' BeginUpdate/EndUpdate hold back repainting while all 101 rows are added.
            lwHumiData.BeginUpdate()
            lwHumiData.Items.Clear()

            For nIndex = 0 To 100
                Dim lwItem As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(nIndex.ToString)
                ' The stored table values are divided by 100 and shown with two decimals, e.g.
                ' 4523 becomes "45.23"; both tables are indexed 0..100, so each needs at least 101
                ' entries.
                lwItem.SubItems.Add(Format(Device.SensorData.DefaultValues(nIndex) / 100, "0.00"))
                lwItem.SubItems.Add(Format(Device.SensorData.AdjustValues(nIndex) / 100, "0.00"))
                lwHumiData.Items.Add(lwItem)
            Next nIndex

            lwHumiData.EndUpdate()

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

End Class
