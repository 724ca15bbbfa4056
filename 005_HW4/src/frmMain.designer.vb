Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MenuItem5_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolBar1 = New System.Windows.Forms.ToolStrip
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.FileOpen = New System.Windows.Forms.ToolStripButton
        Me.OpenCalc = New System.Windows.Forms.ToolStripButton
        Me.OpenUser = New System.Windows.Forms.ToolStripButton
        Me.OpenOption = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tbbChartDefaultView = New System.Windows.Forms.ToolStripButton
        Me.tbbChartShowRoller = New System.Windows.Forms.ToolStripButton
        Me.tbbChartShowAlarmZone = New System.Windows.Forms.ToolStripButton
        Me.tbbClearChart = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbtReport = New System.Windows.Forms.ToolStripButton
        Me.tsbtDownload = New System.Windows.Forms.ToolStripButton
        Me.Separator1 = New System.Windows.Forms.ToolStripSeparator
        Me.Separator2 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemA = New System.Windows.Forms.ToolStripMenuItem
        Me.PanelMainL = New System.Windows.Forms.Panel
        Me.trvMenu = New HW4.uCtrlDeviceGroupTreeView
        Me.lblNewAlarm = New System.Windows.Forms.Label
        Me.SplitterY = New System.Windows.Forms.Splitter
        Me.PanelMainT = New System.Windows.Forms.Panel
        Me.MenuItem100 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem110 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem11 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem115 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem120 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem400 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem440 = New System.Windows.Forms.ToolStripMenuItem
        Me.GeräteKonfigurationstoolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem450 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem310 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.LogfileKonvertierenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuGenerateCRC = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem480 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem9 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem430 = New System.Windows.Forms.ToolStripMenuItem
        Me.EXCEPTIONToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem455 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem460 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem500 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem200 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSearchDevices = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem211 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem212 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem213 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem214 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem230 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.FunkGeräteSuchenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuUpdateDevices = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRS485 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSearchRS485 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuUpdateSlaves = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUpdateSlaves1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSearchNodes = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUpdateNodes = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuSearchAC3011 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuUpdateAC3011 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem16 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem240 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem250 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem5 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem260 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem265 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem8 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem270 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem600 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem610 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem660 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem650 = New System.Windows.Forms.ToolStripMenuItem
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.MenuItem300 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem320 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem330 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem6 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem340 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem350 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem360 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem370 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmSort = New System.Windows.Forms.ToolStripMenuItem
        Me.mmSortName = New System.Windows.Forms.ToolStripMenuItem
        Me.mmSortType = New System.Windows.Forms.ToolStripMenuItem
        Me.mmSortAdress = New System.Windows.Forms.ToolStripMenuItem
        Me.mmSortSerial = New System.Windows.Forms.ToolStripMenuItem
        Me.TmrComportAll = New System.Windows.Forms.Timer(Me.components)
        Me.ofd = New System.Windows.Forms.OpenFileDialog
        Me.ImageListTrv = New System.Windows.Forms.ImageList(Me.components)
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmAddGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.cmDeleteGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.cmRename = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.cmDeleteUnit = New System.Windows.Forms.ToolStripMenuItem
        Me.cmSearchSlaves = New System.Windows.Forms.ToolStripMenuItem
        Me.cmUpdateSlaves = New System.Windows.Forms.ToolStripMenuItem
        Me.cmMoveToGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.KeineGruppeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.cmExpandAll = New System.Windows.Forms.ToolStripMenuItem
        Me.cmShrinkAll = New System.Windows.Forms.ToolStripMenuItem
        Me.cmView = New System.Windows.Forms.ToolStripMenuItem
        Me.cmViewName = New System.Windows.Forms.ToolStripMenuItem
        Me.cmViewType = New System.Windows.Forms.ToolStripMenuItem
        Me.cmViewAddress = New System.Windows.Forms.ToolStripMenuItem
        Me.cmViewSerialnumber = New System.Windows.Forms.ToolStripMenuItem
        Me.cmSort = New System.Windows.Forms.ToolStripMenuItem
        Me.cmSortName = New System.Windows.Forms.ToolStripMenuItem
        Me.cmSortType = New System.Windows.Forms.ToolStripMenuItem
        Me.cmSortAdress = New System.Windows.Forms.ToolStripMenuItem
        Me.cmSortSerial = New System.Windows.Forms.ToolStripMenuItem
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolBar1.SuspendLayout()
        Me.PanelMainL.SuspendLayout()
        Me.MainMenu1.SuspendLayout()
        Me.ContextMenu1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuItem5_1
        '
        Me.MenuItem5_1.Name = "MenuItem5_1"
        Me.MenuItem5_1.Size = New System.Drawing.Size(32, 19)
        Me.MenuItem5_1.Text = "Dynamische Hilfe"
        '
        'ToolBar1
        '
        Me.ToolBar1.ImageList = Me.ImageList2
        Me.ToolBar1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileOpen, Me.OpenCalc, Me.OpenUser, Me.OpenOption, Me.ToolStripSeparator1, Me.tbbChartDefaultView, Me.tbbChartShowRoller, Me.tbbChartShowAlarmZone, Me.tbbClearChart, Me.ToolStripSeparator2, Me.tsbtReport, Me.tsbtDownload})
        Me.ToolBar1.Location = New System.Drawing.Point(0, 24)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.Size = New System.Drawing.Size(792, 25)
        Me.ToolBar1.TabIndex = 7
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "")
        Me.ImageList2.Images.SetKeyName(1, "")
        Me.ImageList2.Images.SetKeyName(2, "")
        Me.ImageList2.Images.SetKeyName(3, "")
        Me.ImageList2.Images.SetKeyName(4, "")
        Me.ImageList2.Images.SetKeyName(5, "")
        Me.ImageList2.Images.SetKeyName(6, "")
        Me.ImageList2.Images.SetKeyName(7, "")
        '
        'FileOpen
        '
        Me.FileOpen.ImageIndex = 0
        Me.FileOpen.Name = "FileOpen"
        Me.FileOpen.Size = New System.Drawing.Size(23, 22)
        Me.FileOpen.Tag = "FileOpen"
        '
        'OpenCalc
        '
        Me.OpenCalc.Image = CType(resources.GetObject("OpenCalc.Image"), System.Drawing.Image)
        Me.OpenCalc.ImageTransparentColor = System.Drawing.Color.Black
        Me.OpenCalc.Name = "OpenCalc"
        Me.OpenCalc.Size = New System.Drawing.Size(23, 22)
        Me.OpenCalc.Tag = "OpenCalc"
        '
        'OpenUser
        '
        Me.OpenUser.ImageIndex = 2
        Me.OpenUser.Name = "OpenUser"
        Me.OpenUser.Size = New System.Drawing.Size(23, 22)
        Me.OpenUser.Tag = "OpenUser"
        '
        'OpenOption
        '
        Me.OpenOption.ImageIndex = 3
        Me.OpenOption.Name = "OpenOption"
        Me.OpenOption.Size = New System.Drawing.Size(23, 22)
        Me.OpenOption.Tag = "OpenOption"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tbbChartDefaultView
        '
        Me.tbbChartDefaultView.ImageIndex = 4
        Me.tbbChartDefaultView.Name = "tbbChartDefaultView"
        Me.tbbChartDefaultView.Size = New System.Drawing.Size(23, 22)
        Me.tbbChartDefaultView.Tag = "DefaultView"
        '
        'tbbChartShowRoller
        '
        Me.tbbChartShowRoller.CheckOnClick = True
        Me.tbbChartShowRoller.ImageIndex = 5
        Me.tbbChartShowRoller.Name = "tbbChartShowRoller"
        Me.tbbChartShowRoller.Size = New System.Drawing.Size(23, 22)
        Me.tbbChartShowRoller.Tag = "ShowRoller"
        '
        'tbbChartShowAlarmZone
        '
        Me.tbbChartShowAlarmZone.CheckOnClick = True
        Me.tbbChartShowAlarmZone.ImageIndex = 6
        Me.tbbChartShowAlarmZone.Name = "tbbChartShowAlarmZone"
        Me.tbbChartShowAlarmZone.Size = New System.Drawing.Size(23, 22)
        Me.tbbChartShowAlarmZone.Tag = "AlarmZone"
        '
        'tbbClearChart
        '
        Me.tbbClearChart.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbbClearChart.Image = CType(resources.GetObject("tbbClearChart.Image"), System.Drawing.Image)
        Me.tbbClearChart.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbbClearChart.Name = "tbbClearChart"
        Me.tbbClearChart.Size = New System.Drawing.Size(23, 22)
        Me.tbbClearChart.Tag = "ClearChart"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsbtReport
        '
        Me.tsbtReport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtReport.Image = My.Resources.Resources.Report22
        Me.tsbtReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtReport.Name = "tsbtReport"
        Me.tsbtReport.Size = New System.Drawing.Size(23, 22)
        Me.tsbtReport.Tag = "CreateReport"
        '
        'tsbtDownload
        '
        Me.tsbtDownload.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbtDownload.Image = My.Resources.Resources.download22
        Me.tsbtDownload.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbtDownload.Name = "tsbtDownload"
        Me.tsbtDownload.Size = New System.Drawing.Size(23, 22)
        Me.tsbtDownload.Tag = "DownloadDialog"
        '
        'Separator1
        '
        Me.Separator1.Name = "Separator1"
        Me.Separator1.Size = New System.Drawing.Size(6, 6)
        '
        'Separator2
        '
        Me.Separator2.Name = "Separator2"
        Me.Separator2.Size = New System.Drawing.Size(6, 6)
        '
        'MenuItemA
        '
        Me.MenuItemA.Name = "MenuItemA"
        Me.MenuItemA.Size = New System.Drawing.Size(32, 19)
        Me.MenuItemA.Text = "xx"
        '
        'PanelMainL
        '
        Me.PanelMainL.BackColor = System.Drawing.Color.White
        Me.PanelMainL.Controls.Add(Me.trvMenu)
        Me.PanelMainL.Controls.Add(Me.lblNewAlarm)
        Me.PanelMainL.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelMainL.Location = New System.Drawing.Point(0, 49)
        Me.PanelMainL.Name = "PanelMainL"
        Me.PanelMainL.Size = New System.Drawing.Size(144, 502)
        Me.PanelMainL.TabIndex = 11
        '
        'trvMenu
        '
        Me.trvMenu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvMenu.HideSelection = False
        Me.trvMenu.Location = New System.Drawing.Point(0, 0)
        Me.trvMenu.Name = "trvMenu"
        Me.trvMenu.Size = New System.Drawing.Size(144, 465)
        Me.trvMenu.TabIndex = 0
        '
        'lblNewAlarm
        '
        Me.lblNewAlarm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNewAlarm.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblNewAlarm.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewAlarm.ForeColor = System.Drawing.Color.Red
        Me.lblNewAlarm.Location = New System.Drawing.Point(0, 465)
        Me.lblNewAlarm.Name = "lblNewAlarm"
        Me.lblNewAlarm.Size = New System.Drawing.Size(144, 37)
        Me.lblNewAlarm.TabIndex = 1
        Me.lblNewAlarm.Text = "+1 Alarm"
        Me.lblNewAlarm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblNewAlarm.Visible = False
        '
        'SplitterY
        '
        Me.SplitterY.Location = New System.Drawing.Point(144, 49)
        Me.SplitterY.Name = "SplitterY"
        Me.SplitterY.Size = New System.Drawing.Size(4, 502)
        Me.SplitterY.TabIndex = 30
        Me.SplitterY.TabStop = False
        '
        'PanelMainT
        '
        Me.PanelMainT.BackColor = System.Drawing.Color.White
        Me.PanelMainT.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelMainT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMainT.Location = New System.Drawing.Point(148, 49)
        Me.PanelMainT.Name = "PanelMainT"
        Me.PanelMainT.Size = New System.Drawing.Size(644, 502)
        Me.PanelMainT.TabIndex = 35
        '
        'MenuItem100
        '
        Me.MenuItem100.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem110, Me.MenuItem11, Me.MenuItem115, Me.MenuItem120})
        Me.MenuItem100.Name = "MenuItem100"
        Me.MenuItem100.Size = New System.Drawing.Size(51, 20)
        Me.MenuItem100.Text = "xDatei"
        '
        'MenuItem110
        '
        Me.MenuItem110.Image = CType(resources.GetObject("MenuItem110.Image"), System.Drawing.Image)
        Me.MenuItem110.Name = "MenuItem110"
        Me.MenuItem110.Size = New System.Drawing.Size(141, 22)
        Me.MenuItem110.Text = "xÖffnen"
        '
        'MenuItem11
        '
        Me.MenuItem11.Name = "MenuItem11"
        Me.MenuItem11.Size = New System.Drawing.Size(138, 6)
        '
        'MenuItem115
        '
        Me.MenuItem115.Name = "MenuItem115"
        Me.MenuItem115.Size = New System.Drawing.Size(141, 22)
        Me.MenuItem115.Text = "$Minimieren"
        '
        'MenuItem120
        '
        Me.MenuItem120.Name = "MenuItem120"
        Me.MenuItem120.Size = New System.Drawing.Size(141, 22)
        Me.MenuItem120.Text = "xBeenden"
        '
        'MenuItem400
        '
        Me.MenuItem400.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem440, Me.GeräteKonfigurationstoolToolStripMenuItem, Me.MenuItem450, Me.MenuItem310, Me.MenuItem1, Me.LogfileKonvertierenToolStripMenuItem, Me.mnuGenerateCRC, Me.MenuItem480, Me.MenuItem9, Me.MenuItem430, Me.EXCEPTIONToolStripMenuItem})
        Me.MenuItem400.Name = "MenuItem400"
        Me.MenuItem400.Size = New System.Drawing.Size(54, 20)
        Me.MenuItem400.Text = "xExtras"
        '
        'MenuItem440
        '
        Me.MenuItem440.Name = "MenuItem440"
        Me.MenuItem440.Size = New System.Drawing.Size(260, 22)
        Me.MenuItem440.Text = "$Ethernet Konfigurationstool"
        '
        'GeräteKonfigurationstoolToolStripMenuItem
        '
        Me.GeräteKonfigurationstoolToolStripMenuItem.Name = "GeräteKonfigurationstoolToolStripMenuItem"
        Me.GeräteKonfigurationstoolToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.GeräteKonfigurationstoolToolStripMenuItem.Text = "$Geräte Konfigurationstool"
        '
        'MenuItem450
        '
        Me.MenuItem450.Image = CType(resources.GetObject("MenuItem450.Image"), System.Drawing.Image)
        Me.MenuItem450.Name = "MenuItem450"
        Me.MenuItem450.Size = New System.Drawing.Size(260, 22)
        Me.MenuItem450.Text = "xBenutzer"
        '
        'MenuItem310
        '
        Me.MenuItem310.Name = "MenuItem310"
        Me.MenuItem310.Size = New System.Drawing.Size(260, 22)
        Me.MenuItem310.Text = "xFeldauswahl Gruppe"
        '
        'MenuItem1
        '
        Me.MenuItem1.Name = "MenuItem1"
        Me.MenuItem1.Size = New System.Drawing.Size(257, 6)
        Me.MenuItem1.Visible = False
        '
        'LogfileKonvertierenToolStripMenuItem
        '
        Me.LogfileKonvertierenToolStripMenuItem.Name = "LogfileKonvertierenToolStripMenuItem"
        Me.LogfileKonvertierenToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.LogfileKonvertierenToolStripMenuItem.Tag = "481"
        Me.LogfileKonvertierenToolStripMenuItem.Text = "$Logfile konvertieren"
        '
        'mnuGenerateCRC
        '
        Me.mnuGenerateCRC.Name = "mnuGenerateCRC"
        Me.mnuGenerateCRC.Size = New System.Drawing.Size(260, 22)
        Me.mnuGenerateCRC.Text = "Signatur für Sprachdatei generieren"
        Me.mnuGenerateCRC.Visible = False
        '
        'MenuItem480
        '
        Me.MenuItem480.Name = "MenuItem480"
        Me.MenuItem480.Size = New System.Drawing.Size(260, 22)
        Me.MenuItem480.Text = "xFree limite code"
        Me.MenuItem480.Visible = False
        '
        'MenuItem9
        '
        Me.MenuItem9.Name = "MenuItem9"
        Me.MenuItem9.Size = New System.Drawing.Size(257, 6)
        '
        'MenuItem430
        '
        Me.MenuItem430.Image = CType(resources.GetObject("MenuItem430.Image"), System.Drawing.Image)
        Me.MenuItem430.Name = "MenuItem430"
        Me.MenuItem430.Size = New System.Drawing.Size(260, 22)
        Me.MenuItem430.Text = "xOptionen"
        '
        'EXCEPTIONToolStripMenuItem
        '
        Me.EXCEPTIONToolStripMenuItem.Name = "EXCEPTIONToolStripMenuItem"
        Me.EXCEPTIONToolStripMenuItem.Size = New System.Drawing.Size(260, 22)
        Me.EXCEPTIONToolStripMenuItem.Text = "EXCEPTION"
        Me.EXCEPTIONToolStripMenuItem.Visible = False
        '
        'MenuItem455
        '
        Me.MenuItem455.Name = "MenuItem455"
        Me.MenuItem455.Size = New System.Drawing.Size(192, 22)
        Me.MenuItem455.Text = "xBenutzerereignisse"
        '
        'MenuItem460
        '
        Me.MenuItem460.Image = CType(resources.GetObject("MenuItem460.Image"), System.Drawing.Image)
        Me.MenuItem460.ImageTransparentColor = System.Drawing.Color.Black
        Me.MenuItem460.Name = "MenuItem460"
        Me.MenuItem460.Size = New System.Drawing.Size(192, 22)
        Me.MenuItem460.Text = "xBerechnungen"
        '
        'MenuItem500
        '
        Me.MenuItem500.Name = "MenuItem500"
        Me.MenuItem500.Size = New System.Drawing.Size(192, 22)
        Me.MenuItem500.Text = "$View Alert"
        '
        'MenuItem200
        '
        Me.MenuItem200.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSearchDevices, Me.mnuRS485, Me.MenuItem16, Me.MenuItem240, Me.MenuItem250, Me.MenuItem5, Me.MenuItem260, Me.MenuItem265, Me.MenuItem8, Me.MenuItem270})
        Me.MenuItem200.Name = "MenuItem200"
        Me.MenuItem200.Size = New System.Drawing.Size(58, 20)
        Me.MenuItem200.Text = "xGeräte"
        '
        'mnuSearchDevices
        '
        Me.mnuSearchDevices.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem211, Me.MenuItem212, Me.MenuItem213, Me.MenuItem214, Me.MenuItem230, Me.ToolStripMenuItem5, Me.FunkGeräteSuchenToolStripMenuItem, Me.ToolStripMenuItem7, Me.mnuUpdateDevices})
        Me.mnuSearchDevices.Name = "mnuSearchDevices"
        Me.mnuSearchDevices.Size = New System.Drawing.Size(214, 22)
        Me.mnuSearchDevices.Text = "$Geräte suchen"
        '
        'MenuItem211
        '
        Me.MenuItem211.Name = "MenuItem211"
        Me.MenuItem211.Size = New System.Drawing.Size(206, 22)
        Me.MenuItem211.Text = "$USB durchsuchen"
        '
        'MenuItem212
        '
        Me.MenuItem212.Name = "MenuItem212"
        Me.MenuItem212.Size = New System.Drawing.Size(206, 22)
        Me.MenuItem212.Text = "$RS232 durchsuchen"
        '
        'MenuItem213
        '
        Me.MenuItem213.Name = "MenuItem213"
        Me.MenuItem213.Size = New System.Drawing.Size(206, 22)
        Me.MenuItem213.Text = "$Ethernet durchsuchen"
        '
        'MenuItem214
        '
        Me.MenuItem214.Name = "MenuItem214"
        Me.MenuItem214.Size = New System.Drawing.Size(206, 22)
        Me.MenuItem214.Text = "$IP Adresse durchsuchen"
        '
        'MenuItem230
        '
        Me.MenuItem230.Name = "MenuItem230"
        Me.MenuItem230.Size = New System.Drawing.Size(206, 22)
        Me.MenuItem230.Text = "xAlles suchen"
        Me.MenuItem230.Visible = False
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(203, 6)
        '
        'FunkGeräteSuchenToolStripMenuItem
        '
        Me.FunkGeräteSuchenToolStripMenuItem.Name = "FunkGeräteSuchenToolStripMenuItem"
        Me.FunkGeräteSuchenToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.FunkGeräteSuchenToolStripMenuItem.Text = "$HC2-RC Geräte suchen"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(203, 6)
        '
        'mnuUpdateDevices
        '
        Me.mnuUpdateDevices.Name = "mnuUpdateDevices"
        Me.mnuUpdateDevices.Size = New System.Drawing.Size(206, 22)
        Me.mnuUpdateDevices.Text = "$Aktualisieren"
        '
        'mnuRS485
        '
        Me.mnuRS485.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSearchRS485, Me.ToolStripMenuItem3, Me.mnuUpdateSlaves, Me.mnuUpdateSlaves1, Me.ToolStripMenuItem4, Me.mnuSearchNodes, Me.mnuUpdateNodes, Me.ToolStripMenuItem6, Me.mnuSearchAC3011, Me.mnuUpdateAC3011})
        Me.mnuRS485.Name = "mnuRS485"
        Me.mnuRS485.Size = New System.Drawing.Size(214, 22)
        Me.mnuRS485.Text = "$RS485"
        '
        'mnuSearchRS485
        '
        Me.mnuSearchRS485.Name = "mnuSearchRS485"
        Me.mnuSearchRS485.Size = New System.Drawing.Size(239, 22)
        Me.mnuSearchRS485.Text = "$RS485 Netz durchsuchen"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(236, 6)
        '
        'mnuUpdateSlaves
        '
        Me.mnuUpdateSlaves.Name = "mnuUpdateSlaves"
        Me.mnuUpdateSlaves.Size = New System.Drawing.Size(239, 22)
        Me.mnuUpdateSlaves.Text = "$Aktualisieren (alle Master)"
        '
        'mnuUpdateSlaves1
        '
        Me.mnuUpdateSlaves1.Name = "mnuUpdateSlaves1"
        Me.mnuUpdateSlaves1.Size = New System.Drawing.Size(239, 22)
        Me.mnuUpdateSlaves1.Text = "$Aktualisieren (akueller Master)"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(236, 6)
        '
        'mnuSearchNodes
        '
        Me.mnuSearchNodes.Name = "mnuSearchNodes"
        Me.mnuSearchNodes.Size = New System.Drawing.Size(239, 22)
        Me.mnuSearchNodes.Text = "$Masterlose Geräte suchen"
        '
        'mnuUpdateNodes
        '
        Me.mnuUpdateNodes.Name = "mnuUpdateNodes"
        Me.mnuUpdateNodes.Size = New System.Drawing.Size(239, 22)
        Me.mnuUpdateNodes.Text = "$Masterlose Geräte akualisieren"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(236, 6)
        '
        'mnuSearchAC3011
        '
        Me.mnuSearchAC3011.Name = "mnuSearchAC3011"
        Me.mnuSearchAC3011.Size = New System.Drawing.Size(239, 22)
        Me.mnuSearchAC3011.Text = "$AC3011 Geräte suchen"
        '
        'mnuUpdateAC3011
        '
        Me.mnuUpdateAC3011.Name = "mnuUpdateAC3011"
        Me.mnuUpdateAC3011.Size = New System.Drawing.Size(239, 22)
        Me.mnuUpdateAC3011.Text = "$AC3011 Geräte aktualisieren"
        '
        'MenuItem16
        '
        Me.MenuItem16.Name = "MenuItem16"
        Me.MenuItem16.Size = New System.Drawing.Size(211, 6)
        '
        'MenuItem240
        '
        Me.MenuItem240.Name = "MenuItem240"
        Me.MenuItem240.Size = New System.Drawing.Size(214, 22)
        Me.MenuItem240.Text = "xGruppe hinzufügen"
        '
        'MenuItem250
        '
        Me.MenuItem250.Name = "MenuItem250"
        Me.MenuItem250.Size = New System.Drawing.Size(214, 22)
        Me.MenuItem250.Text = "xGruppe löschen"
        '
        'MenuItem5
        '
        Me.MenuItem5.Name = "MenuItem5"
        Me.MenuItem5.Size = New System.Drawing.Size(211, 6)
        '
        'MenuItem260
        '
        Me.MenuItem260.Name = "MenuItem260"
        Me.MenuItem260.Size = New System.Drawing.Size(214, 22)
        Me.MenuItem260.Text = "xGerät löschen"
        '
        'MenuItem265
        '
        Me.MenuItem265.Name = "MenuItem265"
        Me.MenuItem265.Size = New System.Drawing.Size(214, 22)
        Me.MenuItem265.Text = "$Alle Geräte löschen"
        '
        'MenuItem8
        '
        Me.MenuItem8.Name = "MenuItem8"
        Me.MenuItem8.Size = New System.Drawing.Size(211, 6)
        '
        'MenuItem270
        '
        Me.MenuItem270.Name = "MenuItem270"
        Me.MenuItem270.Size = New System.Drawing.Size(214, 22)
        Me.MenuItem270.Text = "$Verbindung über Modem"
        '
        'MenuItem600
        '
        Me.MenuItem600.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem610, Me.MenuItem660, Me.MenuItem4, Me.MenuItem650})
        Me.MenuItem600.Name = "MenuItem600"
        Me.MenuItem600.Size = New System.Drawing.Size(49, 20)
        Me.MenuItem600.Text = "xHilfe"
        '
        'MenuItem610
        '
        Me.MenuItem610.Name = "MenuItem610"
        Me.MenuItem610.Size = New System.Drawing.Size(227, 22)
        Me.MenuItem610.Text = "xInhalt..."
        '
        'MenuItem660
        '
        Me.MenuItem660.Name = "MenuItem660"
        Me.MenuItem660.Size = New System.Drawing.Size(227, 22)
        Me.MenuItem660.Text = "xOnline dienste"
        '
        'MenuItem4
        '
        Me.MenuItem4.Name = "MenuItem4"
        Me.MenuItem4.Size = New System.Drawing.Size(224, 6)
        '
        'MenuItem650
        '
        Me.MenuItem650.Name = "MenuItem650"
        Me.MenuItem650.Size = New System.Drawing.Size(227, 22)
        Me.MenuItem650.Text = "xInfo über BRASATRA HW4..."
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem100, Me.MenuItem200, Me.MenuItem300, Me.MenuItem400, Me.MenuItem600})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(792, 24)
        Me.MainMenu1.TabIndex = 0
        '
        'MenuItem300
        '
        Me.MenuItem300.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem500, Me.MenuItem455, Me.MenuItem460, Me.MenuItem3, Me.MenuItem320, Me.MenuItem330, Me.MenuItem6, Me.MenuItem340, Me.MenuItem350, Me.MenuItem360, Me.MenuItem370, Me.mmSort})
        Me.MenuItem300.Name = "MenuItem300"
        Me.MenuItem300.Size = New System.Drawing.Size(64, 20)
        Me.MenuItem300.Text = "xAnsicht"
        '
        'MenuItem3
        '
        Me.MenuItem3.Name = "MenuItem3"
        Me.MenuItem3.Size = New System.Drawing.Size(189, 6)
        '
        'MenuItem320
        '
        Me.MenuItem320.Name = "MenuItem320"
        Me.MenuItem320.Size = New System.Drawing.Size(192, 22)
        Me.MenuItem320.Text = "xAlles erweitern"
        '
        'MenuItem330
        '
        Me.MenuItem330.Name = "MenuItem330"
        Me.MenuItem330.Size = New System.Drawing.Size(192, 22)
        Me.MenuItem330.Text = "xAlles reduzieren"
        '
        'MenuItem6
        '
        Me.MenuItem6.Name = "MenuItem6"
        Me.MenuItem6.Size = New System.Drawing.Size(189, 6)
        '
        'MenuItem340
        '
        Me.MenuItem340.Name = "MenuItem340"
        Me.MenuItem340.Size = New System.Drawing.Size(192, 22)
        Me.MenuItem340.Text = "xGeräte Name"
        '
        'MenuItem350
        '
        Me.MenuItem350.Name = "MenuItem350"
        Me.MenuItem350.Size = New System.Drawing.Size(192, 22)
        Me.MenuItem350.Text = "xGeräte Type"
        '
        'MenuItem360
        '
        Me.MenuItem360.Name = "MenuItem360"
        Me.MenuItem360.Size = New System.Drawing.Size(192, 22)
        Me.MenuItem360.Text = "xGeräte Adresse"
        '
        'MenuItem370
        '
        Me.MenuItem370.Name = "MenuItem370"
        Me.MenuItem370.Size = New System.Drawing.Size(192, 22)
        Me.MenuItem370.Text = "xGeräte Serie Nummer"
        '
        'mmSort
        '
        Me.mmSort.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmSortName, Me.mmSortType, Me.mmSortAdress, Me.mmSortSerial})
        Me.mmSort.Name = "mmSort"
        Me.mmSort.Size = New System.Drawing.Size(192, 22)
        Me.mmSort.Text = "xSortierung"
        '
        'mmSortName
        '
        Me.mmSortName.Name = "mmSortName"
        Me.mmSortName.Size = New System.Drawing.Size(192, 22)
        Me.mmSortName.Text = "xGeräte Name"
        '
        'mmSortType
        '
        Me.mmSortType.Name = "mmSortType"
        Me.mmSortType.Size = New System.Drawing.Size(192, 22)
        Me.mmSortType.Text = "xGeräte Type"
        '
        'mmSortAdress
        '
        Me.mmSortAdress.Name = "mmSortAdress"
        Me.mmSortAdress.Size = New System.Drawing.Size(192, 22)
        Me.mmSortAdress.Text = "xGeräte Adresse"
        '
        'mmSortSerial
        '
        Me.mmSortSerial.Name = "mmSortSerial"
        Me.mmSortSerial.Size = New System.Drawing.Size(192, 22)
        Me.mmSortSerial.Text = "xGeräte Serie Nummer"
        '
        'TmrComportAll
        '
        Me.TmrComportAll.Interval = 1000
        '
        'ofd
        '
        Me.ofd.Filter = """BRASATRA HW4 Dateien|*.txt,*.XLs"""
        '
        'ImageListTrv
        '
        Me.ImageListTrv.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageListTrv.ImageSize = New System.Drawing.Size(20, 20)
        Me.ImageListTrv.TransparentColor = System.Drawing.Color.Transparent
        '
        'ContextMenu1
        '
        Me.ContextMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmAddGroup, Me.cmDeleteGroup, Me.cmRename, Me.ToolStripMenuItem1, Me.cmDeleteUnit, Me.cmSearchSlaves, Me.cmUpdateSlaves, Me.cmMoveToGroup, Me.ToolStripMenuItem2, Me.cmExpandAll, Me.cmShrinkAll, Me.cmView, Me.cmSort})
        Me.ContextMenu1.Name = "ContextMenu1"
        Me.ContextMenu1.Size = New System.Drawing.Size(216, 258)
        '
        'cmAddGroup
        '
        Me.cmAddGroup.Name = "cmAddGroup"
        Me.cmAddGroup.Size = New System.Drawing.Size(215, 22)
        Me.cmAddGroup.Text = "xGruppe hinzufügen"
        '
        'cmDeleteGroup
        '
        Me.cmDeleteGroup.Name = "cmDeleteGroup"
        Me.cmDeleteGroup.Size = New System.Drawing.Size(215, 22)
        Me.cmDeleteGroup.Text = "xGruppe löschen"
        '
        'cmRename
        '
        Me.cmRename.Name = "cmRename"
        Me.cmRename.Size = New System.Drawing.Size(215, 22)
        Me.cmRename.Text = "xUmbenennen"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(212, 6)
        '
        'cmDeleteUnit
        '
        Me.cmDeleteUnit.Name = "cmDeleteUnit"
        Me.cmDeleteUnit.Size = New System.Drawing.Size(215, 22)
        Me.cmDeleteUnit.Text = "xGerät löschen"
        '
        'cmSearchSlaves
        '
        Me.cmSearchSlaves.Name = "cmSearchSlaves"
        Me.cmSearchSlaves.Size = New System.Drawing.Size(215, 22)
        Me.cmSearchSlaves.Text = "$RS485 Slaves suchen"
        '
        'cmUpdateSlaves
        '
        Me.cmUpdateSlaves.Name = "cmUpdateSlaves"
        Me.cmUpdateSlaves.Size = New System.Drawing.Size(215, 22)
        Me.cmUpdateSlaves.Text = "$RS485 Slaves aktualisieren"
        '
        'cmMoveToGroup
        '
        Me.cmMoveToGroup.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KeineGruppeToolStripMenuItem})
        Me.cmMoveToGroup.Name = "cmMoveToGroup"
        Me.cmMoveToGroup.Size = New System.Drawing.Size(215, 22)
        Me.cmMoveToGroup.Text = "$Zu Gruppe verschieben"
        '
        'KeineGruppeToolStripMenuItem
        '
        Me.KeineGruppeToolStripMenuItem.Name = "KeineGruppeToolStripMenuItem"
        Me.KeineGruppeToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.KeineGruppeToolStripMenuItem.Text = "keine Gruppe"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(212, 6)
        '
        'cmExpandAll
        '
        Me.cmExpandAll.Name = "cmExpandAll"
        Me.cmExpandAll.Size = New System.Drawing.Size(215, 22)
        Me.cmExpandAll.Text = "xalles Erweitern"
        '
        'cmShrinkAll
        '
        Me.cmShrinkAll.Name = "cmShrinkAll"
        Me.cmShrinkAll.Size = New System.Drawing.Size(215, 22)
        Me.cmShrinkAll.Text = "xalles Reduzieren"
        '
        'cmView
        '
        Me.cmView.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmViewName, Me.cmViewType, Me.cmViewAddress, Me.cmViewSerialnumber})
        Me.cmView.Name = "cmView"
        Me.cmView.Size = New System.Drawing.Size(215, 22)
        Me.cmView.Text = "xAnsicht"
        '
        'cmViewName
        '
        Me.cmViewName.Name = "cmViewName"
        Me.cmViewName.Size = New System.Drawing.Size(150, 22)
        Me.cmViewName.Text = "xGeräte Name"
        '
        'cmViewType
        '
        Me.cmViewType.Name = "cmViewType"
        Me.cmViewType.Size = New System.Drawing.Size(150, 22)
        Me.cmViewType.Text = "xGeräteTyp"
        '
        'cmViewAddress
        '
        Me.cmViewAddress.Name = "cmViewAddress"
        Me.cmViewAddress.Size = New System.Drawing.Size(150, 22)
        Me.cmViewAddress.Text = "xAdresse"
        '
        'cmViewSerialnumber
        '
        Me.cmViewSerialnumber.Name = "cmViewSerialnumber"
        Me.cmViewSerialnumber.Size = New System.Drawing.Size(150, 22)
        Me.cmViewSerialnumber.Text = "xSerienummer"
        '
        'cmSort
        '
        Me.cmSort.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmSortName, Me.cmSortType, Me.cmSortAdress, Me.cmSortSerial})
        Me.cmSort.Name = "cmSort"
        Me.cmSort.Size = New System.Drawing.Size(215, 22)
        Me.cmSort.Text = "xSortierung"
        '
        'cmSortName
        '
        Me.cmSortName.Name = "cmSortName"
        Me.cmSortName.Size = New System.Drawing.Size(150, 22)
        Me.cmSortName.Text = "xGeräteName"
        '
        'cmSortType
        '
        Me.cmSortType.Name = "cmSortType"
        Me.cmSortType.Size = New System.Drawing.Size(150, 22)
        Me.cmSortType.Text = "xGeräteTyp"
        '
        'cmSortAdress
        '
        Me.cmSortAdress.Name = "cmSortAdress"
        Me.cmSortAdress.Size = New System.Drawing.Size(150, 22)
        Me.cmSortAdress.Text = "xAdresse"
        '
        'cmSortSerial
        '
        Me.cmSortSerial.Name = "cmSortSerial"
        Me.cmSortSerial.Size = New System.Drawing.Size(150, 22)
        Me.cmSortSerial.Text = "xSerienummer"
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "NotifyIcon1"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 551)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(792, 22)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.AutoSize = False
        Me.ToolStripStatusLabel1.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(650, 17)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripStatusLabel2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(121, 17)
        Me.ToolStripStatusLabel2.Text = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmMain
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(792, 573)
        Me.Controls.Add(Me.PanelMainT)
        Me.Controls.Add(Me.SplitterY)
        Me.Controls.Add(Me.PanelMainL)
        Me.Controls.Add(Me.ToolBar1)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "BRASATRA HW4"
        Me.ToolBar1.ResumeLayout(False)
        Me.ToolBar1.PerformLayout()
        Me.PanelMainL.ResumeLayout(False)
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.ContextMenu1.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
