' Reads a HygroClip device's logging setup on a background worker, shows it, lets the user start
' or stop recording, and exports the recorded log as a tab-separated text file or a binary file
' with checksums. A constructor picks the communication route from the INI unit entry and starts
' ThreadWorker. Its completion handler calls ShowData, which fills the controls that GetData and
' the start, stop and download handlers later read back. The Device object is the shared state:
' its MFG, LoggSettings, StatusInfo, FDAInfo and Measure blocks are filled by the six start-up
' reads, and all later writes and exports use those cached values. A download runs
' Device.Read(LoggFile) on DownloadWorker while a 250 ms timer turns Device.ReceiveCount into
' progress; afterwards the header is written first and the data is appended to it.
Imports System.IO
Imports IxlaVia
Imports System.ComponentModel

''' <summary>
''' Form for one unit entry. It overrides MyBaseForm.DoRetry so that a failed start-up read can be
''' run again, and it reports progress through CommunicationStatus and the status strip text.
''' </summary>
Public Class frmRoPcbLog
    Inherits MyBaseForm

#Region " Properties "

    ''' <summary>
    ''' Cache and transport for the device. Reads fill its sub-objects in place, and writes send
    ''' those same objects, so any UI change must first be copied into them, for example by GetData.
    ''' </summary>
    Private WithEvents Device As HygroClip
    ''' <summary>
    ''' Runs the six-block start-up read. RunWorkerAsync is called from both constructors and from
    ''' DoRetry; calling it while the worker is still busy throws.
    ''' </summary>
    Private WithEvents ThreadWorker As New BackgroundWorker
    ''' <summary>
    ''' Runs only the blocking log-file read. File generation happens later, in its completion
    ''' handler.
    ''' </summary>
    Private WithEvents DownloadWorker As New BackgroundWorker
    ''' <summary>
    ''' Filled by the sixth start-up read. CheckWriteProtection compares user input against its
    ''' Password.
    ''' </summary>
    Private DevicePassword As HygroClip.HygroClipPassword

    ''' <summary>
    ''' Once set by a correct password, no further prompt appears while this form instance is open.
    ''' </summary>
    Private PasswordEntered As Boolean = False
    Private OfflineMode As Boolean

    ''' <summary>
    ''' Index into IniFile.StrUnit and StrMyUnitDB for the unit this form talks to.
    ''' </summary>
    Private INI_Index As Int32
    ''' <summary>
    ''' A new instance is assigned for each download. Because the field is WithEvents, the Handles
    ''' clause on TimerTick follows the new instance.
    ''' </summary>
    Private WithEvents DownloadTimer As Timer
    ''' <summary>
    ''' Estimated download duration in whole seconds, set by SetupDownloadTime and counted down by
    ''' TimerTick.
    ''' </summary>
    Private DownloadTime As Int32
    ''' <summary>
    ''' Set from the save dialog. Its extension (XLS or LOG) selects the file layout in
    ''' GenerateHeader and GenerateData.
    ''' </summary>
    Private DownloadFileName As String

#End Region
#Region " Konstruktor "

    ''' <summary>
    ''' Default constructor. It takes the unit index from StrTrv_.iMem and otherwise matches
    ''' New(index).
    ''' </summary>
    Public Sub New()

        Try
            INI_Index = StrTrv_.iMem
            ' Stays InProgress until the read worker finishes, unless the probe combination below
            ' is rejected.
            CommunicationStatus = eStatus.InProgress

            ' The unit ID is passed to the device object and also decides the route. "F" keeps the
            ' default route, any other ID goes through HCC, and "K" is switched to HygroLog below.
            Device = New HygroClip(IniFile.StrUnit(INI_Index).sUnitID)
            DevicePassword = New HygroClip.HygroClipPassword

            ' HCC Settings uebernehmen
            If IniFile.StrUnit(INI_Index).sUnitID <> "F" Then
                Device.CommViaHCC = True
                Device.DeviceBaudrate = IniFile.StrUnit(INI_Index).sUnitBaudrate
                Device.HCCProbeNumber = SelectedProbeNumber
                If IniFile.StrUnit(INI_Index).sUnitID = "K" Then
                    ' A PT100 option on probe numbers above 2 is rejected. Status becomes
                    ' Unsupported and the constructor returns without starting any read.
                    If StrMyUnitDB(INI_Index).MyData.OptionType = Command.eOptionType.OPTION_PT100 And SelectedProbeNumber > 2 Then
                        CommunicationStatus = eStatus.Unsupported
                        Exit Sub
                    End If
                    ' For "K" units, HygroLog replaces HCC as the transport, while baud rate and
                    ' probe number are kept.
                    Device.CommViaHCC = False
                    Device.CommViaHygroLog = True
                End If
            End If

            ' Start Communication
            ThreadWorker.RunWorkerAsync()

            ' Initialisiere Komponenten
            InitializeComponent()
            InitForm()

            ' set language File
            InitLanguage(Me)

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)

        End Try

    End Sub
    ''' <summary>
    ''' Same set-up as the default constructor, but with the unit index passed in by the caller.
    ''' </summary>
    Public Sub New(ByVal index As Integer)

        Try
            INI_Index = index
            CommunicationStatus = eStatus.InProgress

            Device = New HygroClip(IniFile.StrUnit(INI_Index).sUnitID)
            DevicePassword = New HygroClip.HygroClipPassword

            ' HCC Settings uebernehmen
            If IniFile.StrUnit(INI_Index).sUnitID <> "F" Then
                Device.CommViaHCC = True
                Device.DeviceBaudrate = IniFile.StrUnit(INI_Index).sUnitBaudrate
                Device.HCCProbeNumber = SelectedProbeNumber
                If IniFile.StrUnit(INI_Index).sUnitID = "K" Then
                    If StrMyUnitDB(INI_Index).MyData.OptionType = Command.eOptionType.OPTION_PT100 And SelectedProbeNumber > 2 Then
                        CommunicationStatus = eStatus.Unsupported
                        Exit Sub
                    End If
                    Device.CommViaHCC = False
                    Device.CommViaHygroLog = True
                End If
            End If

            ' Start Communication
            ThreadWorker.RunWorkerAsync()

            ' Initialisiere Komponenten
            InitializeComponent()
            InitForm()

            ' set language File
            InitLanguage(Me)

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' Resets the status and runs the whole six-block read again. SetRoPcbPortSettings is called
    ''' inside the worker, so the port is rebuilt from the current INI entry on each retry.
    ''' </summary>
    Public Overrides Sub DoRetry()
        CommunicationStatus = eStatus.InProgress
        ThreadWorker.RunWorkerAsync()
    End Sub


#End Region
#Region " Init Functions "

    ''' <summary>
    ''' Points the device at its port. An empty unit interface address means the unit is reached
    ''' through the master interface and is marked as a slave. Otherwise the unit's own interface is
    ''' used. Interface codes 0, 1 and 2 map to COM, USB and TCP; any other code leaves PortType as
    ''' it was.
    ''' </summary>
    Public Shared Sub SetRoPcbPortSettings(ByVal IniIndex As Integer, ByVal DeviceRef As HygroClip)

        Try
            DeviceRef.Address = StrUnit(IniIndex).byUnitAddress

            If StrUnit(IniIndex).sUnitInterfaceAdr = "" Then 'if Unit Adr empty
                DeviceRef.Slave = True
                If StrUnit(IniIndex).iMasterInterface = 0 Then DeviceRef.PortType = Communication.ePortType.COM
                If StrUnit(IniIndex).iMasterInterface = 1 Then DeviceRef.PortType = Communication.ePortType.USB
                If StrUnit(IniIndex).iMasterInterface = 2 Then DeviceRef.PortType = Communication.ePortType.TCP
                DeviceRef.PortAddress = StrUnit(IniIndex).sMasterInterfaceAdr
            Else
                DeviceRef.Slave = False
                If StrUnit(IniIndex).iUnitInterface = 0 Then DeviceRef.PortType = Communication.ePortType.COM
                If StrUnit(IniIndex).iUnitInterface = 1 Then DeviceRef.PortType = Communication.ePortType.USB
                If StrUnit(IniIndex).iUnitInterface = 2 Then DeviceRef.PortType = Communication.ePortType.TCP
                DeviceRef.PortAddress = StrUnit(IniIndex).sUnitInterfaceAdr
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Reads MFG, log settings, status, FDA info, measurement and password, in that order. A failed
    ''' step is repeated by decrementing counter, which the Next then raises back to the same step.
    ''' Three failures in a row end the loop. Because tryCounter resets after each success, every
    ''' step gets up to three attempts. For example, if step 2 fails twice and then succeeds,
    ''' reading goes on with step 3.
    ''' </summary>
    Private Sub backgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ThreadWorker.DoWork

        Dim code As AsciiProtocol.eCODE
        Dim counter, tryCounter As Int32

        Try
            '--------------Hardware Anbindung---------------------
            ' Try to read from RoPcb
            Call SetRoPcbPortSettings(INI_Index, Device)

            For counter = 0 To 5

                Select Case counter
                    Case 0
                        code = Me.Device.Read(Me.Device.MFG)
                    Case 1
                        code = Me.Device.Read(Me.Device.LoggSettings)
                    Case 2
                        code = Me.Device.Read(Me.Device.StatusInfo)
                    Case 3
                        code = Me.Device.Read(Me.Device.FDAInfo)
                    Case 4
                        code = Me.Device.Read(Me.Device.Measure)
                    Case 5
                        code = Me.Device.Read(Me.DevicePassword)
                End Select

                If code = AsciiProtocol.eCODE.SUCCESS Then
                    ' A short 20 ms gap follows a good read. A failure waits 200 ms, and for a "K"
                    ' unit failing its first read the wait is 1800 ms in total.
                    Threading.Thread.Sleep(20)
                    tryCounter = 0
                Else
                    Threading.Thread.Sleep(200)
                    If IniFile.StrUnit(INI_Index).sUnitID = "K" And counter = 0 Then Threading.Thread.Sleep(1600)
                    tryCounter = tryCounter + 1
                    ' VB allows the For variable to be changed in the body. This decrement is what
                    ' makes the loop retry the same block.
                    counter = counter - 1
                End If

                'exit from loop, if the 3nd try was unsuccessfull
                If tryCounter = 3 Then Exit For

            Next

            ' Holds SUCCESS only if all six reads passed. After three failures it holds the code
            ' of the step that failed.
            e.Result = code

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            e.Result = AsciiProtocol.eCODE.EXCEPTION_ERROR

        End Try

    End Sub

    ''' <summary>
    ''' Turns the worker result into the form status. On success the cached data is shown. On
    ''' failure no logging state is known, so Nothing is passed and the status text only reports the
    ''' read error.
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
            Var.Event_Logg(ex.Message, ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' Fills every panel from the cached device blocks. It is called after the start-up read and
    ''' again after each start, stop or settings read-back. Devices without internal logging get a
    ''' "not available" panel, and the tree, extras menu and open/save items are disabled.
    ''' </summary>
    Private Sub ShowData()
        Try
            If Device.MFG.LoggingInternal = False Then
                pnlNotAvailable.Visible = True
                pnlNotAvailable.BringToFront()
                TreeView1.Enabled = False
                tsmExtras.Visible = False
                OeffnenToolStripMenuItem.Enabled = False
                SpeichernToolStripMenuItem.Enabled = False
                Exit Sub
            End If

            ' Only the stopped and started families update the status label and buttons. Any other
            ' status leaves them as they were.
            If Device.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.Stopped _
                Or Device.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.StoppedAndOverflow Then

                ' Status anzeigen
                lblStatusData.Text = LNG("$101Gestoppt")
                ' Start and stop are enabled only for users with the WriteToDevice right. InitForm
                ' also hides both buttons for other users.
                btStartLog.Enabled = meRight(eUserRights.WriteToDevice)
                btStopLog.Enabled = False

                UpdateStatusText(False, LNG("$006OK"))
            End If

            If Device.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.Started Or _
               Device.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.StartedAndOverflow Then

                ' Status anzeigen
                lblStatusData.Text = LNG("$102Aktiv")
                btStartLog.Enabled = False
                btStopLog.Enabled = meRight(eUserRights.WriteToDevice)

                UpdateStatusText(True, LNG("$006OK"))
            End If

            ' Mode
            If Device.LoggSettings.Mode = HygroClip.DeviceLogSettings.eLogMode.Off Then Device.LoggSettings.Mode = HygroClip.DeviceLogSettings.eLogMode.StartStop
            cbMode.Items.Clear()
            cbMode.Items.Add(LNG("$103Start-Stop"))
            cbMode.Items.Add(LNG("$104Endlos"))
            cbMode.SelectedIndex = CInt(Device.LoggSettings.Mode) - 1

            ' Intervall
            If Device.LoggSettings.Intervall = TimeSpan.FromSeconds(0) Then Device.LoggSettings.Intervall = TimeSpan.FromMinutes(1)
            ' The pickers show only a time of day, so the interval is added to midnight of
            ' 1/1/2000. For example, 90 s shows as 00:01:30, and GetData reads it back through
            ' TimeOfDay.
            dtpInterval.Value = (#1/1/2000#).Add(Device.LoggSettings.Intervall)
            dtpInterval2.Value = (#1/1/2000#).Add(Device.LoggSettings.Intervall)
            lblInterval.Text = Device.LoggSettings.Intervall.ToString

            ' File Size
            lblFileSize.Text = Format(Device.LoggSettings.Size, "0")
            lblFileSize2.Text = Format(Device.LoggSettings.Size, "0")

            Call SetupDownloadTime()

            ' Startzeit
            Dim ts As TimeSpan = TimeSpan.FromSeconds((Device.LoggSettings.Size - 1) * Device.LoggSettings.Intervall.TotalSeconds)
            ' "--" appears only for an empty log whose status is exactly Stopped.
            ' StoppedAndOverflow with size 0 still shows a date.
            If Device.LoggSettings.Size = 0 And Device.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.Stopped Then
                lblStartTime.Text = "--"
            Else : lblStartTime.Text = Device.LoggSettings.StartTime.ToShortDateString & " " & Device.LoggSettings.StartTime.ToShortTimeString
            End If

            'Download Labels erster und letzter Eintrag
            lblFirstEntry.Text = Device.LoggSettings.StartTime.ToString
            ' Setting these pickers raises their ValueChanged handlers, which recompute the last
            ' entry from dtpInterval2. That picker was set above, so the result matches ts.
            dtpFirstEntry.Value = Device.LoggSettings.StartTime
            lblLastEntry.Text = Device.LoggSettings.StartTime.Add(ts).ToString
            dtpLastEntry.Value = Device.LoggSettings.StartTime.Add(ts)
            dtpFirstEntryTime.Value = dtpFirstEntry.Value
            dtpLastEntryTime.Value = dtpLastEntry.Value

            ' FDA Info
            If Device.FDAInfo.RecordingDate = (#1/1/2000#) Then
                lblFdaDate.Text = LNG("$260nv")
            Else
                lblFdaDate.Text = Device.FDAInfo.RecordingDate.ToShortDateString & " " & Device.FDAInfo.RecordingDate.ToShortTimeString
            End If

            ' Zero-padded to eight digits, for example 4711 becomes 00004711.
            lblFdaID.Text = Format(Device.FDAInfo.RecordingID, "00000000")

            ' Kein Speicherplatz auf Gerät reserviert.
            If Device.LoggSettings.Size = 0 Then
                lblInterval.Visible = False
                dtpInterval2.Visible = False
                lblFirstEntry.Visible = False
                dtpFirstEntry.Visible = False
                dtpFirstEntryTime.Visible = False
                lblLastEntry.Visible = False
                dtpLastEntry.Visible = False
                dtpLastEntryTime.Visible = False
                btDownload.Enabled = False
                btEditTime.Visible = False
                Label5.Visible = False
                Label6.Visible = False
                lblDownloadTime.Visible = False
                ProgressBar1.Visible = False
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Swaps the read-only labels for editable pickers. ModifyTimeInfo checks dtpFirstEntry.Visible
    ''' to decide whether downloaded timestamps are rewritten, so this button is what turns that
    ''' rewrite on.
    ''' </summary>
    Private Sub ShowTimeEditLabels()
        lblInterval.Visible = False
        dtpInterval2.Visible = True
        lblFirstEntry.Visible = False
        dtpFirstEntry.Visible = True
        dtpFirstEntryTime.Visible = True
        lblLastEntry.Visible = False
        dtpLastEntry.Visible = True
        dtpLastEntryTime.Visible = True
    End Sub

    ''' <summary>
    ''' Pumps the message loop until the start-up read worker is no longer busy, so loading does not
    ''' go on while the device is being read.
    ''' </summary>
    Private Sub frmHF53Log_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        While ThreadWorker.IsBusy
            System.Windows.Forms.Application.DoEvents()
        End While
    End Sub

    ''' <summary>
    ''' Translates a control tree. A numeric Tag above 0 becomes a six-digit key in section
    ''' "[form.RoPcbLog]", for example Tag 12 looks up "000012". Text is replaced only when a
    ''' non-empty translation exists. Menu items and tree nodes are not child controls, so exact
    ''' MenuStrip and TreeView types are handed to InitMenu and InitTreeNode.
    ''' </summary>
    Private Sub InitLanguage(ByVal Contr As Control)

        Dim sLanguageText As String
        Try
            If Val(Contr.Tag) > 0 Then
                sLanguageText = INI.ReadLanguageFile("[form.RoPcbLog]", Format(Val(Contr.Tag), "000000"))
                If sLanguageText > "" Then
                    Contr.Text = sLanguageText
                End If
            End If
            If Contr.Controls.Count > 0 Then
                For Each ContrChild As Control In Contr.Controls
                    Call InitLanguage(ContrChild)
                Next
            End If
            If Contr.GetType Is GetType(MenuStrip) Then
                With CType(Contr, MenuStrip)
                    For Each Item As ToolStripMenuItem In .Items
                        Call InitMenu(Item)
                    Next
                End With
            End If
            If Contr.GetType Is GetType(TreeView) Then
                With CType(Contr, TreeView)
                    For Each Item As TreeNode In .Nodes
                        Call InitTreeNode(Item)
                    Next
                End With
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Same key rule as InitLanguage, applied to a node and all of its descendants.
    ''' </summary>
    Private Sub InitTreeNode(ByVal Node As TreeNode)
        Dim sLanguageText As String
        Try
            If Val(Node.Tag) > 0 Then
                sLanguageText = INI.ReadLanguageFile("[form.RoPcbLog]", Format(Val(Node.Tag), "000000"))
                If sLanguageText > "" Then
                    Node.Text = sLanguageText
                End If
            End If
            For Each ItemChild As TreeNode In Node.Nodes
                Call InitTreeNode(ItemChild)
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Same key rule for menu items. It recurses into dropdown entries, but only those that are
    ''' ToolStripMenuItem; separators and other item types are skipped.
    ''' </summary>
    Private Sub InitMenu(ByVal Menu As ToolStripMenuItem)
        Dim sLanguageText As String
        Try
            If Val(Menu.Tag) > 0 Then
                sLanguageText = INI.ReadLanguageFile("[form.RoPcbLog]", Format(Val(Menu.Tag), "000000"))
                If sLanguageText > "" Then
                    Menu.Text = sLanguageText
                End If
            End If
            For Each ItemChild As ToolStripItem In Menu.DropDownItems
                If ItemChild.GetType Is GetType(ToolStripMenuItem) Then
                    Call InitMenu(CType(ItemChild, ToolStripMenuItem))
                End If
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Translates an inline "$nnnText" constant. A string shorter than four characters makes
    ''' Substring throw, and then "???" is returned.
    ''' </summary>
    Private Function LNG(ByVal TextConst As String) As String
        Dim sLanguageText As String
        Dim iConst As Integer
        Try
            ' The three characters after the leading "$" are the text number. For example,
            ' "$100Lesefehler" looks up key "000100". If no text is found, the "$" and the digits
            ' are removed and "Lesefehler" is returned.
            iConst = Val(TextConst.Substring(1, 3))
            ' Non-digit characters give Val 0, so no lookup runs. sLanguageText then stays
            ' Nothing, which VB compares equal to "", so the fallback still strips the first four
            ' characters.
            If iConst > 0 Then
                sLanguageText = INI.ReadLanguageFile("[form.RoPcbLog]", Format(iConst, "000000"))
            End If
            If sLanguageText = "" Then sLanguageText = TextConst.Remove(0, 4)
            Return sLanguageText
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return "???"
        End Try
    End Function

    ''' <summary>
    ''' Applies display options and user rights once the controls exist.
    ''' </summary>
    Private Sub InitForm()
        Dim g As Graphics, bmp As Bitmap
        Try
            ' Background for mnlDownload und pnlProgram
            If IniFile.StrHW4Set.bShowBackgroundImageHW4 = True Then
                ' The picture is scaled onto one 510×300 bitmap that both panels share. Only the
                ' Graphics object is disposed; the bitmap must stay alive as the panels'
                ' background.
                bmp = New Bitmap(510, 300, System.Drawing.Imaging.PixelFormat.Format32bppPArgb)
                g = Graphics.FromImage(bmp)
                g.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
                Using Img As Image = Image.FromFile(AppDirectory & "/picture/" & "picSYS1a0.bmp")
                    g.DrawImage(Img, New Rectangle(0, 0, 510, 300))
                End Using
                pnlProgram.BackgroundImage = bmp
                pnlDownload.BackgroundImage = bmp
                g.Dispose()
            End If

            'FileFormat Menu item
            If IniFile.StrHW4Set.RoPcbFileFormat = 0 Then
                tsmTextFile.Checked = True
                tsmBinaryFile.Checked = False
            Else
                tsmTextFile.Checked = False
                tsmBinaryFile.Checked = True
            End If

            'Download settings: only visible if downloadright
            If Not meRight(eUserRights.DownloadData) Then btDownload.Visible = False

            'Logging start stop buttons
            If Not meRight(eUserRights.WriteToDevice) Then
                btStartLog.Visible = False
                btStopLog.Visible = False
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

#Region " TreeView "

    ''' <summary>
    ''' Shows the right-hand panel whose Name equals the selected node's Name, so node and panel
    ''' names must match.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Dim pnl As Panel
        Try
            For Each pnl In Me.SplitContainer1.Panel2.Controls
                If pnl.Name = e.Node.Name Then
                    pnl.BringToFront()
                End If
            Next

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region
#End Region
#Region " Start / Stop Logging "

    ''' <summary>
    ''' Returns True when the device is not write-protected or a correct password was already given.
    ''' Otherwise it prompts for up to 8 characters. An empty entry, a wrong password or an
    ''' exception leaves the function's default result, False, so the caller aborts.
    ''' </summary>
    Private Function CheckWriteProtection() As Boolean
        Dim instr As String

        Try
            If Not PasswordEntered And Device.StatusInfo.WriteProtect Then

                instr = ProtectionInputBox.InputBox(LNG("$106Passwort eingeben"), LNG("$107Geräte Schreibschutz"), 8, False)

                If instr > "" Then
                    If instr = DevicePassword.Password Then
                        PasswordEntered = True
                        CheckWriteProtection = True
                        ' The status line keeps the current logging state and only changes the
                        ' message.
                        UpdateStatusText(Device.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.Started _
                                         Or Device.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.StartedAndOverflow,
                                         LNG("$006OK"))
                    Else
                        UpdateStatusText(Device.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.Started _
                                         Or Device.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.StartedAndOverflow,
                                         LNG("$108Passwort falsch"))
                    End If
                End If

            Else : Return True
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Function

    ''' <summary>
    ''' Copies the UI into the cached log settings. Status is always set to Started, which the start
    ''' handler then overrides. The start time is the current minute with seconds dropped, for
    ''' example 14:37:52 becomes 14:37:00. The save menu also calls this, so saved settings carry
    ''' status Started.
    ''' </summary>
    Private Sub GetData()

        Try
            ' Aktiviere vorhandene Daten
            Device.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.Started
            Device.LoggSettings.Mode = cbMode.SelectedIndex + 1
            ' Only the picker's time of day is used. dtpInterval_ValueChanged keeps its seconds at
            ' multiples of 5.
            Device.LoggSettings.Intervall = TimeSpan.FromSeconds(dtpInterval.Value.TimeOfDay.TotalSeconds)
            Device.LoggSettings.StartTime = Now.Date.AddHours(Now.Hour).AddMinutes(Now.Minute)

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Stamps the current time and the license serial number into the FDA block and writes it to
    ''' the device.
    ''' </summary>
    Private Sub WriteFDAInfo()

        Try
            Device.FDAInfo.RecordingDate = Now
            Device.FDAInfo.RecordingID = IniFile.StrLiscense.lLiscenseSNR
            Device.Write(Device.FDAInfo, -1)

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' On the first call for each form instance the tip is shown once with a 10 ms duration, then
    ''' again for 3 s. Later calls go straight to the 3 s display.
    ''' </summary>
    Private Sub ShowToolTip(ByVal Text As String, ByVal Position As Control)
        Static InitTip As Boolean = False

        Try
            If Not InitTip Then
                ToolTip1.Show(Text, Position, 10)
                InitTip = True
            End If
            ToolTip1.Show(Text, Position, 3000)

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Start sequence: password check, copy UI into settings, reject a zero interval, then an extra
    ''' measurement read for HCC or HygroLog routes, with a 2 s wait if it fails. A Stopped write
    ''' and a 1.2 s pause come before the Started write. Only the second write's code decides
    ''' whether event 337, the FDA stamp, the settings read-back, the refresh and the protocol
    ''' follow.
    ''' </summary>
    Private Sub btStartLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btStartLog.Click

        Try
            ' Check if Write Protection must be removed
            If Not CheckWriteProtection() Then Exit Sub

            Call GetData()

            ' Check intervall
            If Device.LoggSettings.Intervall = TimeSpan.FromSeconds(0) Then
                Call ShowToolTip(LNG("$050Intervall darf nicht null sein"), dtpInterval)
                Exit Sub
            End If

            ' Dummy read for RoPcb
            If Device.CommViaHCC Or Device.CommViaHygroLog Then
                If Device.Read(Device.Measure) <> AsciiProtocol.eCODE.SUCCESS Then
                    Threading.Thread.Sleep(2000)
                End If
            End If

            Device.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.Stopped
            Dim err_Write As AsciiProtocol.eCODE = Device.Write(Device.LoggSettings, -1)

            Threading.Thread.Sleep(1200)

            Device.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.Started
            err_Write = Device.Write(Device.LoggSettings, -1)

            If err_Write = AsciiProtocol.eCODE.SUCCESS Then
                INI.WriteUserEvt(Now, 337, Device.MFG.DeviceName & " " & Device.Measure.Serialnumber)
                Call WriteFDAInfo()
                ' The settings are read back so that ShowData shows the device's values instead of
                ' the cached ones.
                Dim errRead As AsciiProtocol.eCODE = Device.Read(Device.LoggSettings)

                ShowData()

                Call CheckMakeProtokoll()
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Stop maps Started to Stopped and StartedAndOverflow to StoppedAndOverflow. Any other status
    ''' is written back unchanged. The start time is reset to the current minute, and a successful
    ''' write logs event 338 and stamps the FDA block.
    ''' </summary>
    Private Sub btStopLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btStopLog.Click

        Try
            ' Check if Write Protection must be removed
            If Not CheckWriteProtection() Then Exit Sub

            If Device.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.Started Then
                Device.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.Stopped
            End If

            If Device.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.StartedAndOverflow Then
                Device.LoggSettings.Status = HygroClip.DeviceLogSettings.eLogStatus.StoppedAndOverflow
            End If

            Device.LoggSettings.StartTime = Now.Date.AddHours(Now.Hour).AddMinutes(Now.Minute)

            ' Dummy read for RoPcb
            If Device.CommViaHCC Or Device.CommViaHygroLog Then
                If Device.Read(Device.Measure) <> AsciiProtocol.eCODE.SUCCESS Then
                    Threading.Thread.Sleep(2000)
                End If
            End If

            Dim err_Write As AsciiProtocol.eCODE = Device.Write(Device.LoggSettings, -1)
            If err_Write = AsciiProtocol.eCODE.SUCCESS Then
                INI.WriteUserEvt(Now, 338, Device.MFG.DeviceName & " " & Device.Measure.Serialnumber)
                Call WriteFDAInfo()
                Dim errRead As AsciiProtocol.eCODE = Device.Read(Device.LoggSettings)

                ShowData()
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

#End Region
#Region " Download Logg "

    ''' <summary>
    ''' Estimates 0.017 s per log entry, rounded up. For example, 1000 entries give 17 s and 100
    ''' entries give 2 s. The progress bar maximum is Size × 12 + 10, so 1000 entries give 12010;
    ''' TimerTick compares ReceiveCount against that value.
    ''' </summary>
    Private Sub SetupDownloadTime()

        Try
            ' Estimated download process time
            DownloadTime = Math.Ceiling(Device.LoggSettings.Size * 0.017) 's
            lblDownloadTime.Text = Format(DownloadTime, "0") & "s"

            ' Setup Progressbar
            ProgressBar1.Value = 0
            ProgressBar1.Maximum = (Device.LoggSettings.Size * 12) + 10

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Asks for a target file whose extension matches the chosen format: XLS for text, LOG for
    ''' binary. After OK, the current settings are attached to the log file object, the progress
    ''' timer starts, and the read runs on DownloadWorker.
    ''' </summary>
    Private Sub btDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDownload.Click

        Dim sd As SaveFileDialog

        Try
            Call Me.SetupDownloadTime()

            ' Opens the SaveFileDialog.
            sd = New SaveFileDialog
            sd.AddExtension = True
            sd.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSaveLogFile

            If tsmTextFile.Checked Then
                sd.DefaultExt = "XLS"
                sd.Filter = LNG("$109LoggDatei") + " (*.XLS)|*.XLS"
            Else
                sd.DefaultExt = "LOG"
                sd.Filter = LNG("$110LoggDatei") + " (*.LOG)|*.LOG"
            End If

            If sd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                DownloadFileName = sd.FileName

                ' The cached settings are handed to the log-file object before the read starts.
                Device.LoggFile.StatusInfo = Device.LoggSettings

                ' start Downloadtimer
                DownloadTimer = New Timer
                DownloadTimer.Interval = 250
                DownloadTimer.Start()

                Me.DownloadWorker.RunWorkerAsync()
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Runs only the blocking log read. An exception is logged and reported as EXCEPTION_ERROR.
    ''' </summary>
    Private Sub DownloadWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles DownloadWorker.DoWork
        Try
            Dim retCODE As AsciiProtocol.eCODE

            retCODE = Device.Read(Device.LoggFile)

            e.Result = retCODE

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            e.Result = AsciiProtocol.eCODE.EXCEPTION_ERROR
        End Try
    End Sub

    ''' <summary>
    ''' On success this reads the unit properties to learn the temperature unit and re-reads the
    ''' measurement for the header's version and serial number. Any edited timestamps are applied
    ''' before the header and then the data are written. The file then opens in the data viewer and
    ''' event 314 is logged. On failure the timer stops, an error box appears and the progress
    ''' display resets.
    ''' </summary>
    Private Sub DownloadWorker_completed(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles DownloadWorker.RunWorkerCompleted
        Dim retCODE As AsciiProtocol.eCODE, isFarenheit As Boolean

        Try
            If e.Result = AsciiProtocol.eCODE.SUCCESS Then

                ' Set Downloadtime to 0
                lblDownloadTime.Text = "0s"
                ProgressBar1.Value = ProgressBar1.Maximum

                ' Read units
                retCODE = Device.Read(Device.Properties)
                If Device.Properties.UnitTemp = HygroClip.DeviceProperties.eTempUnit.Farenheit Then isFarenheit = True

                ' Read current values and transfer offsets
                Device.Read(Device.Measure)
                ' Must run before GenerateData, because it rewrites the entry times that are
                ' exported.
                Call ModifyTimeInfo()
                Call GenerateHeader(DownloadFileName)
                Call GenerateData(DownloadFileName, isFarenheit)

                DownloadTimer.Stop()

                'Open HCI Form
                Dim form As New frmViewData2()
                form.Show()
                form.LoadFiles(New String() {DownloadFileName})

                INI.WriteUserEvt(Now, 314, Device.MFG.DeviceName & "/" & Device.MFG.SerialNumber & " " & DownloadFileName)
            Else
                DownloadTimer.Stop()
                MsgBox(LNG("$114Fehler beim Auslesen"), MsgBoxStyle.OkOnly, LNG("$113Logfile auslesen"))
                Call SetupDownloadTime()
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Remaining time is DownloadTime × (1 − ReceiveCount / Maximum), clamped at 0. For example, 17
    ''' s, a maximum of 12010 and 3000 received give about 12.75, shown as "13s". Counts above the
    ''' maximum leave the bar where it was.
    ''' </summary>
    Private Sub TimerTick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DownloadTimer.Tick
        Dim t As Double

        Try
            t = DownloadTime - (DownloadTime * (Device.ReceiveCount / ProgressBar1.Maximum))
            If t < 0 Then t = 0
            lblDownloadTime.Text = Format(t, "0") & "s"
            If Device.ReceiveCount <= ProgressBar1.Maximum Then ProgressBar1.Value = Device.ReceiveCount

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the text header with sections [#I], [#S], [#1], [#2], [#H] and [#D]. For LOG files it
    ''' then appends a 3-byte trailer: a 0 byte, then the CRC16 of all header bytes, low byte first.
    ''' For example, CRC 4660 gives 52 and then 18. GenerateData appends the records after this.
    ''' </summary>
    Private Sub GenerateHeader(ByVal FileName As String)

        Dim fi As FileInfo, sw As StreamWriter, CRC As Integer
        Dim FileNameUnion As String
        Try
            ' Keeps only the file name, without its folder, for the header.
            FileNameUnion = IO.Path.GetFileName(FileName)

            ' Make sure it is not readonly
            fi = New FileInfo(FileName)
            ' GenerateData marks each export read-only. Clearing the attribute here lets the same
            ' file name be overwritten later.
            If fi.Exists Then fi.Attributes = FileAttributes.Normal

            sw = New StreamWriter(FileName, False, Var.LogEncoding)

            ' Device Info
            sw.WriteLine("[#I]" + LNG("$200Gerätebeschreibung"))
            sw.WriteLine(Device.Properties.Description)
            sw.WriteLine()

            ' Details
            sw.WriteLine("[#S]" + LNG("$201Geräte Info"))         ' Zusatzinformationen

            sw.WriteLine(LNG("$202Version") & " = " & Device.Measure.Version)
            sw.WriteLine(LNG("$203Serienummmer") & " = " & Device.Measure.Serialnumber)
            sw.WriteLine(LNG("$204Dateiname") & " = " & FileNameUnion)
            sw.WriteLine(LNG("$205Intervall") & " = " & Device.LoggSettings.Intervall.ToString)
            sw.WriteLine()

            ' Hum properties
            sw.WriteLine("[#1]")
            ' Water-activity units get no "%" prefix. Their alarm limits are divided by 100, so 75
            ' is written as 0.75.
            sw.WriteLine(LNG("$206Feuchte") & " = " & IIf(Device.MFG.AwUnit = True, "", "%") & Device.Properties.HumiUnit)                  ' Feuchteeinheit
            If Device.Properties.Alarm1Enable Then
                If Device.MFG.AwUnit = True Then
                    sw.WriteLine(LNG("$207Alarm unten") & " = " & Format(Device.Properties.Alarm1Low / 100, ""))                             ' Unterer Feuchte-Grenzwert
                    sw.WriteLine(LNG("$208Alarm oben") & " = " & Format(Device.Properties.Alarm1Hi / 100, ""))                              ' Oberer Feuchte-Grenzwert
                Else
                    sw.WriteLine(LNG("$207Alarm unten") & " = " & Device.Properties.Alarm1Low.ToString)                             ' Unterer Feuchte-Grenzwert
                    sw.WriteLine(LNG("$208Alarm oben") & " = " & Device.Properties.Alarm1Hi.ToString)                              ' Oberer Feuchte-Grenzwert
                End If
            Else
                sw.WriteLine(LNG("$207Alarm unten") & " = -.-")
                sw.WriteLine(LNG("$208Alarn oben") & " = -.-")
            End If
            sw.WriteLine()

            ' Temp properties
            sw.WriteLine("[#2]")
            ' The temperature unit is taken from probe 0 of the current measurement.
            sw.WriteLine(LNG("$209Temperatur") & " = " & Device.Measure.Probe(0).TempUnit)                    ' Temperatureinheit
            If Device.Properties.Alarm2Enable Then
                sw.WriteLine(LNG("$207Alarm unten") & " = " & Device.Properties.Alarm2Low.ToString)                             ' Unterer Temperatur-Grenzwert
                sw.WriteLine(LNG("$208Alarn oben") & " = " & Device.Properties.Alarm2Hi.ToString)                              ' Oberer Temperatur-Grenzwert
            Else
                sw.WriteLine(LNG("$207Alarm unten") & " = -.-")
                sw.WriteLine(LNG("$208Alarn oben") & " = -.-")
            End If
            sw.WriteLine()

            ' Header of data
            sw.WriteLine("[#H]")
            sw.WriteLine(LNG("$210Datum") & chr(9) + LNG("$211Zeit") & chr(9) & LNG("$206Feuchte") & chr(9) & LNG("$209Temperatur"))
            sw.WriteLine()
            sw.WriteLine("[#D]")
            sw.Close()

            ' ToUpper makes the extension check case-insensitive, so .log files also get the
            ' checksum trailer.
            If FileNameUnion.ToUpper.EndsWith("LOG") Then
                Dim FileLength As Integer
                Dim file_byte() As Byte, CheckSumArray() As Byte

                fi = New FileInfo(FileName)
                FileLength = fi.Length

                ' The whole header is read back as bytes so that the CRC covers exactly what the
                ' StreamWriter encoded.
                Dim fs As FileStream = New FileStream(FileName, FileMode.Open)
                Dim br As BinaryReader = New BinaryReader(fs, System.Text.Encoding.Default)
                file_byte = br.ReadBytes(FileLength)
                br.Close()

                ReDim CheckSumArray(2)
                CRC = Protocol.CRC16(file_byte, FileLength)

                CheckSumArray(0) = 0
                CheckSumArray(1) = CRC Mod 256
                CheckSumArray(2) = CRC \ 256

                fs = New FileStream(FileName, FileMode.Append)
                Dim bw As BinaryWriter = New BinaryWriter(fs)
                bw.Write(CheckSumArray)
                bw.Close()

            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' Used only when the edit pickers are visible. Each entry is restamped in order, starting at
    ''' dtpFirstEntry and stepping by dtpInterval2's time of day. For example, a first entry at
    ''' 08:00 with 00:05:00 gives 08:00, 08:05, 08:10, and so on.
    ''' </summary>
    Private Sub ModifyTimeInfo()
        Dim ct As Date, t As TimeSpan
        Try
            ' Modify time information
            If dtpFirstEntry.Visible = True Then
                ct = dtpFirstEntry.Value
                t = dtpInterval2.Value.TimeOfDay


                For Each LE As HygroClip.DeviceLogFile.LoggEntry In Device.LoggFile.LoggData
                    LE.Time = ct
                    ct = ct.Add(t)
                Next

            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Appends one record per log entry after the header. XLS files get tab-separated date, time,
    ''' humidity and temperature lines. LOG files get 21-byte binary records. Files with any other
    ''' extension get no data. The file is then marked read-only.
    ''' </summary>
    Private Sub GenerateData(ByVal FileName As String, ByVal IsFarenheit As Boolean)

        Dim str As String = "", strw As StreamWriter
        Dim fs As FileStream, bw As BinaryWriter, byfile() As Byte, CRC As Integer
        Try

            If FileName.ToUpper.EndsWith("XLS") Then   ' Date + TAB + Time + TAB
                ' Start write data into file
                strw = File.AppendText(FileName)

                For Each le As HygroClip.DeviceLogFile.LoggEntry In Device.LoggFile.LoggData

                    str = Format(le.Time, "Short Date")
                    str = str & chr(9) & Format(le.Time, "Long Time")

                    str = str & chr(9)
                    ' Missing values (NaN) are written as "--.-". Water-activity humidity is
                    ' divided by 100 with three decimals, for example 75.2 becomes 0.752.
                    If Single.IsNaN(le.Humidity) Then
                        str = str & "--.-"
                    ElseIf Device.MFG.AwUnit = True Then
                        str = str & Format(le.Humidity / 100, "0.000")
                    Else
                        str = str & Format(le.Humidity, "0.0")
                    End If
                    str = str & chr(9)
                    If Single.IsNaN(le.Temperature) Then
                        str = str & "--.-"
                    Else
                        If IsFarenheit = False Then str = str & Format(le.Temperature, "0.00")
                        ' Fahrenheit output uses T × 1.8 + 32, for example 20 becomes 68.00.
                        If IsFarenheit = True Then str = str & Format(le.Temperature * 1.8 + 32, "0.00")
                    End If

                    'Write into File
                    strw.WriteLine(str)
                Next

                strw.Flush()
                strw.Close()
            ElseIf FileName.ToUpper.EndsWith("LOG") Then

                ' Start write data into file
                fs = New FileStream(FileName, FileMode.Append)
                bw = New BinaryWriter(fs, System.Text.Encoding.Default)

                ' A 21-byte buffer is reused for every record. Bytes 12 to 15 are never assigned,
                ' so they stay zero.
                ReDim byfile(20)

                For Each le As HygroClip.DeviceLogFile.LoggEntry In Device.LoggFile.LoggData

                    ' Timestamp in Sekunden seit 2000 / 5
                    Array.Copy(BitConverter.GetBytes(DateDiff(DateInterval.Second, #1/1/2000#, le.Time) \ 5), byfile, 4)
                    ' Rel. Feuchte letzter gueltiger Wert
                    Array.Copy(BitConverter.GetBytes(le.Humidity), 0, byfile, 4, 4)
                    ' Temperatur letzter gueltiger Wert
                    Array.Copy(BitConverter.GetBytes(le.Temperature), 0, byfile, 8, 4)

                    byfile(16) = 0
                    ' Flag bytes 16 and 17 are 3 when humidity or temperature is NaN and 0
                    ' otherwise. Byte 18 is always 3.
                    If Single.IsNaN(le.Humidity) Then byfile(16) = 3

                    byfile(17) = 0
                    If Single.IsNaN(le.Temperature) Then byfile(17) = 3

                    byfile(18) = 3

                    ' The CRC16 covers the first 19 bytes and is stored low byte then high byte in
                    ' bytes 19 and 20.
                    CRC = Protocol.CRC16(byfile, 19)
                    byfile(19) = CRC Mod 256
                    byfile(20) = CRC \ 256
                    bw.Write(byfile)
                Next

                bw.Flush()
                bw.Close()
            End If

            Dim fiResult As New FileInfo(FileName)
            ' Every export ends read-only. GenerateHeader clears the attribute before the next
            ' overwrite.
            fiResult.Attributes = FileAttributes.ReadOnly

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

#End Region
#Region " Events Mainform "

    Private Sub btEditTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btEditTime.Click
        ShowTimeEditLabels()
    End Sub

    ''' <summary>
    ''' Saves the format choice in the shared HW4 settings. 0 means text and is read back by
    ''' InitForm the next time the form is built.
    ''' </summary>
    Private Sub tsmTextFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmTextFile.Click
        StrHW4Set.RoPcbFileFormat = 0
        tsmTextFile.Checked = True
        tsmBinaryFile.Checked = False
    End Sub

    ''' <summary>
    ''' Value 1 selects the binary LOG export.
    ''' </summary>
    Private Sub tsmBinaryFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmBinaryFile.Click
        StrHW4Set.RoPcbFileFormat = 1
        tsmBinaryFile.Checked = True
        tsmTextFile.Checked = False
    End Sub

    ''' <summary>
    ''' Last interval value whose seconds are a multiple of 5. It starts at the default Date, whose
    ''' second is 0.
    ''' </summary>
    Private BalloonSecond As Date
    ''' <summary>
    ''' Keeps the interval seconds on 5-second steps. A one-second step away from the last accepted
    ''' value jumps another 4 in the same direction: 10→11 becomes 15, 10→9 becomes 5, and 0→59
    ''' becomes 55. Any other non-multiple reverts to the last accepted value. Each correction
    ''' raises this handler again, which then stores the new multiple of 5.
    ''' </summary>
    Private Sub dtpInterval_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpInterval.ValueChanged
        Try
            If dtpInterval.Value.Second Mod 5 > 0 Then
                If dtpInterval.Value.Second = BalloonSecond.Second + 1 Then
                    dtpInterval.Value = dtpInterval.Value.AddSeconds(4)
                ElseIf dtpInterval.Value.Second = BalloonSecond.Second - 1 Then
                    dtpInterval.Value = dtpInterval.Value.AddSeconds(-4)
                ElseIf dtpInterval.Value.Second = 59 And BalloonSecond.Second = 0 Then
                    dtpInterval.Value = dtpInterval.Value.AddSeconds(-4)
                Else
                    dtpInterval.Value = BalloonSecond
                End If
            Else : BalloonSecond = dtpInterval.Value
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Loads log settings from a PRG file into the cache. Only the mode and interval controls are
    ''' refreshed, and nothing reaches the device until Start is pressed.
    ''' </summary>
    Private Sub OeffnenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OeffnenToolStripMenuItem.Click
        Dim od As New OpenFileDialog
        Dim filter As String
        Dim filename As String
        Try
            filter = (LNG("$080Konfig") & " (*.PRG)|*.PRG|" & LNG("$081Alles") & " (*.*)|*.*")
            od.Title = LNG("$082Datei öffnen")
            od.Filter = filter
            od.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile

            If od.ShowDialog = DialogResult.OK Then
                filename = od.FileName
                If DeviceBase.LoadFromXML(filename, Device.LoggSettings) Then
                    cbMode.SelectedIndex = CInt(Device.LoggSettings.Mode) - 1
                    dtpInterval.Value = (#1/1/2000#).Add(Device.LoggSettings.Intervall)
                    UpdateStatusText(Nothing, LNG("$006OK"))
                Else
                    UpdateStatusText(Nothing, LNG("$100Lesefehler"))
                End If
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the UI into the settings through GetData before saving them to the chosen PRG file.
    ''' </summary>
    Private Sub SpeichernToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeichernToolStripMenuItem.Click
        Dim od As New SaveFileDialog
        Dim filter As String
        Dim filename As String
        Try
            filter = (LNG("$080Konfig") & " (*.PRG)|*.PRG|" & LNG("$081Alles") & " (*.*)|*.*")
            od.Title = LNG("$083Datei speichern")
            od.Filter = filter
            od.InitialDirectory = IniFile.StrHW4Set.sDefaultPathSYSFile

            If od.ShowDialog = DialogResult.OK Then
                Call GetData()
                filename = od.FileName
                DeviceBase.SaveToXML(filename, Device.LoggSettings)
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub SchliessenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SchliessenToolStripMenuItem.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region " Protokoll Erstellen "

    ''' <summary>
    ''' bNewUnitProcollOpen shows the protocol, and bNewUnitProcoll keeps it. With only the open
    ''' flag set, the file is shown, then its read-only attribute is cleared after 1 s and the file
    ''' is deleted.
    ''' </summary>
    Private Sub CheckMakeProtokoll()
        Dim TextFilePath As String, FI As FileInfo
        Try
            If IniFile.StrHW4Set.bNewUnitProcollOpen = True Or IniFile.StrHW4Set.bNewUnitProcoll = True Then
                TextFilePath = GenerateProtocoll()

                If IniFile.StrHW4Set.bNewUnitProcollOpen = True Then
                    Dim fr As New frmShowTextFile(TextFilePath)
                    fr.Show()
                    fr.Owner = frmMain.GetMainRef
                End If

                If IniFile.StrHW4Set.bNewUnitProcoll = False Then
                    System.Threading.Thread.Sleep(1000)
                    FI = New FileInfo(TextFilePath)
                    If FI.Exists = True Then FI.Attributes = FileAttributes.Normal
                    System.IO.File.Delete(TextFilePath)
                End If
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Creates the next free "serial_PROG_n" file, starting at n = 0, with .doc when the setting is
    ''' "DOC" and .txt otherwise. For example, if 12345_PROG_0.txt exists, 12345_PROG_1.txt is used.
    ''' The file gets a checksum, becomes read-only and is logged. Its path is returned, or "" on
    ''' failure.
    ''' </summary>
    Private Function GenerateProtocoll() As String
        Dim sw As System.IO.StreamWriter = Nothing
        Dim UnitFileNameHeader As String, UnitFileName As String = "", Line As String, UnitFileExt As String, TextFilePath As String, i As Integer
        Dim sAbzeichungsString As String = "__________________________________________________", sFormatNumber As String
        Try
            GenerateProtocoll = ""
            UnitFileNameHeader = Device.Measure.Serialnumber & "_PROG"
            If IniFile.StrHW4Set.sNewProtocoOpenWith = "DOC" Then UnitFileExt = ".doc" Else UnitFileExt = ".txt"
            TextFilePath = IniFile.StrHW4Set.sDefaultPathProtokollFile & "\"

            ' If every number up to 99999 is taken, the loop ends on the name with 99999, and the
            ' writer below overwrites it.
            For i = 0 To 99999
                ' Str puts a leading space before non-negative numbers, which Trim removes.
                sFormatNumber = Str(i).Trim
                UnitFileName = TextFilePath & UnitFileNameHeader & "_" & sFormatNumber & UnitFileExt
                If Not System.IO.File.Exists(UnitFileName) Then Exit For
            Next

            ' Start Write into File
            sw = New System.IO.StreamWriter(UnitFileName, False, System.Text.Encoding.Default)

            Line = LNG("$190Programmierprotokoll")
            sw.WriteLine(Line)

            sw.WriteLine(sAbzeichungsString)

            Line = LNG("$191Datum und Zeit")
            sw.WriteLine(Line)
            Line = LNG("$192Datum") & " : " & Format(Now, "Long date")
            sw.WriteLine(Line)
            Line = LNG("$193Zeit") & " : " & Format(Now, "Long time")
            sw.WriteLine(Line)

            sw.WriteLine(sAbzeichungsString)

            Line = LNG("$220SystemInfo")
            sw.WriteLine(Line)
            Line = LNG("$221Gerät") & " : " & Device.MFG.DeviceName
            sw.WriteLine(Line)
            Line = LNG("$222Version") & " : " & Device.Measure.Version
            sw.WriteLine(Line)
            Line = LNG("$223Serienummer") & " : " & Device.Measure.Serialnumber
            sw.WriteLine(Line)
            If Device.StatusInfo.WriteProtect = False Then
                Line = LNG("$226Schutz") & " : " & LNG("$227Aus")
                sw.WriteLine(Line)
            End If
            If Device.StatusInfo.WriteProtect Then
                Line = LNG("$226Schutz") & " : " & LNG("$228Ein")
                sw.WriteLine(Line)
            End If

            sw.WriteLine(sAbzeichungsString)

            Line = LNG("$229Einstellungen")
            sw.WriteLine(Line)

            'Status
            Line = LNG("$041Status") & " : " & lblStatusData.Text
            sw.WriteLine(Line)

            'Mode
            Line = LNG("$042Modus") & " : " & cbMode.Items(cbMode.SelectedIndex).ToString
            sw.WriteLine(Line)

            'Intervall
            Line = LNG("$043Intervall") & " : " & dtpInterval.Text
            sw.WriteLine(Line)

            sw.WriteLine(sAbzeichungsString)

            Line = LNG("$194User") & ": " & sMeName
            sw.WriteLine(Line)

            Line = LNG("$195Beschreibung") & ": " & sMeDescript
            sw.WriteLine(Line)

            sw.WriteLine("")


            Line = LNG("$196HW4Version") & ": " & GetHW4Version()
            sw.WriteLine(Line)

            Line = LNG("$197HW4ID") & ": " & Format(StrLiscense.ByLiscenseID, "00") & " " & Format(StrLiscense.lLiscenseSNR, "00000000")
            sw.WriteLine(Line)


            If StrHW4Set.bUserControl Then
                sw.WriteLine(sAbzeichungsString)
                Line = LNG("$198DateiBenutzerüberwachung")
                sw.WriteLine(Line)
                ' The user event file named here is yearly, for example HW4USER_ plus the
                ' four-digit year plus ".evt".
                Line = IniFile.StrHW4Set.sDefaultPathSEventUserFile & "\HW4USER_" & Format(Now.Year, "0000") & ".evt"
                sw.WriteLine(Line)
            End If

            sw.WriteLine(sAbzeichungsString)

            Line = LNG("$199Signatur")
            sw.WriteLine(Line)

            sw.Close()

            ' The checksum is added after the writer closes, and the file is made read-only only
            ' after that.
            Dim CheckSumID As String = INI.AddChkSum(UnitFileName, False)

            Dim FI2 As New FileInfo(UnitFileName)
            If FI2.Exists = True Then FI2.Attributes = FileAttributes.ReadOnly

            INI.WriteUserEvt(Now, Var.eUserEvents.Protokoll, UnitFileName)        ' file created...
            INI.WriteUserEvt(Now, Var.eUserEvents.Protokoll_File_Chksum, CheckSumID)
            GenerateProtocoll = UnitFileName

        Catch ex As Exception
            ' On any failure the writer is closed, the error logged and "" returned.
            If sw IsNot Nothing Then sw.Close()
            Var.Event_Logg(ex.Message, ex.StackTrace)
            GenerateProtocoll = ""
        End Try

    End Function

    ''' <summary>
    ''' Creates and shows a protocol on demand, regardless of the automatic-protocol flags.
    ''' </summary>
    Private Sub ProtokollErstellenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProtokollErstellenToolStripMenuItem.Click
        Dim TextFilePath As String
        Try
            ' Create and show new file
            TextFilePath = GenerateProtocoll()

            If TextFilePath > "" Then
                Dim fr As New frmShowTextFile(TextFilePath)
                fr.Show()
                fr.Owner = frmMain.GetMainRef
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

#End Region
#Region " Download Events "

    ''' <summary>
    ''' Keeps the last entry at first entry + (Size − 1) × dtpInterval2. For example, 10 entries at
    ''' 5 min put it 45 min later. The four picker handlers are detached while values are set, so
    ''' the pickers do not trigger each other in a loop.
    ''' </summary>
    Private Sub dtpFirstEntry_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFirstEntry.ValueChanged
        Dim t As TimeSpan
        Try
            RemoveDtpHandlers()
            t = TimeSpan.FromSeconds((Device.LoggSettings.Size - 1) * dtpInterval2.Value.TimeOfDay.TotalSeconds)
            dtpLastEntry.Value = dtpFirstEntry.Value.Add(t)
            dtpFirstEntryTime.Value = dtpFirstEntry.Value
            dtpLastEntryTime.Value = dtpLastEntry.Value
            AddDtpHandlers()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The time picker forwards its value to the date picker, whose handler then recomputes the
    ''' last entry.
    ''' </summary>
    Private Sub dtpFirstEntryTime_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dtpFirstEntryTime.ValueChanged
        dtpFirstEntry.Value = dtpFirstEntryTime.Value
    End Sub

    ''' <summary>
    ''' Moves the first entry back by the same span. The value passes through text and CDate in the
    ''' current culture, which drops fractions of a second.
    ''' </summary>
    Private Sub dtpLastEntry_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpLastEntry.ValueChanged
        Dim t As TimeSpan
        Try
            RemoveDtpHandlers()
            t = TimeSpan.FromSeconds((Device.LoggSettings.Size - 1) * dtpInterval2.Value.TimeOfDay.TotalSeconds)
            dtpFirstEntry.Value = CDate(dtpLastEntry.Value.AddSeconds(t.TotalSeconds * (-1)).ToString)
            dtpFirstEntryTime.Value = dtpFirstEntry.Value
            dtpLastEntryTime.Value = dtpLastEntry.Value
            AddDtpHandlers()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Forwards to dtpLastEntry, whose handler moves the first entry.
    ''' </summary>
    Private Sub dtpLastEntryTime_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dtpLastEntryTime.ValueChanged
        dtpLastEntry.Value = dtpLastEntryTime.Value
    End Sub

    ''' <summary>
    ''' A new interval keeps the first entry fixed and moves the last one.
    ''' </summary>
    Private Sub dtpInterval2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpInterval2.ValueChanged
        Dim t As TimeSpan
        Try
            RemoveDtpHandlers()
            t = TimeSpan.FromSeconds((Device.LoggSettings.Size - 1) * dtpInterval2.Value.TimeOfDay.TotalSeconds)
            dtpLastEntry.Value = dtpFirstEntry.Value.Add(t)
            dtpFirstEntryTime.Value = dtpFirstEntry.Value
            dtpLastEntryTime.Value = dtpLastEntry.Value
            AddDtpHandlers()
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the one subscription per picker made by the Handles clauses. AddDtpHandlers puts one
    ''' back, so each picker ends with a single handler.
    ''' </summary>
    Private Sub RemoveDtpHandlers()
        RemoveHandler dtpFirstEntryTime.ValueChanged, AddressOf dtpFirstEntryTime_ValueChanged
        RemoveHandler dtpFirstEntry.ValueChanged, AddressOf dtpFirstEntry_ValueChanged
        RemoveHandler dtpLastEntry.ValueChanged, AddressOf dtpLastEntry_ValueChanged
        RemoveHandler dtpLastEntryTime.ValueChanged, AddressOf dtpLastEntryTime_ValueChanged
    End Sub

    Private Sub AddDtpHandlers()
        AddHandler dtpFirstEntryTime.ValueChanged, AddressOf dtpFirstEntryTime_ValueChanged
        AddHandler dtpFirstEntry.ValueChanged, AddressOf dtpFirstEntry_ValueChanged
        AddHandler dtpLastEntry.ValueChanged, AddressOf dtpLastEntry_ValueChanged
        AddHandler dtpLastEntryTime.ValueChanged, AddressOf dtpLastEntryTime_ValueChanged
    End Sub

#End Region

#Region " Menu Help & About "

    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        Hw4Help.ShowDocument(Hw4Help.Category.Logg_RoPCB)
    End Sub

    ''' <summary>
    ''' The about box is shown modally and disposed as soon as it closes.
    ''' </summary>
    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim aboutscreen As frmabout
        aboutscreen = New frmabout
        aboutscreen.ShowDialog()
        aboutscreen.Dispose()
    End Sub

    ''' <summary>
    ''' Builds a two-line status. The first line gives the logging state, or is blank when logActive
    ''' is Nothing. The second line reads "Status: text". For example, True and "OK" give the
    ''' translated "Aufzeichnen: aktiviert" above "Status: OK". Keys 101 and 102 are the same ones
    ''' used for the status label, so both use the same translations when they exist.
    ''' </summary>
    Private Sub UpdateStatusText(logActive As Boolean?, statusText As String)
        Dim logText As String = Environment.NewLine
        If logActive.HasValue Then
            logText = String.Format("{0}: {1}", LNG("$040Aufzeichnen"), If(logActive.Value, LNG("$102aktiviert"), LNG("$101stoppt")))
        End If
        Dim fullText = String.Format("{0}{1}{2}: {3}", logText, Environment.NewLine, LNG("$041Status"), statusText)
        tsslStatus.Text = fullText
    End Sub

#End Region
End Class
