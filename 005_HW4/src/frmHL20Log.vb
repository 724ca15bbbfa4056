' Shows and changes the internal logging settings of an HL20 device, and downloads its recorded
' log into a text (XLS) or binary (LOG) file. Construction configures the HL20 connection from the
' unit's IniFile entry and starts ThreadWorker, which reads five data blocks in the background.
' Load pumps messages until that read finishes, and the completion handler then calls ShowData to
' fill the controls. The start, stop and write-settings buttons build LoggSettings from the
' controls with GetData, write it, read it back, redisplay it and may produce a programming
' protocol file. A download runs DownloadWorker while DownloadTimer polls Device.ReceiveCount for
' progress; GenerateHeader and then GenerateData write the file, which is opened in a viewer.
Imports System.IO
Imports IxlaVia
Imports HW4.Protocol

Public Class frmHL20Log : Inherits MyBaseForm

    ''' <summary>
    ''' Shared by both background workers and the UI thread. Every read and write goes through this
    ''' one object, and ShowData only displays what the last reads left in its members.
    ''' </summary>
    Private WithEvents Device As HL20
    Private WithEvents ThreadWorker As New System.ComponentModel.BackgroundWorker
    Private WithEvents DownloadWorker As New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Set once the write-protection password has been accepted, and stays True for the life of the
    ''' form so later writes don't prompt again.
    ''' </summary>
    Private PasswordEntered As Boolean = False
    Private OfflineMode As Boolean
    ''' <summary>
    ''' Index into IniFile.StrUnit that selects the unit whose connection settings this form uses.
    ''' </summary>
    Private INI_Index As Integer
    ''' <summary>
    ''' Replaced by a new instance on each download. Because the field is WithEvents, assigning it
    ''' attaches TimerTick to the new timer.
    ''' </summary>
    Private WithEvents DownloadTimer As System.Windows.Forms.Timer
    ''' <summary>
    ''' Estimated download duration in whole seconds, derived from the log size in
    ''' SetupDownloadTime.
    ''' </summary>
    Private DownloadTime As Integer
    ''' <summary>
    ''' Path picked in the save dialog, kept so the download completion handler writes and opens the
    ''' same file.
    ''' </summary>
    Private DownloadFileName As String

#Region " Platform "
    ''' <summary>
    ''' Takes the unit index from StrTrv_.iMem; otherwise the setup matches the indexed constructor
    ''' below.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Try
            INI_Index = StrTrv_.iMem
            ' InProgress is set before the read starts; the completion handler later replaces it
            ' with Success or Failed.
            CommunicationStatus = eStatus.InProgress
            Device = New HL20(IniFile.StrUnit(INI_Index).sUnitID) 'Gerät connecten / DeviceObj erstellen
            ' Unit ID "F" keeps the device on a direct port. Any other ID routes communication
            ' through the HCC with the unit's baudrate and the selected probe number, and ID "K"
            ' then switches from HCC to HygroLog.
            If IniFile.StrUnit(INI_Index).sUnitID <> "F" Then
                'Am nicht ComPort, befinden wir uns auf dem HCC
                Device.CommViaHCC = True
                Device.DeviceBaudrate = IniFile.StrUnit(INI_Index).sUnitBaudrate
                Device.HCCProbeNumber = SelectedProbeNumber
                If IniFile.StrUnit(INI_Index).sUnitID = "K" Then
                    Device.CommViaHCC = False
                    Device.CommViaHygroLog = True
                End If
            End If

            ' The read starts before the controls are created. DoWork touches only Device, and the
            ' results reach the controls through the completion handler.
            ThreadWorker.RunWorkerAsync()

            ' Dieser Aufruf ist für den Designer erforderlich.
            InitializeComponent()
            'Add initialisations here.
            InitForm()
            Call InitLanguage(Me)
            ' btWriteSettings has no Handles clause, so its click handler is attached here; both
            ' constructors must keep this line or the button does nothing.
            AddHandler btWriteSettings.Click, AddressOf btWriteSettings_Click
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Same setup as the parameterless constructor, but the caller passes in the unit index.
    ''' </summary>
    Public Sub New(ByVal index As Integer)
        MyBase.New()

        Try
            INI_Index = index
            CommunicationStatus = eStatus.InProgress
            Device = New HL20(IniFile.StrUnit(INI_Index).sUnitID) 'Gerät connecten / DeviceObj erstellen
            If IniFile.StrUnit(INI_Index).sUnitID <> "F" Then
                'Am nicht ComPort, befinden wir uns auf dem HCC
                Device.CommViaHCC = True
                Device.DeviceBaudrate = IniFile.StrUnit(INI_Index).sUnitBaudrate
                Device.HCCProbeNumber = SelectedProbeNumber
                If IniFile.StrUnit(INI_Index).sUnitID = "K" Then
                    Device.CommViaHCC = False
                    Device.CommViaHygroLog = True
                End If
            End If

            ThreadWorker.RunWorkerAsync()

            ' Dieser Aufruf ist für den Designer erforderlich.
            InitializeComponent()
            'Add initialisations here.
            InitForm()
            Call InitLanguage(Me)
            AddHandler btWriteSettings.Click, AddressOf btWriteSettings_Click
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Restarts the initial five-block read, and the completion handler then sets the status and
    ''' redisplays. RunWorkerAsync throws if ThreadWorker is still busy.
    ''' </summary>
    Public Overrides Sub DoRetry()
        CommunicationStatus = eStatus.InProgress
        ThreadWorker.RunWorkerAsync()
    End Sub

#End Region

#Region " Main Code "
    ''' <summary>
    ''' Copies the unit address and port from the IniFile entry into the device object. An empty
    ''' unit interface address means the device is reached as a slave through the master's
    ''' interface, so the type and address come from the master fields. Otherwise the unit's own
    ''' interface is used. An interface value that matches none of RS232, USB or LAN leaves PortType
    ''' as it was.
    ''' </summary>
    Public Shared Sub SetRoPcbPortSettings(ByVal IniIndex As Integer, ByVal DeviceRef As HL20)
        'Pointer direktes DeviceObj --> DeviceRef
        Try
            DeviceRef.Address = IniFile.StrUnit(IniIndex).byUnitAddress 'Wenn wir am Masterlog sind ist die M- Adresse A und nicht Ma
            If IniFile.StrUnit(IniIndex).sUnitInterfaceAdr = "" Then
                DeviceRef.Slave = True
                'InterfaceTyp bestimmen
                If IniFile.StrUnit(IniIndex).iMasterInterface = eInterface.RS232 Then DeviceRef.PortType = IxlaVia.Communication.ePortType.COM
                If IniFile.StrUnit(IniIndex).iMasterInterface = eInterface.USB Then DeviceRef.PortType = IxlaVia.Communication.ePortType.USB
                If IniFile.StrUnit(IniIndex).iMasterInterface = eInterface.LAN Then DeviceRef.PortType = IxlaVia.Communication.ePortType.TCP
                DeviceRef.PortAddress = IniFile.StrUnit(IniIndex).sMasterInterfaceAdr
            Else
                DeviceRef.Slave = False
                'InterfaceTyp bestimmen
                If IniFile.StrUnit(IniIndex).iUnitInterface = eInterface.RS232 Then DeviceRef.PortType = IxlaVia.Communication.ePortType.COM
                If IniFile.StrUnit(IniIndex).iUnitInterface = eInterface.USB Then DeviceRef.PortType = IxlaVia.Communication.ePortType.USB
                If IniFile.StrUnit(IniIndex).iUnitInterface = eInterface.LAN Then DeviceRef.PortType = IxlaVia.Communication.ePortType.TCP
                DeviceRef.PortAddress = IniFile.StrUnit(IniIndex).sUnitInterfaceAdr
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on a worker thread, so it must not touch controls. It only fills Device members, which
    ''' ShowData displays later.
    ''' </summary>
    Private Sub backgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ThreadWorker.DoWork
        Try
            SetRoPcbPortSettings(INI_Index, Device) 'Alle Defaultsettings setzen (Interface, Baudrate, Address etc)
            'Daten von Geräte auslesen

            Dim ret As AsciiProtocol.eCODE
            ' Count holds consecutive failures and resets after every success, so three failures
            ' in a row on any one block end the whole loop.
            Dim Count As Integer = 0
            ' The five blocks are read in a fixed order, and a failure decrements n so that Next
            ' repeats the same block. Example: MFG fails twice and then succeeds, so Count goes 1,
            ' 2, 0 and reading continues with LoggSettings; a third failure would end the loop
            ' with ret holding the failure code.
            For n As Integer = 0 To 4
                Select Case n
                    Case 0 : ret = Device.Read(Device.MFG)
                    Case 1 : ret = Device.Read(Device.LoggSettings)
                    Case 2 : ret = Device.Read(Device.StatusInfo)
                    Case 3 : ret = Device.Read(Device.FDAInfo)
                    Case 4 : ret = Device.Read(Device.Measure)
                End Select

                'Auswertung
                If ret = AsciiProtocol.eCODE.SUCCESS Then
                    ' A short pause after each success spaces out the requests.
                    System.Threading.Thread.Sleep(20)
                    Count = 0
                Else
                    System.Threading.Thread.Sleep(200) 'HCC werden voellig ueberlastet
                    ' For unit ID "K", a failed first block waits 1.8 s in total before the retry.
                    If IniFile.StrUnit(INI_Index).sUnitID = "K" And n = 0 Then
                        System.Threading.Thread.Sleep(1600)
                    End If
                    Count += 1
                    n -= 1
                End If
                If Count = 3 Then Exit For '3 mal periodisch probieren
            Next
            ' ret is the last result: SUCCESS only if all five blocks were read, otherwise the
            ' code of the block that failed three times.
            e.Result = ret
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            e.Result = AsciiProtocol.eCODE.EXCEPTION_ERROR
        End Try
    End Sub

    ''' <summary>
    ''' Runs after DoWork. Only full success shows data; any other code, including EXCEPTION_ERROR,
    ''' marks the status as failed and shows a read error.
    ''' </summary>
    Private Sub backgroundWorker1_completed(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ThreadWorker.RunWorkerCompleted
        Try
            If e.Result = AsciiProtocol.eCODE.SUCCESS Then
                CommunicationStatus = eStatus.Success
                ShowData()
            Else
                CommunicationStatus = eStatus.Failed
                UpdateStatusText(Nothing, LNG("$100Lesefehler"))
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the controls from Device's current members without any device access, so it also
    ''' redisplays stale data after a failed read. Callers that need fresh values re-read first.
    ''' </summary>
    Private Sub ShowData()
        Try
            'Gerät=Disconnect --> Lesefehler, gewisse Daten werden zwar noch angezeigt, aber nicht mehr aktuell!

            'Status
            UpdateStatusText((Device.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.Started) Or (Device.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.StartedAndOverflow), LNG("$006OK"))

            ' Devices without internal logging get the "not available" panel, with navigation,
            ' extras and the file menu disabled; the rest of the display is skipped.
            If Device.MFG.LoggingInternal = False Then
                pnlNotAvailable.Visible = True
                pnlNotAvailable.BringToFront()
                TreeView1.Enabled = False
                tsmExtras.Visible = False
                OeffnenToolStripMenuItem.Enabled = False
                SpeichernToolStripMenuItem.Enabled = False
                Exit Sub
            End If

            ' The stopped states enable the start and write-settings buttons only for users with
            ' write rights, and disable stop.
            If Device.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.Stopped Or Device.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.StoppedAndOverflow Then
                lblStatusData.Text = LNG("$101Gestoppt")
                If meRight(eUserRights.WriteToDevice) Then btStartRecord.Enabled = True
                If meRight(eUserRights.WriteToDevice) Then btWriteSettings.Enabled = True
                btStopRecord.Enabled = False
            End If
            ' The running states enable only stop, so settings cannot be written while logging. A
            ' status that matches neither pair leaves the buttons as they were.
            If Device.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.Started Or _
              Device.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.StartedAndOverflow Then
                lblStatusData.Text = LNG("$102Aktiv")
                btStartRecord.Enabled = False
                If meRight(eUserRights.WriteToDevice) Then btStopRecord.Enabled = True
                btWriteSettings.Enabled = False
            End If

            'Mode
            If Device.LoggSettings.Mode = HygroClip.DeviceLogSettings.eLogMode.Off Then Device.LoggSettings.Mode = HygroClip.DeviceLogSettings.eLogMode.StartStop
            ' Off has no combo entry, so it is replaced by Start-Stop first. Entry 0 is Start-Stop
            ' and entry 1 is endless, hence the index Mode - 1, which GetData reverses with
            ' SelectedIndex + 1.
            cbMode.Items.Clear()
            cbMode.Items.Add(LNG("$103Start-Stop"))
            cbMode.Items.Add(LNG("$104Endlos"))
            cbMode.SelectedIndex = Device.LoggSettings.Mode - 1

            ' A zero interval is replaced by one minute. The picker shows the interval as a time
            ' of day on 1 Jan 2000, so 90 s appears as 00:01:30.
            If Device.LoggSettings.Intervall = TimeSpan.FromSeconds(0) Then Device.LoggSettings.Intervall = TimeSpan.FromMinutes(1)
            dtpInterval.Value = New Date(2000, 1, 1).Add(Device.LoggSettings.Intervall)
            lblInterval.Text = Device.LoggSettings.Intervall.ToString

            'Dateigrösse
            lblFileSize.Text = Format(Device.LoggSettings.Size, "0")
            lblFileSize2.Text = Format(Device.LoggSettings.Size, "0")

            'Setup Download Time
            SetupDownloadTime()

            'Totaltime
            Dim TotalTime As TimeSpan = TimeSpan.FromSeconds((Device.LoggSettings.Size - 1) * Device.LoggSettings.Intervall.TotalSeconds)
            ' TotalTime spans Size - 1 intervals because the first entry lies at StartTime. For
            ' example, Size 100 at 60 s gives 99 × 60 = 5940 s, so the last entry is 1:39:00 after
            ' the first. The start time shows "--" only for an empty log whose status is exactly
            ' Stopped.
            If Device.LoggSettings.Size = 0 And Device.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.Stopped Then
                lblStartTime.Text = "--"
            Else
                lblStartTime.Text = Device.LoggSettings.StartTime.ToShortDateString & " " & Device.LoggSettings.StartTime.ToShortTimeString
            End If
            lblFirstEntry.Text = Device.LoggSettings.StartTime.ToString
            lblLastEntry.Text = Device.LoggSettings.StartTime.Add(TotalTime).ToString

            'Daten FDA Info
            If Device.FDAInfo.RecordingDate = #1/1/2000# Then
                ' A RecordingDate of 1 Jan 2000 is treated as "no FDA recording" and shown as not
                ' available.
                lblFdaDate.Text = LNG("$260nv")
            Else
                lblFdaDate.Text = Device.FDAInfo.RecordingDate.ToShortDateString & " " & Device.FDAInfo.RecordingDate.ToShortTimeString
            End If
            ' The recording ID is zero-padded to eight digits, so 42 becomes 00000042.
            lblFdaID.Text = Format(Device.FDAInfo.RecordingID, "00000000")

            ' An empty log hides the entry times and the download progress and disables download,
            ' because there is nothing to read.
            If Device.LoggSettings.Size = 0 Then
                lblInterval.Visible = False
                lblFirstEntry.Visible = False
                lblLastEntry.Visible = False
                btDownloadData.Enabled = False
                Label5.Visible = False
                Label6.Visible = False
                lblDownloadTime.Visible = False
                ProgressBar1.Visible = False
            Else
                lblInterval.Visible = True
                lblFirstEntry.Visible = True
                lblLastEntry.Visible = True
                btDownloadData.Enabled = True
                Label5.Visible = True
                Label6.Visible = True
                lblDownloadTime.Visible = True
                ProgressBar1.Visible = True
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Blocks in a DoEvents loop until the initial read finishes, so the form appears with data.
    ''' DoEvents lets the worker's completion handler run in the meantime.
    ''' </summary>
    Private Sub frmHF53Log_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'auf Backgroundworker warten bis Datenübertragung beendet
        While ThreadWorker.IsBusy = True
            System.Windows.Forms.Application.DoEvents()
        End While
    End Sub

#End Region

#Region " Language Functions"
    ''' <summary>
    ''' Walks the control tree recursively. Each control whose Tag holds a positive number gets the
    ''' text of that number, zero-padded to six digits, from the language-file section
    ''' [form.RoPcbLog]; Tag "12", for example, reads key 000012. A missing entry keeps the designer
    ''' text.
    ''' </summary>
    Private Sub InitLanguage(ByVal Contr As Control)
        Dim Value As String
        Try
            If Val(Contr.Tag) > 0 Then
                Value = INI.ReadLanguageFile("[form.RoPcbLog]", Format(Val(Contr.Tag), "000000"))
                ' Value > "" is True only for non-empty text, so an empty lookup result leaves the
                ' current text in place.
                If Value > "" Then Contr.Text = Value
            End If
            If Contr.Controls.Count > 0 Then
                For Each croChild As Control In Contr.Controls
                    InitLanguage(croChild)
                Next
            End If
            ' Menu items and tree nodes are not child controls, so their own recursive walkers
            ' handle them. The exact type check matches only controls whose runtime type is
            ' MenuStrip or TreeView.
            If Contr.GetType Is GetType(MenuStrip) Then
                Dim menu As MenuStrip = CType(Contr, MenuStrip)
                For Each tsmi As ToolStripMenuItem In menu.Items
                    InitMenu(tsmi)
                Next
            End If
            If Contr.GetType Is GetType(TreeView) Then
                Dim Tree As TreeView = CType(Contr, TreeView)
                For Each Node As TreeNode In Tree.Nodes
                    InitTreeNode(Node)
                Next
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same tag lookup as InitLanguage to a node, then depth-first to all of its
    ''' descendants.
    ''' </summary>
    Private Sub InitTreeNode(ByVal Node As TreeNode)
        Dim Value As String
        Try
            If Val(Node.Tag) > 0 Then
                Value = INI.ReadLanguageFile("[form.RoPcbLog]", Format(Val(Node.Tag), "000000"))
                If Value > "" Then Node.Text = Value
            End If
            For Each ChildNode As TreeNode In Node.Nodes
                InitTreeNode(ChildNode)
            Next
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same tag lookup to a menu item, then recurses into its drop-down. Separators and
    ''' other items that are not ToolStripMenuItem are skipped.
    ''' </summary>
    Private Sub InitMenu(ByVal Menu As ToolStripMenuItem)
        Dim Value As String
        Try
            If Val(Menu.Tag) > 0 Then
                Value = INI.ReadLanguageFile("[form.RoPcbLog]", Format(Val(Menu.Tag), "000000"))
                If Value > "" Then Menu.Text = Value
            End If
            For Each lMenuItem As ToolStripItem In Menu.DropDownItems
                If (lMenuItem.GetType Is GetType(ToolStripMenuItem)) = True Then
                    Call InitMenu(CType(lMenuItem, ToolStripMenuItem))
                End If
            Next
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Shared so that the shared file writers GenerateHeader and GenerateData can use it as well.
    ''' </summary>
    Private Shared Function LNG(ByVal TextConst As String) As String
        Dim Index As Integer
        Dim RetValue As String
        Try
            ' The 3 characters after the first are the language key. For example, "$100Lesefehler"
            ' reads key "000100". If it is missing, the first character and those digits are
            ' removed and "Lesefehler" is returned. Any exception returns "???".
            Index = CInt(Val(TextConst.Substring(1, 3)))
            ' An index of 0, for example from a non-numeric prefix, skips the lookup. RetValue
            ' then stays Nothing, which VB's = treats as equal to "", so the fallback text is
            ' returned.
            If Index > 0 Then RetValue = INI.ReadLanguageFile("[form.RoPcbLog]", Format(Index, "000000"))
            If RetValue = "" Then RetValue = TextConst.Remove(0, 4)
            Return RetValue
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            Return "???"
        End Try
    End Function
#End Region

#Region " Control Events "
    ''' <summary>
    ''' Called from the constructors after InitializeComponent. It sets only things that don't
    ''' depend on device data: the background, the file-format check marks and the button visibility
    ''' that follows user rights.
    ''' </summary>
    Private Sub InitForm()
        Try
            If IniFile.StrHW4Set.bShowBackgroundImageHW4 = True Then
                'Background
                Dim bmp As New Bitmap(510, 300, Imaging.PixelFormat.Format32bppPArgb)
                Dim g As Graphics = Graphics.FromImage(bmp)
                g.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                Using Img As Image = Image.FromFile(AppDirectory & "/picture/picSYS1a0.bmp")
                    g.DrawImage(Img, New Rectangle(0, 0, 510, 300))
                End Using
                pnlProgram.BackgroundImage = bmp
                pnlDownload.BackgroundImage = bmp
                g.Dispose()
            End If

            'Einstellungen
            If IniFile.StrHW4Set.RoPcbFileFormat = 0 Then
                ' RoPcbFileFormat 0 selects text (XLS) output and any other value selects binary
                ' (LOG) output; the download dialog follows these check marks.
                tsmTextFile.Checked = True
                tsmBinaryFile.Checked = False
            Else
                tsmTextFile.Checked = False
                tsmBinaryFile.Checked = True
            End If

            'Check UserRight
            If Not meRight(eUserRights.DownloadData) Then
                ' Hiding a button here is independent of the Enabled changes in ShowData, so
                ' hidden buttons stay hidden whatever the log state becomes.
                btDownloadData.Visible = False
            End If

            If Not meRight(eUserRights.WriteToDevice) Then
                btStartRecord.Visible = False
                btStopRecord.Visible = False
                btWriteSettings.Visible = False
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Brings to the front the panel whose Name matches the selected node's Name. It first re-reads
    ''' the logging settings so that the panel shows current values.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Try
            For Each lPanel As Panel In SplitContainer1.Panel2.Controls
                If lPanel.Name = e.Node.Name Then
                    UpdateLoggInfo() 'Falls Druncken hat, sofort updaten
                    lPanel.BringToFront()
                End If
            Next
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region " Click Programm "
    ''' <summary>
    ''' Returns True without prompting when the device is not write-protected or the password was
    ''' already accepted on this form. Otherwise it asks for the password and returns True only if
    ''' the entry matches Device.StatusInfo.Password. An empty entry, a wrong password or an
    ''' exception leaves the function's default of False, so the caller abandons its write.
    ''' </summary>
    Private Function CheckWriteProtection() As Boolean
        Try
            If PasswordEntered = False And Device.StatusInfo.WriteProtect = True Then
                Dim Password As String = ProtectionInputBox.InputBox(LNG("$106Passwort eingeben"), LNG("$107Geräte Schreibschutz"), 8, False)
                If Password > "" Then
                    If Password = Device.StatusInfo.Password Then
                        PasswordEntered = True
                        CheckWriteProtection = True
                        ' The status line is refreshed with the current logging state and either
                        ' an OK text or a wrong-password text.
                        UpdateStatusText(Device.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.Started Or _
                                          Device.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.StartedAndOverflow, LNG("$006OK"))
                    Else
                        UpdateStatusText(Device.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.Started Or _
                                          Device.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.StartedAndOverflow, LNG("$108Passwort falsch"))
                    End If
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Function

    ''' <summary>
    ''' Copies the controls into Device.LoggSettings, ready for writing. It sets status Started, the
    ''' mode from the combo, the interval from the picker's time of day, and the start time as now
    ''' cut to the minute, so 14:37:52 becomes 14:37:00. Callers that must not start logging restore
    ''' Status afterwards.
    ''' </summary>
    Private Sub GetData()
        Try

            Device.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.Started
            Device.LoggSettings.Mode = cbMode.SelectedIndex + 1
            ' Only the time of day counts, so the interval ranges from 0 to just under 24 hours.
            Device.LoggSettings.Intervall = TimeSpan.FromSeconds(dtpInterval.Value.TimeOfDay.TotalSeconds)
            Device.LoggSettings.StartTime = Now.Date.AddHours(Now.Hour).AddMinutes(Now.Minute)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Stamps the FDA block with the current time and the licence serial number, then writes the
    ''' block to the device.
    ''' </summary>
    Private Sub WriteFDAInfo()
        Try
            Device.FDAInfo.RecordingDate = Now
            Device.FDAInfo.RecordingID = IniFile.StrLiscense.lLiscenseSNR
            Device.Write(Device.FDAInfo, -1)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The very first call shows the tip with a 10 ms duration before the normal 3 s display. The
    ''' Static flag is kept per form instance, so this happens once per form.
    ''' </summary>
    Private Sub ShowToolTip(ByVal Text As String, ByVal Position As Control)
        Static IsFirstTime As Boolean = False
        Try
            If IsFirstTime = False Then
                ToolTip1.Show(Text, Position, 10)
                IsFirstTime = True
            End If
            ToolTip1.Show(Text, Position, 3000)
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the settings from the controls with status Started, which starts logging, then reads
    ''' them back, redisplays and may create a protocol. A zero interval only shows a tooltip and
    ''' writes nothing.
    ''' </summary>
    Private Sub btStartRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btStartRecord.Click
        Dim Ret As AsciiProtocol.eCODE
        Dim RetFDAInfo As AsciiProtocol.eCODE
        Try
            If CheckWriteProtection() = False Then Exit Sub

            GetData()
            If Device.LoggSettings.Intervall = TimeSpan.FromSeconds(0) Then
                ShowToolTip(LNG("$050Intervall darf nicht null sein"), dtpInterval)
            Else
                ' Over HCC or HygroLog a measure read is sent first; if it fails, a 2 s pause
                ' comes before the settings write.
                If Device.CommViaHCC = True Or Device.CommViaHygroLog Then
                    Ret = Device.Read(Device.Measure)
                    If Ret <> AsciiProtocol.eCODE.SUCCESS Then System.Threading.Thread.Sleep(2000)
                End If

                Ret = Device.Write(Device.LoggSettings, -1)
                If Ret = AsciiProtocol.eCODE.SUCCESS Then
                    ' Only after a successful write: user event 337, the same code the
                    ' write-settings button logs, is recorded with the device name and serial. The
                    ' FDA block is stamped, and after a 1.5 s pause the settings are read back so
                    ' ShowData displays what the device now reports.
                    Call INI.WriteUserEvt(Now, 337, Device.MFG.DeviceName & " " & Device.Measure.Serialnumber)
                    WriteFDAInfo()
                    System.Threading.Thread.Sleep(1500)
                    RetFDAInfo = Device.Read(Device.LoggSettings)
                    ShowData()
                    CheckMakeProtokoll()
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Writes mode and interval while the log is stopped, without starting it (btStartRecord
    ''' starts); joined by AddHandler in the constructors.
    ''' </summary>
    Private Sub btWriteSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If CheckWriteProtection() = False Then Exit Sub
            ' The status is saved before GetData and restored after it, because GetData sets
            ' Started, which would start logging.
            Dim Status As HygroClip.DeviceLogSettings.eLogStatus = Device.LoggSettings.Status
            GetData()
            Device.LoggSettings.Status = Status
            If Device.LoggSettings.Intervall = TimeSpan.FromSeconds(0) Then
                ShowToolTip(LNG("$050Intervall darf nicht null sein"), dtpInterval)
            ElseIf Device.Write(Device.LoggSettings, -1) = AsciiProtocol.eCODE.SUCCESS Then
                Call INI.WriteUserEvt(Now, 337, Device.MFG.DeviceName & " " & Device.Measure.Serialnumber)
                System.Threading.Thread.Sleep(1500)
                Device.Read(Device.LoggSettings)
                ShowData()
                CheckMakeProtokoll()
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Switches a running status to its stopped counterpart, keeping the overflow flag, and writes
    ''' it; an already stopped status is written unchanged. StartTime is also reset to the current
    ''' minute. Unlike starting, stopping creates no protocol.
    ''' </summary>
    Private Sub btStopRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btStopRecord.Click
        Dim RetRDAInfo As AsciiProtocol.eCODE
        Dim RetLogg As AsciiProtocol.eCODE
        Dim Ret As AsciiProtocol.eCODE
        Try
            If CheckWriteProtection() = False Then Exit Sub

            If Device.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.Started Then _
              Device.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.Stopped
            If Device.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.StartedAndOverflow Then _
              Device.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.StoppedAndOverflow
            Device.LoggSettings.StartTime = Now.Date.AddHours(Now.Hour).AddMinutes(Now.Minute)
            ' Uses the same HCC/HygroLog pre-read, with a 2 s pause on failure, as
            ' btStartRecord_Click.
            If Device.CommViaHCC = True Or Device.CommViaHygroLog Then
                Ret = Device.Read(Device.Measure)
                If Ret <> AsciiProtocol.eCODE.SUCCESS Then System.Threading.Thread.Sleep(2000)
            End If

            Ret = Device.Write(Device.LoggSettings, -1)
            If Ret = AsciiProtocol.eCODE.SUCCESS Then
                ' User event 338 is logged for the stop, the FDA block is stamped, and the
                ' settings are read back after 1.5 s.
                Call INI.WriteUserEvt(Now, 338, Device.MFG.DeviceName & " " & Device.Measure.Serialnumber)
                WriteFDAInfo()
                System.Threading.Thread.Sleep(1500)
                RetLogg = Device.Read(Device.LoggSettings)
                ShowData()
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Estimates 5 ms per log entry, rounded up to whole seconds. It sizes the progress bar to Size
    ''' × 6 + 10 so that TimerTick can compare it with Device.ReceiveCount. Example: Size 1000 gives
    ''' 5 s and a maximum of 6010.
    ''' </summary>
    Private Sub SetupDownloadTime()
        Try
            DownloadTime = CInt(Math.Ceiling(Device.LoggSettings.Size * 0.005))
            lblDownloadTime.Text = Format(DownloadTime, "0") & "s"
            ProgressBar1.Value = 0
            ProgressBar1.Maximum = ((Device.LoggSettings.Size) * 6) + 10
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for the target file, whose extension follows the text/binary menu, and then starts the
    ''' download. Nothing happens if the dialog is cancelled.
    ''' </summary>
    Private Sub btDownloadData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDownloadData.Click
        Dim SaveFileDialogExt As SaveFileDialog
        Try
            SetupDownloadTime()

            SaveFileDialogExt = New SaveFileDialog
            SaveFileDialogExt.AddExtension = True
            SaveFileDialogExt.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSaveLogFile
            ' The extension chosen here decides the output format later, because GenerateHeader
            ' and GenerateData test the file name's ending for XLS or LOG rather than the menu.
            If tsmTextFile.Checked Then
                SaveFileDialogExt.DefaultExt = "XLS"
                SaveFileDialogExt.Filter = LNG("$109LoggDatei") & " (*.XLS)|*.XLS"
            Else
                SaveFileDialogExt.DefaultExt = "LOG"
                SaveFileDialogExt.Filter = LNG("$110LoggDatei") & " (*.LOG)|*.LOG"
            End If
            If SaveFileDialogExt.ShowDialog = Windows.Forms.DialogResult.OK Then
                DownloadFileName = SaveFileDialogExt.FileName
                'Logginformation Device kopieren
                Device.LoggFile.StatusInfo = Device.LoggSettings
                'Timer und DownloadWorker starten
                DownloadTimer = New Timer
                ' A 250 ms tick refreshes the remaining time and the progress from
                ' Device.ReceiveCount while DownloadWorker reads.
                DownloadTimer.Interval = 250
                DownloadTimer.Start()
                DownloadWorker.RunWorkerAsync()
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

#Region " Updater "
    ''' <summary>
    ''' Re-reads only the logging settings on the UI thread and redisplays them when the read
    ''' succeeds; after a failure the display is left as it was.
    ''' </summary>
    Private Sub UpdateLoggInfo()
        Try
            If Device.Read(Device.LoggSettings) = AsciiProtocol.eCODE.SUCCESS Then ShowData()
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

#Region " Click Auslesen "
    ''' <summary>
    ''' Runs off the UI thread. It refreshes the settings, then reads the whole log into
    ''' Device.LoggFile. Only the log read decides the result; the outcome of the settings read is
    ''' ignored.
    ''' </summary>
    Private Sub DownloadWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles DownloadWorker.DoWork
        Dim RetStatus As AsciiProtocol.eCODE
        Dim RetLoggData As AsciiProtocol.eCODE
        Try
            'Daten von Geräte auslesen
            RetStatus = Device.Read(Device.LoggSettings)
            RetLoggData = Device.Read(Device.LoggFile)
            e.Result = RetLoggData
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
            e.Result = AsciiProtocol.eCODE.EXCEPTION_ERROR
        End Try
    End Sub

    ''' <summary>
    ''' On success it fills the progress bar, reads the device properties and a measurement for the
    ''' file header, writes the header, appends the data, stops the timer and opens the file in a
    ''' viewer. On failure it stops the timer, reports the error and resets the time estimate and
    ''' the progress bar.
    ''' </summary>
    Private Sub DownloadWorker_completed(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles DownloadWorker.RunWorkerCompleted
        Dim bCelsius As Boolean
        Try
            If e.Result = AsciiProtocol.eCODE.SUCCESS Then
                'Letzte 0 Sekunden Updaten um Intervall zu übergehen
                lblDownloadTime.Text = "0s"
                ProgressBar1.Value = ProgressBar1.Maximum

                'Daten von Geräte auslesen
                Call Device.Read(Device.Properties)
                ' bCelsius is True when the device reports Fahrenheit. It is passed as
                ' GenerateData's IsFarenheit flag, which then converts the temperatures with × 1.8
                ' + 32.
                If Device.Properties.UnitTemp = HygroClip.DeviceProperties.eTempUnit.Farenheit Then bCelsius = True
                Call Device.Read(Device.Measure)

                ' Order matters: GenerateHeader creates or overwrites the file, and GenerateData
                ' appends to it and marks it read-only.
                GenerateHeader(DownloadFileName, Device)
                GenerateData(DownloadFileName, bCelsius, Device)

                'Letzte 0% setzen und Content 90% bei Fileauflisten
                DownloadTimer.Stop()

                Dim Frm As New frmViewData2
                Frm.Show()
                Dim files() As String = {DownloadFileName}
                Call Frm.LoadFiles(files)

                'Eventlog
                Call INI.WriteUserEvt(Now, 314, Device.MFG.DeviceName & "/" & Device.MFG.SerialNumber & " " & DownloadFileName)
            Else
                DownloadTimer.Stop()
                MsgBox(LNG("$114Fehler beim Auslesen"), MsgBoxStyle.OkOnly, LNG("$113Logfile auslesen"))
                SetupDownloadTime()
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Scales the estimate by the fraction received. With DownloadTime 5 and Maximum 6010, a
    ''' ReceiveCount of 1202 gives 5 − 5 × 0.2 = 4, shown as "4s". A count beyond the maximum clamps
    ''' the time at 0 and leaves the bar unchanged.
    ''' </summary>
    Private Sub TimerTick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DownloadTimer.Tick
        Dim SecondLeft As Double
        Try
            SecondLeft = DownloadTime - (DownloadTime * (Device.ReceiveCount / ProgressBar1.Maximum))
            If SecondLeft < 0 Then SecondLeft = 0
            lblDownloadTime.Text = Format(SecondLeft, "0") & "s"
            If Device.ReceiveCount <= ProgressBar1.Maximum Then ProgressBar1.Value = Device.ReceiveCount
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Creates or overwrites fileName in Var.LogEncoding with the sectioned header: [#I], [#S],
    ''' [#1], [#2], [#H], and the [#D] marker that the data follows. For a .LOG name it then appends
    ''' a zero byte and the CRC16 of all header bytes, low byte first; a CRC of 4660, for example,
    ''' adds 0, 52, 18.
    ''' </summary>
    Public Shared Sub GenerateHeader(ByVal fileName As String, ByVal device As HL20)
        Dim file As StreamWriter
        Dim strFileName As String
        Dim ReadFileInfo As FileInfo
        Try
            'Dateinamen extrahieren
            strFileName = IO.Path.GetFileName(fileName)

            'Check ob Readonly, wenn ja löschen
            ReadFileInfo = New FileInfo(fileName)
            ' GenerateData leaves each finished file read-only, so the attribute is cleared before
            ' an existing file is overwritten.
            If ReadFileInfo.Exists Then ReadFileInfo.Attributes = FileAttributes.Normal

            file = New StreamWriter(fileName, False, Var.LogEncoding)

            'Gerätebeschreibung
            file.WriteLine("[#I]" & LNG("$200Gerätebeschreibung"))
            file.WriteLine(device.Properties.Description)
            file.WriteLine()

            'Gerätedaten
            file.WriteLine("[#S]" & LNG("$201Geräte Info"))
            ' Version and serial come from Measure, which the download completion handler re-reads
            ' just before calling this.
            file.WriteLine(LNG("$202Version") & " = " & device.Measure.Version)
            file.WriteLine(LNG("$203Serienummmer") & " = " & device.Measure.Serialnumber)
            file.WriteLine(LNG("$204Dateiname") & " = " & strFileName)
            file.WriteLine(LNG("$205Intervall") & " = " & device.LoggSettings.Intervall.ToString)
            file.WriteLine()

            'Messkanäle
            'Kanal 1 - Feuchte
            file.WriteLine("[#1]")
            ' The humidity unit is prefixed with "%". The alarm limits are written only when that
            ' channel's alarm is enabled; otherwise "-.-" is written.
            file.WriteLine(LNG("$206Feuchte") & " = %" & device.Properties.HumiUnit)
            If device.Properties.Alarm1Enable = True Then
                file.WriteLine(LNG("$207Alarm unten") & " = " & device.Properties.Alarm1Low.ToString)
                file.WriteLine(LNG("$208Alarm oben") & " = " & device.Properties.Alarm1Hi.ToString)
            Else
                file.WriteLine(LNG("$207Alarm unten") & " = -.-")
                file.WriteLine(LNG("$208Alarn oben") & " = -.-")
            End If
            file.WriteLine()

            'Temperatur
            file.WriteLine("[#2]")
            ' The temperature unit comes from the first probe of the last measure read.
            file.WriteLine(LNG("$209Temperatur") & " = " & device.Measure.Probe(0).TempUnit)
            If device.Properties.Alarm2Enable = True Then
                file.WriteLine(LNG("$207Alarm unten") & " = " & device.Properties.Alarm2Low.ToString)
                file.WriteLine(LNG("$208Alarn oben") & " = " & device.Properties.Alarm2Hi.ToString)
            Else
                file.WriteLine(LNG("$207Alarm unten") & " = -.-")
                file.WriteLine(LNG("$208Alarn oben") & " = -.-")
            End If
            file.WriteLine()

            'Tabellenkopf
            file.WriteLine("[#H]")
            ' The column captions are tab-separated to match the data lines that GenerateData
            ' appends under [#D].
            file.WriteLine(LNG("$210Datum") & vbTab & LNG("$211Zeit") & vbTab & LNG("$206Feuchte") & vbTab & LNG("$209Temperatur"))
            file.WriteLine()
            file.WriteLine("[#D]")
            file.Close()
            ' The text writer is closed first so that the CRC covers exactly the header bytes
            ' already on disk.
            If strFileName.ToUpper.EndsWith("LOG") Then
                'Binärfile --> CRC berechnen und anhängen
                Dim Fi As New FileInfo(fileName)
                Dim Where As Integer = CInt(Fi.Length)
                Dim TempData() As Byte
                Dim crc1 As Integer
                Dim fs As New FileStream(fileName, IO.FileMode.Open)
                Dim br As New BinaryReader(fs, System.Text.Encoding.Default)
                TempData = br.ReadBytes(Where)
                br.Close()
                Dim ByteWrite() As Byte = New Byte(2) {}
                crc1 = Protocol.CRC16(TempData, Where)
                ByteWrite(0) = 0
                ByteWrite(1) = CByte(crc1 Mod 256) 'Low
                ByteWrite(2) = CByte(crc1 \ 256) 'Hi
                Dim fs2 As New FileStream(fileName, IO.FileMode.Append)
                Dim bw As New BinaryWriter(fs2)
                bw.Write(ByteWrite)
                bw.Close()
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Appends one line or record for each entry in device.LoggFile.LoggData to the file that
    ''' GenerateHeader created, choosing the format by the name's ending, and finally marks the file
    ''' read-only. A name ending in neither XLS nor LOG gets no data but is still made read-only.
    ''' </summary>
    Public Shared Sub GenerateData(ByVal fileName As String, ByVal IsFarenheit As Boolean, ByVal device As HL20)
        Dim strOutput As String
        Dim outFile As StreamWriter
        Dim fileBin As FileStream
        Dim fileWriter As BinaryWriter
        Dim ByteBuffer(20) As Byte
        Dim ReadFileInfo As FileInfo
        Dim crc As Integer
        Try
            If fileName.ToUpper.EndsWith("XLS") Then
                outFile = File.AppendText(fileName)
                ' Each text line holds date, time, humidity with one decimal and temperature with
                ' two decimals, separated by tabs; a NaN value is written as --.-. With
                ' IsFarenheit set, a stored 20 becomes 20 × 1.8 + 32 = 68.00.
                For Each lEntry As HygroClip.DeviceLogFile.LoggEntry In device.LoggFile.LoggData
                    strOutput = Format(lEntry.Time, "Short Date")
                    strOutput = strOutput & vbTab
                    strOutput = strOutput & Format(lEntry.Time, "Long Time")
                    strOutput = strOutput & vbTab
                    If Single.IsNaN(lEntry.Humidity) Then
                        strOutput = strOutput & "--.-"
                    Else
                        strOutput = strOutput & Format(lEntry.Humidity, "0.0")
                    End If
                    strOutput = strOutput & vbTab
                    If Single.IsNaN(lEntry.Temperature) Then
                        strOutput = strOutput & "--.-"
                    Else
                        If IsFarenheit = False Then strOutput = strOutput & Format(lEntry.Temperature, "0.00")
                        If IsFarenheit = True Then strOutput = strOutput & Format(lEntry.Temperature * 1.8 + 32, "0.00")
                    End If
                    outFile.WriteLine(strOutput)
                Next
                outFile.Flush()
                outFile.Close()

            ElseIf fileName.ToUpper.EndsWith("LOG") Then
                fileBin = New FileStream(fileName, FileMode.Append)
                fileWriter = New BinaryWriter(fileBin, System.Text.Encoding.Default)
                ' Each binary record is 21 bytes. Bytes 0–3 are the first four BitConverter bytes
                ' of the 5-second tick count since 1 Jan 2000. Bytes 4–7 and 8–11 hold humidity
                ' and temperature. Bytes 12–15 stay zero. Bytes 16 and 17 hold 3 for a NaN
                ' humidity or temperature, else 0, and byte 18 is always 3. Bytes 19–20 hold the
                ' CRC16 of bytes 0–18, low byte first. Example: an entry at 00:01:00 on 1 Jan 2000
                ' gives 60 \ 5 = 12 ticks. This format ignores IsFarenheit.
                For Each lEntry As HygroClip.DeviceLogFile.LoggEntry In device.LoggFile.LoggData
                    'AsciiDataConvertation
                    Array.Copy(BitConverter.GetBytes(DateDiff(DateInterval.Second, #1/1/2000#, lEntry.Time) \ 5), ByteBuffer, 4)
                    Array.Copy(BitConverter.GetBytes(lEntry.Humidity), 0, ByteBuffer, 4, 4)
                    Array.Copy(BitConverter.GetBytes(lEntry.Temperature), 0, ByteBuffer, 8, 4)
                    ByteBuffer(16) = 0 : If Single.IsNaN(lEntry.Humidity) Then ByteBuffer(16) = 3
                    ByteBuffer(17) = 0 : If Single.IsNaN(lEntry.Temperature) Then ByteBuffer(17) = 3
                    ByteBuffer(18) = 3

                    'CRC
                    crc = Protocol.CRC16(ByteBuffer, 19)
                    ByteBuffer(19) = CByte(crc Mod 256) 'Low
                    ByteBuffer(20) = CByte(crc \ 256) 'Hi

                    fileWriter.Write(ByteBuffer)
                Next
                fileWriter.Flush()
                fileWriter.Close()
            End If

            ReadFileInfo = New FileInfo(fileName)
            ' Marking the file read-only here is why GenerateHeader clears the attribute before a
            ' rewrite.
            ReadFileInfo.Attributes = FileAttributes.ReadOnly
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Stores the choice in IniFile.StrHW4Set, which InitForm reads when the form is next created,
    ''' and keeps the two check marks mutually exclusive.
    ''' </summary>
    Private Sub tsmTextFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmTextFile.Click
        IniFile.StrHW4Set.RoPcbFileFormat = 0
        tsmTextFile.Checked = True
        tsmBinaryFile.Checked = False
    End Sub

    Private Sub tsmBinaryFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmBinaryFile.Click
        IniFile.StrHW4Set.RoPcbFileFormat = 1
        tsmBinaryFile.Checked = True
        tsmTextFile.Checked = False
    End Sub

    ''' <summary>
    ''' Keeps the seconds of the interval on multiples of 5. A one-second step up or down from the
    ''' last valid value is widened to five: 10 → 11 becomes 15, 10 → 9 becomes 5, and a wrap from 0
    ''' to 59 becomes 55. Any other invalid value is reset to the last valid one. Each correction
    ''' assigns Value, which raises this event again with a valid value that is then stored.
    ''' </summary>
    Private Sub dtpInterval_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpInterval.ValueChanged
        ' LastValue starts as the default Date, whose seconds are 0.
        Static LastValue As Date
        Try
            If dtpInterval.Value.Second Mod 5 > 0 Then
                If dtpInterval.Value.Second = LastValue.Second + 1 Then
                    dtpInterval.Value = dtpInterval.Value.AddSeconds(4)
                ElseIf dtpInterval.Value.Second = LastValue.Second - 1 Then
                    dtpInterval.Value = dtpInterval.Value.AddSeconds(-4)
                ElseIf dtpInterval.Value.Second = 59 And LastValue.Second = 0 Then
                    dtpInterval.Value = dtpInterval.Value.AddSeconds(-4)
                Else
                    dtpInterval.Value = LastValue
                End If
            Else
                'Zeit speichern
                LastValue = dtpInterval.Value
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

#Region " MenuDatei "
    ''' <summary>
    ''' Loads a .PRG settings file into Device.LoggSettings and shows its mode and interval in the
    ''' controls. Nothing is written to the device until a start or write-settings click.
    ''' </summary>
    Private Sub OeffnenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OeffnenToolStripMenuItem.Click
        Dim Dialog As New OpenFileDialog
        Dim Filter As String
        Dim Response As String
        Dim Ret As Boolean
        Try
            Filter = LNG("$080Konfig") & " (*.PRG)|*.PRG|" & LNG("$081Alles") & " (*.*)|*.*"
            Dialog.Title = LNG("$082Datei öffnen")
            Dialog.Filter = Filter
            Dialog.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile 'Defaultpath einrichten

            If Dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Response = Dialog.FileName
                Ret = DeviceBase.LoadFromXML(Response, Device.LoggSettings)
                If Ret = True Then
                    cbMode.SelectedIndex = Device.LoggSettings.Mode - 1
                    dtpInterval.Value = New DateTime(2000, 1, 1).Add(Device.LoggSettings.Intervall)
                    UpdateStatusText(Nothing, LNG("$006OK"))
                Else
                    UpdateStatusText(Nothing, LNG("$007Fehler in der Datei"))
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' GetData runs first, so the saved file holds the current control values together with status
    ''' Started and the current minute as the start time.
    ''' </summary>
    Private Sub SpeichernToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SpeichernToolStripMenuItem.Click
        Dim Dialog As New SaveFileDialog
        Dim Filter As String
        Dim Response As String
        Try
            Filter = LNG("$080Konfig") & " (*.PRG)|*.PRG|" & LNG("$081Alles") & " (*.*)|*.*"
            Dialog.Title = LNG("$083Datei speichern")
            Dialog.Filter = Filter
            Dialog.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile

            If Dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
                GetData()
                Response = Dialog.FileName

                DeviceBase.SaveToXML(Response, Device.LoggSettings)
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub SchliessenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SchliessenToolStripMenuItem.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

#Region " Extras "
    ''' <summary>
    ''' Creates a programming protocol when either protocol setting is on. With only the open option
    ''' set, the file is shown and then deleted after 1 s; with the keep option set, the file stays.
    ''' </summary>
    Private Sub CheckMakeProtokoll()
        Dim ProtokollFile As String
        Dim ProtokollFileInfo As FileInfo
        Try
            If IniFile.StrHW4Set.bNewUnitProcollOpen = True Or IniFile.StrHW4Set.bNewUnitProcoll = True Then
                'Protokoll generieren und speichern
                ProtokollFile = GenerateProtocoll()

                'Falls eingestellt --> Protokoll auch sofort öfnnen
                If IniFile.StrHW4Set.bNewUnitProcollOpen = True Then
                    Dim Frm As New frmShowTextFile(ProtokollFile)
                    Frm.Show()
                    Frm.Owner = frmMain.GetMainRef
                End If

                'Falls NICHT gewünscht --> Protokoll wieder löschen
                If IniFile.StrHW4Set.bNewUnitProcoll = False Then
                    System.Threading.Thread.Sleep(1000)
                    'Check ob Protokoll Readonly gesetzt ist
                    ProtokollFileInfo = New FileInfo(ProtokollFile)
                    ' GenerateProtocoll leaves the file read-only, which would make File.Delete
                    ' fail, so the attribute is cleared first.
                    If ProtokollFileInfo.Exists = True Then ProtokollFileInfo.Attributes = IO.FileAttributes.Normal
                    File.Delete(ProtokollFile)
                End If
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Writes a text protocol of the device, the settings as shown in the controls, the user and
    ''' the licence. It adds a checksum through INI.AddChkSum, marks the file read-only, logs two
    ''' user events with the path and AddChkSum's result, and returns the path. On any exception it
    ''' closes the file and returns an empty string.
    ''' </summary>
    Private Function GenerateProtocoll() As String
        Dim OutFile As StreamWriter = Nothing
        Dim i As Integer
        Dim ProtokollFileInfo As FileInfo
        Dim DefaultText As String = ""
        Dim ProtokollFileName As String
        Dim ProtokollFileExt As String
        Dim ProtokollPath As String
        Dim ProtokollIndex As String
        Dim Linie As String = "__________________________________________________"
        Try
            GenerateProtocoll = ""
            ProtokollFileName = Device.Measure.Serialnumber & "_PROG"
            ' A sNewProtocoOpenWith of "DOC" gives a .doc name; the content is still plain text in
            ' the system default encoding.
            If IniFile.StrHW4Set.sNewProtocoOpenWith = "DOC" Then ProtokollFileExt = ".doc" Else ProtokollFileExt = ".txt"
            ProtokollPath = IniFile.StrHW4Set.sDefaultPathProtokollFile & "\"
            ' Picks the first unused index: if 12345_PROG_0.txt exists, 12345_PROG_1.txt is tried
            ' next, and so on. Str puts a leading space before non-negative numbers, hence the
            ' Trim.
            For i = 0 To 99999
                ProtokollIndex = Str(i).Trim
                DefaultText = ProtokollPath & ProtokollFileName & "_" & ProtokollIndex & ProtokollFileExt
                If File.Exists(DefaultText) = False Then Exit For
            Next i
            'File öffnen
            OutFile = New StreamWriter(DefaultText, False, System.Text.Encoding.Default)

            OutFile.WriteLine(LNG("$190Programmierprotokoll"))
            OutFile.WriteLine(Linie)

            OutFile.WriteLine(LNG("$191Datum und Zeit"))
            OutFile.WriteLine(LNG("$192Datum") & " : " & Format(Now, "Long date"))
            OutFile.WriteLine(LNG("$193Zeit") & " : " & Format(Now, "Long time"))
            OutFile.WriteLine(Linie)

            OutFile.WriteLine(LNG("$220SystemInfo"))
            OutFile.WriteLine(LNG("$221Gerät") & " : " & Device.MFG.DeviceName)
            OutFile.WriteLine(LNG("$222Version") & " : " & Device.Measure.Version)
            OutFile.WriteLine(LNG("$223Serienummer") & " : " & Device.Measure.Serialnumber)
            ' Exactly one of these two lines is written, matching the write-protect flag.
            If Device.StatusInfo.WriteProtect = False Then OutFile.WriteLine(LNG("$226Schutz") & " : " & LNG("$227Aus"))
            If Device.StatusInfo.WriteProtect = True Then OutFile.WriteLine(LNG("$226Schutz") & " : " & LNG("$228Ein"))
            OutFile.WriteLine(Linie)

            OutFile.WriteLine(LNG("$229Einstellungen"))
            OutFile.WriteLine(LNG("$041Status") & " : " & lblStatusData.Text)
            ' The mode line uses the combo's selected text and the interval line the picker's
            ' displayed text, so the protocol reflects the controls as ShowData last refreshed
            ' them.
            OutFile.WriteLine(LNG("$042Modus") & " : " & cbMode.Items.Item(cbMode.SelectedIndex).ToString)
            OutFile.WriteLine(LNG("$043Intervall") & " : " & dtpInterval.Text)
            OutFile.WriteLine(Linie)

            OutFile.WriteLine(LNG("$194User") & ": " & sMeName) 'User
            OutFile.WriteLine(LNG("$195Beschreibung") & ": " & sMeDescript) 'User Beschreibung
            OutFile.WriteLine("")

            OutFile.WriteLine(LNG("$196HW4Version") & ": " & Var.GetHW4Version)
            OutFile.WriteLine(LNG("$197HW4ID") & ": " & Format(IniFile.StrLiscense.ByLiscenseID, "00") & " " & Format(IniFile.StrLiscense.lLiscenseSNR, "00000000"))

            'Datei Benutzerüberwachung
            If IniFile.StrHW4Set.bUserControl Then
                OutFile.WriteLine(Linie)
                OutFile.WriteLine(LNG("$198DateiBenutzerüberwachung"))
                ' The path names the user event file of the current year: HW4USER_ followed by
                ' four year digits.
                OutFile.WriteLine(IniFile.StrHW4Set.sDefaultPathSEventUserFile & "\HW4USER_" & Format(Now.Year, "0000") & ".evt")
            End If

            'Unterschrift
            OutFile.WriteLine(Linie)
            OutFile.WriteLine(LNG("$199Signatur"))

            OutFile.Close()

            Dim Response As String = INI.AddChkSum(DefaultText, False)

            ProtokollFileInfo = New FileInfo(DefaultText)
            If ProtokollFileInfo.Exists Then ProtokollFileInfo.Attributes = FileAttributes.ReadOnly

            'schreiben eines Event's
            Call INI.WriteUserEvt(Now, 264, DefaultText)
            Call INI.WriteUserEvt(Now, 266, Response)

            GenerateProtocoll = DefaultText
        Catch ex As Exception
            If OutFile IsNot Nothing Then OutFile.Close()
            Event_Logg(ex.Message, ex.StackTrace)
            GenerateProtocoll = ""
        End Try
    End Function

    ''' <summary>
    ''' Creates a protocol on demand and opens it when one was produced. Unlike CheckMakeProtokoll,
    ''' it ignores the protocol settings.
    ''' </summary>
    Private Sub ProtokollErstellenToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProtokollErstellenToolStripMenuItem.Click
        Dim ProtokollFile As String
        Dim frmSTF As frmShowTextFile
        Try
            ProtokollFile = GenerateProtocoll()

            If ProtokollFile > "" Then
                frmSTF = New frmShowTextFile(ProtokollFile)
                frmSTF.Show()
                frmSTF.Owner = frmMain.GetMainRef
            End If
        Catch ex As Exception
            Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
#End Region

#Region " MenuHelp "
    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        Call Hw4Help.ShowDocument(Hw4Help.Category.Logg_HL20)
    End Sub


    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim lfrmAbout As New frmAbout
        lfrmAbout.ShowDialog() 'über HW4 Formular ist normalisiert
    End Sub
#End Region

    ''' <summary>
    ''' Builds the status-strip text. With a value, the first line reports recording as activated or
    ''' stopped; True and "OK" give "Aufzeichnen: aktiviert", a line break and "Status: OK" with the
    ''' default texts. With Nothing, blank lines take the place of that first line.
    ''' </summary>
    Private Sub UpdateStatusText(ByVal logActive As Nullable(Of Boolean), ByVal statusText As String)
        Dim AufzeichnenMessage As String = System.Environment.NewLine
        If logActive.HasValue Then
            AufzeichnenMessage = String.Format("{0}: {1}", LNG("$040Aufzeichnen"), If(logActive.Value, LNG("$102aktiviert"), LNG("$101stoppt")))
        End If
        Dim Text As String = String.Format("{0}{1}{2}: {3}", AufzeichnenMessage, System.Environment.NewLine, LNG("$041Status"), statusText)
        tsslStatus.Text = Text
    End Sub
End Class
