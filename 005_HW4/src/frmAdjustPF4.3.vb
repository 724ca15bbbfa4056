' Reads a PF4 device's status, adjustment records, measurement and manufacturing data on a
' background worker, then shows the adjustment history, live pressure and temperature values and a
' time chart of recent values, and can write a PDF adjustment report. DoRetry marks communication
' as in progress and starts ThreadWorker; DoWork retries each read, and ProgressChanged fills the
' labels on the UI thread and then starts Timer1. Each tick refreshes the labels and the chart
' from Var.StrMyUnitDB(INI_Index). The tree selection stores a node name in
' SplitContainer1.Panel2.Tag, from which UpdateMeasurementChart sets ChartMode and so picks the
' series. CheckMakeAdjustProtokoll joins CreateProtocollFileName and CreateProtocollText into the
' report.
Imports IxlaVia
Imports System.IO
Imports System.IO.Ports
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Threading
Imports CSharpClasses
Imports System.Drawing
Imports System.IO.Directory



Partial Public Class frmAdjustPF4
    Inherits MyBaseForm


    ''' <summary>
    ''' Looks up a translated text from a constant of the form marker, three digit ID, default text.
    ''' For example, "$101Daten werden gelesen..." gives ID 101, so key "000101" is read from
    ''' section "[form.AdjustPF4]".
    ''' </summary>
    Protected Function LNG(TextConst As String) As String
        Try
            ' Val returns 0 for non-numeric digits, and a zero ID skips the lookup so the default
            ' text is used.
            Dim TextID As Integer = Val(TextConst.Substring(1, 3))

            Dim Name As String = ""
            If TextID > 0 Then
                Name = Var.INI.ReadLanguageFile("[form.AdjustPF4]", Format(TextID, "000000"))
            End If
            ' If no translation is found, the fallback drops the marker and the three ID digits
            ' and keeps the rest of the constant. A constant shorter than four characters throws
            ' and returns "???".
            If Name = "" Then
                ' Example: "$060 Original" with no translation falls back to " Original",
                ' including its leading space.
                Name = TextConst.Remove(0, 4)
            End If
            Return Name
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return "???"
        End Try
    End Function

    ''' <summary>
    ''' Sets up the panel backgrounds, tree, chart and rights-dependent controls. Any exception is
    ''' logged and the rest of the setup is skipped.
    ''' </summary>
    Private Sub InitForm()
        Try
            'backgroundimage
            If IniFile.StrHW4Set.bShowBackgroundImageHW4 Then
                ' The image is scaled once to 510 x 300 and the same Bitmap instance is given to
                ' all six panels, so it must not be disposed while any of them uses it.
                Dim bmpResized As New Bitmap(510, 300, Imaging.PixelFormat.Format32bppPArgb)
                Dim g As Graphics = Graphics.FromImage(bmpResized)
                g.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                ' Using releases the loaded file image right after drawing; only the scaled copy
                ' stays in memory.
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/" & "picSYS1a0.bmp")
                    g.DrawImage(Img, New Rectangle(0, 0, 510, 300))
                End Using
                g.Dispose()

                pnlTempInfo.BackgroundImage = bmpResized
                pnlPressureInfo.BackgroundImage = bmpResized
                pnlPressureCalibrate.BackgroundImage = bmpResized
                pnlTempCalibrate.BackgroundImage = bmpResized
                pnlTempAdjust.BackgroundImage = bmpResized
                pnlPressureAdjust.BackgroundImage = bmpResized
            End If

            TreeView1.ExpandAll()

            InitMeasurementChart()

            ' Without the Adjust right, the reset links and the three adjust buttons are hidden,
            ' so the user can view values but cannot start an adjustment.
            If Not Var.meRight(Var.eUserRights.Adjust) Then
                ' No rights for adjusting
                llResetPressure.Visible = False
                llResetTemp.Visible = False
                btnAdjustPressureNull.Visible = False
                btnAdjustPressureGain.Visible = False
                btnAdjustTemp.Visible = False
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Puts the form back into the in-progress state before restarting the worker, which
    ''' frmAdjust2_Load waits on.
    ''' </summary>
    Public Overrides Sub DoRetry()
        Me.CommunicationStatus = eStatus.InProgress
        lblStatus.Text = LNG("$101Daten werden gelesen...")
        ThreadWorker.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Runs on a worker thread and touches no controls; it reports only a progress code, 1 for
    ''' success and 99 for failure, which ProgressChanged handles on the UI thread.
    ''' </summary>
    Protected Overridable Sub backgroundWorker1_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles ThreadWorker.DoWork
        Dim eCode As AsciiProtocol.eCODE
        Dim iCommErrorCounter As Integer
        Try
            frmPF4.SetPF4PortSettings(INI_Index, Device)
            ' Steps run in a fixed order: StatusInfo, FDA, Measure, MFG. Later UI code reads all
            ' four, so a run only counts as successful if the last step succeeded.
            For i As Integer = 0 To 3
                Select Case i
                    Case 0
                        eCode = Device.Read(Device.StatusInfo)
                    Case 1
                        eCode = Device.Read(Device.FDA)
                    Case 2
                        eCode = Device.Read(Device.Measure)
                    Case 3
                        eCode = Device.Read(Device.MFG)
                End Select

                ' On success the error counter resets, so failures are counted per step. On
                ' failure the loop index is moved back so the same step runs again after 200 ms.
                ' Example: Measure fails twice and then succeeds, so it is read three times and
                ' MFG follows.
                If eCode = AsciiProtocol.eCODE.SUCCESS Then
                    Threading.Thread.Sleep(20)
                    iCommErrorCounter = 0
                Else
                    Threading.Thread.Sleep(200)
                    iCommErrorCounter += 1
                    i -= 1
                End If

                ' Three failures in a row on one step end the loop with eCode still holding the
                ' failure, which gives code 99.
                If iCommErrorCounter = 3 Then Exit For
            Next

            If eCode = AsciiProtocol.eCODE.SUCCESS Then
                ThreadWorker.ReportProgress(1)
            Else
                ThreadWorker.ReportProgress(99)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            ThreadWorker.ReportProgress(99)
        End Try
    End Sub

    ''' <summary>
    ''' Code 1 shows the freshly read adjustment data, runs a first chart refresh, starts Timer1 for
    ''' live updates and applies the device type. Any other code marks the communication as failed
    ''' and leaves the timer off.
    ''' </summary>
    Protected Overridable Sub backgroundWorker_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs) _
    Handles ThreadWorker.ProgressChanged
        Try
            If e.ProgressPercentage = 1 Then
                CopyFDA()
                ShowFDAInfo()
                Me.pbProgress.Visible = False
                lblStatus.Text = LNG("$002OK")
                Me.CommunicationStatus = eStatus.Completed
                UpdateMeasurementChart()
                Timer1.Enabled = True
                InitDeviceType()
            Else
                Me.pbProgress.Visible = False
                Me.CommunicationStatus = eStatus.Failed
                lblStatus.Text = LNG("$006Lesefehler")
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Sets up a single XY line series and fixed axes. UpdateMeasurementChart later reads this
    ''' series as SeriesList(0) and overwrites the axis limits.
    ''' </summary>
    Private Sub InitMeasurementChart()
        Try
            '-----------------------------------------------------------------
            'Einstellen der Legend (invisible)
            '-----------------------------------------------------------------
            RoChart1.Header.Visible = False
            RoChart1.Footer.Visible = False
            RoChart1.Legend.Visible = False
            RoChart1.Legend.Compass = C1.Win.C1Chart.CompassEnum.North
            RoChart1.ChartGroups.Group0.ChartType = C1.Win.C1Chart.Chart2DTypeEnum.XYPlot
            RoChart1.ChartGroups.Group0.Stacked = False
            RoChart1.ChartArea.PlotArea.BackColor = Color.WhiteSmoke
            RoChart1.BackColor = Color.WhiteSmoke
            '-----------------------------------------------------------------
            'Einstellen der X-Achse
            '-----------------------------------------------------------------
            RoChart1.ChartArea.AxisX.GridMajor.Visible = True
            RoChart1.ChartArea.AxisX.GridMajor.Color = Color.LightGray
            RoChart1.ChartArea.AxisX.AnnoFormat = C1.Win.C1Chart.FormatEnum.TimeHHMM
            RoChart1.ChartArea.AxisX.Compass = C1.Win.C1Chart.CompassEnum.South
            RoChart1.ChartArea.AxisX.ForeColor = Color.Black
            RoChart1.ChartArea.AxisX.Visible = True
            ' X values are OLE Automation dates (ToOADate), matching the Double timestamps copied
            ' in later; the first window covers the last 10 minutes.
            RoChart1.ChartArea.AxisX.Min = Now.AddMinutes(-10).ToOADate
            RoChart1.ChartArea.AxisX.Max = Now.ToOADate
            RoChart1.ChartArea.AxisX.Text = ""
            '-----------------------------------------------------------------
            'Einstellen der Y Achse
            '-----------------------------------------------------------------
            RoChart1.ChartArea.AxisY.GridMajor.Visible = True
            RoChart1.ChartArea.AxisY.GridMajor.Color = Color.LightGray
            RoChart1.ChartArea.AxisY.AnnoFormat = C1.Win.C1Chart.FormatEnum.DefaultNumber
            RoChart1.ChartArea.AxisY.Compass = C1.Win.C1Chart.CompassEnum.West
            RoChart1.ChartArea.AxisY.ForeColor = Color.Black
            RoChart1.ChartArea.AxisY.Visible = True
            ' Auto scaling is turned off, so the Y range stays at 0 to 100 until
            ' UpdateMeasurementChart computes limits from the data.
            RoChart1.ChartArea.AxisY.AutoMin = False
            RoChart1.ChartArea.AxisY.AutoMax = False
            RoChart1.ChartArea.AxisY.Min = 0
            RoChart1.ChartArea.AxisY.Max = 100
            RoChart1.ChartArea.AxisY.Text = ""
            '-----------------------------------------------------------------
            'Einrichten der Serien
            '-----------------------------------------------------------------
            RoChart1.ChartGroups.Group0.ChartData.SeriesList.Clear()

            Dim Series As New C1.Win.C1Chart.ChartDataSeries
            Series.LineStyle.Thickness = 1
            Series.FitType = C1.Win.C1Chart.FitTypeEnum.Line
            Series.SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
            Series.LineStyle.Color = Color.Blue
            Series.LineStyle.Pattern = C1.Win.C1Chart.LinePatternEnum.Solid
            Series.Display = C1.Win.C1Chart.SeriesDisplayEnum.Show
            Series.LegendEntry = False
            RoChart1.ChartGroups.Group0.ChartData.SeriesList.Add(Series)
            '-----------------------------------------------------------------
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Index 1 is taken as the temperature node of the tree, so this depends on the node order set
    ''' in the designer.
    ''' </summary>
    Private Sub InitDeviceType()
        'Check if PT100 is enabled
        'remove temperature tree node if not available
        If Not Device.MFG.Pt100Enable Then
            TreeView1.Nodes.RemoveAt(1)
        End If
    End Sub

    ''' <summary>
    ''' Original adjustments are always shown. User adjustment date and ID are blanked when the ID
    ''' is not positive. IDs are padded to eight digits, for example 1234 becomes "00001234".
    ''' </summary>
    Protected Sub ShowFDAInfo()
        Try
            lblOrgPressureDate.Text=Device.FDA.OriginalPressureAdjustDate
            lblOrgPressureId.Text =Format(Device.FDA.OriginalPressureAdjustID, "00000000")

            If Device.FDA.PressureAdjustID>0 Then
                lblUserPressureDate.Text =Device.FDA.PressureAdjustDate
                lblUserPressureId.Text =Format(Device.FDA.PressureAdjustID, "00000000")
            Else
                lblUserPressureDate.Text =""
                lblUserPressureId.Text =""
            End If

            lblOrgTempDate.Text =Device.FDA.OriginalPT100AdjustDate
            lblOrgTempId.Text =Format(Device.FDA.OriginalPT100AdjustID, "00000000")

            If Device.FDA.PT100AdjustID>0 Then
                lblUserTempDate.Text =Device.FDA.PT100AdjustDate
                lblUserTempId.Text =Format(Device.FDA.PT100AdjustID, "00000000")
            Else
                lblUserTempDate.Text =""
                lblUserTempId.Text =""
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True if the device is not write protected, or if the correct password was already
    ''' entered on this form. Otherwise it asks for the password. A match sets PasswordEntered, so
    ''' later calls skip the prompt. An empty entry, a wrong password or an exception returns False,
    ''' the default Boolean value.
    ''' </summary>
    Protected Function CheckWriteProtection() As Boolean
        Try
            If Not PasswordEntered And Device.StatusInfo.WriteProtect Then
                Dim Password As String = ProtectionInputBox.InputBox(LNG("$102Passwort eingeben"), LNG("$103Geräte Schreibschutz"), 8, False)
                If Password > "" Then
                    If Password = Device.StatusInfo.Password Then
                        PasswordEntered = True
                        lblStatus.Text = ""
                        Return True
                    Else
                        lblStatus.Text = LNG("$104Passwort falsch")
                    End If
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Chooses the series from the panel tag, copies all stored points into it, then sets the axes
    ''' so only the last TrackBar1.Value minutes are shown.
    ''' </summary>
    Private Sub UpdateMeasurementChart()
        Dim MinVal As Single = Single.MaxValue
        Dim MaxVal As Single = Single.MinValue
        '-----------------------------------------------------------------
        If SplitContainer1.Panel2.Tag = "pnlPressureChart" Then
            ChartMode = 0
        End If
        If SplitContainer1.Panel2.Tag = "pnlPressureChart_2" Then
            ChartMode = 1
        End If
        '------------------------------------------------------------------

        Dim MyDatumIPC() As Double = Var.StrMyUnitDB(INI_Index).MyDatumZeit.ToArray
        Dim MyValueIPC() As Single = GetMeasureValues()

        ' Fewer than two points in either array leaves the chart as it was.
        If MyDatumIPC Is Nothing OrElse MyValueIPC Is Nothing Then
            Exit Sub
        ElseIf MyDatumIPC.Length < 2 OrElse MyValueIPC.Length < 2 Then
            Exit Sub
        End If

        Dim MyStartTime As Date = Now.AddMinutes(TrackBar1.Value * (-1))

        Dim Serie As C1.Win.C1Chart.ChartDataSeries
        Serie = RoChart1.ChartGroups.Group0.ChartData.SeriesList(0)
        If ChartMode = 0 Then
            Serie.LineStyle.Color = Color.Blue
        Else
            Serie.LineStyle.Color = Color.Red
        End If
        Serie.X.CopyDataIn(MyDatumIPC)
        Serie.Y.CopyDataIn(MyValueIPC)

        ' The loop indexes the time array by the value array's length, so the time array must be
        ' at least as long. Only points inside the visible window count toward the Y range, and
        ' values equal to Single.MaxValue are left out.
        For j As Integer = 0 To MyValueIPC.Length - 1
            If MyDatumIPC(j) >= MyStartTime.ToOADate AndAlso MyValueIPC(j) <> Single.MaxValue Then
                If MyValueIPC(j) < MinVal Then MinVal = MyValueIPC(j)
                If MyValueIPC(j) > MaxVal Then MaxVal = MyValueIPC(j)
            End If
        Next


        ''START Austrittsschlitten
        If MaxVal > MinVal Then
            RoChart1.ChartArea.AxisY.Max = 100
            RoChart1.ChartArea.AxisY.Min = -100
            ' Wide ranges get a margin of 1/40 of the span on each side. Example: 10 to 14 gives
            ' 9.9 to 14.1.
            If MaxVal - MinVal >= 0.9 Then
                RoChart1.ChartArea.AxisY.Min = MinVal - ((MaxVal - MinVal) / 40)
                RoChart1.ChartArea.AxisY.Max = MaxVal + ((MaxVal - MinVal) / 40)
            Else
                ' Narrow ranges get a fixed window of 1.0 around the midpoint rounded to one
                ' decimal. Example: 20.02 to 20.3 gives a midpoint of 20.16, rounded to 20.2, so
                ' the axis runs from 19.7 to 20.7.
                RoChart1.ChartArea.AxisY.Min = Math.Round((MaxVal + MinVal) / 2, 1) - 0.5
                RoChart1.ChartArea.AxisY.Max = Math.Round((MaxVal + MinVal) / 2, 1) + 0.5
            End If
        End If
        RoChart1.ChartArea.AxisX.Min = MyStartTime.ToOADate
        ' The right edge is the newest stored timestamp, not the current time.
        RoChart1.ChartArea.AxisX.Max = MyDatumIPC(MyDatumIPC.Length - 1)

        ''ENDE
        lblChartSpan.Text = TrackBar1.Value & " " & LNG("$281min")
    End Sub

    ''' <summary>
    ''' ChartMode 0 returns the MyF1MW1 history, drawn in blue; any other mode returns MyF2MW2,
    ''' drawn in red.
    ''' </summary>
    Private Function GetMeasureValues() As Single()
        Dim GValues() As Single = Nothing
        If ChartMode = 0 Then
            GValues = Var.StrMyUnitDB(INI_Index).MyF1MW1.ToArray
        Else
            GValues = Var.StrMyUnitDB(INI_Index).MyF2MW2.ToArray
        End If
        Return GValues
    End Function


    ''' <summary>
    ''' Writes a report only if saving or opening is enabled. With saving enabled, the path is
    ''' written to the user event log under code 264. With opening enabled, the shell opens the PDF
    ''' in the program registered for it. Errors are logged and do not stop the calling adjustment.
    ''' </summary>
    Protected Sub CheckMakeAdjustProtokoll(mode As AdjustMode)
        Try
            If IniFile.StrHW4Set.bNewUnitProcollOpen Or IniFile.StrHW4Set.bNewUnitProcoll Then
                Dim pt As String = CreateProtocollFileName()
                Dim rtc As String = CreateProtocollText(mode)

                Dim rpdoc As New PDFCalibrationReport(rtc)
                rpdoc.CreateTo(pt)

                If IniFile.StrHW4Set.bNewUnitProcoll Then Var.INI.WriteUserEvt(Now, 264, pt)
                If IniFile.StrHW4Set.bNewUnitProcollOpen Then System.Diagnostics.Process.Start(pt)
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Builds "&lt;serial&gt;_ADJ.pdf" in the configured folder. If that file exists it tries
    ''' "&lt;serial&gt;_ADJ_2.pdf", then "_3", and so on until a name is free.
    ''' </summary>
    Private Function CreateProtocollFileName() As String
        Dim sDataDir As String = IniFile.StrHW4Set.sDefaultPathProtokollFile
        Dim pFilename As String = IniFile.StrUnit(INI_Index).sUnitSerialNumber & "_ADJ"
        Dim pFileext As String = ".pdf"
        Dim pt As String = String.Format("{0}{1}", Path.Combine(sDataDir, pFilename), pFileext)
        Dim i As Integer = 1
        Do While File.Exists(pt)
            i = i + 1
            pt = String.Format("{0}_{2}{1}", Path.Combine(sDataDir, pFilename), pFileext, i)
        Loop
        Return pt
    End Function


    ''' <summary>
    ''' Builds the plain-text body of the report. Any mode other than TempOffset is treated as a
    ''' pressure adjustment in the heading. The old adjustment block comes from OldFDAInfo, not
    ''' Device.FDA, so it shows the state held there rather than the live device record. On an
    ''' exception the text is logged and Nothing is returned.
    ''' </summary>
    Protected Overridable Function CreateProtocollText(mode As AdjustMode) As String
        Dim line As String = "______________________________________________________________________"

        Dim OrgAdjustString As String

        Try
            Dim DateString As String
            Dim rtc As New StringWriter

            If mode <> AdjustMode.TempOffset Then
                rtc.WriteLine(LNG("$105Justierprotokoll Druck"))
            Else
                rtc.WriteLine(LNG("$106Justierprotokoll Temp"))
            End If
            rtc.WriteLine(line)

            rtc.WriteLine(LNG("$107Datum") & ": " & Format(Now, "Long date"))
            rtc.WriteLine(LNG("$108Zeit") & ": " & Format(Now, "Long time"))
            rtc.WriteLine(line)
            rtc.WriteLine(LNG("$109SystemInfo"))
            rtc.WriteLine(LNG("$111Version") & ": " & Device.Measure.Version)
            rtc.WriteLine(LNG("$112Serienummer") & ": " & Device.Measure.Serialnumber)
            rtc.WriteLine(LNG("$113Beschreibung") & ": " & Device.Measure.Description)
            rtc.WriteLine(LNG("$114Adresse") & ": " & Device.Address)
            If Not Device.Properties.Protection Then
                rtc.WriteLine(LNG("$115Schutz") & ": " & LNG("$004Aus"))
            End If
            If Device.Properties.Protection Then
                rtc.WriteLine(LNG("$115Schutz") & ": " & LNG("$005Ein"))
            End If
            rtc.WriteLine(line)

            rtc.WriteLine(LNG("$116Alte Justierung"))
            rtc.WriteLine("")
            ' PressureGain and PressureNull show the pressure adjustment history; every other mode
            ' shows the PT100 history.
            If mode = AdjustMode.PressureGain Or mode = AdjustMode.PressureNull Then
                rtc.WriteLine(LNG("$060 Original"))
                If OldFDAInfo.OriginalPressureAdjustID > 0 Then
                    DateString = Format(OldFDAInfo.OriginalPressureAdjustDate, "short date")
                    rtc.WriteLine(LNG("$064Datum") & ": " & DateString & " / " &
                                  Format(OldFDAInfo.OriginalPressureAdjustID, "00000000"))
                Else
                    rtc.WriteLine(LNG("$252n/a"))
                End If


                rtc.WriteLine(OrgAdjustString)
                rtc.WriteLine(LNG("$061 Benutzer"))
                If OldFDAInfo.PressureAdjustID > 0 Then
                    DateString = Format(OldFDAInfo.PressureAdjustDate, "short date")
                    rtc.WriteLine(LNG("$064Datum") & ": " & DateString & " / " &
                                  Format(OldFDAInfo.PressureAdjustID, "00000000"))
                Else
                    rtc.WriteLine(LNG("$252n/a"))
                End If
            Else
                rtc.WriteLine(LNG("$060 Original"))
                If OldFDAInfo.OriginalPT100AdjustID > 0 Then
                    DateString = Format(OldFDAInfo.OriginalPT100AdjustDate, "short date")
                    rtc.WriteLine(LNG("$064Datum") & ": " & DateString & " / " &
                                  Format(OldFDAInfo.OriginalPT100AdjustID, "00000000"))
                Else
                    rtc.WriteLine(LNG("$252n/a"))
                End If

                rtc.WriteLine(OrgAdjustString)
                rtc.WriteLine(LNG("$061 Benutzer"))
                If OldFDAInfo.PT100AdjustID > 0 Then
                    DateString = Format(OldFDAInfo.PT100AdjustDate, "short date")
                    rtc.WriteLine(LNG("$064Datum") & ": " & DateString & " / " &
                                  Format(OldFDAInfo.PT100AdjustID, "00000000"))
                Else
                    rtc.WriteLine(LNG("$252n/a"))
                End If
            End If
            rtc.WriteLine(line)
            rtc.WriteLine("")
            ' The measured value is taken from the label text as shown, unit included. The null
            ' adjustment always reports 0 as its reference, while gain and temperature use the
            ' text typed in their reference boxes.
            If mode = AdjustMode.PressureNull Then
                rtc.WriteLine(LNG("$117Druck Null Justierung"))
                rtc.WriteLine(LNG("$118Messwert") & " : " & lblPressureValue.Text)
                rtc.WriteLine(LNG("$119Referenzwert") & ": " & "0" & lblPressureUnit2.Text)
            ElseIf mode = AdjustMode.PressureGain Then
                rtc.WriteLine(LNG("$120Druck Gain Justierung"))
                rtc.WriteLine(LNG("$118Messwert") & " : " & lblPressureValue.Text)
                rtc.WriteLine(LNG("$119Referenzwert") & ": " & txbPressureRefGain.Text & lblPressureUnit2.Text)
            Else
                rtc.WriteLine(LNG("$121Temperatur Offrset Justierung"))
                rtc.WriteLine(LNG("$118Messwert") & " : " & lblTempValue.Text)
                rtc.WriteLine(LNG("$119Referenzwert") & ": " & txbTempRef.Text & lblTempUnit.Text)
            End If
            rtc.WriteLine(line)


            rtc.WriteLine(LNG("$130User") & ": " & Var.sMeName)
            rtc.WriteLine(LNG("$131Beschreibung") & ": " & Var.sMeDescript)
            rtc.WriteLine("")

            rtc.WriteLine(LNG("$133HW4Version") & ": " & Var.GetHW4Version)
            rtc.WriteLine(LNG("$134HW4ID") & ": " & Format(IniFile.StrLiscense.ByLiscenseID, "00") & " " &
                          Format(IniFile.StrLiscense.lLiscenseSNR, "00000000"))
            If IniFile.StrHW4Set.bUserControl Then
                rtc.WriteLine(line)
                rtc.WriteLine(LNG("$135DateiBenutzerüberwachung"))
                ' The user event file name includes the current four digit year.
                rtc.WriteLine(IniFile.StrHW4Set.sDefaultPathSEventUserFile & "\HW4USER_" &
                              Format(Now.Year, "0000") & ".evt")
            End If

            Dim s As String = rtc.ToString
            rtc.Dispose()
            Return s
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Timer updates the measurement values
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        '----------------------------------------------------------------------------
        'Pressure
        Dim s As String = Var.StrMyUnitDB(INI_Index).MyData.Probe(0).Value1Unit
        ' Probe 0 Value1 is shown as pressure and probe 1 Value2 as temperature. Each is shown
        ' with two decimals plus its unit on both the adjust panel and the calibrate panel.
        lblPressureValue.Text = Format(Var.StrMyUnitDB(INI_Index).MyData.Probe(0).Value1, "0.00") & s
        lblPressureUnit1.Text = s
        lblPressureUnit2.Text = s
        lblPressureTrend.Text = GetTrendString(Var.StrMyUnitDB(INI_Index).MyData.Probe(0).Value1Status.Trend)
        '----------------------------------------------------------------------------
        'Temperatur
        Dim sTemp As String = Var.StrMyUnitDB(INI_Index).MyData.Probe(1).Value2Unit
        lblTempValue.Text = Format(Var.StrMyUnitDB(INI_Index).MyData.Probe(1).Value2, "0.00") & sTemp
        lblTempUnit.Text = sTemp
        lblTempTrend.Text = GetTrendString(Var.StrMyUnitDB(INI_Index).MyData.Probe(1).Value2Status.Trend)
        '----------------------------------------------------------------------------
        'Pressure
        lblPressureValue2.Text = Format(Var.StrMyUnitDB(INI_Index).MyData.Probe(0).Value1, "0.00") & s
        lblRefUnit.Text = s
        lblPressureTrend2.Text = GetTrendString(Var.StrMyUnitDB(INI_Index).MyData.Probe(0).Value1Status.Trend)
        '----------------------------------------------------------------------------
        'Temperatur
        lblTempValue2.Text = Format(Var.StrMyUnitDB(INI_Index).MyData.Probe(1).Value2, "0.00") & sTemp
        lblRefTempUnit.Text = sTemp
        lblTempTrend2.Text = GetTrendString(Var.StrMyUnitDB(INI_Index).MyData.Probe(1).Value2Status.Trend)
        '----------------------------------------------------------------------------
        UpdateMeasurementChart()
    End Sub

    ''' <summary>
    ''' Maps a trend to one character: "+" up, "-" down, "=" stable, and a space for no trend or any
    ''' other value.
    ''' </summary>
    Private Function GetTrendString(trend As Command.eTrend) As String
        Select Case trend
            Case Command.eTrend.NO_TREND : Return " "
            Case Command.eTrend.TREND_DOWN : Return "-"
            Case Command.eTrend.TREND_UP : Return "+"
            Case Command.eTrend.TREND_STABLE : Return "="
            Case Else
                Return " "
        End Select
    End Function

    ''' <summary>
    ''' Holds the Load event until communication leaves InProgress. DoEvents keeps the message loop
    ''' running so the worker's ProgressChanged can run and end the wait.
    ''' </summary>
    Private Sub frmAdjust2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Do Until CommunicationStatus <> eStatus.InProgress
                Application.DoEvents()
            Loop
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) _
        Handles TreeView1.AfterSelect
        Try
            Dim NodeName As String = e.Node.Name

            ' A node name with an underscore loses its last two characters, so
            ' "pnlPressureChart_2" selects panel "pnlPressureChart". The Tag keeps the full name
            ' for ChartMode. The trim sits inside the loop, but a single-suffix name stops
            ' changing after the first pass.
            For Each i As Panel In SplitContainer1.Panel2.Controls
                If (NodeName.Contains("_")) Then
                    NodeName = NodeName.Substring(0, NodeName.Length - 2)
                End If
                If i.Name = NodeName Then
                    SplitContainer1.Panel2.Tag = e.Node.Name
                    i.BringToFront()
                End If
            Next
            ' Both chart nodes end up as "pnlPressureChart" here, so either one redraws the chart
            ' with the series chosen by the new Tag.
            If NodeName = "pnlPressureChart" Then UpdateMeasurementChart()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Moving the track bar changes the window length in minutes, so the chart is redrawn with the
    ''' new start time and Y range.
    ''' </summary>
    Private Sub TrackBar1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        Try
            UpdateMeasurementChart()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

End Class
