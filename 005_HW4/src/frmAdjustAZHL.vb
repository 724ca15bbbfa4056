' Runs a dialog that talks to one device over a COM port. A background worker first reads
' measurement, properties and status, then re-reads the measurement every 5 seconds and reports it
' to the UI thread, which updates the labels and a time chart built from the unit's stored
' history. The user can run a humidity adjustment with one reference value, guarded by write
' protection and range checks; it may write a PDF protocol and then starts a 60-second countdown
' worker that locks the form. Humidity and temperature calibration points (reference against
' displayed value) are collected in memory, shown in list views and written to a PDF calibration
' report. The Load handler blocks until the first read finishes, and visible texts come from the
' language file, keyed by control tags or by the digits in "$NNN" literals passed to LNG.
Imports System.Math
Imports System.IO
Imports IxlaVia.HL1
Imports System.Windows.Forms.Control
Imports System.Text.RegularExpressions

Public Class frmAdjustAZHL
    Inherits MyBaseForm
#Region "Declarations"
    ''' <summary>
    ''' The device connection; its port settings are applied in the constructor from the unit entry
    ''' selected by INI_Index.
    ''' </summary>
    Protected WithEvents Device As HL1Device
    ''' <summary>
    ''' Filled by the worker thread on each read and read by the UI thread in the progress handler,
    ''' the adjust checks and the report builders.
    ''' </summary>
    Protected DeviceMeasure As HL1DeviceMeasurement
    Protected DeviceProps As HL1DeviceProperties
    ''' <summary>
    ''' Read once at start-up; its LoggingEnabled flag blocks the humidity adjustment.
    ''' </summary>
    Protected DeviceStatus As HL1DeviceStatus
    ''' <summary>
    ''' Does the start-up reads and the 5-second polling loop; it runs until cancelled in
    ''' FormClosing.
    ''' </summary>
    Protected WithEvents ThreadWorker As New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Runs the 60-second wait after a successful adjustment; started by Show1MinCountDown.
    ''' </summary>
    Protected WithEvents CountdownWorker As New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Set once the right password is entered, so CheckWriteProtection asks only once per form
    ''' instance.
    ''' </summary>
    Protected PasswordEntered As Boolean = False
    ''' <summary>
    ''' Index into the unit tables (StrUnit, StrMyUnitDB) for the unit this dialog works on.
    ''' </summary>
    Protected INI_Index As Integer
    Protected BeforeAdjustValue As String
    Protected AfterAdjustValue As String
    ''' <summary>
    ''' Each entry is a two-element array: (0) reference value, (1) measured value. The list is
    ''' created on the first acquire, so it may be Nothing before that.
    ''' </summary>
    Private HumiCalibPoints As List(Of Single())
    Private TempCalibPoints As List(Of Single())
    ''' <summary>
    ''' 0 draws the first value series in blue, 1 draws the second series in red; it is chosen from
    ''' the tag stored by TreeView1_AfterSelect.
    ''' </summary>
    Protected ChartMode As Integer
#End Region

#Region "Falcon Like Methods for Form Initialisation and Language"
    Public Sub New()
        ' Opens the dialog for the unit currently selected in StrTrv_.
        Me.New(StrTrv_.iMem)
    End Sub

    ''' <summary>
    ''' The reading worker starts before InitializeComponent. Its progress events set
    ''' CommunicationStatus, which the Load handler waits on.
    ''' </summary>
    Public Sub New(ByVal index As Integer)
        Try
            Me.INI_Index = index
            ' Set before the worker starts, so the Load handler waits until the first read reports
            ' success or failure.
            Me.CommunicationStatus = eStatus.InProgress

            Me.Device = New IxlaVia.HL1.HL1Device(IxlaVia.Communication.ePortType.COM, "")
            Me.DeviceMeasure = New IxlaVia.HL1.HL1DeviceMeasurement
            Me.DeviceProps = New IxlaVia.HL1.HL1DeviceProperties
            Me.DeviceStatus = New IxlaVia.HL1.HL1DeviceStatus
            Call frmAZHL.SetAZHLPortSettings(Me.INI_Index, Me.Device)

            Me.ThreadWorker.WorkerReportsProgress = True
            Me.ThreadWorker.WorkerSupportsCancellation = True
            ' Runs backgroundWorker1_DoWork; the same worker is restarted by DoRetry after a
            ' failure.
            Me.ThreadWorker.RunWorkerAsync()

            Me.CountdownWorker.WorkerReportsProgress = True
            Me.CountdownWorker.WorkerSupportsCancellation = True


            Me.InitializeComponent()
            Me.InitForm()
            Me.InitLanguage(Me)
            Me.InitLanguage(Me.cmsHumiCalibTable)
            Me.InitLanguage(Me.cmsTempCalibTable)

            ' The last tree node takes its text from the "[form.AZHL]" section, not from this
            ' form's section, and this runs after InitLanguage so it wins.
            Me.TreeView1.Nodes(Me.TreeView1.Nodes.Count - 1).Text = Var.INI.ReadLanguageFile("[form.AZHL]", "000102")
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Walks the control tree recursively. A control whose Tag holds a positive number gets the
    ''' language text under that number as six digits (Tag "58" becomes key "000058"). Its text is
    ''' replaced only when the lookup is not empty. Menus, context menus, tree nodes and list view
    ''' columns are handled by their own loops because they are not child controls.
    ''' </summary>
    Private Sub InitLanguage(ByVal Contr As Control)
        Try

            Dim FormTextConstNo As Double
            Dim FormTextString As String

            FormTextConstNo = Val(Contr.Tag)
            If FormTextConstNo > 0 Then
                FormTextString = Var.INI.ReadLanguageFile("[form.AdjustAZHL]", Format(FormTextConstNo, "000000"))
                If FormTextString > "" Then Contr.Text = FormTextString
            End If

            If Contr.Controls.Count > 0 Then
                For Each c As Control In Contr.Controls
                    Me.InitLanguage(c)
                Next
            End If

            If Contr.GetType Is GetType(MenuStrip) Then
                Dim ms As MenuStrip = CType(Contr, MenuStrip)
                For Each tsmi As ToolStripMenuItem In ms.Items
                    Me.InitMenu(tsmi)
                Next
            End If

            If Contr.GetType Is GetType(ContextMenuStrip) Then
                Dim cms As ContextMenuStrip = CType(Contr, ContextMenuStrip)
                For Each tsmi As ToolStripMenuItem In cms.Items
                    Me.InitMenu(tsmi)
                Next
            End If

            If Contr.GetType Is GetType(TreeView) Then
                Dim tv As TreeView = CType(Contr, TreeView)
                For Each tn As TreeNode In tv.Nodes
                    Me.InitTreeNode(tn)
                Next
            End If

            ' Column headers are overwritten even when the lookup returns an empty string, unlike
            ' the controls above.
            If Contr.GetType Is GetType(ListView) Then
                Dim lv As ListView = CType(Contr, ListView)
                For Each ch As ColumnHeader In lv.Columns
                    ch.Text = Var.INI.ReadLanguageFile("[form.AdjustAZHL]", Format(Val(ch.Tag), "000000"))
                Next
            End If


        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Same tag-to-text rule as InitLanguage, applied to a node and then to all of its descendants.
    ''' </summary>
    Private Sub InitTreeNode(ByVal Node As TreeNode)
        Try

            Dim FormTextConstNo As Double
            Dim FormTextString As String

            FormTextConstNo = Val(Node.Tag)
            If FormTextConstNo > 0 Then
                FormTextString = Var.INI.ReadLanguageFile("[form.AdjustAZHL]", Format(FormTextConstNo, "000000"))
                If FormTextString > "" Then Node.Text = FormTextString
            End If

            For Each tn As TreeNode In Node.Nodes
                Me.InitTreeNode(tn)
            Next
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Same tag-to-text rule for a menu item; the recursion follows only drop-down entries of type
    ''' ToolStripMenuItem, so separators and other item types are skipped.
    ''' </summary>
    Private Sub InitMenu(ByVal Menu As ToolStripMenuItem)
        Try

            Dim FormTextConstNo As Double
            Dim FormTextString As String

            FormTextConstNo = Val(Menu.Tag)
            If FormTextConstNo > 0 Then
                FormTextString = Var.INI.ReadLanguageFile("[form.AdjustAZHL]", Format(FormTextConstNo, "000000"))
                If FormTextString > "" Then Menu.Text = FormTextString
            End If

            For Each ddi As ToolStripItem In Menu.DropDownItems
                If ddi.GetType Is GetType(ToolStripMenuItem) Then
                    Me.InitMenu(CType(ddi, ToolStripMenuItem))
                End If
            Next
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Takes a literal of the form "$NNNtext". The three digits after "$" pick the key, so
    ''' "$101Daten werden gelesen..." looks up "000101". A literal shorter than four characters
    ''' throws, and then "???" is returned.
    ''' </summary>
    Public Shared Function LNG(ByVal TextConst As String) As String
        Try
            Dim ConstNo As Integer
            Dim TextVar As String

            ' If the digits do not parse, Val gives 0 and no lookup is made. TextVar stays
            ' Nothing, which compares equal to "" below and triggers the fallback.
            ConstNo = CInt(Val(TextConst.Substring(1, 3)))
            If ConstNo > 0 Then
                TextVar = Var.INI.ReadLanguageFile("[form.AdjustAZHL]", Format(ConstNo, "000000"))
            End If
            ' If there is no translation, the literal is returned with the "$" and the three digits
            ' removed, so "$058min" falls back to "min".
            If TextVar = "" Then TextVar = TextConst.Remove(0, 4)

            Return TextVar
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            Return "???"
        End Try
    End Function

    Private Sub InitForm()
        Try
            ' One 510x300 bitmap is drawn from the picture file and shared by the three panels, so
            ' it must not be disposed while any of them shows it.
            If StrHW4Set.bShowBackgroundImageHW4 Then
                Dim newpicture As New Bitmap(510, 300, System.Drawing.Imaging.PixelFormat.Format32bppPArgb)
                Dim bmpGraphic As Graphics = Graphics.FromImage(newpicture)
                bmpGraphic.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                Using Img As System.Drawing.Image = System.Drawing.Image.FromFile(Var.AppDirectory & "/picture/picSYS1a0.bmp")
                    bmpGraphic.DrawImage(Img, New Rectangle(0, 0, 510, 300))
                End Using
                bmpGraphic.Dispose()
                Me.pnlHumiAdjust.BackgroundImage = newpicture
                Me.pnlHumiCalibrate.BackgroundImage = newpicture
                Me.pnlTempCalibrate.BackgroundImage = newpicture
            End If

            ' For unit type "1" the first tree node is removed, so its panel cannot be selected.
            If StrUnit(Me.INI_Index).sUnitType = "1" Then
                Me.TreeView1.Nodes.RemoveAt(0)
            End If

            Me.TreeView1.ExpandAll()
            Me.InitMeasurementChart()
            Me.lblStatus.Text = LNG("$101Daten werden gelesen...")

            ' Without the Adjust user right the link that starts the humidity adjustment is
            ' hidden; the calibration links are not affected.
            If Not Var.meRight(Var.eUserRights.Adjust) Then
                Me.llAdjustHumi.Visible = False
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Sets up an XY chart whose X values are OLE Automation dates. It shows the last 10 minutes
    ''' and a fixed Y range of 0 to 100 until UpdateMeasurementChart rescales it. Exactly one series
    ''' is added, which UpdateMeasurementChart reaches as SeriesList(0). Any exception here is
    ''' swallowed without logging.
    ''' </summary>
    Private Sub InitMeasurementChart()
        Try
            With Me.RoChart1
                .Header.Visible = False
                .Footer.Visible = False
                .Legend.Visible = False
                .Legend.Compass = C1.Win.C1Chart.CompassEnum.North
                .ChartGroups.Group0.ChartType = C1.Win.C1Chart.Chart2DTypeEnum.XYPlot
                .ChartGroups.Group0.Stacked = False
                .ChartArea.PlotArea.BackColor = Color.WhiteSmoke
                .BackColor = Color.WhiteSmoke
                '-- Setup X Axis
                .ChartArea.AxisX.GridMajor.Visible = True
                .ChartArea.AxisX.GridMajor.Color = Color.LightGray
                .ChartArea.AxisX.AnnoFormat = C1.Win.C1Chart.FormatEnum.TimeShort
                .ChartArea.AxisX.Compass = C1.Win.C1Chart.CompassEnum.South
                .ChartArea.AxisX.ForeColor = Color.Black
                .ChartArea.AxisX.Visible = True
                .ChartArea.AxisX.Min = Now.AddMinutes(-10).ToOADate()
                .ChartArea.AxisX.Max = Now.ToOADate
                .ChartArea.AxisX.Text = ""
                '-- Setup Y Axis
                .ChartArea.AxisY.GridMajor.Visible = True
                .ChartArea.AxisY.GridMajor.Color = Color.LightGray
                .ChartArea.AxisY.AnnoFormat = C1.Win.C1Chart.FormatEnum.NumericFixed1
                .ChartArea.AxisY.Compass = C1.Win.C1Chart.CompassEnum.West
                .ChartArea.AxisY.ForeColor = Color.Black
                .ChartArea.AxisY.Visible = True
                .ChartArea.AxisY.AutoMin = False
                .ChartArea.AxisY.AutoMax = False
                .ChartArea.AxisY.Min = 0
                .ChartArea.AxisY.Max = 100
                .ChartArea.AxisY.Text = ""
                '-- Add Data Series --
                .ChartGroups.Group0.ChartData.SeriesList.Clear()

                Dim dataSeries1 As C1.Win.C1Chart.ChartDataSeries = New C1.Win.C1Chart.ChartDataSeries
                dataSeries1.LineStyle.Thickness = 1
                dataSeries1.FitType = C1.Win.C1Chart.FitTypeEnum.Line
                dataSeries1.SymbolStyle.Shape = C1.Win.C1Chart.SymbolShapeEnum.None
                dataSeries1.LineStyle.Color = Color.Blue
                dataSeries1.LineStyle.Pattern = C1.Win.C1Chart.LinePatternEnum.Solid
                dataSeries1.Display = C1.Win.C1Chart.SeriesDisplayEnum.Show
                dataSeries1.LegendEntry = False
                .ChartGroups.Group0.ChartData.SeriesList.Add(dataSeries1)
            End With
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Restarts the reading worker after a failure. RunWorkerAsync throws if the worker is still
    ''' busy, so this is only valid once DoWork has returned.
    ''' </summary>
    Public Overrides Sub DoRetry()
        Me.CommunicationStatus = eStatus.InProgress
        Me.lblStatus.Text = LNG("$101Daten werden gelesen...")
        Me.ThreadWorker.RunWorkerAsync()
    End Sub
    ''' <summary>
    ''' Closing is refused while status is InProgress or Success. Otherwise both workers are
    ''' cancelled and messages are pumped until they stop, since the polling loop only ends on
    ''' CancellationPending.
    ''' </summary>
    Private Sub frmAdjustAZHL_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If CommunicationStatus = eStatus.InProgress Or CommunicationStatus = eStatus.Success Then
                e.Cancel = True
            Else
                ' Thread abbrechen, falls noch nicht gestoppt
                Me.ThreadWorker.CancelAsync()
                While Me.ThreadWorker.IsBusy
                    Application.DoEvents()
                End While
                Me.CountdownWorker.CancelAsync()
                While Me.CountdownWorker.IsBusy
                    Application.DoEvents()
                End While
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Blocks form display by pumping messages until the worker's first report moves the status off
    ''' InProgress, either to Completed or to Failed.
    ''' </summary>
    Private Sub frmAdjustAZHL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            While Me.CommunicationStatus = eStatus.InProgress
                Application.DoEvents()
            End While
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' A node's Name selects the panel to bring to front. A trailing "_x" suffix is cut, so
    ''' "pnlHumiChart_2" shows panel "pnlHumiChart". The full name is kept in Panel2.Tag for
    ''' UpdateMeasurementChart. Every child of Panel2 is cast to Panel in the loop.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Try

            Dim nodeTag As String = e.Node.Name
            If Not String.IsNullOrEmpty(nodeTag) Then

                For Each pnl As Panel In Me.SplitContainer1.Panel2.Controls
                    ' After the first cut the name usually has no "_" left, so later iterations do
                    ' not shorten it again.
                    If nodeTag.Contains("_") Then nodeTag = nodeTag.Substring(0, nodeTag.Length - 2)
                    If pnl.Name = nodeTag Then
                        Me.SplitContainer1.Panel2.Tag = e.Node.Name
                        pnl.BringToFront()
                    End If
                Next

                '--
                '-- Update Chart
                '--
                If nodeTag = "pnlHumiChart" Then
                    UpdateMeasurementChart()
                End If
            Else
                ' A node without a Name is a group node; selecting it moves the selection to its
                ' first named child, which raises this event again.
                For Each tn As TreeNode In e.Node.Nodes
                    If Not String.IsNullOrEmpty(tn.Name) Then
                        Me.TreeView1.SelectedNode = tn
                        Exit For
                    End If
                Next
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure: logging off, write protection
    ''' passed, input present and numeric, value in 0.1 to 99.91, outside the open band 45 to 55,
    ''' and within 10 of the current probe humidity. For example, a reference of 30 with a reading
    ''' of 42.5 differs by 12.5 and is refused.
    ''' </summary>
    Private Sub llAdjustHumi_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llAdjustHumi.LinkClicked
        Try
            If Me.DeviceStatus.LoggingEnabled Then
                MsgBox(LNG("$090LoggenAktiv"), MsgBoxStyle.Information)
                Exit Sub
            End If

            If Not Me.CheckWriteProtection Then Exit Sub

            Me.lblStatus.Text = ""
            ' Parsed before the empty and format checks, but used only after they pass.
            Dim ReferenceValue As Single = RoVal(Me.txbHumiRef.Text)

            If Me.txbHumiRef.Text = "" Then
                ShowToolTip(LNG("$059Hier Referenzwert eingeben"), Me.txbHumiRef)
                Exit Sub
            ElseIf Not CheckFloat(Me.txbHumiRef.Text) Then
                ShowToolTip(LNG("$060Referenzwert ungültig"), Me.txbHumiRef)
                Exit Sub
            ElseIf ReferenceValue < 0.1 Or ReferenceValue > 99.91 Then
                ShowToolTip(LNG("$060Referenzwert ungültig"), Me.txbHumiRef)
                Exit Sub
            ElseIf ReferenceValue > 45 And ReferenceValue < 55 Then
                ShowToolTip(LNG("$100Referenzwert bereich"), Me.txbHumiRef)
                Exit Sub
            ElseIf Abs(ReferenceValue - Me.DeviceMeasure.Probe(0).Humi) > 10 Then
                MsgBox(LNG("$091Abweichung"), MsgBoxStyle.Information)
                Exit Sub
            End If

            ' On success the user event is logged, the optional protocol is written (it reads
            ' txbHumiRef, which is still filled) and the countdown locks the form.
            If Device.AdjustHumi(ReferenceValue, 1) Then
                ' Benutzerevent loggen
                Dim UserText As String = StrUnit(Me.INI_Index).UnitTypeName & " " & Me.DeviceMeasure.Serialnumber

                INI.WriteUserEvt(Now, 270, UserText)
                Call Me.CheckMakeAdjustProtokoll()
                Me.Show1MinCountDown()
            Else
                ' Benutzerevent loggen
                Dim UserText As String = StrUnit(Me.INI_Index).UnitTypeName & " " & Me.DeviceMeasure.Serialnumber
                INI.WriteUserEvt(Now, 269, UserText)
                Me.lblStatus.Text = LNG("$061Justierfehler")
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Reads measurement, properties and status in order. A failed read is retried by stepping
    ''' FailLoop back, with 200 ms pauses. Three failures in a row on one read end the loop, because
    ''' FailCounter resets after each success. Progress 1 signals ready, 2 a fresh measurement and
    ''' 99 a failure.
    ''' </summary>
    Protected Overridable Sub backgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ThreadWorker.DoWork
        Try
            Dim DevCommOK As IxlaVia.AsciiProtocol.eCODE
            Dim NextTimeCo As Date
            Dim FailLoop As Integer
            Dim FailCounter As Integer

            For FailLoop = 0 To 2
                Select Case FailLoop
                    Case 0
                        DevCommOK = Me.Device.Read(Me.DeviceMeasure)
                    Case 1
                        DevCommOK = Me.Device.Read(Me.DeviceProps)
                    Case 2
                        DevCommOK = Me.Device.Read(Me.DeviceStatus)
                End Select

                If DevCommOK = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                    Threading.Thread.Sleep(20)
                    FailCounter = 0
                Else
                    Threading.Thread.Sleep(200)
                    FailCounter += 1
                    ' Undoes the For increment so the same read is tried again.
                    FailLoop -= 1
                End If
                If FailCounter = 3 Then
                    Exit For
                End If
            Next

            '--
            '-- Communication Check
            '--
            If DevCommOK = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                Me.ThreadWorker.ReportProgress(1) 'Communication ready, go ahead
                ' NextTimeCo starts at Date.MinValue, so the first poll happens at once; after
                ' that the measurement is read every 5 seconds, with cancellation checked every
                ' 200 ms.
                Do Until Me.ThreadWorker.CancellationPending
                    If Now > NextTimeCo Then
                        Me.Device.Read(Me.DeviceMeasure)
                        Me.ThreadWorker.ReportProgress(2)
                        NextTimeCo = Now.AddSeconds(5)
                    End If
                    Threading.Thread.Sleep(200)
                Loop

            Else
                Me.ThreadWorker.ReportProgress(99) 'Communicationfault
            End If

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            Me.ThreadWorker.ReportProgress(99)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the UI thread, so the labels and the chart are touched only here and not in DoWork.
    ''' </summary>
    Protected Overridable Sub backgroundWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles ThreadWorker.ProgressChanged
        Try
            '--
            '-- Communication OK
            '--
            If e.ProgressPercentage = 1 Then
                Me.CommunicationStatus = eStatus.Completed

                '--
                '-- Update Measurement Fields
                '--
            ElseIf e.ProgressPercentage = 2 Then
                Me.lblHumiValue.Text = Me.DeviceMeasure.Probe(0).HumiString 'Feuchte
                Me.lblHumiValue2.Text = Me.DeviceMeasure.Probe(0).HumiString 'Feuchte
                Me.lblHumiUnit.Text = Me.DeviceMeasure.Probe(0).HumiUnit
                Me.lblHumiUnit2.Text = Me.DeviceMeasure.Probe(0).HumiUnit
                Me.lblTempValue.Text = Me.DeviceMeasure.Probe(0).TempString              'Temperatur
                Me.lblTempUnit.Text = Me.DeviceMeasure.Probe(0).TempUnit

                UpdateMeasurementChart()

                '--
                '-- Communication Error
                '--
            Else
                ' Any code other than 1 and 2 counts as failure; it sets Failed, which releases
                ' the Load wait and allows closing and DoRetry.
                Me.pbProgress.Visible = False
                Me.CommunicationStatus = eStatus.Failed
                Me.lblStatus.Text = LNG("$006Lesefehler")
            End If


        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Plots the stored history of the unit and rescales. The Y range is taken only from points
    ''' inside the TrackBar window (the last N minutes), and points equal to Single.MaxValue are
    ''' skipped. Nothing is drawn unless both arrays hold at least two values.
    ''' </summary>
    Private Sub UpdateMeasurementChart()
        Dim MinValue As Single = Single.MaxValue
        Dim MaxValue As Single = Single.MinValue
        ' The tag is compared as a string; any other tag keeps the previous ChartMode.
        If Me.SplitContainer1.Panel2.Tag = "pnlHumiChart" Then Me.ChartMode = 0
        If Me.SplitContainer1.Panel2.Tag = "pnlHumiChart_2" Then Me.ChartMode = 1

        Dim X_DateTime() As Double = StrMyUnitDB(Me.INI_Index).MyDatumZeit.ToArray
        Dim Y_Value() As Single = StrMyUnitDB(Me.INI_Index).MyF1MW1.ToArray

        ' The second value series is used only for unit type "0"; otherwise mode 1 shows the first
        ' series in red.
        If Me.ChartMode = 1 And StrUnit(Me.INI_Index).sUnitType = "0" Then
            Y_Value = StrMyUnitDB(Me.INI_Index).MyF1MW2.ToArray
        End If

        If X_DateTime IsNot Nothing Then
            If X_DateTime.Length >= 2 Then
                If Y_Value IsNot Nothing Then
                    If Y_Value.Length >= 2 Then

                        Dim SpanDate As DateTime = Now.AddMinutes(Me.TrackBar1.Value * -1)
                        Dim ACDAC As C1.Win.C1Chart.ChartDataSeries = Me.RoChart1.ChartGroups.Group0.ChartData.SeriesList(0)

                        If Me.ChartMode = 0 Then
                            ACDAC.LineStyle.Color = Color.Blue
                        Else
                            ACDAC.LineStyle.Color = Color.Red
                        End If

                        ACDAC.X.CopyDataIn(X_DateTime)
                        ACDAC.Y.CopyDataIn(Y_Value)

                        For i As Integer = 0 To Y_Value.Length - 1
                            If X_DateTime(i) >= SpanDate.ToOADate Then
                                If Y_Value(i) <> Single.MaxValue Then
                                    If Y_Value(i) < MinValue Then MinValue = Y_Value(i)
                                    If Y_Value(i) > MaxValue Then MaxValue = Y_Value(i)
                                End If
                            End If
                        Next

                        'Skalierung/Zoom anpassen.
                        If MaxValue > MinValue Then
                            Me.RoChart1.ChartArea.AxisY.Max = 100
                            Me.RoChart1.ChartArea.AxisY.Min = -100

                            ' A range of at least 0.9 gets a 1/40 margin on each side: min 40 and
                            ' max 60 give 39.5 to 60.5. A narrower range is centred on the rounded
                            ' midpoint with ±0.5: 50.2 and 50.6 give 49.9 to 50.9.
                            If MaxValue - MinValue >= 0.9 Then
                                Me.RoChart1.ChartArea.AxisY.Min = MinValue - ((MaxValue - MinValue) / 40)
                                Me.RoChart1.ChartArea.AxisY.Max = MaxValue + ((MaxValue - MinValue) / 40)
                            Else
                                Me.RoChart1.ChartArea.AxisY.Min = Round((MaxValue + MinValue) / 2, 1) - 0.5
                                Me.RoChart1.ChartArea.AxisY.Max = Round((MaxValue + MinValue) / 2, 1) + 0.5
                            End If
                        End If

                        ' The X window runs from N minutes ago to the newest stored timestamp.
                        Me.RoChart1.ChartArea.AxisX.Min = SpanDate.ToOADate
                        Me.RoChart1.ChartArea.AxisX.Max = X_DateTime(X_DateTime.Length - 1)
                        Me.lblChartSpan.Text = String.Format("{0} {1}", Me.TrackBar1.Value, LNG("$058min"))
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub TrackBar1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        Try
            UpdateMeasurementChart()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True at once when protection is off or the password was already entered. Otherwise
    ''' it prompts and compares with the device password, trimmed. A wrong or empty entry leaves the
    ''' function's default False, and only a wrong entry shows a message.
    ''' </summary>
    Protected Function CheckWriteProtection() As Boolean
        Try
            Dim Passwort As String
            If Not PasswordEntered And Me.DeviceProps.DeviceProtectionEnabled Then

                Passwort = ProtectionInputBox.InputBox(LNG("$102Passwort eingeben"), LNG("$103Geräte Schreibschutz"), 8, False)

                If Passwort > "" Then 'Transmitter Check 
                    If Passwort = Me.DeviceProps.DeviceProtectionPassword.Trim Then
                        PasswordEntered = True
                        CheckWriteProtection = True
                        Me.lblStatus.Text = ""
                    Else
                        Me.lblStatus.Text = LNG("$104Passwort falsch")
                    End If
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function
    Protected Sub ShowToolTip(ByVal Text As String, ByVal Position As Control)
        ' The flag is per form instance, so the short extra show happens only on the first tooltip
        ' of this dialog.
        Static IsFirstShow As Boolean = False
        Try
            If Not IsFirstShow Then 'AutoPop not work by first show
                Me.ToolTip1.Show(Text, Position, 10)
                IsFirstShow = True
            End If
            Me.ToolTip1.Show(Text, Position, 3000)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Accepts an optional minus, digits and an optional "." or "," fraction after trimming: "12,5"
    ''' and "-3" match, ".5" and "1e3" do not. If an exception is logged, the default False is
    ''' returned.
    ''' </summary>
    Protected Function CheckFloat(ByVal Konst As String) As Boolean
        Try
            Dim Pattern As String = "^-?[\d]+([\.,][\d]+)?$"

            Return Regex.IsMatch(Konst.Trim, Pattern)

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function
    Protected Sub CheckMakeAdjustProtokoll()
        Try
            ' A protocol is created when either setting is on; a user event is logged only for
            ' bNewUnitProcoll, and the PDF is opened only for bNewUnitProcollOpen.
            If StrHW4Set.bNewUnitProcollOpen Or StrHW4Set.bNewUnitProcoll Then

                Dim FilenameAndPath As String = CreateProtocollFileName()
                Dim ProtokollText As String = CreateProtocollText()

                Dim PDF As PDFCalibrationReport = New PDFCalibrationReport(ProtokollText)
                PDF.CreateTo(FilenameAndPath)

                If StrHW4Set.bNewUnitProcoll Then
                    INI.WriteUserEvt(Now, 264, FilenameAndPath)
                End If
                If StrHW4Set.bNewUnitProcollOpen Then
                    Process.Start(FilenameAndPath)
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Builds "&lt;serial&gt;_ADJ.pdf" in the protocol folder, then tries "_2", "_3" and so on
    ''' until the name is free: if "1234_ADJ.pdf" exists the result is "1234_ADJ_2.pdf". Calibration
    ''' reports use the same names.
    ''' </summary>
    Private Function CreateProtocollFileName() As String
        Dim Path As String = StrHW4Set.sDefaultPathProtokollFile
        Dim FileName As String = StrUnit(Me.INI_Index).sUnitSerialNumber & "_ADJ"
        Dim Extention As String = ".pdf"

        Dim NewFile As String
        NewFile = String.Format("{0}{1}", System.IO.Path.Combine(Path, FileName), Extention)

        Dim ii As Integer = 1
        Do While File.Exists(NewFile)
            ii += 1
            ' Placeholder {2} is the counter and {1} the extension, so the counter comes before
            ' ".pdf".
            NewFile = String.Format("{0}_{2}{1}", System.IO.Path.Combine(Path, FileName), Extention, ii)
        Loop

        Return NewFile
    End Function
    ''' <summary>
    ''' Builds the plain text of the adjustment protocol that PDFCalibrationReport renders. The
    ''' reference value is read from txbHumiRef, so it must be called while that field still holds
    ''' the adjusted value. Returns "" on failure.
    ''' </summary>
    Protected Function CreateProtocollText() As String
        Try
            Dim linesepara As String = "______________________________________________________________________"
            Dim sw As New StringWriter
            sw.WriteLine(LNG("$070Justierprotokoll"))
            sw.WriteLine(linesepara)
            sw.WriteLine(LNG("$071Datum") & ": " & Format(Now, "Long date"))
            sw.WriteLine(LNG("$072Zeit") & ": " & Format(Now, "Long time"))
            sw.WriteLine(linesepara)
            sw.WriteLine(LNG("$073SystemInfo"))
            sw.WriteLine(LNG("$074Version") & ": " & Me.DeviceMeasure.Version)
            sw.WriteLine(LNG("$075Serienummer") & ": " & Me.DeviceMeasure.Serialnumber)
            sw.WriteLine(LNG("$076Beschreibung") & ": " & Me.DeviceMeasure.Description)
            If Not Me.DeviceProps.DeviceProtectionEnabled Then sw.WriteLine(LNG("$077Schutz") & ": " & LNG("$004Aus"))
            If Me.DeviceProps.DeviceProtectionEnabled Then sw.WriteLine(LNG("$077Schutz") & ": " & LNG("$005Ein"))

            sw.WriteLine(linesepara)
            sw.WriteLine("")
            sw.WriteLine(LNG("$078Feuchte Justierung"))
            sw.WriteLine(LNG("$079Referenzwert") & ": " & Me.txbHumiRef.Text & Me.DeviceMeasure.Probe(0).HumiUnit)

            sw.WriteLine("")

            sw.WriteLine(linesepara)
            sw.WriteLine(LNG("$080User") & ": " & sMeName)
            sw.WriteLine(LNG("$081Beschreibung") & ": " & sMeDescript)
            sw.WriteLine("")
            sw.WriteLine(LNG("$082HW4Version") & ": " & Var.GetHW4Version())
            sw.WriteLine(LNG("$083HW4ID") & ": " & Format(StrLiscense.ByLiscenseID, "00") & " " & Format(StrLiscense.lLiscenseSNR, "00000000"))

            If StrHW4Set.bUserControl Then
                sw.WriteLine(linesepara)
                sw.WriteLine(LNG("$084DateiBenutzerüberwachung"))
                ' Names the user event file of the current year in the configured folder.
                sw.WriteLine(StrHW4Set.sDefaultPathSEventUserFile & "\HW4USER_" & Format(Now.Year, "0000") & ".evt")
            End If

            Dim myContent As String = sw.ToString
            sw.Dispose()
            Return myContent
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' CountdownWorker must be idle here; RunWorkerAsync throws if a countdown is still running.
    ''' </summary>
    Private Sub Show1MinCountDown()
        Me.CountdownWorker.RunWorkerAsync()
    End Sub
    ''' <summary>
    ''' Reports steps 0 to 60. Between reports it sleeps eleven times 100 ms and checks for
    ''' cancellation after each sleep, so FormClosing can stop it within about 100 ms.
    ''' </summary>
    Private Sub CountdownWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles CountdownWorker.DoWork
        For i As Integer = 0 To 60
            Me.CountdownWorker.ReportProgress(i)
            For N As Integer = 0 To 10
                Threading.Thread.Sleep(100)
                If Me.CountdownWorker.CancellationPending Then Exit Sub
            Next
        Next
    End Sub
    ''' <summary>
    ''' Maps step p to a bar value of 5/3·p, so p = 30 gives 50 and p = 60 would give 100. The
    ''' remaining count is 60 − p, so p = 15 shows 45. Step 60 hides the bar, re-enables the form
    ''' and asks the user to confirm.
    ''' </summary>
    Private Sub CountdownWorker_Progress(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles CountdownWorker.ProgressChanged
        Dim RestWaiting As Integer = 60 - (e.ProgressPercentage)
        Dim y As Single = 5.0F / 3 * e.ProgressPercentage

        If e.ProgressPercentage < 60 Then
            Me.pbProgress.Maximum = 100
            Me.pbProgress.Value = CInt(y)
            Me.pbProgress.Visible = True
            Me.lblStatus.Text = String.Format(LNG("$063BeendetIn"), RestWaiting)
            Me.lblStatus.Visible = True

            ' Disabling SplitContainer1 blocks the tree and panels, so no other action can start
            ' during the wait.
            Me.SplitContainer1.Enabled = False
        Else
            Me.pbProgress.Visible = False
            Me.lblStatus.Text = LNG("$062FeuchtJustBeendent")
            Me.SplitContainer1.Enabled = True

            MsgBox(LNG("$064TastenDrücken"), MsgBoxStyle.Information)
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Close goes through FormClosing, which may refuse it depending on CommunicationStatus.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub tsmClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub tsmHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmHelp.Click
        Hw4Help.ShowDocument(Hw4Help.Category.AdjustAZHL)
    End Sub
    Private Sub tsmAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmAbout.Click
        Dim aboutForm As New frmabout()
        aboutForm.ShowDialog()
        aboutForm.Dispose()
    End Sub

#Region "Feuchte Kalibrieren"

    ''' <summary>
    ''' Adds a pair of the typed reference and the value currently shown in lblHumiValue2. The
    ''' measured value is parsed from display text, so it carries the label's rounding and can be up
    ''' to 5 seconds old. The input is cleared only after a successful add.
    ''' </summary>
    Private Sub llHumiAcquire_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llHumiAcquire.LinkClicked
        If Me.HumiCalibPoints Is Nothing Then Me.HumiCalibPoints = New List(Of Single())

        If Me.tbHumiRef2.Text = "" Then
            Me.ShowToolTip(LNG("$059Hier Referenzwert eingeben"), Me.tbHumiRef2)
        ElseIf Not CheckFloat(Me.tbHumiRef2.Text) Then
            Me.ShowToolTip(LNG("$060Referenzwert ungültig"), Me.tbHumiRef2)
        Else
            Dim RefValue As Single = Var.RoVal(Me.tbHumiRef2.Text)
            Dim MeasValue As Single = Var.RoVal(Me.lblHumiValue2.Text)
            Dim CalibPoint(1) As Single
            CalibPoint(0) = RefValue
            CalibPoint(1) = MeasValue
            Me.HumiCalibPoints.Add(CalibPoint)

            Me.ShowHumiCalibrationPoints()

            Me.tbHumiRef2.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Writes the humidity calibration report as a PDF and always opens it. Afterwards the points
    ''' are cleared and the table is rebuilt, which also disables this link again.
    ''' </summary>
    Private Sub llHumiCreateCalibReport_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llHumiCreateCalibReport.LinkClicked
        Try
            Dim FilenameAndPath As String = CreateProtocollFileName()
            ' The report reads the formatted list view rows, not HumiCalibPoints, so it must run
            ' before the list is cleared below.
            Dim ProtokollText As String = CreateCalibReportContent(True)
            Dim PDF As PDFCalibrationReport = New PDFCalibrationReport(ProtokollText)
            PDF.CreateTo(FilenameAndPath)

            If StrHW4Set.bNewUnitProcoll Then
                INI.WriteUserEvt(Now, 264, FilenameAndPath)
            End If
            Process.Start(FilenameAndPath)

            Me.HumiCalibPoints.Clear()
            Me.ShowHumiCalibrationPoints()
        Catch ex As Exception
            Event_Logg(ex)
        End Try
    End Sub

#End Region

#Region "Temperatur Kalibrieren"

    ''' <summary>
    ''' Same flow as the humidity acquire, pairing the typed reference with the text of
    ''' lblTempValue.
    ''' </summary>
    Private Sub llTempAquire_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llTempAquire.LinkClicked
        If Me.TempCalibPoints Is Nothing Then Me.TempCalibPoints = New List(Of Single())

        If Me.tbTempRef.Text = "" Then
            Me.ShowToolTip(LNG("$059Hier Referenzwert eingeben"), Me.tbTempRef)
        ElseIf Not CheckFloat(Me.tbTempRef.Text) Then
            Me.ShowToolTip(LNG("$060Referenzwert ungültig"), Me.tbTempRef)
        Else
            Dim RefValue As Single = Var.RoVal(Me.tbTempRef.Text)
            Dim MeasValue As Single = Var.RoVal(Me.lblTempValue.Text)
            Dim CalibPoint(1) As Single
            CalibPoint(0) = RefValue
            CalibPoint(1) = MeasValue
            Me.TempCalibPoints.Add(CalibPoint)

            Me.ShowTempCalibrationPoints()

            Me.tbTempRef.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Same as the humidity report, with the temperature table; the temperature points are cleared
    ''' only after the PDF was written and opened.
    ''' </summary>
    Private Sub llTempCreateCalibReport_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llTempCreateCalibReport.LinkClicked
        Try
            Dim FilenameAndPath As String = CreateProtocollFileName()
            Dim ProtokollText As String = CreateCalibReportContent(False)
            Dim PDF As PDFCalibrationReport = New PDFCalibrationReport(ProtokollText)
            PDF.CreateTo(FilenameAndPath)

            If StrHW4Set.bNewUnitProcoll Then
                INI.WriteUserEvt(Now, 264, FilenameAndPath)
            End If
            Process.Start(FilenameAndPath)

            Me.TempCalibPoints.Clear()
            Me.ShowTempCalibrationPoints()
        Catch ex As Exception
            Event_Logg(ex)
        End Try
    End Sub

#End Region

#Region "Calibration Table (Humi and Temp)"

    ''' <summary>
    ''' Rebuilds the list view from HumiCalibPoints in list order, so a row index equals its list
    ''' index, which the delete handlers rely on. Values get two decimals and the probe's humidity
    ''' unit, and the report link is enabled only when points exist.
    ''' </summary>
    Private Sub ShowHumiCalibrationPoints()
        Me.lvHumiCalib.BeginUpdate()
        Me.lvHumiCalib.Items.Clear()
        If Me.HumiCalibPoints IsNot Nothing AndAlso Me.HumiCalibPoints.Count > 0 Then
            Dim Unit As String = Me.DeviceMeasure.Probe(0).HumiUnit
            For i As Integer = 0 To Me.HumiCalibPoints.Count - 1
                Dim LI As ListViewItem = Me.lvHumiCalib.Items.Add((i + 1).ToString())
                LI.SubItems.Add(Format(Me.HumiCalibPoints(i)(0), "0.00") & Unit)
                LI.SubItems.Add(Format(Me.HumiCalibPoints(i)(1), "0.00") & Unit)
            Next
        End If
        Me.lvHumiCalib.EndUpdate()

        Me.llHumiCreateCalibReport.Enabled = (Me.HumiCalibPoints IsNot Nothing AndAlso Me.HumiCalibPoints.Count > 0)
    End Sub
    Private Sub ShowTempCalibrationPoints()
        Me.lvTempCalib.BeginUpdate()
        Me.lvTempCalib.Items.Clear()
        If Me.TempCalibPoints IsNot Nothing AndAlso Me.TempCalibPoints.Count > 0 Then
            ' The temperature unit comes from the stored unit data, not from DeviceMeasure as on
            ' the humidity side.
            Dim Unit As String = StrMyUnitDB(Me.INI_Index).MyData.Probe(1).Value2Unit
            For i As Integer = 0 To Me.TempCalibPoints.Count - 1
                Dim LI As ListViewItem = Me.lvTempCalib.Items.Add((i + 1).ToString())
                LI.SubItems.Add(Format(Me.TempCalibPoints(i)(0), "0.00") & Unit)
                LI.SubItems.Add(Format(Me.TempCalibPoints(i)(1), "0.00") & Unit)
            Next
        End If
        Me.lvTempCalib.EndUpdate()

        Me.llTempCreateCalibReport.Enabled = (Me.TempCalibPoints IsNot Nothing AndAlso Me.TempCalibPoints.Count > 0)
    End Sub

    ''' <summary>
    ''' Relies on the context menu item being enabled only when exactly one row is selected; the row
    ''' index equals the list index after each rebuild.
    ''' </summary>
    Private Sub cmDeleteHumiCalib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmDeleteHumiCalib.Click
        Me.HumiCalibPoints.RemoveAt(Me.lvHumiCalib.SelectedIndices(0))
        Me.ShowHumiCalibrationPoints()
    End Sub
    Private Sub cmDeleteAllHumiCalib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmDeleteAllHumiCalib.Click
        ' Also works before the first acquire, when the list is still Nothing.
        If Me.HumiCalibPoints IsNot Nothing Then Me.HumiCalibPoints.Clear()
        Me.ShowHumiCalibrationPoints()
    End Sub

    Private Sub cmDeleteTempCalib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmDeleteTempCalib.Click
        Me.TempCalibPoints.RemoveAt(Me.lvTempCalib.SelectedIndices(0))
        Me.ShowTempCalibrationPoints()
    End Sub
    Private Sub cmDeleteAllTempCalib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmDeleteAllTempCalib.Click
        If Me.TempCalibPoints IsNot Nothing Then Me.TempCalibPoints.Clear()
        Me.ShowTempCalibrationPoints()
    End Sub

    ''' <summary>
    ''' Enables single-row delete only for exactly one selected row; delete-all stays available.
    ''' </summary>
    Private Sub cmsHumiCalibTable_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsHumiCalibTable.Opening
        Me.cmDeleteHumiCalib.Enabled = (Me.lvHumiCalib.SelectedItems.Count = 1)
    End Sub
    Private Sub cmsTempCalibTable_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsTempCalibTable.Opening
        Me.cmDeleteTempCalib.Enabled = (Me.lvTempCalib.SelectedItems.Count = 1)
    End Sub

    ''' <summary>
    ''' Builds the calibration report text from the humidity or the temperature list view as chosen
    ''' by isHumi. Rows are written in displayed order with their formatted value and unit. It
    ''' returns Nothing on failure, unlike CreateProtocollText, which returns "".
    ''' </summary>
    Private Function CreateCalibReportContent(ByVal isHumi As Boolean) As String
        Dim Linesepara As String = "______________________________________________________________________"
        Try
            Dim sw As New StringWriter
            sw.WriteLine(LNG("$117Kalibrierprotokoll"))
            sw.WriteLine(Linesepara)
            sw.WriteLine(String.Format("{0}: {1}", LNG("$071Datum"), Now.ToLongDateString))
            sw.WriteLine(String.Format("{0}: {1}", LNG("$072Zeit"), Now.ToLongTimeString))
            sw.WriteLine(Linesepara)
            sw.WriteLine(LNG("$073SystemInfo"))
            sw.WriteLine(String.Format("{0}: {1}", LNG("$074Version"), Me.DeviceMeasure.Version))
            sw.WriteLine(String.Format("{0}: {1}", LNG("$075Serienummer"), Me.DeviceMeasure.Serialnumber))
            sw.WriteLine(String.Format("{0}: {1}", LNG("$076Beschreibung"), Me.DeviceMeasure.Description))
            If Not Me.DeviceProps.DeviceProtectionEnabled Then sw.WriteLine(String.Format("{0}: {1}", LNG("$077Schutz"), LNG("$004Aus")))
            If Me.DeviceProps.DeviceProtectionEnabled Then sw.WriteLine(String.Format("{0}: {1}", LNG("$077Schutz"), LNG("$005Ein")))

            sw.WriteLine(Linesepara)
            sw.WriteLine("")

            Dim iCount As Integer
            If isHumi Then
                sw.WriteLine(LNG("$115Feuchte kalibrierung"))

                For iCount = 0 To Me.lvHumiCalib.Items.Count - 1
                    sw.WriteLine(String.Format("{0} {1}", LNG("$113Messpunkt"), iCount + 1))
                    sw.WriteLine(String.Format("{0}: {1}", LNG("$079Referenz"), Me.lvHumiCalib.Items(iCount).SubItems(1).Text))
                    sw.WriteLine(String.Format("{0}: {1}", LNG("$114Erfasster Messwert"), Me.lvHumiCalib.Items(iCount).SubItems(2).Text))
                Next

            Else
                sw.WriteLine(LNG("$116Temperatur kalibrierung"))

                For iCount = 0 To Me.lvTempCalib.Items.Count - 1
                    sw.WriteLine(String.Format("{0} {1}", LNG("$113Messpunkt"), iCount + 1))
                    sw.WriteLine(String.Format("{0}: {1}", LNG("$079Referenz"), Me.lvTempCalib.Items(iCount).SubItems(1).Text))
                    sw.WriteLine(String.Format("{0}: {1}", LNG("$114Erfasster Messwert"), Me.lvTempCalib.Items(iCount).SubItems(2).Text))
                Next
            End If

            sw.WriteLine(Linesepara)
            sw.WriteLine(LNG("$080User") & ": " & sMeName)
            sw.WriteLine(LNG("$081Beschreibung") & ": " & sMeDescript)
            sw.WriteLine("")
            sw.WriteLine(LNG("$082HW4Version") & ": " & Var.GetHW4Version())
            sw.WriteLine(LNG("$083HW4ID") & ": " & Format(StrLiscense.ByLiscenseID, "00") & " " & Format(StrLiscense.lLiscenseSNR, "00000000"))

            If StrHW4Set.bUserControl Then
                sw.WriteLine(Linesepara)
                sw.WriteLine(LNG("$084DateiBenutzerüberwachung"))
                sw.WriteLine(StrHW4Set.sDefaultPathSEventUserFile & "\HW4USER_" & Format(Now.Year, "0000") & ".evt")
            End If

            Dim myContent As String = sw.ToString
            sw.Dispose()

            Return myContent
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
        Return Nothing
    End Function

#End Region

End Class
