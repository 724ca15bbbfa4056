' Reads logger settings, FDA recording data, status, measurements and manufacturer flags from an
' HP23 device on a background worker, then shows them in a form whose tree selects which panel is
' visible. It can also open settings saved in an XML file, with no device communication. The
' device constructors start ThreadWorker at once; its DoWork handler sets up the port and reads
' five blocks with retries, and the completion handler prunes the tree and calls ShowData.
' Control, menu, tree and status texts are looked up in the "[form.HP23Log]" section of the
' language file by numeric keys.
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.Threading
Imports System.ComponentModel.Design
Imports System.Runtime.InteropServices


Partial Public Class frmHP23Log
    Inherits MyBaseForm

    ''' <summary>
    ''' Runs the device read. Its DoWork and RunWorkerCompleted handlers are below, and it is
    ''' started by the device constructors and by DoRetry.
    ''' </summary>
    Private WithEvents ThreadWorker As New System.ComponentModel.BackgroundWorker
    Private WithEvents DownloadWorker As New System.ComponentModel.BackgroundWorker
    Private WithEvents DownloadTimer As System.Windows.Forms.Timer

    ''' <summary>
    ''' Set once the correct password is given in CheckWriteProtection, so the prompt is not shown
    ''' again while this form is open.
    ''' </summary>
    Private PasswordEntered As Boolean = False

    ''' <summary>
    ''' Runs on the worker thread. It reads LoggSettings, FDA, StatusInfo, Measure and MFG in that
    ''' order. A failed read waits 200 ms and retries the same block, and a success resets the fault
    ''' count. For example, if FDA fails twice and then succeeds, Faults goes back to 0 and
    ''' StatusInfo is read next.
    ''' </summary>
    Private Sub backgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ThreadWorker.DoWork
        Try
            SetHP23PortSettings(INI_Index, Device)
            Dim ReadCode As IxlaVia.AsciiProtocol.eCODE = 0
            Dim Faults As Integer = 0
            For i As Integer = 0 To 4
                Select Case i
                    Case 0
                        ReadCode = Device.Read(Device.LoggSettings)
                    Case 1
                        ReadCode = Device.Read(Device.FDA)
                    Case 2
                        ReadCode = Device.Read(Device.StatusInfo)
                    Case 3
                        ReadCode = Device.Read(Device.Measure)
                    Case 4
                        ReadCode = Device.Read(Device.MFG)
                End Select
                If (ReadCode = IxlaVia.AsciiProtocol.eCODE.SUCCESS) Then
                    System.Threading.Thread.Sleep(20)
                    Faults = 0
                Else
                    System.Threading.Thread.Sleep(200)
                    Faults = Faults + 1
                    ' Lowering the loop variable cancels the For loop's own increment, so the same
                    ' block is read again.
                    i = i - 1
                End If
                ' Only three failures in a row on one block end the loop, because any success in
                ' between resets Faults.
                If (Faults = 3) Then Exit For
            Next i
            ' ReadCode holds the code of the last read. It is only SUCCESS when all five
            ' blocks were read, because leaving after three faults keeps the failing code.
            e.Result = ReadCode
        Catch ex As Exception
            ' An exception is reported as EXCEPTION_ERROR, which the completion handler treats
            ' like any other failed read.
            Var.Event_Logg(ex.Message, ex.StackTrace)
            e.Result = IxlaVia.AsciiProtocol.eCODE.EXCEPTION_ERROR
        End Try
    End Sub

    ''' <summary>
    ''' Handles the result of DoWork. On success it removes the tree branches for the logging kinds
    ''' the device lacks, then either shows a warning or fills in the data.
    ''' </summary>
    Private Sub backgroundWorker1_completed(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ThreadWorker.RunWorkerCompleted
        Try
            If (e.Result = IxlaVia.AsciiProtocol.eCODE.SUCCESS) Then
                CommunicationStatus = MyBaseForm.eStatus.Success

                ' The batch node at index 1 is removed before the interval node at index 0.
                ' Removing index 0 first would shift the batch node down to index 0, and the
                ' index-1 removal would then fail.
                If (Not Device.MFG.BatchLogging) Then
                    TreeView1.Nodes.Item(1).Remove()
                End If

                If (Not Device.MFG.IntervalLogging) Then
                    TreeView1.Nodes.Item(0).Remove()
                End If


                ' With neither kind of logging, the warning panel covers the form and both menus
                ' are disabled, and ShowData is not called.
                If (Not Device.MFG.BatchLogging And Not Device.MFG.IntervalLogging) Then
                    pnlWarning.BringToFront()
                    DateiToolStripMenuItem.Enabled = False
                    tsmExtras.Enabled = False
                Else
                    UpdateStatusText(Device.LoggSettings.Status = IxlaVia.HP23.DeviceLogSettings.eLogStatus.LOG_RUNNING, LNG("$006OK"))
                    ShowData()
                    TreeView1.ExpandAll()
                    ' Selects the first child of whichever top node is left after the removals
                    ' above.
                    TreeView1.SelectedNode = TreeView1.Nodes.Item(0).Nodes.Item(0)
                End If
            Else
                CommunicationStatus = MyBaseForm.eStatus.Failed
                UpdateStatusText(Nothing, LNG("$100Lesefehler"))
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Binds the read settings and status to the form and derives the status texts, button states,
    ''' file fill level, interval count and FDA display.
    ''' </summary>
    Private Sub ShowData()
        Try
            DeviceLogSettingsBindingSource.DataSource = Device.LoggSettings
            DeviceStatusInfoBindingSource.DataSource = Device.StatusInfo

            If (Device.LoggSettings.Status = IxlaVia.HP23.DeviceLogSettings.eLogStatus.LOG_RUNNING) Then
                lblStatusData.Text = LNG("$102Aktiv")
                lblStatus2.Text = LNG("$102Aktiv")
                btStartLog.Enabled = False
                ' The start and stop buttons are opposites, and the enabled one also needs the
                ' WriteToDevice right.
                btStopLog.Enabled = Var.meRight(Var.eUserRights.WriteToDevice)
            Else
                lblStatusData.Text = LNG("$101Gestoppt")
                lblStatus2.Text = LNG("$101Gestoppt")
                btStartLog.Enabled = Var.meRight(Var.eUserRights.WriteToDevice)
                btStopLog.Enabled = False
            End If

            ' Each enabled channel adds 2 to the divisor. For example, if only Probe1Humi and
            ' Probe1Temp are on, the divisor is 4, and a file of 406 bytes gives (406 - 6) \ 4 =
            ' 100 intervals.
            Dim MeasurementValues As Integer = 0
            If (Device.LoggSettings.Probe1Humi) Then MeasurementValues += 2
            If (Device.LoggSettings.Probe1Temp) Then MeasurementValues += 2
            If (Device.LoggSettings.Probe1Calc) Then MeasurementValues += 2
            If (Device.LoggSettings.Probe2Humi) Then MeasurementValues += 2
            If (Device.LoggSettings.Probe2Temp) Then MeasurementValues += 2
            If (Device.LoggSettings.Probe2Calc) Then MeasurementValues += 2

            ' This branch also keeps the integer division below from running with a divisor of
            ' zero.
            If (MeasurementValues = 0 Or Device.StatusInfo.LoggFileSize = 0) Then
                lblFileSize.Text = "0" & LNG("$068Byte")
                lblFileSize2.Text = "(0%)"
                lblIntCount.Text = "0"
                btDownload.Enabled = False
            Else
                lblFileSize.Text = Format(Device.StatusInfo.LoggFileSize, "#,0.") & LNG("$068Byte")
                ' The fill level is the file size relative to 40000 bytes. For example, 10000
                ' bytes shows "(25%)".
                lblFileSize2.Text = "(" & Format(Device.StatusInfo.LoggFileSize / 40000 * 100, "0") & "%)"
                lblIntCount.Text = Format((Device.StatusInfo.LoggFileSize - 6) \ MeasurementValues, "0")
            End If

            SetupDownloadTime()

            ' A recording date of 1/1/2000 is shown as no FDA recording.
            If (Device.FDA.RecordingDate = #1/1/2000#) Then
                lblFdaDate.Text = "---"
                lblFdaID.Text = ""
            Else
                lblFdaDate.Text = Device.FDA.RecordingDate.ToShortDateString & " " & Device.FDA.RecordingDate.ToShortTimeString
                lblFdaID.Text = Format(Device.FDA.RecordingID, "00000000")
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the Load event from returning while the read worker is still busy, and pumps messages
    ''' while it waits.
    ''' </summary>
    Private Sub frmHF53Log_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        While ThreadWorker.IsBusy
            Application.DoEvents()
        End While
    End Sub

    ''' <summary>
    ''' Takes the unit index from Var.StrTrv_.iMem. The read starts before InitializeComponent,
    ''' because DoWork uses only Device and the unit settings, not any control.
    ''' </summary>
    Public Sub New()
        Try

            INI_Index = Var.StrTrv_.iMem
            CommunicationStatus = MyBaseForm.eStatus.InProgress
            Device = New IxlaVia.HP23(CChar(IniFile.StrUnit(INI_Index).sUnitID))
            ThreadWorker.RunWorkerAsync()
            InitializeComponent()
            InitForm()
            InitLanguage(Me)

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the default constructor, but uses the given unit index.
    ''' </summary>
    Public Sub New(ByVal index As Integer)
        Try

            INI_Index = index
            CommunicationStatus = MyBaseForm.eStatus.InProgress
            Device = New IxlaVia.HP23(CChar(IniFile.StrUnit(INI_Index).sUnitID))
            ThreadWorker.RunWorkerAsync()
            InitializeComponent()
            InitForm()
            InitLanguage(Me)

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Offline mode: the settings are loaded from the given XML file and no read worker is started.
    ''' Controls that only make sense with a connected device are hidden, and the second child of
    ''' both tree branches is removed.
    ''' </summary>
    Public Sub New(ByVal Filename As String)
        Try

            ' Dieser Aufruf ist für den Designer erforderlich.
            InitializeComponent()

            INI_Index = Var.StrTrv_.iMem
            OfflineMode = True

            InitLanguage(Me)
            InitForm()

            btStartLog.Visible = False
            btStopLog.Visible = False

            lblFdaDate.Visible = False
            lblFdaID.Visible = False

            tsmExtras.Visible = False

            lblStatusData.Visible = False
            btWriteBatch.Visible = False

            lblDeviceName.Visible = False
            Label36.Visible = False
            TreeView1.Nodes.Item(0).Nodes.Item(1).Remove()
            TreeView1.Nodes.Item(1).Nodes.Item(1).Remove()

            TreeView1.ExpandAll()
            TreeView1.SelectedNode = TreeView1.Nodes.Item(0).Nodes.Item(0)

            ' This HP23 object is only used to hold the settings loaded from the file.
            Device = New IxlaVia.HP23("P"c)


            ' A False result from the load leaves the bindings untouched and shows a file error.
            If (IxlaVia.DeviceBase.LoadFromXML(Filename, Device.LoggSettings)) Then
                DeviceLogSettingsBindingSource.DataSource = Device.LoggSettings
                DeviceLogSettingsBindingSource.ResetBindings(False)
                UpdateStatusText(Nothing, LNG("$006OK"))
                lblStatusData.Text = If(Device.LoggSettings.Status = IxlaVia.HP23.DeviceLogSettings.eLogStatus.LOG_RUNNING, LNG("$102Aktiv"), LNG("$101Gestoppt"))
                ' Only the file name, without its folder, is appended.
                Me.Text = Me.Text & " - " & IO.Path.GetFileName(Filename)
            Else
                UpdateStatusText(Nothing, LNG("$058Fehler in der Datei"))
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Starts the device read again. RunWorkerAsync throws if the worker is still busy.
    ''' </summary>
    Public Overrides Sub DoRetry()
        CommunicationStatus = MyBaseForm.eStatus.InProgress
        ThreadWorker.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Sets the address and port of the HP23 from the unit's configuration entry. An empty
    ''' sUnitInterfaceAdr makes the device a slave reached through the master interface's type and
    ''' address. Otherwise the unit's own interface is used. The values 0, 1 and 2 map to COM, USB
    ''' and TCP, and any other value leaves PortType as it was.
    ''' </summary>
    Public Shared Sub SetHP23PortSettings(ByVal IniIndex As Integer, ByRef HP23Ref As IxlaVia.HP23)
        Try
            HP23Ref.Address = IniFile.StrUnit(IniIndex).byUnitAddress
            If (IniFile.StrUnit(IniIndex).sUnitInterfaceAdr = "") Then
                HP23Ref.Slave = True
                If (IniFile.StrUnit(IniIndex).iMasterInterface = 0) Then HP23Ref.PortType = IxlaVia.Communication.ePortType.COM
                If (IniFile.StrUnit(IniIndex).iMasterInterface = 1) Then HP23Ref.PortType = IxlaVia.Communication.ePortType.USB
                If (IniFile.StrUnit(IniIndex).iMasterInterface = 2) Then HP23Ref.PortType = IxlaVia.Communication.ePortType.TCP
                HP23Ref.PortAddress = IniFile.StrUnit(IniIndex).sMasterInterfaceAdr
            Else
                HP23Ref.Slave = False
                If (IniFile.StrUnit(IniIndex).iUnitInterface = 0) Then HP23Ref.PortType = IxlaVia.Communication.ePortType.COM
                If (IniFile.StrUnit(IniIndex).iUnitInterface = 1) Then HP23Ref.PortType = IxlaVia.Communication.ePortType.USB
                If (IniFile.StrUnit(IniIndex).iUnitInterface = 2) Then HP23Ref.PortType = IxlaVia.Communication.ePortType.TCP
                HP23Ref.PortAddress = IniFile.StrUnit(IniIndex).sUnitInterfaceAdr
            End If
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Walks the control tree recursively. A Tag with a numeric value above 0 becomes a six-digit
    ''' key, so Tag "12" looks up "000012". An empty lookup keeps the designer text. Menu items and
    ''' tree nodes are not in Controls, so they are handled separately below.
    ''' </summary>
    Private Sub InitLanguage(ByVal Contr As System.Windows.Forms.Control)
        Try
            Dim Text As String
            If Val(Contr.Tag) > 0 Then
                Text = Var.INI.ReadLanguageFile("[form.HP23Log]", Format(Val(Contr.Tag), "000000"))
                If Text > "" Then Contr.Text = Text
            End If

            If Contr.Controls.Count > 0 Then
                For Each Cont As System.Windows.Forms.Control In Contr.Controls
                    InitLanguage(Cont)
                Next
            End If

            ' The exact type is compared, so a class derived from MenuStrip or TreeView is not
            ' matched.
            If Contr.GetType Is GetType(MenuStrip) Then
                Dim Menu As MenuStrip = DirectCast(Contr, MenuStrip)
                For Each MenuItem As ToolStripMenuItem In Menu.Items
                    InitMenu(MenuItem)
                Next
            End If

            If Contr.GetType Is GetType(TreeView) Then
                Dim NodeList As TreeView = DirectCast(Contr, TreeView)
                For Each Node As TreeNode In NodeList.Nodes
                    InitTreeNode(Node)
                Next
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub InitTreeNode(ByVal Node As TreeNode)
        Try
            Dim Text As String
            If Val(Node.Tag) > 0 Then
                Text = Var.INI.ReadLanguageFile("[form.HP23Log]", Format(Val(Node.Tag), "000000"))
                If Text > "" Then Node.Text = Text
            End If

            For Each item As TreeNode In Node.Nodes
                InitTreeNode(item)
            Next

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub InitMenu(ByVal Menu As ToolStripMenuItem)
        Try
            Dim Text As String
            If Val(Menu.Tag) > 0 Then
                Text = Var.INI.ReadLanguageFile("[form.HP23Log]", Format(Val(Menu.Tag), "000000"))
                If Text > "" Then Menu.Text = Text
            End If

            ' Only ToolStripMenuItem entries are recursed into. Separators and other item types
            ' are skipped.
            For Each item As ToolStripItem In Menu.DropDownItems
                If item.GetType Is GetType(System.Windows.Forms.ToolStripMenuItem) Then
                    InitMenu(item)
                End If
            Next

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Shared Function LNG(ByVal TextConst As String) As String
        Try
            ' A text constant holds a three-digit key after its first character. For example,
            ' "$102Aktiv" looks up key 000102. If the lookup yields nothing, the first character
            ' and the three digits are cut out and the rest of the constant is shown. A constant
            ' shorter than four characters ends in the catch and returns "???".
            Dim Index As Integer = Val(TextConst.Substring(1, 3))
            Dim Text As String
            ' With key 0, no lookup is made. Text stays Nothing, and Nothing compares equal to ""
            ' below, so the constant's own text is used.
            If Index > 0 Then
                Text = Var.INI.ReadLanguageFile("[form.HP23Log]", Format(Index, "000000"))
            End If
            If Text = "" Then Text = TextConst.Remove(0, 4)
            Return Text
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
            Return "???"
        End Try
    End Function

    ''' <summary>
    ''' Sets up double-buffered painting, the optional background image, the mode combo box, the
    ''' file format menu, and buttons hidden by user rights. The combo box binding needs
    ''' DeviceLogSettingsBindingSource to already exist.
    ''' </summary>
    Private Sub InitForm()
        Try
            Me.SetStyle(System.Windows.Forms.ControlStyles.DoubleBuffer Or _
                        System.Windows.Forms.ControlStyles.UserPaint Or _
                        System.Windows.Forms.ControlStyles.AllPaintingInWmPaint, True)

            If IniFile.StrHW4Set.bShowBackgroundImageHW4 Then
                ' One 510 x 300 bitmap is drawn once and shared by four panels. Only the Graphics
                ' object is disposed, because the panels still use the bitmap.
                Dim bmpBack As New Bitmap(510, 300, PixelFormat.Format32bppPArgb)
                Dim grg As Graphics = grg.FromImage(bmpBack)
                grg.InterpolationMode = InterpolationMode.NearestNeighbor
                Using Img As Image = Image.FromFile(Var.AppDirectory & "/picture/picSYS1a0.bmp")
                    grg.DrawImage(Img, New Rectangle(0, 0, 510, 300))
                End Using
                pnlProgram.BackgroundImage = bmpBack
                pnlDownload.BackgroundImage = bmpBack
                pnlBatchProg.BackgroundImage = bmpBack
                pnlBatchRead.BackgroundImage = bmpBack
                grg.Dispose()
            End If

            Dim ComboList As New List(Of LoggMode)
            ComboList.Add(New LoggMode(LNG("$103StartStop"), IxlaVia.HP23.DeviceLogSettings.eLogMode.StartStop))
            ComboList.Add(New LoggMode(LNG("$104Endlos"), IxlaVia.HP23.DeviceLogSettings.eLogMode.RingBuffer))

            cbMode.ValueMember = "Value"
            cbMode.DisplayMember = "Name"
            cbMode.DataSource = ComboList
            ' SelectedValue is bound to the Mode property, so a choice is written into the bound
            ' settings object as soon as it changes.
            cbMode.DataBindings.Add("SelectedValue", DeviceLogSettingsBindingSource, "Mode", False, DataSourceUpdateMode.OnPropertyChanged)

            ' 0 selects the text file format, and any other value selects the binary format.
            If IniFile.StrHW4Set.RoPcbFileFormat = 0 Then
                tsmTextFile.Checked = True
                tsmBinaryFile.Checked = False
            Else
                tsmTextFile.Checked = False
                tsmBinaryFile.Checked = True
            End If

            ' Controls hidden here stay hidden, because ShowData only changes Enabled, not
            ' Visible.
            If Not Var.meRight(Var.eUserRights.DownloadData) Then btDownload.Visible = False
            If Not Var.meRight(Var.eUserRights.WriteToDevice) Then
                btStartLog.Visible = False
                btStopLog.Visible = False
            End If

        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Brings to the front the panel whose Name equals the selected node's Name. A node with no
    ''' matching panel changes nothing.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        Try
            For Each Pnl As Panel In SplitContainer1.Panel2.Controls
                If (Pnl.Name = e.Node.Name) Then
                    Pnl.BringToFront()
                    Exit For
                End If
            Next
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns True when the device is not write-protected or the password was already given. After
    ''' a prompt it returns True only on the matching password. A wrong or empty password leaves the
    ''' function's default False.
    ''' </summary>
    Private Function CheckWriteProtection() As Boolean
        Try
            If (Not PasswordEntered And Device.StatusInfo.WriteProtect) Then
                Dim Passwort As String = ProtectionInputBox.InputBox(LNG("$106Passwort eingeben"), LNG("$107Geräte Schreibschutz"), 8, False)
                If Passwort > "" Then
                    If Passwort = Device.StatusInfo.Password Then
                        PasswordEntered = True
                        CheckWriteProtection = True
                        UpdateStatusText(Device.LoggSettings.Status = IxlaVia.HP23.DeviceLogSettings.eLogStatus.LOG_RUNNING, "")
                    Else
                        UpdateStatusText(Device.LoggSettings.Status = IxlaVia.HP23.DeviceLogSettings.eLogStatus.LOG_RUNNING, LNG("$108Passwort falsch"))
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
    ''' Stamps the FDA block with the current time and the licence serial number, then writes it to
    ''' the device.
    ''' </summary>
    Private Sub WriteFDAInfo()
        Try
            Device.FDA.RecordingDate = Now
            Device.FDA.RecordingID = IniFile.StrLiscense.lLiscenseSNR

            Device.Write(Device.FDA, -1)


        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' The Static flag keeps its value across calls. Only on the first call is the tooltip shown
    ''' for 10 ms and then shown again for 3000 ms. Later calls show it for 3000 ms only.
    ''' </summary>
    Private Sub ShowToolTip(ByVal Text As String, ByVal Position As System.Windows.Forms.Control)
        Static ShowFound As Boolean = False
        Try
            If (ShowFound = False) Then
                ToolTip1.Show(Text, Position, 10)
                ShowFound = True
            End If
            ToolTip1.Show(Text, Position, 3000)
        Catch ex As Exception
            Var.Event_Logg(ex.Message, ex.StackTrace)
        End Try
    End Sub
End Class
