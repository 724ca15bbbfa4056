' Reads the logging setup of a device over a COM port, shows it on the form, and lets the user
' start or stop logging, write settings, delete the stored log or download it to a file. The
' constructor sets the port and starts ThreadWorker, which reads five data blocks in order. Its
' completion handler fills the controls, then starts a five-second status timer that re-arms
' itself on each tick. The write buttons share one sequence: password check, GetData copies the
' controls into the config objects, chained writes, then re-reading and ShowData. A download runs
' on DownloadWorker with progress callbacks, and its completion calls GenerateHeader and then
' GenerateData, which write the tab-separated XLS or binary LOG file.
Imports System.ComponentModel
Imports System.Threading
Imports IxlaVia

Public Class frmAZHLLog
    ''' <summary>
    ''' All reads and writes go through this one object. They come from ThreadWorker, the UI-thread
    ''' button handlers, DownloadWorker and the timer callback.
    ''' </summary>
    Private Device As HL1.HL1Device
    ''' <summary>
    ''' Read third during start-up. Its Version decides whether the auto start/stop block is read,
    ''' and its Serialnumber goes into event texts and file names.
    ''' </summary>
    Private DeviceMeasure As HL1.HL1DeviceMeasurement
    Private DeviceProps As HL1.HL1DeviceProperties
    Private DeviceStatus As HL1.HL1DeviceStatus
    Private DeviceLogCfg As HL1.HL1DeviceLogConfig
    Private DeviceLogFile As HL1.HL1DeviceLogFile
    ''' <summary>
    ''' Stays Nothing when the firmware version is 1.0 or lower. Every use checks for Nothing before
    ''' touching it.
    ''' </summary>
    Private DeviceAutoLogCfg As HL1.HL1DeviceLogAutoStartStopConfig
    ''' <summary>
    ''' Runs the initial read sequence, both from the constructor and again from DoRetry.
    ''' </summary>
    Private WithEvents ThreadWorker As BackgroundWorker = New BackgroundWorker
    Private WithEvents DownloadWorker As BackgroundWorker = New BackgroundWorker
    ''' <summary>
    ''' One-shot timer that UpdateTimer_Tick re-arms, so a status poll never overlaps the previous
    ''' one.
    ''' </summary>
    Private UpdateStatusTimer As System.Threading.Timer
    ''' <summary>
    ''' Once the right password has been entered, this stays True for the life of the form, so later
    ''' writes skip the prompt.
    ''' </summary>
    Private PasswordEntered As Boolean = False
    ''' <summary>
    ''' Index into IniFile.StrUnit, whose sUnitType chooses between the humidity+temperature layout
    ''' (0) and the temperature-only layout.
    ''' </summary>
    Private INI_Index As Integer
    ''' <summary>
    ''' Estimated download time in whole seconds, set by SetupDownloadTime and counted down by
    ''' DownloadProgressUpdate.
    ''' </summary>
    Private DownloadTime As Integer
    Private DownloadFileName As String
    ''' <summary>
    ''' Last accepted auto-stop date, put back when the user picks a stop date earlier than the
    ''' start date.
    ''' </summary>
    Private AutoStopDate_Backup As DateTime

    Public Sub New()
        ' Delegates to the indexed constructor with StrTrv_.iMem as the unit index.
        Me.New(StrTrv_.iMem)
    End Sub

    Public Sub New(ByVal index As Integer)
        Try
            INI_Index = index
            ' Stays in progress until backgroundWorker1_completed sets Success or Failed.
            CommunicationStatus = eStatus.InProgress

            ' The device objects must exist and the port must be set before RunWorkerAsync,
            ' because DoWork uses them at once.
            Device = New HL1.HL1Device(Communication.ePortType.COM, "")
            DeviceProps = New HL1.HL1DeviceProperties
            DeviceStatus = New HL1.HL1DeviceStatus
            DeviceMeasure = New HL1.HL1DeviceMeasurement
            DeviceLogCfg = New HL1.HL1DeviceLogConfig

            frmAZHL.SetAZHLPortSettings(INI_Index, Device)
            ' The read starts before InitializeComponent, so it overlaps control creation.
            ' frmAZHL_Load later pumps messages until the read has finished.
            ThreadWorker.RunWorkerAsync()
            InitializeComponent()

            InitForm()
            InitLanguage(Me)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Public Overrides Sub DoRetry()
        CommunicationStatus = eStatus.InProgress
        ' Repeats the whole five-block read. BackgroundWorker throws InvalidOperationException if
        ' RunWorkerAsync is called while the worker is still busy.
        ThreadWorker.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Reads properties, status, measurement, log config and the optional auto block, in that
    ''' order. Case 4 needs the Version read in case 2. A failed command is repeated: Cmd -= 1
    ''' cancels the For step. RetryCount is reset by every success, so the limit is three failures
    ''' in a row of the same command. Example: status fails, fails, succeeds gives Cmd 1,1,1 with
    ''' RetryCount 1,2,0. A third failure ends the loop with that failure code.
    ''' </summary>
    Private Sub backgroundWorker1_DoWork(sender As Object, e As DoWorkEventArgs) Handles ThreadWorker.DoWork
        Try
            Dim Response As AsciiProtocol.eCODE
            Dim RetryCount As Integer
            For Cmd As Integer = 0 To 4
                Select Case Cmd
                Case 0
                    Response = Device.Read(DeviceProps)
                Case 1
                    Response = Device.Read(DeviceStatus)
                Case 2
                    Response = Device.Read(DeviceMeasure)
                Case 3
                    Response = Device.Read(DeviceLogCfg)
                Case 4
                    ' Takes the text before the first "-" and drops its first character. What is
                    ' left is converted by Tools.GetSingleFromString. If Version has no character
                    ' after that point, Substring throws and the result becomes EXCEPTION_ERROR.
                    Dim DeviceVersion As Single = Tools.GetSingleFromString(DeviceMeasure.Version.Split("-"c)(0).Substring(1), 0)
                    If DeviceVersion > 1.0 Then
                        ' Der Autostart/Stop Befehl ist nur bei neuerern Versionen implementiert
                        ' frueher wurde die Communication vom Hostlink falsch gebaut und das Uhren 
                        ' im AZHL vom 2003 hat nicht mehr angefangen.
                        DeviceAutoLogCfg = New HL1.HL1DeviceLogAutoStartStopConfig
                        Response = Device.Read(DeviceAutoLogCfg)
                    Else
                        ' Counts as success so the loop moves on without retrying. A Nothing auto
                        ' block hides the auto controls in ShowData and skips the auto write in
                        ' every write handler.
                        Response = AsciiProtocol.eCODE.SUCCESS
                        DeviceAutoLogCfg = Nothing
                    End If
                End Select
                If Response = AsciiProtocol.eCODE.SUCCESS Then
                    ' A short 20 ms pause between successful commands. A failure waits 200 ms
                    ' before the retry.
                    Thread.Sleep(20)
                    RetryCount = 0
                Else
                    Thread.Sleep(200)
                    RetryCount += 1
                    Cmd -= 1 ' Retry again
                End If
                If RetryCount = 3 Then Exit For ' Stop after 3 retires
            Next
            ' Holds the code of the last command, so it is SUCCESS only when all five blocks were
            ' read.
            e.Result = Response
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            e.Result = AsciiProtocol.eCODE.EXCEPTION_ERROR
        End Try
    End Sub

    Private Sub backgroundWorker1_completed(sender As Object, e As RunWorkerCompletedEventArgs) Handles ThreadWorker.RunWorkerCompleted
        Try
            ' Runs on the UI thread. e.Result is an Object and is compared to the enum value.
            If e.Result = IxlaVia.AsciiProtocol.eCODE.SUCCESS Then
                CommunicationStatus = eStatus.Success
                ShowData()
                ' Created without a due time, so it does not fire until Change. Change(5000, -1)
                ' then makes one call after five seconds with no repeat.
                UpdateStatusTimer = New System.Threading.Timer(New Threading.TimerCallback(AddressOf UpdateTimer_Tick))
                UpdateStatusTimer.Change(5 * 1000, -1)
                ' Seeds the stop-date backup with the device's own stop date, so the first bad
                ' edit in dtAutoStopDate_ValueChanged has a value to go back to.
                If DeviceAutoLogCfg IsNot Nothing Then AutoStopDate_Backup = DeviceAutoLogCfg.AutoStopTime.Date
                ' The date handlers are attached only after ShowData has loaded the pickers. This
                ' keeps the initial value assignments from running the date checks and showing the
                ' message box.
                AddHandler dtAutoStartDate.ValueChanged, AddressOf dtAutoStartDate_ValueChanged
                AddHandler dtAutoStopDate.ValueChanged, AddressOf dtAutoStopDate_ValueChanged
            Else
                CommunicationStatus = eStatus.Failed
                ' Nothing as logActive leaves the first status line blank.
                UpdateStatusText(Nothing, LNG("$100Lesefehler"))
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the read device objects into the controls and sets which buttons are enabled, based
    ''' on the logging state and the user rights. Called after the initial read, after opening a
    ''' file and after each write or delete.
    ''' </summary>
    Private Sub ShowData()
        Try
            UpdateStatusText(DeviceStatus.LoggingEnabled, LNG("$006OK"))
            ' While logging runs, start and write are locked and stop depends on the WriteToDevice
            ' right. UpdateStatus repeats the same rule on each timer tick.
            If DeviceStatus.LoggingEnabled Then
                lblStatusData.Text = LNG("$102Aktiv")
                btStartLog.Enabled = False
                btWriteSettings.Enabled = False
                lblStartTime.Visible = True
                lblStartTimeTitle.Visible = True
                btStopLog.Enabled = Var.meRight(Var.eUserRights.WriteToDevice)
            Else
                lblStatusData.Text = LNG("$101Gestoppt")
                btStartLog.Enabled = Var.meRight(Var.eUserRights.WriteToDevice)
                btWriteSettings.Enabled = Var.meRight(Var.eUserRights.WriteToDevice)
                btStopLog.Enabled = False
                lblStartTime.Visible = False
                lblStartTimeTitle.Visible = False
            End If
            cbMode.Items.Clear()
            cbMode.Items.Add(LNG("$103Start-Stop"))
            cbMode.Items.Add(LNG("$104Endlos"))
            ' The items are added in mode order, so index 0 is start-stop and index 1 is endless.
            ' GetData casts SelectedIndex back to the enum the same way.
            cbMode.SelectedIndex = DeviceLogCfg.LoggingMode
            ' An interval of 0 is replaced by 60 s in DeviceLogCfg itself, so the next write sends
            ' 60.
            If DeviceLogCfg.LoggingInterval = 0 Then DeviceLogCfg.LoggingInterval = 60
            ' The interval is shown as a time of day on a fixed date. For example 90 s shows as
            ' 00:01:30. GetData reads TimeOfDay.TotalSeconds back, so the round trip holds for
            ' intervals under 24 hours.
            dtpInterval.Value = New DateTime(2000, 1, 1, 0, 0, 0, 0).AddSeconds(DeviceLogCfg.LoggingInterval)
            cbLockKey.Checked = DeviceProps.MenuKeyOnlyMode
            lblFileSize.Text = Format(DeviceLogCfg.LoggingSize, "0")
            lblFileSize2.Text = Format(DeviceLogCfg.LoggingSize, "0")

            ' Needs LoggingSize to be read already. It sets the time estimate and the progress bar
            ' maximum.
            SetupDownloadTime()

            If DeviceStatus.LoggingEnabled = False Then
                lblStartTime.Text = "--"
            Else
                lblStartTime.Text = DeviceLogCfg.LoggingStartTime.ToShortDateString & " " & _
                DeviceLogCfg.LoggingStartTime.ToShortTimeString
            End If
            ' An empty log leaves nothing to download or delete, so those buttons and the download
            ' display are turned off.
            If DeviceLogCfg.LoggingSize = 0 Then
                btDownloadData.Enabled = False
                Label5.Visible = False
                Label6.Visible = False
                lblDownloadTime.Visible = False
                ProgressBar1.Visible = False
                btDelData.Enabled = False
            Else
                Label5.Visible = True
                Label6.Visible = True
                btDownloadData.Enabled = Var.meRight(Var.eUserRights.DownloadData)
                lblDownloadTime.Visible = True
                ProgressBar1.Visible = True
                btDelData.Enabled = Var.meRight(Var.eUserRights.DeleteLoggFiles)
            End If
            If DeviceAutoLogCfg IsNot Nothing Then
                dtAutoStartDate.Value = DeviceAutoLogCfg.AutoStartTime
                dtAutoStartTime.Value = DeviceAutoLogCfg.AutoStartTime
                dtAutoStopDate.Value = DeviceAutoLogCfg.AutoStopTime
                dtAutoStopTime.Value = DeviceAutoLogCfg.AutoStopTime
                ' Setting Checked raises CheckedChanged, which shows or hides the date and time
                ' pickers to match.
                cbAutoStart.Checked = DeviceAutoLogCfg.AutoStartEnable
                cbAutoStop.Checked = DeviceAutoLogCfg.AutoStopEnable
            Else
                lblAutoStart.Visible = False
                lblAutoStop.Visible = False
                cbAutoStart.Visible = False
                cbAutoStop.Visible = False
                dtAutoStartDate.Visible = False
                dtAutoStartTime.Visible = False
                dtAutoStopDate.Visible = False
                dtAutoStopTime.Visible = False
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub frmAZHL_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Blocks the Load event while pumping messages, so RunWorkerCompleted can run. The form
        ' therefore appears already filled, or with the read error shown.
        While ThreadWorker.IsBusy
            Windows.Forms.Application.DoEvents()
        End While
    End Sub

    Private Sub frmAZHLLog_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If UpdateStatusTimer IsNot Nothing Then
            ' Stops and disposes the timer. A callback that is already running then fails to
            ' re-arm, and its empty Catch absorbs that.
            UpdateStatusTimer.Change(Threading.Timeout.Infinite, Threading.Timeout.Infinite)
            UpdateStatusTimer.Dispose()
            UpdateStatusTimer = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Walks the control tree recursively. Any control whose Tag has a numeric value above 0 gets
    ''' its text from section [form.AZHLLog], with the key padded to six digits: Tag "45" reads key
    ''' "000045". An empty lookup keeps the designer text. Menu items and tree nodes are not in
    ''' Controls, so they get their own passes.
    ''' </summary>
    Private Sub InitLanguage(ByVal Contr As Control)
        Dim Text As String
        Try
            If Val(Contr.Tag) > 0 Then
                Text = Var.INI.ReadLanguageFile("[form.AZHLLog]", Format(Val(Contr.Tag), "000000"))
                ' String comparison that is true only for non-empty text. Nothing counts as "" in
                ' VB and fails it.
                If Text > "" Then
                    Contr.Text = Text
                End If
            End If
            If Contr.Controls.Count > 0 Then
                For Each sControl As Control In Contr.Controls
                    InitLanguage(sControl)
                Next
            End If
            ' GetType Is matches the exact type only, so subclasses of MenuStrip or TreeView are
            ' not translated here.
            If Contr.GetType Is GetType(MenuStrip) Then
                Dim MenuStrip As MenuStrip = CType(Contr, MenuStrip)
                For Each Menu As ToolStripMenuItem In MenuStrip.Items
                    InitMenu(Menu)
                Next
            End If
            If Contr.GetType Is GetType(TreeView) Then
                Dim TreeView As TreeView = CType(Contr, TreeView)
                For Each Node As TreeNode In TreeView.Nodes
                    InitTreeNode(Node)
                Next
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Same Tag-to-key lookup as InitLanguage, applied recursively to every child node.
    ''' </summary>
    Private Sub InitTreeNode(ByVal Node As TreeNode)
        Dim Text As String
        Try
            If Val(Node.Tag) > 0 Then
                Text = Var.INI.ReadLanguageFile("[form.AZHLLog]", Format(Val(Node.Tag), "000000"))
                If Text > "" Then
                    Node.Text = Text
                End If
            End If
            For Each Child As TreeNode In Node.Nodes
                InitTreeNode(Child)
            Next
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub InitMenu(ByVal Menu As ToolStripMenuItem)
        Dim Text As String
        Try
            If Val(Menu.Tag) > 0 Then
                Text = Var.INI.ReadLanguageFile("[form.AZHLLog]", Format(Val(Menu.Tag), "000000"))
                If Text > "" Then
                    Menu.Text = Text
                End If
            End If
            ' Only ToolStripMenuItem entries are followed. Separators and other item types in a
            ' drop-down are skipped.
            For Each item As ToolStripItem In Menu.DropDownItems
                If item.GetType Is GetType(ToolStripMenuItem) Then
                    InitMenu(CType(item, ToolStripMenuItem))
                End If
            Next
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Shared, so the Shared file generators GenerateHeader and GenerateData can translate without
    ''' a form instance.
    ''' </summary>
    Public Shared Function LNG(ByVal TextConst As String) As String
        Try
            ' The three characters after the first are the text ID, e.g. "$102Aktiv" reads key
            ' "000102" of [form.AZHLLog]. If that entry is empty or the ID is 0, the constant
            ' without its "$" and ID is returned, here "Aktiv".
            Dim ID As Integer = CInt(Val(TextConst.Substring(1, 3)))
            Dim Result As String
            If ID > 0 Then
                Result = Var.INI.ReadLanguageFile("[form.AZHLLog]", Format(ID, "000000"))
            End If
            If Result = "" Then Result = TextConst.Remove(0, 4)
            Return Result
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            ' Any failure, such as a constant shorter than four characters, returns "???" instead
            ' of throwing.
            Return "???"
        End Try
    End Function


    ''' <summary>
    ''' Draws the optional background picture, scaled to 510x300, into one bitmap shared by both
    ''' panels. It then sets the file-format check marks and disables buttons the user has no rights
    ''' for. ShowData later sets the same buttons again from the logging state and the rights.
    ''' </summary>
    Private Sub InitForm()
        Try
            If IniFile.StrHW4Set.bShowBackgroundImageHW4 = True Then
                Dim bitTemp As New System.Drawing.Bitmap(510, 300, System.Drawing.Imaging.PixelFormat.Format32bppPArgb)
                Dim gGraph As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bitTemp)
                gGraph.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                gGraph.DrawImage(System.Drawing.Bitmap.FromFile(Var.AppDirectory & "/picture/" & "picSYS1" &
                                                                                     "a" & "0.bmp"), New System.Drawing.Rectangle(0, 0, 510, 300))
                pnlProgram.BackgroundImage = bitTemp
                pnlDownload.BackgroundImage = bitTemp
                gGraph.Dispose()
            End If
            ' 0 means text (XLS) output and any other value means binary (LOG).
            ' btDownloadData_Click reads the check marks to choose the file extension.
            If IniFile.StrHW4Set.RoPcbFileFormat = 0 Then
                tsmTextFile.Checked = True
                tsmBinaryFile.Checked = False
            Else
                tsmTextFile.Checked = False
                tsmBinaryFile.Checked = True
            End If

            If Not Var.meRight(Var.eUserRights.DownloadData) Then
                btDownloadData.Enabled = False
            End If
            If Not Var.meRight(Var.eUserRights.WriteToDevice) Then
                btStartLog.Enabled = False
                btStopLog.Enabled = False
                btWriteSettings.Enabled = False
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        Try
            For Each sp As Panel In SplitContainer1.Panel2.Controls 'Search for a panel that matches the selected treeview name e.g panelmyConfig or panelHelp
                ' Shows the panel whose Name equals the selected node's Name. Non-matching panels
                ' keep their z-order.
                If sp.Name = e.Node.Name Then
                    sp.BringToFront()
                End If
            Next

        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Returns True at once when protection is off or the password was already entered. Otherwise
    ''' the user is prompted. A match against the device password with surrounding spaces trimmed
    ''' sets PasswordEntered and returns True. Empty input, a wrong password or an exception leaves
    ''' the function's default, False, so the calling write handler exits.
    ''' </summary>
    Private Function CheckWriteProtection() As Boolean
        Try
            ' Teste ob Passwort eingeben werden soll und noch nicht eingegeben wurde
            If Not PasswordEntered And DeviceProps.DeviceProtectionEnabled Then
                Dim pw As String = ProtectionInputBox.InputBox(LNG("$106Passwort eingeben"), LNG("$107Geräte Schreibschutz"), 8, False)
                If pw > "" Then
                    If pw = DeviceProps.DeviceProtectionPassword.Trim Then
                        PasswordEntered = True
                        CheckWriteProtection = True
                        UpdateStatusText(DeviceStatus.LoggingEnabled, LNG("$006OK"))
                    Else
                        ' A wrong password only changes the status line. The next write attempt
                        ' prompts again.
                        UpdateStatusText(DeviceStatus.LoggingEnabled, LNG("$108Passwort falsch"))
                    End If
                End If
            Else
                ' Passwart entered -> Schreiben nun moeglich
                Return True
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' The reverse of ShowData for the editable fields. Every write and save calls it first, so the
    ''' device objects carry what the controls show.
    ''' </summary>
    Private Sub GetData()
        Try
            DeviceLogCfg.LoggingMode = CType(cbMode.SelectedIndex, HL1.HL1DeviceLogConfig.eLogMode)
            ' Turns the picker's time of day into seconds, for example 00:02:30 gives 150.
            DeviceLogCfg.LoggingInterval = CType(dtpInterval.Value.TimeOfDay.TotalSeconds, Integer)
            DeviceProps.MenuKeyOnlyMode = cbLockKey.Checked
            If DeviceAutoLogCfg IsNot Nothing Then
                DeviceAutoLogCfg.AutoStartEnable = cbAutoStart.Checked
                DeviceAutoLogCfg.AutoStopEnable = cbAutoStop.Checked
                ' Joins the date part of the date picker with the time of day of the time picker
                ' into one DateTime.
                DeviceAutoLogCfg.AutoStartTime = dtAutoStartDate.Value.Date.Add(dtAutoStartTime.Value.TimeOfDay)
                DeviceAutoLogCfg.AutoStopTime = dtAutoStopDate.Value.Date.Add(dtAutoStopTime.Value.TimeOfDay)
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub tsmOpen_Click(sender As Object, e As EventArgs) Handles tsmOpen.Click
        Dim OpenFileDialog1 As New OpenFileDialog
        Try
            Dim Filter As String = LNG("$080Konfig") & " (*.PRG)|*.PRG|" & LNG("$081Alles") & " (*.*)|*.*"
            OpenFileDialog1.Title = LNG("$082Datei öffnen")
            OpenFileDialog1.Filter = Filter
            OpenFileDialog1.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                Dim FileName As String
                FileName = OpenFileDialog1.FileName
                ' Loads only DeviceLogCfg from the file. Nothing reaches the device until one of
                ' the write buttons is used.
                If DeviceBase.LoadFromXML(FileName, DeviceLogCfg) Then
                    ShowData()
                Else
                    UpdateStatusText(Nothing, LNG("$007Fehler in der Datei"))
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub tsmSave_Click(sender As Object, e As EventArgs) Handles tsmSave.Click
        Dim SaveFileDialog1 As New SaveFileDialog
        Try
            Dim Filter As String = LNG("$080Konfig") & " (*.PRG)|*.PRG|" & LNG("$081Alles") & " (*.*)|*.*"
            SaveFileDialog1.Title = LNG("$083Datei speichern")
            SaveFileDialog1.Filter = Filter
            SaveFileDialog1.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile
            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                ' GetData runs first so the file holds the values now on screen. Only the log
                ' config is saved, not the properties or the auto block.
                GetData()
                DeviceBase.SaveToXML(SaveFileDialog1.FileName, DeviceLogCfg)
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub tsmClose_Click(sender As Object, e As EventArgs) Handles tsmClose.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub tsmGenProt_Click(sender As Object, e As EventArgs) Handles tsmGenProt.Click
        Try
            Dim fName As String = GenerateProtocoll()
            ' GenerateProtocoll returns "" on failure, and then no window is opened.
            If fName > "" Then
                ' Datei anzeigen
                Dim frm As New frmShowTextFile(fName)
                frm.Show()
                ' Das Erzeugte Textfenster immer oberhalb anzeigen
                frm.Owner = frmMain.GetMainRef()
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub tsmHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmHelp.Click
        Hw4Help.ShowDocument(Hw4Help.Category.Logg_AZHL)
    End Sub

    Private Sub tsmAbout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmAbout.Click
        Dim Dialog As New frmabout
        Dialog.ShowDialog()
        Dialog.Dispose()
    End Sub

    Private Sub tsmTextFile_Click(sender As Object, e As EventArgs) Handles tsmTextFile.Click
        ' The choice is kept in the shared settings, so it also sets the file type of later
        ' downloads in this session.
        IniFile.StrHW4Set.RoPcbFileFormat = 0
        tsmTextFile.Checked = True
        tsmBinaryFile.Checked = False
    End Sub

    Private Sub tsmBinaryFile_Click(sender As Object, e As EventArgs) Handles tsmBinaryFile.Click
        IniFile.StrHW4Set.RoPcbFileFormat = 1
        tsmBinaryFile.Checked = True
        tsmTextFile.Checked = False
    End Sub

    ''' <summary>
    ''' Sets LoggingEnabled and writes log config, auto block (if present) and properties in a
    ''' chain. Each write runs only if the previous one succeeded, and the first failure marks
    ''' communication as failed. On success it logs user event 337, re-reads config and status
    ''' without checking those results, and updates the display and protocol.
    ''' </summary>
    Private Sub btStartLog_Click(sender As Object, e As EventArgs) Handles btStartLog.Click
        Try
            If Not CheckWriteProtection() Then Exit Sub
            GetData()
            ' Write Log Config
            DeviceLogCfg.LoggingEnabled = True
            Dim Result As AsciiProtocol.eCODE
            Result = Device.Write(DeviceLogCfg, -1)
            If Result = AsciiProtocol.eCODE.SUCCESS AndAlso DeviceAutoLogCfg IsNot Nothing Then
                Result = Device.Write(DeviceAutoLogCfg, -1)
            End If
            If Result = AsciiProtocol.eCODE.SUCCESS Then
                DeviceProps.MenuKeyOnlyMode = cbLockKey.Checked
                Result = Device.Write(DeviceProps, -1)
            End If
            If Result = AsciiProtocol.eCODE.SUCCESS Then
                Var.INI.WriteUserEvt(Now, 337, DeviceProps.Description & " " & DeviceMeasure.Serialnumber)
                Result = Device.Read(DeviceLogCfg)
                Result = Device.Read(DeviceStatus)
                ' The local start time is set from the device clock just read, so ShowData shows
                ' when logging began.
                DeviceLogCfg.LoggingStartTime = DeviceStatus.DeviceDateTime
                ShowData()
                CheckMakeProtokoll()
            Else
                CommunicationStatus = eStatus.Failed
                UpdateStatusText(DeviceStatus.LoggingEnabled, LNG("$251KommFehler"))
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Same chained write as start, but with LoggingEnabled False. It waits 1.5 s before re-reading
    ''' and logs user event 338.
    ''' </summary>
    Private Sub btStopLog_Click(sender As Object, e As EventArgs) Handles btStopLog.Click
        Try
            If Not CheckWriteProtection() Then Exit Sub
            GetData()
            DeviceLogCfg.LoggingEnabled = False

            Dim Result As AsciiProtocol.eCODE
            Result = Device.Write(DeviceLogCfg, -1)
            If Result = AsciiProtocol.eCODE.SUCCESS AndAlso DeviceAutoLogCfg IsNot Nothing Then
                Result = Device.Write(DeviceAutoLogCfg, -1)
            End If
            If Result = AsciiProtocol.eCODE.SUCCESS Then
                DeviceProps.MenuKeyOnlyMode = cbLockKey.Checked
                Result = Device.Write(DeviceProps, -1)
            End If
            If Result = AsciiProtocol.eCODE.SUCCESS Then
                Var.INI.WriteUserEvt(Now, 338, DeviceProps.Description & " " & DeviceMeasure.Serialnumber)
                Thread.Sleep(1500)
                Result = Device.Read(DeviceLogCfg)
                Result = Device.Read(DeviceStatus)
                ShowData()
                CheckMakeProtokoll()
            Else
                CommunicationStatus = eStatus.Failed
                UpdateStatusText(DeviceStatus.LoggingEnabled, LNG("$251KommFehler"))
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Same chained write without changing LoggingEnabled, so the value last read from the device
    ''' is written back. Logs the same event 337 as start.
    ''' </summary>
    Private Sub btWriteSettings_Click(sender As Object, e As EventArgs) Handles btWriteSettings.Click
        Try
            If Not CheckWriteProtection() Then Exit Sub
            GetData()
            Dim Result As AsciiProtocol.eCODE
            Result = Device.Write(DeviceLogCfg, -1)
            If Result = AsciiProtocol.eCODE.SUCCESS AndAlso DeviceAutoLogCfg IsNot Nothing Then
                Result = Device.Write(DeviceAutoLogCfg, -1)
            End If
            If Result = AsciiProtocol.eCODE.SUCCESS Then
                DeviceProps.MenuKeyOnlyMode = cbLockKey.Checked
                Result = Device.Write(DeviceProps, -1)
            End If
            If Result = AsciiProtocol.eCODE.SUCCESS Then
                Var.INI.WriteUserEvt(Now, 337, DeviceProps.Description & " " & DeviceMeasure.Serialnumber)
                Thread.Sleep(1500)
                Result = Device.Read(DeviceLogCfg)
                Result = Device.Read(DeviceStatus)
                ShowData()
                CheckMakeProtokoll()
            Else
                CommunicationStatus = eStatus.Failed
                UpdateStatusText(DeviceStatus.LoggingEnabled, LNG("$251KommFehler"))
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub btDownloadData_Click(sender As Object, e As EventArgs) Handles btDownloadData.Click
        Try
            ' Downloads are refused while logging is running.
            If DeviceStatus.LoggingEnabled Then
                MsgBox(LNG("$230StopLog"), MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                Exit Sub
            End If
            ' Here the on-screen check boxes decide, whereas btDelData_Click checks the values
            ' last read into DeviceAutoLogCfg.
            If DeviceAutoLogCfg IsNot Nothing AndAlso (cbAutoStart.Checked Or cbAutoStop.Checked) Then
                MsgBox(LNG("$252DisableAutoStartStop"), MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                Exit Sub
            End If
            SetupDownloadTime()
            Dim SaveFileDialog As New SaveFileDialog
            SaveFileDialog.AddExtension = True
            SaveFileDialog.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSaveLogFile
            ' The extension chosen here later picks the branch in both GenerateHeader and
            ' GenerateData: XLS for tab text, LOG for binary packets with checksums.
            If tsmTextFile.Checked Then
                SaveFileDialog.DefaultExt = "XLS"
                SaveFileDialog.Filter = LNG("$109LoggDatei") & " (*.XLS)|*.XLS"
            Else
                SaveFileDialog.DefaultExt = "LOG"
                SaveFileDialog.Filter = LNG("$110LoggDatei") & " (*.LOG)|*.LOG"
            End If
            If SaveFileDialog.ShowDialog() = DialogResult.OK Then
                DownloadFileName = SaveFileDialog.FileName
                ' The file name is passed in a field because DoWork and the completion handler
                ' both need it.
                DownloadWorker.RunWorkerAsync()
            End If
        Catch ex As Exception
            Event_Logg(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Refuses while logging runs or auto start/stop is enabled, asks for confirmation, then checks
    ''' the password and sends HL1DeviceClearLog. On success it logs event 348, waits 1.5 s and
    ''' re-reads config and status, so the size shown drops. No protocol is written for a delete.
    ''' </summary>
    Private Sub btDelData_Click(sender As Object, e As EventArgs) Handles btDelData.Click
        Try
            If DeviceStatus.LoggingEnabled Then
                MsgBox(LNG("$230StopLog"), MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                Exit Sub
            End If
            If DeviceAutoLogCfg IsNot Nothing AndAlso (DeviceAutoLogCfg.AutoStartEnable Or DeviceAutoLogCfg.AutoStopEnable) Then
                MsgBox(LNG("$252DisableAutoStartStop"), MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                Exit Sub
            End If
            If MsgBox(LNG("$112WirklichLöschen"), MsgBoxStyle.YesNo + MsgBoxStyle.Question) <> MsgBoxResult.Yes Then
                Exit Sub
            End If
            If Not CheckWriteProtection() Then Exit Sub
            Dim dev As New HL1.HL1DeviceClearLog
            Dim Result As AsciiProtocol.eCODE
            Result = Device.Write(dev, -1)
            If Result = AsciiProtocol.eCODE.SUCCESS Then
                Var.INI.WriteUserEvt(Now, 348, DeviceProps.Description & " " & DeviceMeasure.Serialnumber)
                Thread.Sleep(1500)
                Device.Read(DeviceLogCfg)
                Device.Read(DeviceStatus)
                ShowData()
            Else
                CommunicationStatus = eStatus.Failed
                UpdateStatusText(DeviceStatus.LoggingEnabled, LNG("$251KommFehler"))
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the worker thread, so enabling and disabling the form goes through BeginInvoke. The
    ''' progress handler is attached only for this read, and Finally removes it and re-enables the
    ''' form even after an exception.
    ''' </summary>
    Private Sub DownloadWorker_DoWork(sender As Object, e As DoWorkEventArgs) Handles DownloadWorker.DoWork
        Try
            ' Disable all Menu and buttons during suwnloading data
            Me.BeginInvoke(New MethodInvoker(
                Sub()
                    Me.Enabled = False
                End Sub))
            AddHandler Device.ReadLogDataProgress, AddressOf DownloadProgressUpdate
            DeviceLogFile = New HL1.HL1DeviceLogFile
            ' The return code of ReadLogFile becomes e.Result. DeviceLogFile keeps the entries for
            ' the completion handler.
            e.Result = Device.ReadLogFile(DeviceLogFile)
        Catch ex As Exception
            Event_Logg(ex)
            e.Result = AsciiProtocol.eCODE.EXCEPTION_ERROR
        Finally
            RemoveHandler Device.ReadLogDataProgress, AddressOf DownloadProgressUpdate
            Me.BeginInvoke(New MethodInvoker(
                Sub()
                    'Re-Enable all Menu and Buttons after downloading the data
                    Me.Enabled = True
                End Sub))
        End Try
    End Sub

    Private Sub DownloadWorker_completed(sender As Object, e As RunWorkerCompletedEventArgs) Handles DownloadWorker.RunWorkerCompleted
        Try
            ' The header must come first: it creates or overwrites the file, and for LOG files it
            ' also appends the header checksum. GenerateData then appends the entries.
            If CInt(e.Result) = AsciiProtocol.eCODE.SUCCESS Then
                lblDownloadTime.Text = "0s"
                ProgressBar1.Value = ProgressBar1.Maximum
                ' The unit type is parsed with Val. 0 selects the humidity+temperature layout and
                ' any other value selects temperature only.
                GenerateHeader(DownloadFileName, CInt(Val(IniFile.StrUnit(INI_Index).sUnitType)), DeviceMeasure, DeviceProps, DeviceLogCfg)
                GenerateData(DownloadFileName, (DeviceProps.UnitTemp = HL1.HL1DeviceProperties.eTempUnit.Fahrenheit), CInt(Val(IniFile.StrUnit(INI_Index).sUnitType)), DeviceLogFile)
                Dim frm As New frmViewData2
                frm.Show()
                frm.LoadFiles(New String() {DownloadFileName})
                Var.INI.WriteUserEvt(Now, 314, DeviceProps.Description & "/" & DeviceMeasure.Serialnumber & " " & DownloadFileName)
            Else
                MsgBox(LNG("$114Fehler beim Auslesen"), MsgBoxStyle.OkOnly, LNG("$113Logfile auslesen"))
                ' Resets the time label and the progress bar after a failed read.
                SetupDownloadTime()
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        Finally
            ' Releases the downloaded entries whether or not the file was written.
            DeviceLogFile = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Writes a text header made of bracketed section tags, the device description and info, one
    ''' block per channel with alarm limits ("-.-" when an alarm is off), a tab-separated column
    ''' header and the [#D] data marker. Type 0 writes humidity with alarm 1 as channel 1 and
    ''' temperature with alarm 2 as channel 2. Other types write only temperature, with alarm 2, as
    ''' channel 1.
    ''' </summary>
    Public Shared Sub GenerateHeader(fileName As String, ByVal azType As Integer, meas As HL1.HL1DeviceMeasurement, ByVal prop As HL1.HL1DeviceProperties, ByVal logCfg As HL1.HL1DeviceLogConfig)
        Try
            Dim szZeile As String = IO.Path.GetFileName(fileName)
            Dim fi As New System.IO.FileInfo(fileName)
            ' A file from an earlier download is read-only, because GenerateData sets that
            ' attribute. Clearing it lets the StreamWriter overwrite the file.
            If fi.Exists = True Then fi.Attributes = IO.FileAttributes.Normal
            Dim HdrFile As IO.StreamWriter = New System.IO.StreamWriter(fileName, False, Var.LogEncoding)
            HdrFile.WriteLine("[#I]" & LNG("$200Gerätebeschreibung"))
            HdrFile.WriteLine(prop.Description)
            HdrFile.WriteLine()
            HdrFile.WriteLine("[#S]" & LNG("$201Geräte Info"))
            HdrFile.WriteLine(LNG("$202Version") & " = " & meas.Version)
            HdrFile.WriteLine(LNG("$203Serienummmer") & " = " & meas.Serialnumber)
            HdrFile.WriteLine(LNG("$204Dateiname") & " = " & szZeile)
            HdrFile.WriteLine(LNG("$205Intervall") & " = " & TimeSpan.FromSeconds(logCfg.LoggingInterval).ToString)
            HdrFile.WriteLine()
            If azType = 0 Then
                HdrFile.WriteLine("[#1]")
                HdrFile.WriteLine(LNG("$206Feuchte") & " = " & meas.Probe(0).HumiUnit)
                If prop.Alarm1Enable Then
                    HdrFile.WriteLine(LNG("$207Alarm unten") & " = " & prop.Alarm1Low.ToString)
                    HdrFile.WriteLine(LNG("$208Alarm oben") & " = " & prop.Alarm1Hi.ToString)
                Else
                    HdrFile.WriteLine(LNG("$207Alarm unten") & " = -.-")
                    HdrFile.WriteLine(LNG("$208Alarn oben") & " = -.-")
                End If
                HdrFile.WriteLine()

                HdrFile.WriteLine("[#2]")
                HdrFile.WriteLine(LNG("$209Temperatur") & " = " & meas.Probe(0).TempUnit)
                If prop.Alarm2Enable Then
                    HdrFile.WriteLine(LNG("$207Alarm unten") & " = " & prop.Alarm2Low.ToString)
                    HdrFile.WriteLine(LNG("$208Alarn oben") & " = " & prop.Alarm2Hi.ToString)
                Else
                    HdrFile.WriteLine(LNG("$207Alarm unten") & " = -.-")
                    HdrFile.WriteLine(LNG("$208Alarn oben") & " = -.-")
                End If
                HdrFile.WriteLine()
            Else
                HdrFile.WriteLine("[#1]")
                HdrFile.WriteLine(LNG("$209Temperatur") & " = " & meas.Probe(0).TempUnit)
                If prop.Alarm2Enable Then
                    HdrFile.WriteLine(LNG("$207Alarm unten") & " = " & prop.Alarm2Low.ToString)
                    HdrFile.WriteLine(LNG("$208Alarn oben") & " = " & prop.Alarm2Hi.ToString)
                Else
                    HdrFile.WriteLine(LNG("$207Alarm unten") & " = -.-")
                    HdrFile.WriteLine(LNG("$208Alarn oben") & " = -.-")
                End If
                HdrFile.WriteLine()
            End If
            HdrFile.WriteLine("[#H]")
            ' The columns match what GenerateData writes per line. With the fallback texts, type 0
            ' gives Datum, Zeit, Feuchte and Temperatur separated by tabs.
            Dim ss As New System.Collections.Generic.List(Of String)
            ss.Add(LNG("$210Datum"))
            ss.Add(LNG("$211Zeit"))
            If azType = 0 Then
                ss.Add(LNG("$206Feuchte"))
            End If
            ss.Add(LNG("$209Temperatur"))
            HdrFile.WriteLine(String.Join(vbTab, ss.ToArray))
            HdrFile.WriteLine()
            HdrFile.WriteLine("[#D]")
            HdrFile.Close()
            ' Multimedial Logg File add an Checksum at the End of the file
            If szZeile.ToUpper.EndsWith("LOG") = True Then
                ' Add Checksum to Hdr file
                Dim fi2 As New System.IO.FileInfo(fileName)
                ' The whole header just written is read back so its checksum covers every byte of
                ' it.
                Dim FileLenght As Integer = CInt(fi2.Length)
                Dim LoggdataArray() As Byte
                Dim FileStream As New System.IO.FileStream(fileName, IO.FileMode.Open) ' Create new Binary File
                Dim BinFile As New System.IO.BinaryReader(FileStream, System.Text.Encoding.Default) ' Create BinaryReader
                LoggdataArray = BinFile.ReadBytes(FileLenght) ' Read Data from Binary File
                BinFile.Close()
                Dim LocalbCR As Int32 = Protocol.CRC16(LoggdataArray, FileLenght) ' Calculate Checksum within the File
                ' Three bytes are appended: a zero byte, then the CRC low byte, then the high
                ' byte. For a CRC of 4660, 4660 Mod 256 = 52 and 4660 \ 256 = 18, so 00 34 12
                ' (hex) is appended.
                Dim HexCrC(2) As Byte
                HexCrC(0) = CByte(0)
                HexCrC(1) = CByte(LocalbCR Mod 256)
                HexCrC(2) = CByte(LocalbCR \ 256)
                Dim FileStream2 As New System.IO.FileStream(fileName, IO.FileMode.Append) ' Create new Binary File
                Dim BinFile2 As New System.IO.BinaryWriter(FileStream2) ' Create Binary Writer
                BinFile2.Write(HexCrC) ' write Checksum to the file
                BinFile2.Close()
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub


    ''' <summary>
    ''' Appends the downloaded entries in the format chosen by the file extension. A name ending in
    ''' neither XLS nor LOG gets no data but is still made read-only.
    ''' </summary>
    Public Shared Sub GenerateData(FileName As String, IsFarenheit As Boolean, ByVal azType As Integer, logFile As HL1.HL1DeviceLogFile)
        Try
            If FileName.ToUpper.EndsWith("XLS") Then
                Dim sw As IO.StreamWriter = System.IO.File.AppendText(FileName)
                For Each LoggEntry As HL1.HL1DeviceLogFile.LogFileEntry In logFile.Entries
                    Dim sLogData As String
                    ' Each XLS line holds short date, long time, humidity with one decimal (type 0
                    ' only) and temperature with two decimals, separated by tabs. A NaN value is
                    ' written as "--.-".
                    sLogData = Format(LoggEntry.TimeStamp, "Short Date")
                    sLogData &= vbTab
                    sLogData &= Format(LoggEntry.TimeStamp, "Long Time")
                    sLogData &= vbTab
                    If azType = 0 Then
                        If Single.IsNaN(LoggEntry.Humidity) Then
                            sLogData &= "--.-"
                        Else
                            sLogData &= Format(LoggEntry.Humidity, "0.0")
                        End If
                        sLogData &= vbTab
                    End If
                    If Single.IsNaN(LoggEntry.Temperature) Then
                        sLogData &= "--.-"
                    Else
                        If IsFarenheit = False Then
                            sLogData &= Format(LoggEntry.Temperature, "0.00")
                        End If
                        If IsFarenheit = True Then
                            ' Converts Celsius values to Fahrenheit: 25 °C gives 25*1.8+32 =
                            ' 77.00.
                            sLogData &= Format(LoggEntry.Temperature * 1.8 + 32, "0.00")
                        End If
                    End If
                    sw.WriteLine(sLogData)
                Next
                sw.Flush()
                sw.Close()
            ElseIf FileName.ToUpper.EndsWith("LOG") Then
                Dim FileStream As New System.IO.FileStream(FileName, IO.FileMode.Append)
                Dim BinFile As New System.IO.BinaryWriter(FileStream, System.Text.Encoding.Default)
                ' Each entry becomes a 21-byte packet, indices 0 to 20.
                Dim MultiMediaPacket(20) As Byte 'Logg data
                For Each LoggEntry As HL1.HL1DeviceLogFile.LogFileEntry In logFile.Entries
                    ' A fresh zeroed array for each entry, so flag bytes from the previous entry
                    ' never carry over.
                    ReDim MultiMediaPacket(20)
                    ' Logg data
                    Array.Copy(BitConverter.GetBytes(DateDiff(DateInterval.Second, New DateTime(2000, 1, 1) _
                    , LoggEntry.TimeStamp, FirstDayOfWeek.Sunday, FirstWeekOfYear.Jan1) \ 5), MultiMediaPacket, 4)
                    ' 4 Byte Humadity
                    Array.Copy(BitConverter.GetBytes(LoggEntry.Humidity), 0, MultiMediaPacket, 4, 4)
                    ' Byte 16 is set to 3 when humidity is NaN. For temperature-only units this
                    ' byte is overwritten below.
                    If Single.IsNaN(LoggEntry.Humidity) Then MultiMediaPacket(16) = 3
                    ' 4 Byte Temperatur
                    Array.Copy(BitConverter.GetBytes(LoggEntry.Temperature), 0, MultiMediaPacket, 8, 4)
                    ' Type 0 keeps humidity in bytes 4-7 and temperature in bytes 8-11, with byte
                    ' 17 set to 3 for a NaN temperature. Other types copy temperature into bytes
                    ' 4-7 as well, put its NaN flag in byte 16 and set byte 17 to 3.
                    If azType = 0 Then
                        MultiMediaPacket(17) = 0
                        If Single.IsNaN(LoggEntry.Temperature) Then MultiMediaPacket(17) = 3
                    Else
                        Array.Copy(MultiMediaPacket, 8, MultiMediaPacket, 4, 4)
                        MultiMediaPacket(16) = 0
                        If Single.IsNaN(LoggEntry.Temperature) Then MultiMediaPacket(16) = 3
                        MultiMediaPacket(17) = 3
                    End If
                    ' Byte 18 is always 3. The CRC covers bytes 0-18 and is stored low byte first
                    ' in bytes 19-20, the same order as the header checksum.
                    MultiMediaPacket(18) = 3
                    Dim CRC16 As Integer = Protocol.CRC16(MultiMediaPacket, 19)
                    MultiMediaPacket(19) = CByte(CRC16 Mod 256)
                    MultiMediaPacket(20) = CByte(CRC16 \ 256)
                    BinFile.Write(MultiMediaPacket) ' write Datapacket to the file
                Next
                BinFile.Flush()
                BinFile.Close()
            End If
            Dim fi As New System.IO.FileInfo(FileName)
            ' The finished file is made read-only. GenerateHeader clears the attribute again
            ' before a later overwrite.
            fi.Attributes = IO.FileAttributes.ReadOnly
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub dtpInterval_ValueChanged(sender As Object, e As EventArgs) Handles dtpInterval.ValueChanged
        Try
            Dim date1 As DateTime = dtpInterval.Value
            ' Keeps the interval at 30 s or more: 00:00:12 is moved up by 18 s to 00:00:30.
            ' Setting Value raises the event again, but 30 seconds passes the test, so there is no
            ' loop.
            If date1.Minute = 0 And date1.Hour = 0 And date1.Second < 30 Then dtpInterval.Value = date1.AddSeconds(30 - date1.Second)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub SetupDownloadTime()
        Try
            ' Berechne Download Zeit in Sekunden
            DownloadTime = CInt(Math.Ceiling(DeviceLogCfg.LoggingSize * 0.005)) ' 5ms pro Byte
            lblDownloadTime.Text = Format(DownloadTime, "0") & "s"
            ' Value is reset to 0 before Maximum changes, so it can never lie above a smaller new
            ' maximum, which ProgressBar rejects with an exception.
            ProgressBar1.Value = 0
            ProgressBar1.Maximum = DeviceLogCfg.LoggingSize ' AZHL Number of Bytes
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Acts only when at least one of the two protocol settings is on. bNewUnitProcollOpen shows
    ''' the generated file. When bNewUnitProcoll is off, the file is deleted after one second, with
    ''' its read-only attribute cleared first so Delete succeeds.
    ''' </summary>
    Private Sub CheckMakeProtokoll()
        Try
            If IniFile.StrHW4Set.bNewUnitProcollOpen = True Or IniFile.StrHW4Set.bNewUnitProcoll = True Then
                Dim ProtokollFile As String = GenerateProtocoll()
                If IniFile.StrHW4Set.bNewUnitProcollOpen = True Then
                    Dim frm As New frmShowTextFile(ProtokollFile)
                    frm.Show()
                    ' Das Erzeugte Textfenster immer oberhalb anzeigen
                    frm.Owner = frmMain.GetMainRef()
                End If
                If IniFile.StrHW4Set.bNewUnitProcoll = False Then
                    Thread.Sleep(1000)
                    Dim fi As New IO.FileInfo(ProtokollFile)
                    If fi.Exists = True Then fi.Attributes = IO.FileAttributes.Normal
                    System.IO.File.Delete(ProtokollFile)
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Writes a text protocol of the device, the current settings, the user and the license, then
    ''' has a checksum added and makes the file read-only. It returns the path, or "" on any error.
    ''' The name is serial_PROG_n plus .doc or .txt, where n is the first free index from 0: if _0
    ''' and _1 exist, _2 is used.
    ''' </summary>
    Private Function GenerateProtocoll() As String
        Try
            Dim DateFile As String
            Dim ProtokollFile As String
            ProtokollFile = DeviceMeasure.Serialnumber & "_PROG"
            Dim Datentype As String = ""
            If IniFile.StrHW4Set.sNewProtocoOpenWith = "DOC" Then
                Datentype = ".doc"
            Else
                Datentype = ".txt"
            End If
            Dim WirkPath As String = IniFile.StrHW4Set.sDefaultPathProtokollFile & "\"
            DateFile = ""
            For iCout As Integer = 0 To 99999
                Dim Index As String
                ' Str puts a leading space before non-negative numbers, and Trim removes it.
                Index = Str(iCout).Trim
                DateFile = WirkPath & ProtokollFile & "_" & Index & Datentype
                If System.IO.File.Exists(DateFile) = False Then
                    Exit For
                End If
            Next iCout
            Using sw As IO.StreamWriter = New System.IO.StreamWriter(DateFile, False, System.Text.Encoding.Default)
                sw.WriteLine(LNG("$190Programmierprotokoll"))
                sw.WriteLine("__________________________________________________")
                sw.WriteLine(LNG("$191Datum und Zeit"))
                sw.WriteLine(LNG("$192Datum") & " : " & Format(Now, "Long date"))
                sw.WriteLine(LNG("$193Zeit") & " : " & Format(Now, "Long time"))
                sw.WriteLine("__________________________________________________")
                sw.WriteLine(LNG("$220SystemInfo"))
                ' A unit type of 0 is reported as HL1 and any other value as TL1.
                sw.WriteLine(LNG("$221Gerät") & " : " & IIf(Val(IniFile.StrUnit(INI_Index).sUnitType) = 0, "HL1", "TL1"))
                sw.WriteLine(LNG("$222Version") & " : " & DeviceMeasure.Version)
                sw.WriteLine(LNG("$223Serienummer") & " : " & DeviceMeasure.Serialnumber)
                If DeviceProps.DeviceProtectionEnabled = False Then
                    sw.WriteLine(LNG("$226Schutz") & " : " & LNG("$227Aus"))
                End If
                If DeviceProps.DeviceProtectionEnabled = True Then
                    sw.WriteLine(LNG("$226Schutz") & " : " & LNG("$228Ein"))
                End If
                sw.WriteLine("__________________________________________________")
                sw.WriteLine(LNG("$229Einstellungen"))
                sw.WriteLine(LNG("$041Status") & " : " & lblStatusData.Text)
                ' Mode, interval and status come from the controls, so the protocol shows what the
                ' form displays. With no mode selected, index -1 throws and the function returns
                ' "".
                sw.WriteLine(LNG("$042Modus") & " : " & cbMode.Items(cbMode.SelectedIndex).ToString)
                sw.WriteLine(LNG("$043Intervall") & " : " & dtpInterval.Text)
                If DeviceAutoLogCfg IsNot Nothing Then
                    If DeviceAutoLogCfg.AutoStartEnable Then sw.WriteLine(LNG("$240Autostart") & " : " &
                                                    DeviceAutoLogCfg.AutoStartTime.ToShortDateString &
                                                    " " & DeviceAutoLogCfg.AutoStartTime.ToLongTimeString)
                    If DeviceAutoLogCfg.AutoStopEnable Then sw.WriteLine(LNG("$241Autostop") & " : " &
                                                   DeviceAutoLogCfg.AutoStopTime.ToShortDateString &
                                                   " " & DeviceAutoLogCfg.AutoStopTime.ToLongTimeString)
                End If
                sw.WriteLine(LNG("$250KeyLock") & " : " & If(DeviceProps.MenuKeyOnlyMode, LNG("$228Ein"), LNG("$227Aus")))
                sw.WriteLine("__________________________________________________")
                sw.WriteLine(LNG("$194User") & ": " & Var.sMeName)
                sw.WriteLine(LNG("$195Beschreibung") & ": " & Var.sMeDescript)
                sw.WriteLine("")
                sw.WriteLine(LNG("$196HW4Version") & ": " & Var.GetHW4Version())
                sw.WriteLine(LNG("$197HW4ID") & ": " & Format(IniFile.StrLiscense.ByLiscenseID, "00") & " " & Format(IniFile.StrLiscense.lLiscenseSNR, "00000000"))
                If IniFile.StrHW4Set.bUserControl Then
                    sw.WriteLine("__________________________________________________")
                    sw.WriteLine(LNG("$198DateiBenutzerüberwachung"))
                    sw.WriteLine(IniFile.StrHW4Set.sDefaultPathSEventUserFile & _
                        "\HW4USER_" & Format(Now.Year, "0000") & ".evt")
                End If
                sw.WriteLine("__________________________________________________")
                sw.WriteLine(LNG("$199Signatur"))
                sw.Close()
            End Using
            ' AddChkSum works on the closed file. Its returned text is logged as event 266 after
            ' the read-only attribute is set.
            Dim ChkSum As String = Var.INI.AddChkSum(DateFile, False)
            Dim fi As New IO.FileInfo(DateFile)
            If fi.Exists = True Then fi.Attributes = IO.FileAttributes.ReadOnly
            Var.INI.WriteUserEvt(Now, 264, DateFile) ' "File: {0}  created"
            Var.INI.WriteUserEvt(Now, 266, ChkSum) 'CheckSum : {0}
            Return DateFile
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Raised by the download on the worker thread and re-posted to the UI thread through
    ''' BeginInvoke. The remaining time is DownloadTime*(1-ReadCount/MaxCount): 20 s with 500 of
    ''' 2000 bytes read shows 15s.
    ''' </summary>
    Private Sub DownloadProgressUpdate(ReadCount As Integer, MaxCount As Integer)
        Try
            If InvokeRequired Then
                BeginInvoke(New MethodInvoker(Sub() DownloadProgressUpdate(ReadCount, MaxCount)))
            Else
                lblDownloadTime.Text = Format(DownloadTime - (DownloadTime * (ReadCount / MaxCount)), "0") & "s"
                ' Maximum is LoggingSize from the config. A count above it is not applied, because
                ' Value may not exceed Maximum.
                If ReadCount <= ProgressBar1.Maximum Then
                    ProgressBar1.Value = ReadCount
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a two-line status. The first line is "Aufzeichnen: aktiviert/stoppt", or an empty
    ''' line when logActive is Nothing. The second line is "Status: " followed by the text. The IDs
    ''' $102 and $101 are the same keys as the Aktiv and Gestoppt labels, so only the fallback texts
    ''' differ.
    ''' </summary>
    Private Sub UpdateStatusText(logActive As Nullable(Of Boolean), statusText As String)
        Dim MsgString = Environment.NewLine
        If logActive.HasValue Then
            MsgString = String.Format("{0}: {1}", LNG("$040Aufzeichnen"), If(logActive.Value, LNG("$102aktiviert"), LNG("$101stoppt")))
        End If

        tsslStatus.Text = String.Format("{0}{1}{2}: {3}", MsgString, Environment.NewLine, LNG("$041Status"), statusText)
    End Sub

    ''' <summary>
    ''' Runs on a thread-pool thread. It reads status, then config. The UI refresh is posted through
    ''' BeginInvoke only when both reads succeed, so a failed poll leaves the display unchanged.
    ''' </summary>
    Private Sub UpdateTimer_Tick(ByVal state As Object)
        Try
            ' Read Devicestatus asynchron
            Dim Response As AsciiProtocol.eCODE
            Response = Device.Read(DeviceStatus)
            If Response = AsciiProtocol.eCODE.SUCCESS Then Response = Device.Read(DeviceLogCfg)
            If Response = AsciiProtocol.eCODE.SUCCESS Then BeginInvoke(New MethodInvoker(AddressOf UpdateStatus))
        Catch ex As Exception
            Event_Logg(ex)
        Finally
            Try
                ' Re-armed for one more call even after an error. The empty Catch ends the
                ' callback quietly once FormClosing has disposed or cleared the timer.
                UpdateStatusTimer.Change(5 * 1000, -1)
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes only the state parts of ShowData: status, buttons, size, start time and download
    ''' display. Mode, interval, key lock and auto controls are left alone, so edits in progress
    ''' survive the five-second polls.
    ''' </summary>
    Private Sub UpdateStatus()
        Try

            If DeviceStatus.LoggingEnabled Then
                lblStatusData.Text = LNG("$102Aktiv")
                btStartLog.Enabled = False
                btWriteSettings.Enabled = False
                btStopLog.Enabled = Var.meRight(Var.eUserRights.WriteToDevice)
                lblStartTime.Visible = True
                lblStartTimeTitle.Visible = True
            Else
                lblStatusData.Text = LNG("$101Gestoppt")
                btStartLog.Enabled = Var.meRight(Var.eUserRights.WriteToDevice)
                btWriteSettings.Enabled = Var.meRight(Var.eUserRights.WriteToDevice)
                btStopLog.Enabled = False
                lblStartTime.Visible = False
                lblStartTimeTitle.Visible = False
            End If
            lblFileSize.Text = Format(DeviceLogCfg.LoggingSize, "0")
            lblFileSize2.Text = Format(DeviceLogCfg.LoggingSize, "0")

            SetupDownloadTime()

            If DeviceStatus.LoggingEnabled = False Then
                lblStartTime.Text = "--"
            Else
                lblStartTime.Text = String.Format("{0} {1}", DeviceLogCfg.LoggingStartTime.ToShortDateString, DeviceLogCfg.LoggingStartTime.ToShortTimeString)
            End If
            If DeviceLogCfg.LoggingSize = 0 Then
                btDownloadData.Enabled = False
                Label5.Visible = False
                Label6.Visible = False
                lblDownloadTime.Visible = False
                ProgressBar1.Visible = False
                btDelData.Enabled = False
            Else
                Label5.Visible = True
                Label6.Visible = True
                btDownloadData.Enabled = Var.meRight(Var.eUserRights.DownloadData)
                lblDownloadTime.Visible = True
                ProgressBar1.Visible = True
                btDelData.Enabled = Var.meRight(Var.eUserRights.DeleteLoggFiles)
            End If
            UpdateStatusText(DeviceStatus.LoggingEnabled, LNG("$006OK"))
        Catch ex As Exception
            Event_Logg(ex)
        End Try
    End Sub

    Private Sub cbAutoStart_CheckedChanged(sender As Object, e As EventArgs) Handles cbAutoStart.CheckedChanged
        ' A cleared check box hides its pickers. GetData still reads their values into the auto
        ' block.
        dtAutoStartDate.Visible = cbAutoStart.Checked
        dtAutoStartTime.Visible = cbAutoStart.Checked
    End Sub

    Private Sub cbAutoStop_CheckedChanged(sender As Object, e As EventArgs) Handles cbAutoStop.CheckedChanged
        dtAutoStopDate.Visible = cbAutoStop.Checked
        dtAutoStopTime.Visible = cbAutoStop.Checked
    End Sub

    Private Sub dtAutoStartDate_ValueChanged(sender As Object, e As EventArgs)
        ' Moving the start date past the stop date pulls the stop date along. That assignment
        ' raises the stop handler, which then finds no conflict.
        If dtAutoStopDate.Value.Date < dtAutoStartDate.Value.Date Then
            dtAutoStopDate.Value = dtAutoStartDate.Value.Date
        End If
    End Sub

    ''' <summary>
    ''' A stop date before the start date shows a warning and puts back the backup. The handler is
    ''' detached during the restore so that assignment does not run this check again.
    ''' </summary>
    Private Sub dtAutoStopDate_ValueChanged(sender As Object, e As EventArgs)
        If dtAutoStopDate.Value.Date < dtAutoStartDate.Value.Date Then
            MsgBox(LNG("$253Falsches Datum"), MsgBoxStyle.DefaultButton1 + MsgBoxStyle.Exclamation)
            RemoveHandler dtAutoStopDate.ValueChanged, AddressOf dtAutoStopDate_ValueChanged
            dtAutoStopDate.Value = AutoStopDate_Backup
            AddHandler dtAutoStopDate.ValueChanged, AddressOf dtAutoStopDate_ValueChanged
        Else
            AutoStopDate_Backup = dtAutoStartDate.Value
        End If
    End Sub
End Class
