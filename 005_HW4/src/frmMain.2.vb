' Prepares the main window at startup and sets its menu, context menu and toolbar texts from the
' language file. The load handler applies the saved window geometry and starts optional tracing.
' It then fixes the validation suffix and the user rights, registers each configured unit with the
' device list for its interface, builds the tree and creates OPC tags. Finally it reads all units,
' with or without a progress dialog, and starts USB detection and notification. The user name and
' suffix set during load are what NewText later puts into the title bar. Both routines pass any
' exception to Event_Logg, so a failure skips the rest of that routine instead of closing the
' form.
#Region " Imports "

Imports System
Imports System.IO
Imports System.Threading
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices
Imports IxlaVia
Imports System.Drawing.Drawing2D
Imports System.Net.Sockets
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml

#End Region

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Frame Level 0 "

#Region " Subroutine: frmMain_Load() "
    '*************************************************************************
    '*
    '* frmMain MdiParent Load
    '*
    '* INPUT    : None
    '*
    '* OUTPUT   : None
    '*
    '*
    '* DESCRIPT :
    '*
    '* The Mdi Parent is created
    '*
    '*************************************************************************

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Saved geometry is clamped before use: a negative Left or Top becomes 0 and a size below
        ' 200 becomes 200, so a saved Left of -8 and Width of 150 give 0 and 200.
        Try
            If IniFile.StrHW4Set.Left < 0 Then IniFile.StrHW4Set.Left = 0
            If IniFile.StrHW4Set.Top < 0 Then IniFile.StrHW4Set.Top = 0
            If IniFile.StrHW4Set.Width < 200 Then IniFile.StrHW4Set.Width = 200
            If IniFile.StrHW4Set.Height < 200 Then IniFile.StrHW4Set.Height = 200
            Left = IniFile.StrHW4Set.Left
            Top = IniFile.StrHW4Set.Top
            Width = IniFile.StrHW4Set.Width
            Height = IniFile.StrHW4Set.Height
            ' Maximizing after the size is set keeps the saved bounds as the size the window
            ' restores to.
            If IniFile.StrHW4Set.Maximized = True Then WindowState = FormWindowState.Maximized

            If IniFile.StrHW4Set.Trace = True Then
                ' The listener writes to the configured file and AutoFlush writes each trace line
                ' at once, so the file stays complete even if the process ends abruptly.
                Trace.Listeners.Add(New TextWriterTraceListener(IniFile.StrHW4Set.TraceFileName))
                Trace.AutoFlush = True
                Trace.WriteLine("Tracer Started " + GetHW4Version())
            End If

            ' These three styles together turn on double buffering with all painting done in
            ' WM_PAINT, which reduces flicker when the form redraws.
            Me.SetStyle(ControlStyles.DoubleBuffer, True)
            Me.SetStyle(ControlStyles.UserPaint, True)
            Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
            ValidatedTXT = ""
            ' The suffix is only filled for license ID 12; for every other license it stays empty,
            ' and NewText appends it to the title either way.
            If IniFile.StrLiscense.ByLiscenseID = 12 Then
                If HW4IsValidated() = True Then
                    ValidatedTXT = "  Validated"
                Else
                    ValidatedTXT = "  not Validated"
                End If
            End If
            ToolStripStatusLabel2.Text = Var.GetHW4Version

            ' End terminates the whole application here, before any units or threads are set up.
            If IDOK = False Then End

            Cursor = Cursors.WaitCursor

            sMeName = sMeName
            sMeDescript = sMeDescript
            bAdministrator = bAdministrator
            sUserright = sUserright

            'Autologon
            If IniFile.StrHW4Set.AutoLogin = False Then
                ' With auto login off and no user name yet, the session gets administrator status
                ' and all ten permission flags set to 1; with a name present the rights are left
                ' unchanged.
                If sMeName Is Nothing Then
                    bAdministrator = CStr(True)
                    sUserright = "1111111111" 'User.v.Perm
                End If
            Else
                ' Auto login always leads to no rights, ten flags of 0.
                bAdministrator = CStr(False)
                sUserright = "0000000000" 'User.v.Perm
            End If

            'ReadOnly:
            If INI.ReadOnlyMode = True Then
                ' Read-only mode runs after the login branch and overrides it, so it forces no
                ' rights even for an administrator.
                bAdministrator = CStr(False)
                sUserright = "0000000000" 'User.v.Perm
            End If

            ' The offset is set on the shared communication class before any unit is contacted
            ' further down.
            IxlaVia.Communication.EthernetTimeoutOffset = IniFile.StrHW4Set.EthernetTimeout

            ' Debug mode is only switched on here, never off.
            If IniFile.StrHW4Set.Debug = True Then DalreFen.DebugMode = True

            ' In Visual Basic a Nothing string compares equal to "", so a missing name also
            ' receives the localized placeholder; NewText compares against the same text to leave
            ' the name out of the title.
            If sMeName = "" Then
                sMeName = INI.ReadLanguageFile("[Event.Messages]", "000265") 'noname
            End If

            ' Any password timeout below 30 is replaced by 1800 seconds, so 10 becomes 1800 while
            ' 30 is kept.
            If IniFile.StrHW4Set.iPwTimeNew < 30 Then IniFile.StrHW4Set.iPwTimeNew = 1800 'seconds

            ' Event 320 records the path of the language file in use when the check returns True.
            If CheckLanguageFile = True Then INI.WriteUserEvt(Now, 320, AppDirectory & "\language\" & IniFile.Languagefile & ".txt")

            ' Processing pending messages and pausing briefly lets the window paint before the
            ' status text is set and the longer setup work starts.
            Application.DoEvents()
            Thread.Sleep(50)
            ToolStripStatusLabel1.Text = INI.ReadLanguageFile("[StatusBar.Messages]", "000001")
            MakDbUnits()

            ' A unit array of length 1 or less leaves no entry beside index 0, so a virtual unit
            ' is added.
            If IniFile.StrUnit.Length <= 1 Then
                Virtual_Unit(True)
            End If

            If Not IniFile.StrUnit Is Nothing Then
                For Each item1 As DeviceSettings In IniFile.StrUnit
                    ' Units on interface 4 are registered with DalreFen and units on interface
                    ' 5 with DalreFenFG2. Both are keyed by the numeric serial number.
                    If Not item1 Is Nothing AndAlso item1.iUnitInterface = 4 Then
                        Dim newHc2 As DalreFen.DeviceInfo
                        ' CUInt throws on a serial number that is not numeric, which ends the load
                        ' at the outer Catch.
                        newHc2 = New DalreFen.DeviceInfo(item1.LogHc2RcSettings, CUInt(item1.sUnitSerialNumber))
                        DalreFen.Devices.Add(CUInt(item1.sUnitSerialNumber), newHc2)
                        DalreFen.Devices(CUInt(item1.sUnitSerialNumber)).InterfaceIp = item1.LogHc2InterfaceIp
                    End If

                    If Not item1 Is Nothing AndAlso item1.iUnitInterface = 5 Then
                        Dim newHc2FG2 As New DalreFenFG2.DeviceInfo(item1.LogHc2RcSettings, CUInt(item1.sUnitSerialNumber))
                        DalreFenFG2.Devices.Add(newHc2FG2.Serial, newHc2FG2)
                        DalreFenFG2.Devices(newHc2FG2.Serial).InterfaceAddress = item1.LogHc2InterfaceIp
                    End If
                Next
            End If

            ' The tree is built from the unit list first, then its pictures and node texts are
            ' updated.
            setTreeView()
            refreshTrvPic()
            UpdateTreeviewNode()

            ' When the tree has nodes, the memory position of the first node's child object is
            ' stored before that node is selected.
            If trvMenu.GetNodeCount(False) > 0 Then
                Dim Child As MyNewChild = CType(trvMenu.Nodes(0).Tag, MyNewChild)
                Var.StrTrv_.iMem = Child.iMemPos
                trvMenu.SelectedNode = trvMenu.Nodes(0)
            End If

            ' OPC is only started when an instance exists; the server is started and security
            ' created before any tags are added.
            If MyOPC Is Nothing Then
            Else
                MyOPC.StartRAGOpc()

                MyOPC.CreateSecurity()

                ' Index 0 is skipped, and entry 1 is skipped only when it is the offline
                ' placeholder unit.
                For i As Integer = 1 To UBound(IniFile.StrUnit)
                    If Not (i = 1 And IniFile.StrUnit(1).sUnitSerialNumber = "HW4 Offline") Then
                        MyOPC.CreateTags(IniFile.StrUnit(i).sUnitSerialNumber, True)
                    End If
                Next
            End If


            Application.DoEvents()
            Refresh()
            Cursor = Cursors.Default

            ' The filter is added for the whole application and sees messages before they are
            ' dispatched to any form.
            MessageController = New MessageFilter()
            Application.AddMessageFilter(MessageController)

            'Progressbar
            Dim x As Object = Nothing
            Dim c As EventArgs = Nothing
            ' The progress dialog is shown only when StrUnit holds more than two entries, meaning
            ' at least two units beside index 0, and the monitoring, which reads them and closes
            ' it, is on. For example, a length of 5 passes 6 to frmProgress. The tick handler is
            ' called before ShowDialog, which then blocks until the dialog closes.
            If IniFile.StrUnit.Length > 2 AndAlso IniFile.StrHW4Set.bOnlineMonitoring Then
                ' The dialog gets a fixed height and an empty label before the first read fills
                ' it.
                ProgressForm = New frmProgress(Me, IniFile.StrUnit.Length + 1)
                ProgressForm.Height = 89
                ProgressForm.Text = INI.ReadLanguageFile("[HW4.Main]", "000036")
                ProgressForm.lblText.Text = ""
                TmrComportAll_Tick(x, c)
                ProgressForm.ShowDialog()
            Else
                TmrComportAll_Tick(x, c)
            End If

            'This is important
            If IniFile.StrHW4Set.DisableUSBAutoDetect = False And _
                (IniFile.StrHW4Set.DisableUSB = False) Then
                ' The thread is created only once and runs in the background, so it does not keep
                ' the process alive after the main window closes.
                If USBSearchThread Is Nothing Then
                    USBSearchThread = New Thread(AddressOf SearchNewUSBPorts)
                    USBSearchThread.IsBackground = True
                    USBSearchThread.Start()
                End If
            End If

            ' When starting in the tray, the tray icon is shown before the form is hidden, so the
            ' user can still reach the application. The form is hidden once Application.Run has
            ' shown it after Load.
            If IniFile.StrHW4Set.StartInSystray Then
                ' Showing the icon before hiding the form keeps the running application reachable
                ' from the tray.
                NotifyIcon1.Visible = True
                NotifyIcon1.Text = Text
                BeginInvoke(New MethodInvoker(AddressOf Hide))
            End If

            ' The form's handle exists at this point and is registered to receive USB device
            ' notifications.
            Call UsbNotification.RegisterUsbDeviceNotification(Me.Handle)

            ' The exception menu item is only visible while a debugger is attached.
            EXCEPTIONToolStripMenuItem.Visible = Debugger.IsAttached
            ' The first status label takes the form width minus the second label and a 30-pixel
            ' margin, so 1000 and 150 give 820.
            ToolStripStatusLabel1.Width = Width - ToolStripStatusLabel2.Width - 30

        Catch ex As Exception
            ' Every exception is logged with its stack trace, and the steps after the failing one
            ' are skipped.
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub

#End Region

#Region " Subroutine: NewText() "
    '*************************************************************************
    '*
    '* Change the Text to the new Language
    '*
    '* INPUT    : None
    '*
    '* OUTPUT   : None
    '*
    '*
    '* DESCRIPT :
    '*
    '* The Text is changed.
    '*
    '*************************************************************************

    Private Sub NewText()
        ' Each text is looked up by section and key; several keys are shared, so the sort entries
        ' in the menu and the context menu show the same words as the view entries.
        Try
            'Change Main menu
            MenuItem100.Text = INI.ReadLanguageFile("[HW4.Main]", "000100")     'File
            MenuItem110.Text = INI.ReadLanguageFile("[HW4.Main]", "000110")     'Exit
            MenuItem115.Text = INI.ReadLanguageFile("[HW4.Main]", "000115")     'Disconnect
            MenuItem120.Text = INI.ReadLanguageFile("[HW4.Main]", "000120")     'Connect

            MenuItem200.Text = INI.ReadLanguageFile("[HW4.Main]", "000200")     'Search
            MenuItem211.Text = INI.ReadLanguageFile("[HW4.Main]", "000211")     'Update
            MenuItem212.Text = INI.ReadLanguageFile("[HW4.Main]", "000212")     'All   
            MenuItem213.Text = INI.ReadLanguageFile("[HW4.Main]", "000213")     'Active Units
            MenuItem214.Text = INI.ReadLanguageFile("[HW4.Main]", "000214")     'Unit with Dialog

            mnuUpdateDevices.Text = INI.ReadLanguageFile("[HW4.Main]", "000201")     'Units
            mnuSearchDevices.Text = INI.ReadLanguageFile("[HW4.Main]", "000202")     'Units
            FunkGeräteSuchenToolStripMenuItem.Text = INI.ReadLanguageFile("[HW4.Main]", "000203")     'Funkgeräte suchen

            mnuRS485.Text = INI.ReadLanguageFile("[HW4.Main]", "000219")     'RS485 Devices
            mnuSearchRS485.Text = INI.ReadLanguageFile("[HW4.Main]", "000266")     'mnuSearchRS485
            mnuUpdateSlaves.Text = INI.ReadLanguageFile("[HW4.Main]", "000222")     'Update Slaves
            mnuUpdateSlaves1.Text = INI.ReadLanguageFile("[HW4.Main]", "000223")     'Update Slaves
            mnuSearchNodes.Text = INI.ReadLanguageFile("[HW4.Main]", "000224")     'Search Nodes
            mnuUpdateNodes.Text = INI.ReadLanguageFile("[HW4.Main]", "000225")     'Update Nodes
            mnuSearchAC3011.Text = INI.ReadLanguageFile("[HW4.Main]", "000231")     'Search AC3011
            mnuUpdateAC3011.Text = INI.ReadLanguageFile("[HW4.Main]", "000232")     'Update AC3011

            MenuItem240.Text = INI.ReadLanguageFile("[HW4.Main]", "000240")     'Open Option
            MenuItem250.Text = INI.ReadLanguageFile("[HW4.Main]", "000250")     'Open User
            MenuItem260.Text = INI.ReadLanguageFile("[HW4.Main]", "000260")     'Open Calculator
            MenuItem265.Text = INI.ReadLanguageFile("[HW4.Main]", "000265")     'Open NewUnit
            ' The modem entry takes its text from the modem form's own section rather than the
            ' main section.
            MenuItem270.Text = INI.ReadLanguageFile("[form.frmModem]", "000001")     'Open Modem

            MenuItem300.Text = INI.ReadLanguageFile("[HW4.Main]", "000300")     'Data
            MenuItem310.Text = INI.ReadLanguageFile("[HW4.Main]", "000310")     'Read/UpdateAll    
            LogfileKonvertierenToolStripMenuItem.Text = INI.ReadLanguageFile("[HW4.Main]", "000481") 'LogfileCovert
            MenuItem320.Text = INI.ReadLanguageFile("[HW4.Main]", "000320")     'ExportExcel
            MenuItem330.Text = INI.ReadLanguageFile("[HW4.Main]", "000330")     'Xml File Read / Write
            MenuItem340.Text = INI.ReadLanguageFile("[HW4.Main]", "000340")     'sort by Name
            MenuItem350.Text = INI.ReadLanguageFile("[HW4.Main]", "000350")     'sort by Type    
            MenuItem360.Text = INI.ReadLanguageFile("[HW4.Main]", "000360")     'sort by Address  
            MenuItem370.Text = INI.ReadLanguageFile("[HW4.Main]", "000370")     'sort by Serial#

            mmSort.Text = INI.ReadLanguageFile("[HW4.Main]", "000800")     'Sort
            mmSortAdress.Text = INI.ReadLanguageFile("[HW4.Main]", "000360")     'Adress
            mmSortName.Text = INI.ReadLanguageFile("[HW4.Main]", "000340")     'Name
            mmSortSerial.Text = INI.ReadLanguageFile("[HW4.Main]", "000370")     'N#
            mmSortType.Text = INI.ReadLanguageFile("[HW4.Main]", "000350")     'Type

            MenuItem400.Text = INI.ReadLanguageFile("[HW4.Main]", "000400")     'Report
            MenuItem430.Text = INI.ReadLanguageFile("[HW4.Main]", "000430")     'Calibration
            MenuItem440.Text = INI.ReadLanguageFile("[HW4.Main]", "000440")     'Connection Setting
            GeräteKonfigurationstoolToolStripMenuItem.Text = INI.ReadLanguageFile("[HW4.Main]", "000720") 'Device Configuration Tool

            MenuItem450.Text = INI.ReadLanguageFile("[HW4.Main]", "000450")     'V Settings
            MenuItem455.Text = INI.ReadLanguageFile("[HW4.Main]", "000455")     'V Office Settings
            MenuItem460.Text = INI.ReadLanguageFile("[HW4.Main]", "000460")     'P Setting
            MenuItem480.Text = INI.ReadLanguageFile("[HW4.Main]", "000480")     'IniFile

            MenuItem500.Text = INI.ReadLanguageFile("[HW4.Main]", "000500")     'Window

            MenuItem600.Text = INI.ReadLanguageFile("[HW4.Main]", "000600")     '? 
            MenuItem610.Text = INI.ReadLanguageFile("[HW4.Main]", "000610")     'Info
            MenuItem650.Text = INI.ReadLanguageFile("[HW4.Main]", "000650")     'Register
            MenuItem660.Text = INI.ReadLanguageFile("[HW4.Main]", "000660")     'GPWebServer

            'Change context menu
            cmAddGroup.Text = INI.ReadLanguageFile("[HW4.Main]", "000020")     '&Add Group
            cmDeleteGroup.Text = INI.ReadLanguageFile("[HW4.Main]", "000022")     'delete Group
            cmDeleteUnit.Text = INI.ReadLanguageFile("[HW4.Main]", "000023")     'delete Unit
            cmExpandAll.Text = INI.ReadLanguageFile("[HW4.Main]", "000024")     'expand all
            cmRename.Text = INI.ReadLanguageFile("[HW4.Main]", "000025")     'rename
            cmShrinkAll.Text = INI.ReadLanguageFile("[HW4.Main]", "000026")     'shrink all
            cmView.Text = INI.ReadLanguageFile("[HW4.Main]", "000027")     'View
            cmViewAddress.Text = INI.ReadLanguageFile("[HW4.Main]", "000028")     'Address
            cmViewName.Text = INI.ReadLanguageFile("[HW4.Main]", "000029")     'Name
            cmViewSerialnumber.Text = INI.ReadLanguageFile("[HW4.Main]", "000030")     'Serial number
            cmViewType.Text = INI.ReadLanguageFile("[HW4.Main]", "000031")     'Type
            cmSearchSlaves.Text = INI.ReadLanguageFile("[HW4.Main]", "000050")     'Search Slaves
            cmUpdateSlaves.Text = INI.ReadLanguageFile("[HW4.Main]", "000051")     'Update Slaves
            cmMoveToGroup.Text = INI.ReadLanguageFile("[HW4.Main]", "000052")     'Move to Group

            cmSort.Text = INI.ReadLanguageFile("[HW4.Main]", "000800")     '&sort
            cmSortAdress.Text = INI.ReadLanguageFile("[HW4.Main]", "000028")     'Address
            cmSortName.Text = INI.ReadLanguageFile("[HW4.Main]", "000029")     'Name
            cmSortSerial.Text = INI.ReadLanguageFile("[HW4.Main]", "000030")     'Serial number
            cmSortType.Text = INI.ReadLanguageFile("[HW4.Main]", "000031")     'Type

            'Change Form Text
            If sMeName = Nothing Or sMeName = INI.ReadLanguageFile("[Event.Messages]", "000265") Then
                Text = INI.ReadLanguageFile("[HW4.Main.Form]", "001000") + ValidatedTXT
            Else
                Text = INI.ReadLanguageFile("[HW4.Main.Form]", "001000") + " [" + sMeName + "]" + ValidatedTXT
            End If

            FileOpen.ToolTipText = INI.ReadLanguageFile("[HW4.Global]", "000004")     'Open                 
            OpenCalc.ToolTipText = INI.ReadLanguageFile("[HW4.Global]", "000005")     'Calculator           
            OpenUser.ToolTipText = INI.ReadLanguageFile("[HW4.Global]", "000006")     'User             
            OpenOption.ToolTipText = INI.ReadLanguageFile("[HW4.Global]", "000007")     'Options               
            tsbtReport.ToolTipText = INI.ReadLanguageFile("[HW4.Global]", "000015")     'Report               
            tsbtDownload.ToolTipText = INI.ReadLanguageFile("[form.frmDownloadManager]", "000001")     'Download Manager
            tbbChartDefaultView.ToolTipText = INI.ReadLanguageFile("[HW4.Global]", "000009")     'Chart Default View
            tbbChartShowRoller.ToolTipText = INI.ReadLanguageFile("[HW4.Global]", "000010")     'Chart Show Roller     
            tbbChartShowAlarmZone.ToolTipText = INI.ReadLanguageFile("[HW4.Global]", "000013")     'Chart Show Alarm Zone 
            tbbClearChart.ToolTipText = INI.ReadLanguageFile("[HW4.Global]", "000014")     'Chart Clear All

            ' OEM installations hide the info, register-related and web server menu entries.
            If IniFile.StrHW4Set.OEM Then
                MenuItem610.Visible = False
                MenuItem4.Visible = False
                MenuItem660.Visible = False
            End If
        Catch ex As Exception
            ' A missing or failing language entry is logged, and the texts not yet assigned keep
            ' their previous values.
            Call Event_Logg(ex.Message, ex.StackTrace)
        End Try

    End Sub


#End Region

#End Region

End Class
