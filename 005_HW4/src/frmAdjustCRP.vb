' Adjusts and calibrates the pressure reading of one configured unit through an IxlaVia.CRP device
' object, and shows its live values and a history chart. A background worker first reads the
' device records and puts the device into calibration mode; the form's Load handler pumps messages
' until that read reports success or failure, after which the UI timer, combo boxes and chart take
' over. Offset and gain adjustments run on a separate thread while the UI thread polls it and
' drives a progress bar. Each successful adjustment stamps the FDA record, and the previous record
' is kept in OldFDAInfo for the PDF report. A separate differential pressure point list builds its
' own PDF calibration report.
Imports System.Threading
Imports PdfSharpCore.Drawing
Imports HW4.Command

Public Class frmAdjustCRP
    Inherits MyBaseForm

#Region " Fields & Beschreibung"

    Protected Device As IxlaVia.CRP
    Protected DeviceFDA As IxlaVia.CRP.DeviceFDAInfo
    Protected DeviceMFG As IxlaVia.CRP.DeviceMFG
    Protected DeviceProperties As IxlaVia.CRP.DeviceProperties
    ''' <summary>
    ''' Deep copy of DeviceFDA taken by CopyFDA after each read or write, so reports can show the
    ''' adjustment that was in force before the current one.
    ''' </summary>
    Protected OldFDAInfo As IxlaVia.CRP.DeviceFDAInfo
    Protected WithEvents ThreadWorker As New System.ComponentModel.BackgroundWorker
    Protected Chart1 As C1.Win.C1Chart.C1Chart
    Protected Chart2 As C1.Win.C1Chart.C1Chart
    ''' <summary>
    ''' Index of this unit in IniFile.StrUnit, StrUnit and StrMyUnitDB; every device setting and
    ''' live value is looked up through it.
    ''' </summary>
    Protected INI_Index As Integer
    ''' <summary>
    ''' Set once the correct password is typed, and kept for the life of the form, so later writes
    ''' do not prompt again.
    ''' </summary>
    Protected PasswordEntered As Boolean = False
    ''' <summary>
    ''' 0 plots MyF1MW1 in blue, 1 plots MyF2MW2 in red; derived from the tag of the panel that is
    ''' shown in SplitContainer1.Panel2.
    ''' </summary>
    Protected ChartMode As Integer
    ''' <summary>
    ''' Created on the first acquire click; each entry is a two-element array holding the reference
    ''' value at 0 and the measured value at 1.
    ''' </summary>
    Private DiffPressureCalibPoints As List(Of Single())
    Private _SelectedZugang As Zugang
#End Region

#Region "Constructor & Form Init & Load"
    Public Sub New()
        ' Delegates with StrTrv_.iMem as the unit index.
        Me.New(StrTrv_.iMem)
    End Sub

    Public Sub New(ByVal index As Integer)
        Try
            '	INI_Index aus übergabe speichern
            INI_Index = index
            ' Must be InProgress before the worker starts, because the Load handler spins until
            ' the progress handler replaces it with Completed or Failed.
            CommunicationStatus = eStatus.InProgress
            Device = New IxlaVia.CRP(IniFile.StrUnit(INI_Index).sUnitID)
            DeviceProperties = New IxlaVia.CRP.DeviceProperties()
            DeviceMFG = New IxlaVia.CRP.DeviceMFG()
            DeviceFDA = New IxlaVia.CRP.DeviceFDAInfo()
            SelectedZugang = Zugang.Back

            ThreadWorker.WorkerReportsProgress = True
            ThreadWorker.WorkerSupportsCancellation = True
            ' The worker starts before InitializeComponent. DoWork touches only the device
            ' objects; all control updates happen in the progress handler.
            ThreadWorker.RunWorkerAsync()

            ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
            InitializeComponent()
            InitForm()
            InitLanguage(Me)
            InitLanguage(cmsDiffPressCalibTable)

            ' Called once by hand so the value labels show the stored data before the timer is
            ' enabled after a successful read.
            UiUpdateTimer_Tick(Me, Nothing)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#Region "HW4Init & Language"
    ''' <summary>
    ''' Walks the control tree recursively and replaces each text whose Tag holds a positive number
    ''' with the language file entry for that number. Val of an empty or non-numeric Tag gives 0, so
    ''' such controls keep their designer text.
    ''' </summary>
    Private Sub InitLanguage(ByVal Contr As Control)
        Try
            Dim id As Double = Val(Contr.Tag)
            If id > 0 Then
                Dim txt As String = LNG(id, Contr.Text)
                If txt > "" Then
                    Contr.Text = txt
                End If
            End If
            If Contr.Controls.Count > 0 Then
                For Each contrSub As Control In Contr.Controls
                    InitLanguage(contrSub)
                Next
            End If
            ' The type checks match the exact type, so derived menu or tree classes are only
            ' walked as ordinary controls.
            If Contr.GetType Is GetType(MenuStrip) Then
                Dim ms As MenuStrip = Contr
                For Each menuSub As ToolStripMenuItem In ms.Items
                    InitMenu(menuSub)
                Next
            End If
            If Contr.GetType Is GetType(ContextMenuStrip) Then
                Dim cms As ContextMenuStrip = Contr
                For Each menuSub As ToolStripMenuItem In cms.Items
                    InitMenu(menuSub)
                Next
            End If
            If Contr.GetType Is GetType(TreeView) Then
                Dim tv As TreeView = Contr
                For Each Node As TreeNode In tv.Nodes
                    InitTreeNode(Node)
                Next
            End If
            If Contr.GetType Is GetType(ListView) Then
                Dim lv As ListView = Contr
                For Each header As ColumnHeader In lv.Columns
                    ' Unlike the other texts, headers are translated without a positive-id check,
                    ' so an untagged header is looked up as index 0.
                    header.Text = LNG(Val(header.Tag), header.Text)
                Next
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub InitTreeNode(ByVal Node As TreeNode)
        Try
            Dim id As Double = Val(Node.Tag)
            If id > 0 Then
                Dim txt As String = LNG(id, Node.Text)
                If txt > "" Then
                    Node.Text = txt
                End If
            End If
            For Each ChildNode As TreeNode In Node.Nodes
                InitTreeNode(ChildNode)
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub InitMenu(ByVal Menu As ToolStripMenuItem)
        Try
            Dim id As Double = Val(Menu.Tag)
            If id > 0 Then
                Dim txt As String = LNG(id, Menu.Text)
                If txt > "" Then
                    Menu.Text = txt
                End If
            End If
            For Each item As ToolStripItem In Menu.DropDownItems
                If item.GetType Is GetType(ToolStripMenuItem) Then
                    InitMenu(item)
                End If
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the entry from section "[form.AdjustCRP]" under a six-digit key; for example, index
    ''' 101 reads key "000101". A missing entry returns the default wrapped in exclamation marks,
    ''' such as "!OK!", so untranslated texts stand out. A negative index or an exception returns
    ''' "???".
    ''' </summary>
    Private Function LNG(ByVal index As Integer, ByVal defString As String) As String
        Try
            If index >= 0 Then
                Dim res As String = INI.ReadLanguageFile("[form.AdjustCRP]", String.Format("{0:000000}", index)).Trim
                If res = "" Then
                    Return String.Format("!{0}!", defString)
                Else
                    Return res
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
        Return "???"
    End Function

    Private Sub InitForm()
        Try
            If StrHW4Set.bShowBackgroundImageHW4 = True Then
                ' One 510 x 300 bitmap is built from the picture file and assigned to all three
                ' pressure panels.
                Dim LCD As New Bitmap(510, 300, System.Drawing.Imaging.PixelFormat.Format32bppPArgb)
                Dim LCDGraphics As Graphics = Graphics.FromImage(LCD)
                With LCDGraphics
                    .InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                    Using Img As Image = Image.FromFile(AppDirectory & "/picture/picSYS1a0.bmp")
                        .DrawImage(Img, New Rectangle(0, 0, 510, 300))
                    End Using
                End With
                LCDGraphics.Dispose()
                pnlPressureInfo.BackgroundImage = LCD
                pnlPressureCalibrate.BackgroundImage = LCD
                pnlPressureAdjust.BackgroundImage = LCD
            End If
            TreeView1.ExpandAll()
            InitMeasurementChart()
            ' Without the Adjust right, the reset link and both adjust buttons stay disabled for
            ' the whole session.
            If Not meRight(eUserRights.Adjust) Then
                llResetPressure.Enabled = False
                btnAdjustPressureNull.Enabled = False
                btnAdjustPressureGain.Enabled = False
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    'Im UI-Thread abgearbeitet, dadurch ist kein Invoke im BGWORKER mehr nötig
    Public Overrides Sub DoRetry()
        Me.CommunicationStatus = MyBaseForm.eStatus.InProgress
        Me.lblStatus.Text = LNG(101, "Daten werden gelesen...")
        ' Restarts the same read sequence as the constructor; the progress handler again sets the
        ' final status.
        ThreadWorker.RunWorkerAsync()
    End Sub

    Protected Overridable Sub backgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ThreadWorker.DoWork
        Try
            'COM-Settings anhand INI-Datei setzen
            frmCRP.SetCRPPortSettings(INI_Index, Device)

            Dim cErr As IxlaVia.AsciiProtocol.eCODE
            Dim i As Integer
            Dim countErr As Integer
            ' Reads the four device records, then sets calibration mode. A failed step moves i
            ' back by one, so Next repeats the same step after a 200 ms pause. A success resets
            ' the error count. For example, if step 2 fails twice and then succeeds, the loop goes
            ' on with step 3, but three failures in a row end it.
            For i = 0 To 4
                Select Case i
                    Case 0
                        cErr = Device.Read(DeviceProperties)
                    Case 1
                        cErr = Device.Read(DeviceFDA)
                    Case 2
                        cErr = Device.Read(Device.Measure)
                    Case 3
                        cErr = Device.Read(DeviceMFG)
                    Case 4
                        cErr = InitZugang()
                End Select
                If (cErr = IxlaVia.AsciiProtocol.eCODE.SUCCESS) Then
                    Thread.Sleep(20)
                    countErr = 0
                Else
                    Thread.Sleep(200)
                    countErr = countErr + 1
                    i = i - 1
                End If

                'Wenn ein Fehler dreimal hintereinander auftritt, dann nicht endlos weiterlesen.
                If countErr = 3 Then Exit For
            Next

            ' After an early exit cErr still holds the failing code, so the result is reported as
            ' 99.
            If cErr = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                ' The progress value is used as a result code (1 means success, 99 means failure)
                ' and is handled on the UI thread by the ProgressChanged handler.
                ThreadWorker.ReportProgress(1)
            Else
                ThreadWorker.ReportProgress(99)
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            ThreadWorker.ReportProgress(99)
        End Try
    End Sub

    Protected Overridable Sub backgroundWorker_ProgressChanged( _
                        ByVal sender As Object, _
                        ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles ThreadWorker.ProgressChanged
        Try
            If e.ProgressPercentage = 1 Then
                ' The snapshot is taken right after the read, so OldFDAInfo holds the device's
                ' adjustment as it was when the form opened.
                CopyFDA()
                ShowFDAInfo()
                pbProgress.Visible = False
                lblStatus.Text = LNG(2, "OK")
                InitComboBoxes()
                CommunicationStatus = eStatus.Completed
                'initialisieren der Überwachungswerte. 
                UpdateMeasurementChart()
                ' The timer is enabled only after a successful read, so periodic label and chart
                ' updates never run on a failed connection.
                UiUpdateTimer.Enabled = True
            Else
                pbProgress.Visible = False
                CommunicationStatus = eStatus.Failed
                lblStatus.Text = LNG(6, "Lesefehler")
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Sets up a time-based X axis (last 10 minutes at start) and a fixed 0 to 100 Y axis, then
    ''' creates the single series at index 0 that UpdateMeasurementChart fills; any exception here
    ''' is ignored.
    ''' </summary>
    Private Sub InitMeasurementChart()
        Try

            RoChart1.Header.Visible = False
            RoChart1.Footer.Visible = False
            RoChart1.Legend.Visible = False
            RoChart1.Legend.Compass = C1.Win.C1Chart.CompassEnum.North
            RoChart1.ChartGroups.Group0.ChartType = C1.Win.C1Chart.Chart2DTypeEnum.XYPlot
            RoChart1.ChartGroups.Group0.Stacked = False

            RoChart1.ChartArea.PlotArea.BackColor = Color.WhiteSmoke
            RoChart1.BackColor = Color.WhiteSmoke
            'Die X - Achse
            RoChart1.ChartArea.AxisX.GridMajor.Visible = True
            RoChart1.ChartArea.AxisX.GridMajor.Color = Color.LightGray
            RoChart1.ChartArea.AxisX.AnnoFormat = C1.Win.C1Chart.FormatEnum.TimeHHMM
            RoChart1.ChartArea.AxisX.Compass = C1.Win.C1Chart.CompassEnum.South
            RoChart1.ChartArea.AxisX.ForeColor = Color.Black
            RoChart1.ChartArea.AxisX.Visible = True
            RoChart1.ChartArea.AxisX.Min = Now.AddMinutes(-10).ToOADate
            RoChart1.ChartArea.AxisX.Max = Now.ToOADate
            RoChart1.ChartArea.AxisX.Text = ""

            'Die Y-Achse
            RoChart1.ChartArea.AxisY.GridMajor.Visible = True
            RoChart1.ChartArea.AxisY.GridMajor.Color = Color.LightGray
            RoChart1.ChartArea.AxisY.AnnoFormat = C1.Win.C1Chart.FormatEnum.FloatOne
            RoChart1.ChartArea.AxisY.Compass = C1.Win.C1Chart.CompassEnum.West
            RoChart1.ChartArea.AxisY.ForeColor = Color.Black
            RoChart1.ChartArea.AxisY.Visible = True
            RoChart1.ChartArea.AxisY.AutoMin = False
            RoChart1.ChartArea.AxisY.AutoMax = False
            RoChart1.ChartArea.AxisY.Min = 0
            RoChart1.ChartArea.AxisY.Max = 100
            RoChart1.ChartArea.AxisY.Text = ""

            '===========Series 0 ====================
            RoChart1.ChartGroups.Group0.ChartData.SeriesList.Clear()
            'die Datenserien selber
            Dim a_Series = New C1.Win.C1Chart.ChartDataSeries()
            a_Series.LineStyle.Thickness = 1
            a_Series.FitType = C1.Win.C1Chart.FitTypeEnum.Line
            a_Series.SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
            a_Series.LineStyle.Color = Color.Blue
            a_Series.LineStyle.Pattern = C1.Win.C1Chart.LinePatternEnum.Solid
            a_Series.Display = C1.Win.C1Chart.SeriesDisplayEnum.Show
            a_Series.LegendEntry = False
            RoChart1.ChartGroups.Group0.ChartData.SeriesList.Add(a_Series)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A PressureAdjustID of 0 means no user adjustment, so the user date and ID labels are
    ''' cleared. IDs are padded to eight digits; for example, 1234 shows as "00001234".
    ''' </summary>
    Protected Sub ShowFDAInfo()
        Try
            ' Letzte Justage
            lblOrgPressureDate.Text = DeviceFDA.OriginalPressureAdjustDate
            lblOrgPressureId.Text = Format(DeviceFDA.OriginalPressureAdjustID, "00000000")
            If DeviceFDA.PressureAdjustID > 0 Then
                lblUserPressureDate.Text = DeviceFDA.PressureAdjustDate
                lblUserPressureId.Text = Format(DeviceFDA.PressureAdjustID, "00000000")
            Else
                lblUserPressureDate.Text = ""
                lblUserPressureId.Text = ""
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the device is unprotected or the password was already given. Otherwise it
    ''' prompts. An empty entry, a wrong password or an exception falls through and returns the
    ''' Boolean default False.
    ''' </summary>
    Protected Function CheckWriteProtection() As Boolean
        Try
            If Not PasswordEntered And DeviceProperties.Protection Then
                Dim pw As String = ProtectionInputBox.InputBox(LNG(102, "Passwort eingeben"), LNG(103, "Geräte Schreibschutz"), 8, False)
                If pw > "" Then
                    If pw = DeviceProperties.Password Then
                        PasswordEntered = True
                        lblStatus.Text = ""
                        Return True
                    Else
                        lblStatus.Text = LNG(104, "Passwort falsch")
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
    ''' Plots the whole stored series but scales the axes only to samples inside the TrackBar
    ''' window. Tick, tree selection and track bar scrolling all call this.
    ''' </summary>
    Private Sub UpdateMeasurementChart()
        Dim minY As Single = Single.MaxValue
        Dim maxY As Single = Single.MinValue

        ' The tag holds the full tree node name set in TreeView1_AfterSelect; other panels leave
        ' ChartMode unchanged.
        If SplitContainer1.Panel2.Tag = "pnlPressureChart" Then
            ChartMode = 0
        End If

        If SplitContainer1.Panel2.Tag = "pnlPressureChart_2" Then
            ChartMode = 1
        End If

        Dim curTime() As Double = StrMyUnitDB(INI_Index).MyDatumZeit.ToArray
        Dim curValue() As Single = GetMeasureValues()

        If Not curTime Is Nothing AndAlso curTime.Length >= 2 AndAlso _
            Not curValue Is Nothing AndAlso curValue.Length >= 2 Then

            ' The TrackBar value is the window length in minutes, counted back from now.
            Dim fromTime As Date = Now.AddMinutes(TrackBar1.Value * -1)
            Dim s1 As C1.Win.C1Chart.ChartDataSeries = RoChart1.ChartGroups.Group0.ChartData.SeriesList(0)
            'Die Farben jetzt auch bei Umschaltung des Zugangs ändern!
            If ChartMode = 0 Then
                s1.LineStyle.Color = Color.Blue
            Else
                s1.LineStyle.Color = Color.Red
            End If

            s1.X.CopyDataIn(curTime)
            s1.Y.CopyDataIn(curValue)

            ' Indexes curTime with the curValue length, so both arrays are expected to be the same
            ' size. Samples equal to Single.MaxValue are left out of the range.
            For i As Integer = 0 To curValue.Length - 1
                If curTime(i) >= fromTime.ToOADate AndAlso curValue(i) <> Single.MaxValue Then
                    If curValue(i) < minY Then minY = curValue(i)
                    If curValue(i) > maxY Then maxY = curValue(i)
                End If
            Next
            ' minY and maxY start crossed at Single.MaxValue and Single.MinValue. When no sample
            ' qualifies, or all are equal, the Y axis keeps its last range.
            If maxY > minY Then
                RoChart1.ChartArea.AxisY.Max = 100
                RoChart1.ChartArea.AxisY.Min = -100
                ' A span of at least 0.9 gets a margin of 1/40 of the span; for example, values
                ' from 10.0 to 12.0 give an axis of 9.95 to 12.05. A smaller span is centred on
                ' the mean rounded to one decimal, plus or minus 0.5; for example, 5.02 to 5.30
                ' gives 4.7 to 5.7.
                If maxY - minY >= 0.9 Then
                    RoChart1.ChartArea.AxisY.Min = minY - (maxY - minY) / 40
                    RoChart1.ChartArea.AxisY.Max = maxY + (maxY - minY) / 40
                Else
                    RoChart1.ChartArea.AxisY.Min = Math.Round((maxY + minY) / 2, 1) - 0.5
                    RoChart1.ChartArea.AxisY.Max = Math.Round((maxY + minY) / 2, 1) + 0.5
                End If
            End If
            RoChart1.ChartArea.AxisX.Min = fromTime.ToOADate
            ' The X axis ends at the newest stored sample, not at the current time.
            RoChart1.ChartArea.AxisX.Max = curTime(curTime.Length - 1)
            lblChartSpan.Text = TrackBar1.Value & " " & LNG(281, "min")
        End If
    End Sub

    Private Function GetMeasureValues() As Single()
        If ChartMode = 0 Then
            Return StrMyUnitDB(INI_Index).MyF1MW1.ToArray
        Else
            Return StrMyUnitDB(INI_Index).MyF2MW2.ToArray
        End If
    End Function

    ''' <summary>
    ''' Builds the adjustment PDF when either protocol flag is set. It logs the file as an event
    ''' only under bNewUnitProcoll, and opens it only under bNewUnitProcollOpen.
    ''' </summary>
    Protected Sub CheckMakeAdjustProtokoll()
        Try
            If StrHW4Set.bNewUnitProcollOpen Or StrHW4Set.bNewUnitProcoll Then
                Dim Filename As String = CreateProtocollFileName()
                Dim content As String = CreateProtocollText()

                Dim report As New PDFCalibrationReport(content)
                report.CreateTo(Filename)
                If StrHW4Set.bNewUnitProcoll Then
                    'Create the Eventfile for Protokoll
                    INI.WriteUserEvt(Now, eUserEvents.Protokoll_saved, Filename)
                End If
                If StrHW4Set.bNewUnitProcollOpen Then
                    System.Diagnostics.Process.Start(Filename)
                End If
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Finds the first free name: "&lt;serial&gt;_ADJ.pdf", then "&lt;serial&gt;_ADJ_2.pdf",
    ''' "&lt;serial&gt;_ADJ_3.pdf" and so on. The format puts idx (argument 2) before the extension
    ''' (argument 1).
    ''' </summary>
    Private Function CreateProtocollFileName() As String
        Dim folder As String = StrHW4Set.sDefaultPathProtokollFile
        Dim name As String = StrUnit(INI_Index).sUnitSerialNumber & "_ADJ"
        Dim ext As String = ".pdf"
        Dim result As String = String.Format("{0}{1}", IO.Path.Combine(folder, name), ext)
        Dim idx As Integer = 1
        While IO.File.Exists(result)
            idx = idx + 1
            result = String.Format("{0}_{2}{1}", IO.Path.Combine(folder, name), ext, idx)
        End While
        Return result
    End Function

    ''' <summary>
    ''' Builds the adjustment protocol text. The "old adjustment" part comes from OldFDAInfo, which
    ''' StartGainAdjust refreshes only after this runs, so it shows the state before the current
    ''' adjustment. The gain lines use the label and text box contents at that moment. An exception
    ''' returns Nothing.
    ''' </summary>
    Protected Function CreateProtocollText() As String
        Dim sHr As String = "______________________________________________________________________"
        Try
            Dim tw As New IO.StringWriter()
            tw.WriteLine(LNG(106, "Justierprotokoll Temp"))
            tw.WriteLine(sHr)
            tw.WriteLine(LNG(107, "Datum") & ": " & Format(Now, "Long date"))
            tw.WriteLine(LNG(108, "Zeit") & ": " & Format(Now, "Long time"))
            tw.WriteLine(sHr)
            tw.WriteLine(LNG(109, "SystemInfo"))
            tw.WriteLine(LNG(111, "Version") & ": " & Device.Measure.Version)
            tw.WriteLine(LNG(112, "Serienummer") & ": " & Device.Measure.Serialnumber)
            tw.WriteLine(LNG(113, "Beschreibung") & ": " & Device.Measure.Description)
            tw.WriteLine(LNG(114, "Adresse") & ": " & Device.Address)
            If Not DeviceProperties.Protection Then tw.WriteLine(LNG(115, "Schutz") & ": " & LNG(4, "Aus"))
            If DeviceProperties.Protection Then tw.WriteLine(LNG(115, "Schutz") & ": " & LNG(5, "Ein"))
            tw.WriteLine(sHr)
            tw.WriteLine(LNG(116, "Alte Justierung"))
            tw.WriteLine("")
            Dim Tx1, Tx2 As String
            tw.WriteLine(LNG(60, "Original"))
            ' An ID of 0 means that adjustment was never done, and it prints "n/a".
            If OldFDAInfo.OriginalPressureAdjustID > 0 Then
                Tx1 = Format(OldFDAInfo.OriginalPressureAdjustDate, "short date")
                tw.WriteLine(LNG(64, "Datum") & ": " & Tx1 & " / " & _
                             Format(OldFDAInfo.OriginalPressureAdjustID, "00000000"))
            Else
                tw.WriteLine(LNG(252, "n/a"))
            End If
            tw.WriteLine(Tx2)
            tw.WriteLine(LNG(61, "Benutzer"))
            If OldFDAInfo.PressureAdjustID > 0 Then
                Tx1 = Format(OldFDAInfo.PressureAdjustDate, "short date")
                tw.WriteLine(LNG(64, "Datum") & ": " & Tx1 & " / " & _
                             Format(OldFDAInfo.PressureAdjustID, "00000000"))
            Else
                tw.WriteLine(LNG(252, "n/a"))
            End If
            tw.WriteLine(sHr)
            tw.WriteLine("")
            tw.WriteLine(LNG(120, "Druck Gain Justierung"))
            tw.WriteLine(LNG(118, "Messwert") & " : " & lblPressureValue.Text)
            tw.WriteLine(LNG(119, "Referenzwert") & ": " & txbPressureRefGain.Text & lblPressureUnit2.Text)
            tw.WriteLine(sHr)
            tw.WriteLine(LNG(130, "User") & ": " & sMeName)
            tw.WriteLine(LNG(131, "Beschreibung") & ": " & sMeDescript)
            tw.WriteLine("")
            tw.WriteLine(LNG(133, "HW4Version") & ": " & GetHW4Version)
            tw.WriteLine(LNG(134, "HW4ID") & ": " & Format(StrLiscense.ByLiscenseID, "00") & " " & Format(StrLiscense.lLiscenseSNR, "00000000"))
            If StrHW4Set.bUserControl Then
                tw.WriteLine(sHr)
                tw.WriteLine(LNG(135, "DateiBenutzerüberwachung"))
                ' The event file name has one file per year, for example "HW4USER_2024.evt" under
                ' the configured path.
                tw.WriteLine(StrHW4Set.sDefaultPathSEventUserFile & "\HW4USER_" & Format(Now.Year, "0000") & ".evt")
            End If
            Dim Tx4 As String = tw.ToString
            tw.Dispose()
            Return Tx4
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

#End Region
#End Region

    ''' <summary>
    ''' Combo box entry that shows a translated name and carries a Zugang value, which the combo
    ''' boxes use as ValueMember.
    ''' </summary>
    Private Class ZugangSelect
        Public Sub New(ByVal text As String, ByVal unit As Zugang)
            Name = text
            Value = unit
        End Sub
        Public Overrides Function ToString() As String
            Return Name
        End Function
        Property Name As String
        Property Value As Zugang
    End Class

    Protected Enum AdjustMode
        PressureNull
        PressureGain
    End Enum

    Enum Zugang
        Back = 0
        Front = 1
    End Enum

    ''' <summary>
    ''' Both combo boxes are bound to the same list instance. The change handlers are attached only
    ''' after binding, so setting DataSource does not send a switch command. A successful read runs
    ''' this method, and each run attaches the handlers again.
    ''' </summary>
    Private Sub InitComboBoxes()
        Dim cbList As New List(Of ZugangSelect)
        cbList.Add(New ZugangSelect(LNG(404, "BACK"), Zugang.Back))
        cbList.Add(New ZugangSelect(LNG(405, "FRONT"), Zugang.Front))

        cbZugang1.DataBindings.Clear()
        cbZugang1.DataSource = cbList
        cbZugang1.ValueMember = "Value"
        cbZugang1.DisplayMember = "Name"

        cbZugang2.DataBindings.Clear()
        cbZugang2.DataSource = cbList
        cbZugang2.ValueMember = "Value"
        cbZugang2.DisplayMember = "Name"

        AddHandler cbZugang1.SelectedValueChanged, AddressOf ZugangSelectChanged
        AddHandler cbZugang2.SelectedValueChanged, AddressOf ZugangSelectChanged
    End Sub

    ''' <summary>
    ''' Sends StartStopCalibration with "calibration flag;Zugang flag;", for example "1;0;" for
    ''' calibration on with Back. One failure is retried after 500 ms. SelectedZugang is updated
    ''' whatever either attempt returns.
    ''' </summary>
    Private Sub SwitchZugang(ByVal calModeOn As Boolean, ByVal zugangValue As Zugang)
        Dim Test As New IxlaVia.CRP.DeviceTest
        Test.Test = IxlaVia.CRP.DeviceTest.eTest.StartStopCalibration
        Test.Parameter = String.Format("{0};{1};", IIf(calModeOn, "1", "0"), IIf(zugangValue = Zugang.Front, "1", "0"))
        Dim res As IxlaVia.AsciiProtocol.eCODE = Device.TestCommand(Test, 0)
        If res <> IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
            Thread.Sleep(500)
            Device.TestCommand(Test, 0)
        End If
        SelectedZugang = zugangValue
    End Sub

    ''' <summary>
    ''' Runs inside the worker's read loop as step 4; its return value does not depend on the device
    ''' replies, so this step never triggers a retry.
    ''' </summary>
    Private Function InitZugang() As IxlaVia.AsciiProtocol.eCODE
        'SwitchZugang zweimal um vorheriges cal-flag ab zu schalten
        SwitchZugang(True, Zugang.Back)
        SwitchZugang(True, Zugang.Back)
        Return 0
    End Function

    ''' <summary>
    ''' Copies the current probe value, unit and trend from StrMyUnitDB into both the adjust and
    ''' calibrate panels, then redraws the chart. lblPressureValue2 also becomes the measured value
    ''' for acquired calibration points.
    ''' </summary>
    Private Sub UiUpdateTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiUpdateTimer.Tick
        'Pressure
        Dim unit As String = StrMyUnitDB(INI_Index).MyData.Probe(0).Value1Unit

        'Adjust
        lblPressureValue.Text = Format(StrMyUnitDB(INI_Index).MyData.Probe(0).Value1, "0.00") & unit
        lblPressureUnit2.Text = unit
        lblPressureTrend.Text = GetTrendString(StrMyUnitDB(INI_Index).MyData.Probe(0).Value1Status.Trend)
        'Calibrate
        lblPressureValue2.Text = Format(StrMyUnitDB(INI_Index).MyData.Probe(0).Value1, "0.00") & unit
        lblRefUnit.Text = unit
        lblPressureTrend2.Text = GetTrendString(StrMyUnitDB(INI_Index).MyData.Probe(0).Value1Status.Trend)

        'Measurement chart
        UpdateMeasurementChart()
    End Sub

    ''' <summary>
    ''' Maps the trend to one character: "-" down, "+" up, "=" stable, and a blank for no trend or
    ''' any other value.
    ''' </summary>
    Private Function GetTrendString(ByVal trend As Command.eTrend) As String
        Select Case trend
            Case eTrend.NO_TREND : Return " "
            Case eTrend.TREND_DOWN : Return "-"
            Case eTrend.TREND_UP : Return "+"
            Case eTrend.TREND_STABLE : Return "="
            Case Else : Return " "
        End Select
    End Function

#Region "Event Handlers"

    Private Sub frmAdjust2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Keeps the form from finishing its load until the background read has ended; DoEvents
            ' lets the ProgressChanged handler run and change the status.
            While CommunicationStatus = eStatus.InProgress
                Application.DoEvents()
            End While
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Try
            ' Node names may carry a two-character suffix, for example "pnlPressureChart_2".
            ' Stripping the last two characters gives the panel name "pnlPressureChart", while the
            ' tag keeps the full node name for the chart mode.
            Dim pn As String = e.Node.Name
            For Each pnlSub As Panel In SplitContainer1.Panel2.Controls
                If pn.Contains("_") Then
                    pn = pn.Substring(0, pn.Length - 2)
                End If
                If pnlSub.Name = pn Then
                    SplitContainer1.Panel2.Tag = e.Node.Name
                    pnlSub.BringToFront()
                End If
            Next
            ' The chart is redrawn only when the chart panel was selected, so switching between
            ' chart nodes shows the other series immediately.
            If Not pn = "pnlPressureChart" Then
            Else
                UpdateMeasurementChart()
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub TrackBar1_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        Try
            UpdateMeasurementChart()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub btnAdjustPressureNull_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdjustPressureNull.Click
        StartOffsetAdjust()
    End Sub

    Private Sub btnAdjustPressureGain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdjustPressureGain.Click
        StartGainAdjust()
    End Sub

    Private Sub llResetPressure_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llResetPressure.LinkClicked
        If CheckWriteProtection() Then
            Dim answer As MsgBoxResult = MsgBox(LNG(160, "Soll die Originaljustierung wiederhergestellt werden?"), _
                                MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question)
            ' Both No and Cancel leave the adjustment untouched.
            If Not answer = MsgBoxResult.Yes Then Return

            Dim Test As New IxlaVia.CRP.DeviceTest
            Test.Test = IxlaVia.CRP.DeviceTest.eTest.ResetAdjust
            ' Sends ResetAdjust with parameter "2;".
            Test.Parameter = String.Format("{0};", 2)
            Dim curError As IxlaVia.AsciiProtocol.eCODE = Device.TestCommand(Test, 0)
            If curError = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                INI.WriteUserEvt(Now, eUserEvents.UnitRestoreFactoryCalibrationSuccess, _
                                 String.Concat(StrUnit(INI_Index).UnitTypeName, " ", Device.Measure.Serialnumber))

                DeviceFDA.PressureAdjustDate = Now
                ' An ID of 0 makes ShowFDAInfo blank the user adjustment labels, marking that only
                ' the original adjustment is active.
                DeviceFDA.PressureAdjustID = 0
                Device.Write(DeviceFDA, -1)
                ShowFDAInfo()
                ' The snapshot is refreshed after the write, so a later protocol treats the
                ' restored state as the previous adjustment.
                CopyFDA()
                lblStatus.Text = LNG(2, "ok")
                StatusStrip1.Refresh()
            Else
                INI.WriteUserEvt(Now, eUserEvents.UnitSetupOffsetERR, _
                                 String.Concat(StrUnit(INI_Index).UnitTypeName, " ", Device.Measure.Serialnumber))
                lblStatus.Text = LNG(6, "Fehler")
            End If
        End If
    End Sub

    Private Sub tsmClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClose.Click
        Me.Close()
    End Sub


#Region "Hilfe testweit"

    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        Hw4Help.ShowDocument(Hw4Help.Category.AdjustCRP)
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim aboutForm As New frmabout
        aboutForm.ShowDialog()
        aboutForm.Dispose()
    End Sub

#End Region
#End Region

    Private Sub frmAdjustCRP_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Takes the device out of calibration mode and back to Back whenever the form closes.
        SwitchZugang(False, Zugang.Back)
    End Sub

    Private Sub ZugangSelectChanged(sender As Object, e As EventArgs)
        Dim combo As ComboBox = DirectCast(sender, ComboBox)
        Dim s As ZugangSelect = DirectCast(combo.SelectedItem, ZugangSelect)
        Dim newZugang As Zugang = s.Value
        ' Compares with the last sent choice, so picking the value that is already active sends no
        ' command.
        If Not newZugang = SelectedZugang Then
            SwitchZugang(True, newZugang)
        End If
    End Sub

    Private Property SelectedZugang As Zugang
        Get
            Return _SelectedZugang
        End Get
        Set(value As Zugang)
            _SelectedZugang = value
        End Set
    End Property

#Region " Toole & Basis Funktionen"
    ''' <summary>
    ''' The Static flag lives per form instance. On the first call only, the tip is shown briefly
    ''' for 10 ms before the normal 3000 ms display.
    ''' </summary>
    Protected Sub ShowToolTip(ByVal Text As String, ByVal Position As Control)
        Static ToolTipShowFirst As Boolean
        Try
            If Not ToolTipShowFirst Then
                ToolTip1.Show(Text, Position, 10)
                ToolTipShowFirst = True
            End If
            ToolTip1.Show(Text, Position, 3000)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Accepts an optional minus, digits, and at most one '.' or ',' followed by digits. For
    ''' example, "-1,5" and "12" pass, while ".5", "1." and "1e3" fail. An exception, such as from a
    ''' Nothing argument, is logged and returns the Boolean default False.
    ''' </summary>
    Protected Function CheckFloat(ByVal Konst As String) As Boolean
        Try
            ' Zeichen von Konst überprüfen ( -, . oder , ist erlaubt)
            Dim Test As String = Konst.Trim()
            Return System.Text.RegularExpressions.Regex.IsMatch(Test, "^-?[\d]+([\.,][\d]+)?$")
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Makes an independent copy of DeviceFDA by serializing and deserializing it in memory, so
    ''' later changes to DeviceFDA do not alter OldFDAInfo. This needs DeviceFDAInfo to be
    ''' serializable; if copying fails, the error is logged.
    ''' </summary>
    Protected Sub CopyFDA()
        Dim m_Stream As New IO.MemoryStream(5000)
        Dim m_BinaryFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        Try
            m_BinaryFormatter.Serialize(m_Stream, DeviceFDA)
            m_Stream.Seek(0, IO.SeekOrigin.Begin)
            OldFDAInfo = New IxlaVia.CRP.DeviceFDAInfo()
            OldFDAInfo = m_BinaryFormatter.Deserialize(m_Stream)
            m_Stream.Close()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

    Private Sub llDiffPressAquire_LinkClicked( _
    ByVal sender As System.Object, _
    ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llDiffPressAquire.LinkClicked
        If DiffPressureCalibPoints Is Nothing Then
            DiffPressureCalibPoints = New List(Of Single())
        End If

        If tbDpRef.Text = "" Then
            ShowToolTip(LNG(150, "Hier Referenzwert eingeben"), tbDpRef)
            Return
        End If

        If Not CheckFloat(tbDpRef.Text) Then
            ShowToolTip(LNG(151, "Referenzwert ungültig"), tbDpRef)
            Return
        End If

        ' The measured value is parsed from the label text that the UI timer last wrote, so each
        ' point pairs the typed reference with the reading currently on screen.
        Dim dpReal As Single = RoVal(tbDpRef.Text)
        Dim dpValue As Single = RoVal(lblPressureValue2.Text)
        Dim calibPoint As Single() = New Single(1) {}
        calibPoint(0) = dpReal
        calibPoint(1) = dpValue

        DiffPressureCalibPoints.Add(calibPoint)
        ShowDpCalibrationPoints()
        tbDpRef.Text = ""
    End Sub

    ''' <summary>
    ''' Uses the same "_ADJ" file naming as the adjustment protocol. It always opens the PDF, writes
    ''' an event only under bNewUnitProcoll, and empties the point list after the report is written.
    ''' </summary>
    Private Sub llDiffPressCreateCalibReport_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llDiffPressCreateCalibReport.LinkClicked
        Try
            Dim ProtocolFilename As String = CreateProtocollFileName()
            Dim content As String = CreateCalibReportContent(True)

            Dim report As New PDFCalibrationReport(content)
            report.CreateTo(ProtocolFilename)
            If StrHW4Set.bNewUnitProcoll Then
                'Create the Eventfile for QJournal
                INI.WriteUserEvt(Now, eUserEvents.Protokoll_saved, ProtocolFilename)
            End If
            'zeige PDF an
            System.Diagnostics.Process.Start(ProtocolFilename)

            'Liste leeren
            DiffPressureCalibPoints.Clear()
            ShowDpCalibrationPoints()
        Catch ex As Exception
            Var.Event_Logg(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the list view from DiffPressureCalibPoints in order, so a row index equals the list
    ''' index that the delete handler relies on. Rows are numbered from 1, and the report link is
    ''' enabled only while points exist.
    ''' </summary>
    Private Sub ShowDpCalibrationPoints()
        lvDiffPressCalib.BeginUpdate()
        lvDiffPressCalib.Items.Clear()

        If Not DiffPressureCalibPoints Is Nothing AndAlso DiffPressureCalibPoints.Count > 0 Then
            Dim unit As String = StrMyUnitDB(INI_Index).MyData.Probe(0).Value1Unit
            For i As Integer = 0 To DiffPressureCalibPoints.Count - 1
                Dim item As ListViewItem = lvDiffPressCalib.Items.Add((i + 1).ToString)
                item.SubItems.Add(Format(DiffPressureCalibPoints(i)(0), "0.00") & unit)
                item.SubItems.Add(Format(DiffPressureCalibPoints(i)(1), "0.00") & unit)
            Next
        End If

        lvDiffPressCalib.EndUpdate()
        llDiffPressCreateCalibReport.Enabled = Not DiffPressureCalibPoints Is Nothing AndAlso DiffPressureCalibPoints.Count > 0
    End Sub

    Private Sub cmsDiffPressCalibTable_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsDiffPressCalibTable.Opening
        ' Single delete is offered only with exactly one selected row, which guarantees
        ' SelectedIndices(0) exists in the click handler.
        cmDeleteDiffPressCalib.Enabled = lvDiffPressCalib.SelectedItems.Count = 1
    End Sub

    Private Sub cmDeleteDiffPressCalib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmDeleteDiffPressCalib.Click
        DiffPressureCalibPoints.RemoveAt(lvDiffPressCalib.SelectedIndices(0))
        ShowDpCalibrationPoints()
    End Sub

    Private Sub cmDeleteAllDiffPressCalib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmDeleteAllDiffPressCalib.Click
        If Not DiffPressureCalibPoints Is Nothing Then
            DiffPressureCalibPoints.Clear()
        End If
        ShowDpCalibrationPoints()
    End Sub

    ''' <summary>
    ''' Builds the calibration report text. The points come from the list view's formatted texts
    ''' (value plus unit), not from DiffPressureCalibPoints, so the report shows the rounded display
    ''' values. An exception returns Nothing.
    ''' </summary>
    Private Function CreateCalibReportContent(ByVal isDiffPress As Boolean) As String
        Dim sHr As String = "______________________________________________________________________"
        Dim i As Integer
        Try
            Dim tw As New IO.StringWriter()
            tw.WriteLine(LNG(400, "Kalibrierprotokoll"))
            tw.WriteLine(sHr)
            tw.WriteLine(String.Format("{0}: {1}", LNG(107, "Datum"), Now.ToLongDateString))
            tw.WriteLine(String.Format("{0}: {1}", LNG(108, "Zeit"), Now.ToLongTimeString))
            tw.WriteLine(sHr)

            tw.WriteLine(LNG(109, "SystemInfo"))
            tw.WriteLine(String.Format("{0}: {1}", LNG(111, "Version"), Device.Measure.Version))
            tw.WriteLine(String.Format("{0}: {1}", LNG(112, "Serienummer"), Device.Measure.Serialnumber))
            tw.WriteLine(String.Format("{0}: {1}", LNG(113, "Beschreibung"), Device.Measure.Description))
            tw.WriteLine(String.Format("{0}: {1}", LNG(114, "Adresse"), Device.Address))

            If Not DeviceProperties.Protection Then
                tw.WriteLine(String.Format("{0}: {1}", LNG(115, "Schutz"), LNG(4, "Aus")))
            End If
            If DeviceProperties.Protection Then
                tw.WriteLine(String.Format("{0}: {1}", LNG(115, "Schutz"), LNG(5, "Ein")))
            End If

            tw.WriteLine(sHr)
            tw.WriteLine("")
            If isDiffPress Then
                tw.WriteLine(LNG(401, "Differenzdruck kalibrierung"))

                For i = 0 To lvDiffPressCalib.Items.Count - 1
                    tw.WriteLine(String.Format("{0} {1}", LNG(402, "Messpunkt"), i + 1))
                    tw.WriteLine(String.Format("{0}: {1}", LNG(119, "Referenzwert"), lvDiffPressCalib.Items(i).SubItems(1).Text))
                    tw.WriteLine(String.Format("{0}: {1}", LNG(118, "Erfasster Messwert"), lvDiffPressCalib.Items(i).SubItems(2).Text))
                Next
            End If

            tw.WriteLine(sHr)
            tw.WriteLine(LNG(130, "User") & ": " & sMeName)
            tw.WriteLine(LNG(131, "Beschreibung") & ": " & sMeDescript)
            tw.WriteLine("")
            tw.WriteLine(LNG(133, "HW4Version") & ": " & GetHW4Version)
            tw.WriteLine(LNG(134, "HW4ID") & ": " & Format(StrLiscense.ByLiscenseID, "00") & " " & Format(StrLiscense.lLiscenseSNR, "00000000"))
            If StrHW4Set.bUserControl Then
                tw.WriteLine(sHr)
                tw.WriteLine(LNG(135, "DateiBenutzerüberwachung"))
                tw.WriteLine(StrHW4Set.sDefaultPathSEventUserFile & "\HW4USER_" & Format(Now.Year, "0000") & ".evt")
            End If
            Dim result As String = tw.ToString
            tw.Dispose()
            Return result
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Runs DoOffsetAdjust on its own thread with a 20 s delay while this UI thread polls every 100
    ''' ms. The bar assumes delay plus 2 s in total; for example, after 11 s it shows 11 / 22 * 100
    ''' = 50 %, capped at 100. The result field is read only after the thread has ended.
    ''' </summary>
    Private Sub StartOffsetAdjust()
        If CheckWriteProtection() Then
            lblStatus.Text = ""

            Dim delayed As Integer = 20
            Dim thread2 As New Thread(New ParameterizedThreadStart(AddressOf DoOffsetAdjust))
            thread2.Start(delayed)

            Dim StartTime As Date = DateTime.Now
            Dim progressSetter As Double
            progressSetter = 0
            pbProg.Value = progressSetter
            pnlProgress.Visible = True
            pnlProgress.BringToFront()

            Do
                Application.DoEvents()
                Thread.Sleep(100)
                Dim elapsed As TimeSpan = DateTime.Now - StartTime
                progressSetter = elapsed.TotalSeconds / (delayed + 2) * 100
                progressSetter = Math.Min(progressSetter, 100)
                pbProg.Value = progressSetter
            Loop While (thread2.IsAlive())

            pnlProgress.SendToBack()
            pnlProgress.Visible = False
            Application.DoEvents()

            If _OffsetAdjustResult = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                INI.WriteUserEvt(Now, eUserEvents.UnitSetupOffsetOK, _
                                 String.Format("{0} {1}", StrUnit(INI_Index).UnitTypeName, Device.Measure.Serialnumber))

                DeviceFDA.PressureAdjustDate = Now
                ' The licence serial number becomes the user adjustment ID, which ShowFDAInfo then
                ' shows padded to eight digits.
                DeviceFDA.PressureAdjustID = StrLiscense.lLiscenseSNR
                Device.Write(DeviceFDA, -1)
                ShowFDAInfo()
                lblStatus.Text = LNG(2, "OK")
                StatusStrip1.Refresh()
                CopyFDA()
            Else
                INI.WriteUserEvt(Now, eUserEvents.UnitSetupOffsetERR, _
                                 String.Format("{0} {1}", StrUnit(INI_Index).UnitTypeName, Device.Measure.Serialnumber))
                lblStatus.Text = LNG(6, "Fehler")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Needs a valid reference value before starting. The bar assumes about 4 s in total; for
    ''' example, 2 s elapsed shows 50 %. On success the protocol is created before CopyFDA, so the
    ''' report still holds the previous adjustment as "old".
    ''' </summary>
    Private Sub StartGainAdjust()
        If CheckWriteProtection() Then
            If txbPressureRefGain.Text = "" Then
                ShowToolTip(LNG(150, "Hier Referenzwert eingeben"), txbPressureRefGain)
                Return
            End If
            If Not CheckFloat(txbPressureRefGain.Text) Then
                ShowToolTip(LNG(151, "Referenzwert ungültig"), txbPressureRefGain)
                Return
            End If
            lblStatus.Text = ""

            Dim gainReference As Single = RoVal(txbPressureRefGain.Text)
            Dim thread2 As New Thread(New ParameterizedThreadStart(AddressOf DoGainAdjust))
            thread2.Start(gainReference)

            Dim StartTime As Date = DateTime.Now
            Dim progressSetter As Double
            progressSetter = 0
            pbProg.Value = progressSetter
            pnlProgress.Visible = True
            pnlProgress.BringToFront()

            Do
                Application.DoEvents()
                Thread.Sleep(100)
                Dim elapsed As TimeSpan = DateTime.Now - StartTime
                progressSetter = elapsed.TotalSeconds / 4 * 100
                progressSetter = Math.Min(progressSetter, 100)
                pbProg.Value = progressSetter
            Loop While (thread2.IsAlive())

            pnlProgress.SendToBack()
            pnlProgress.Visible = False
            Application.DoEvents()

            If _GainAdjustResult = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                INI.WriteUserEvt(Now, eUserEvents.UnitSetupOffsetOK, _
                                String.Format("{0} {1}", StrUnit(INI_Index).UnitTypeName, Device.Measure.Serialnumber))

                DeviceFDA.PressureAdjustDate = Now
                DeviceFDA.PressureAdjustID = StrLiscense.lLiscenseSNR
                Device.Write(DeviceFDA, -1)

                ShowFDAInfo()
                ' Must run before CopyFDA so that CreateProtocollText still sees the adjustment
                ' that was replaced.
                CheckMakeAdjustProtokoll()
                lblStatus.Text = LNG(2, "OK")
                StatusStrip1.Refresh()
                CopyFDA()
            Else
                INI.WriteUserEvt(Now, eUserEvents.UnitSetupOffsetERR, _
                                 String.Format("{0} {1}", StrUnit(INI_Index).UnitTypeName, Device.Measure.Serialnumber))
                lblStatus.Text = LNG(6, "Fehler")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Written only by the adjustment threads and read by the UI thread after the thread ends; the
    ''' value is kept between runs.
    ''' </summary>
    Private _OffsetAdjustResult As IxlaVia.AsciiProtocol.eCODE = IxlaVia.AsciiProtocol.eCODE.UNDEFINED
    Private _GainAdjustResult As IxlaVia.AsciiProtocol.eCODE = IxlaVia.AsciiProtocol.eCODE.UNDEFINED

    Private Sub DoOffsetAdjust(ByVal delay As Integer)
        Dim Test As New IxlaVia.CRP.DeviceTest
        Test.Test = IxlaVia.CRP.DeviceTest.eTest.OffsetAdjust
        ' Sends OffsetAdjust with "2;20;<delay>;", for example "2;20;20;" for the delay passed by
        ' StartOffsetAdjust.
        Test.Parameter = String.Format("{0};{1};{2};", 2, 20, delay)
        ' Adjust the zero point with diff. press.null
        _OffsetAdjustResult = Device.TestCommand(Test, 0)
    End Sub

    Private Sub DoGainAdjust(ByVal refValue As Single)
        Dim Test As New IxlaVia.CRP.DeviceTest
        Test.Test = IxlaVia.CRP.DeviceTest.eTest.GainAdjust
        ' The reference is formatted with the current culture, so its decimal separator in
        ' "2;20;<reference>;" follows the thread's regional settings.
        Test.Parameter = String.Format("{0};{1};{2};", 2, 20, refValue)
        _GainAdjustResult = Device.TestCommand(Test, 0)
    End Sub
End Class
