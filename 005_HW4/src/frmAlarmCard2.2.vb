Partial Public Class frmAlarmCard2
    Inherits MyBaseForm

    ''' <summary>
    ''' Docked to the bottom; holds the hidden success label, the status bar and OK/Cancel. Docking
    ''' follows the order controls are added to the form, so keep this, PanelTrv and SplitterY added
    ''' before the pages.
    ''' </summary>
    Private WithEvents PanelButton As System.Windows.Forms.Panel
    ''' <summary>
    ''' Spans x 0 to 456 on the button panel, ending exactly where BtnOK begins at x 456, so the
    ''' bold 12 pt text never runs under the buttons.
    ''' </summary>
    Private WithEvents lblInfoProg As System.Windows.Forms.Label
    ''' <summary>
    ''' Sits at y 40 with height 16, filling the last 16 px of the 56 px button panel. SizingGrip is
    ''' off because the form's minimum and maximum sizes are both 680 x 400, so it cannot be
    ''' resized.
    ''' </summary>
    Private WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    ''' <summary>
    ''' Docked left at 160 px wide. TrvSYS fills it, so the tree's width is set here.
    ''' </summary>
    Private WithEvents PanelTrv As System.Windows.Forms.Panel
    ''' <summary>
    ''' The six nodes have an empty Name, so they cannot be looked up by key. They are in page
    ''' order: info, input, relay, logic, interface, virtual keys.
    ''' </summary>
    Private WithEvents TrvSYS As System.Windows.Forms.TreeView
    ''' <summary>
    ''' Disabled and not a tab stop, so the tree panel keeps its 160 px width.
    ''' </summary>
    Private WithEvents SplitterY As System.Windows.Forms.Splitter
    ''' <summary>
    ''' Twenty-one controls sharing an Arial 9.75 font and navy text. Rows use three columns:
    ''' caption at x 176, value at x 312 and action link at x 472.
    ''' </summary>
    Private WithEvents pnlInfo As System.Windows.Forms.Panel
    ''' <summary>
    ''' Shares row y 207 with lblDeviceLock and lblDeviceLockStatus; the status label's text is
    ''' separate from this link's text.
    ''' </summary>
    Private WithEvents llDeviceLock As System.Windows.Forms.LinkLabel
    Private WithEvents lblDeviceLockStatus As System.Windows.Forms.Label
    Private WithEvents lblDeviceLock As System.Windows.Forms.Label
    Private WithEvents llClearEvent As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' Shares row y 256 with ckbFDAAlert. llClearEvent sits one 16 px row below, at y 272.
    ''' </summary>
    Private WithEvents llReadEvent As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' Shares row y 184 with the system time caption and its bold value label.
    ''' </summary>
    Private WithEvents llUpdateTime As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' Sets no font of its own, so it inherits pnlInfo's Arial 9.75. At 280 px wide from x 184 it
    ''' ends at 464, just left of the link column.
    ''' </summary>
    Private WithEvents ckbFDAAlert As System.Windows.Forms.CheckBox
    Private WithEvents llChangeAddress As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' Bold and only 56 px wide. Its design-time text "x00" is three characters.
    ''' </summary>
    Private WithEvents lblAddress As System.Windows.Forms.Label
    Private WithEvents lblConnectNr As System.Windows.Forms.Label
    Private WithEvents lblBText As System.Windows.Forms.Label
    ''' <summary>
    ''' MaxLength is 30, and the design-time text of 30 M's fills it exactly.
    ''' </summary>
    Private WithEvents txtUsertext As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The three result labels take TabIndex 1 to 3. Labels cannot take focus, so tabbing on this
    ''' page reaches txtUsertext (4) before llChangeAddress (6).
    ''' </summary>
    Private WithEvents LblResultSnr As System.Windows.Forms.Label
    Private WithEvents LblResultRelease As System.Windows.Forms.Label
    Private WithEvents lblSnr As System.Windows.Forms.Label
    Private WithEvents lblRelease As System.Windows.Forms.Label
    Private WithEvents LblResultGName As System.Windows.Forms.Label
    Private WithEvents lblGName As System.Windows.Forms.Label
    Private WithEvents lblTitleSysInfo As System.Windows.Forms.Label
    ''' <summary>
    ''' Of its twelve controls, only cbBaudrate is editable. Interface type, data bits, stop bits
    ''' and parity are labels with fixed design-time text.
    ''' </summary>
    Private WithEvents pnlInterface As System.Windows.Forms.Panel
    Private WithEvents lblInterfaceType As System.Windows.Forms.Label
    Private WithEvents Lbl1gRS As System.Windows.Forms.Label
    ''' <summary>
    ''' A DropDownList holding only 19200 and 57600. Nothing is selected at design time, so
    ''' SelectedIndex starts at -1.
    ''' </summary>
    Private WithEvents cbBaudrate As System.Windows.Forms.ComboBox
    Private WithEvents lbl1gDBit As System.Windows.Forms.Label
    Private WithEvents lbl1g_protocol As System.Windows.Forms.Label
    Private WithEvents lbl1gSBit As System.Windows.Forms.Label
    Private WithEvents lbl1gPar As System.Windows.Forms.Label
    Private WithEvents lbl1gBaud As System.Windows.Forms.Label
    Private WithEvents LblTitleUART As System.Windows.Forms.Label
    ''' <summary>
    ''' Stacks txtSource (y 32, height 240, ending at 272) directly above btnTest at y 274. Load and
    ''' save sit to the right at x 552.
    ''' </summary>
    Private WithEvents pnlLogic As System.Windows.Forms.Panel
    ''' <summary>
    ''' Starts hidden. Its wait time and timeout boxes are free text defaulting to "10" with
    ''' MaxLength 30, so any numeric check must happen when they are read.
    ''' </summary>
    Private WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents ckbNetInquiry As System.Windows.Forms.CheckBox
    Private WithEvents lblValueTimeout As System.Windows.Forms.Label
    Private WithEvents txtWaitTime As System.Windows.Forms.TextBox
    Private WithEvents txtValueTimeout As System.Windows.Forms.TextBox
    Private WithEvents lblWaitTime As System.Windows.Forms.Label
    Private WithEvents btnSaveLogic As System.Windows.Forms.Button
    Private WithEvents btnLoadLogic As System.Windows.Forms.Button
    Private WithEvents btnTest As System.Windows.Forms.Button
    ''' <summary>
    ''' Multiline with a vertical scroll bar. No MaxLength is set, so the TextBox default limit
    ''' applies.
    ''' </summary>
    Private WithEvents txtSource As System.Windows.Forms.TextBox
    Private WithEvents lblLogicTitle As System.Windows.Forms.Label
    Private WithEvents pnlRelais As System.Windows.Forms.Panel
    Private WithEvents lblRelais As System.Windows.Forms.Label
    Private WithEvents lblRelaisDesc As System.Windows.Forms.Label
    ''' <summary>
    ''' Relay rows sit at y 112, 136, 160 and 184 for relays 1 to 4. Each row has a caption at x
    ''' 176, a name box at 296, an enable box at 456 and this combo at 496.
    ''' </summary>
    Private WithEvents cbRAlarm4 As System.Windows.Forms.ComboBox
    Private WithEvents cbRAlarm3 As System.Windows.Forms.ComboBox
    Private WithEvents ckbRAlarmEnable3 As System.Windows.Forms.CheckBox
    Private WithEvents ckbRAlarmEnable4 As System.Windows.Forms.CheckBox
    Private WithEvents cbRAlarm2 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Each relay alarm combo offers only "0" and "1" and starts unselected. The enable boxes
    ''' beside them start checked.
    ''' </summary>
    Private WithEvents cbRAlarm1 As System.Windows.Forms.ComboBox
    Private WithEvents lblRelaisAlarm As System.Windows.Forms.Label
    Private WithEvents ckbRAlarmEnable1 As System.Windows.Forms.CheckBox
    Private WithEvents ckbRAlarmEnable2 As System.Windows.Forms.CheckBox
    Private WithEvents lblRelais4 As System.Windows.Forms.Label
    Private WithEvents txtRelais4 As System.Windows.Forms.TextBox
    Private WithEvents lblRelais3 As System.Windows.Forms.Label
    Private WithEvents txtRelais3 As System.Windows.Forms.TextBox
    Private WithEvents lblRelais2 As System.Windows.Forms.Label
    Private WithEvents txtRelais2 As System.Windows.Forms.TextBox
    Private WithEvents lblRelais1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Relay, input, key and switch names are capped at 12 characters.
    ''' </summary>
    Private WithEvents txtRelais1 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' pnlLogic, pnlRelais and pnlInput start hidden, while pnlInfo, pnlInterface and pnlVirtualKey
    ''' start visible. All six pages are Fill-docked over the same area.
    ''' </summary>
    Private WithEvents pnlInput As System.Windows.Forms.Panel
    Private WithEvents lblDigInput As System.Windows.Forms.Label
    ''' <summary>
    ''' Pairs with ckbInput2Enable on row y 216, while cbDIAlert1 pairs with ckbInput1Enable on row
    ''' y 192.
    ''' </summary>
    Private WithEvents cbDIAlert2 As System.Windows.Forms.ComboBox
    Private WithEvents cbDIAlert1 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' txtInput1 and txtInput2 both have TabIndex 23, so their order relative to each other is set
    ''' by their position in pnlInput's Controls collection.
    ''' </summary>
    Private WithEvents txtInput1 As System.Windows.Forms.TextBox
    Private WithEvents txtInput2 As System.Windows.Forms.TextBox
    Private WithEvents lblInputDescription As System.Windows.Forms.Label
    ''' <summary>
    ''' The only caption over both alarm-value combos.
    ''' </summary>
    Private WithEvents lblDIAlert1 As System.Windows.Forms.Label
    Private WithEvents ckbInput1Enable As System.Windows.Forms.CheckBox
    Private WithEvents ckbInput2Enable As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Accepts *.dat and *.sys. The save dialog's filter offers only *.dat and defaults to that
    ''' extension.
    ''' </summary>
    Private WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Private WithEvents lblVirtualKey As System.Windows.Forms.Label
    Private WithEvents pnlVirtualKey As System.Windows.Forms.Panel
    ''' <summary>
    ''' The key and switch text boxes are Public, so code outside the form can read and write them.
    ''' Keys sit at y 60 to 126 and switches at y 152 to 218, on a 22 px pitch.
    ''' </summary>
    Public WithEvents txtSwitch4 As System.Windows.Forms.TextBox
    Public WithEvents txtSwitch3 As System.Windows.Forms.TextBox
    Public WithEvents txtSwitch2 As System.Windows.Forms.TextBox
    Public WithEvents txtSwitch1 As System.Windows.Forms.TextBox
    Public WithEvents txtKey4 As System.Windows.Forms.TextBox
    Public WithEvents txtKey3 As System.Windows.Forms.TextBox
    Public WithEvents txtKey2 As System.Windows.Forms.TextBox
    Public WithEvents txtKey1 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' AutoSize is off and the bar is 96 px wide, narrower than one 100 x 20 button. With wrapping
    ''' left at its default, the nine buttons stack in a column beside the text boxes.
    ''' </summary>
    Private WithEvents ToolBar1 As System.Windows.Forms.ToolBar
    Private WithEvents tbbKey1 As System.Windows.Forms.ToolBarButton
    Private WithEvents tbbKey2 As System.Windows.Forms.ToolBarButton
    Private WithEvents tbbKey3 As System.Windows.Forms.ToolBarButton
    Private WithEvents tbbKey4 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' Separates the four key buttons, which use the default push style, from the four switch
    ''' buttons, which are toggles and keep a pushed state.
    ''' </summary>
    Private WithEvents tbbSep As System.Windows.Forms.ToolBarButton
    Private WithEvents tbbSwitch1 As System.Windows.Forms.ToolBarButton
    Private WithEvents tbbSwitch2 As System.Windows.Forms.ToolBarButton
    Private WithEvents tbbSwitch3 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' tbbSwitch1's Text ends in five non-breaking spaces (ChrW(160)), so any comparison on that
    ''' text must include them.
    ''' </summary>
    Private WithEvents tbbSwitch4 As System.Windows.Forms.ToolBarButton


    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$System Info")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Digital Input")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Relais")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Logik Konfiguration")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Schnittstelle")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("$Virtuelle Schalter")
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem100 = New System.Windows.Forms.MenuItem
        Me.MenuItem110 = New System.Windows.Forms.MenuItem
        Me.MenuItem111 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem120 = New System.Windows.Forms.MenuItem
        Me.MenuItem600 = New System.Windows.Forms.MenuItem
        Me.MenuItem610 = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.MenuItem650 = New System.Windows.Forms.MenuItem
        Me.PanelButton = New System.Windows.Forms.Panel
        Me.lblInfoProg = New System.Windows.Forms.Label
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.BtnCancel = New System.Windows.Forms.Button
        Me.BtnOK = New System.Windows.Forms.Button
        Me.PanelTrv = New System.Windows.Forms.Panel
        Me.TrvSYS = New System.Windows.Forms.TreeView
        Me.SplitterY = New System.Windows.Forms.Splitter
        Me.pnlInfo = New System.Windows.Forms.Panel
        Me.llDeviceLock = New System.Windows.Forms.LinkLabel
        Me.lblDeviceLockStatus = New System.Windows.Forms.Label
        Me.lblDeviceLock = New System.Windows.Forms.Label
        Me.llClearEvent = New System.Windows.Forms.LinkLabel
        Me.llReadEvent = New System.Windows.Forms.LinkLabel
        Me.llUpdateTime = New System.Windows.Forms.LinkLabel
        Me.lblTime = New System.Windows.Forms.Label
        Me.lblSysTime = New System.Windows.Forms.Label
        Me.ckbFDAAlert = New System.Windows.Forms.CheckBox
        Me.llChangeAddress = New System.Windows.Forms.LinkLabel
        Me.lblAddress = New System.Windows.Forms.Label
        Me.lblConnectNr = New System.Windows.Forms.Label
        Me.lblBText = New System.Windows.Forms.Label
        Me.txtUsertext = New System.Windows.Forms.TextBox
        Me.LblResultSnr = New System.Windows.Forms.Label
        Me.LblResultRelease = New System.Windows.Forms.Label
        Me.lblSnr = New System.Windows.Forms.Label
        Me.lblRelease = New System.Windows.Forms.Label
        Me.LblResultGName = New System.Windows.Forms.Label
        Me.lblGName = New System.Windows.Forms.Label
        Me.lblTitleSysInfo = New System.Windows.Forms.Label
        Me.pnlInterface = New System.Windows.Forms.Panel
        Me.lblInterfaceType = New System.Windows.Forms.Label
        Me.Lbl1gRS = New System.Windows.Forms.Label
        Me.cbBaudrate = New System.Windows.Forms.ComboBox
        Me.lbl1gDBit = New System.Windows.Forms.Label
        Me.lbl1g_protocol = New System.Windows.Forms.Label
        Me.lbl1gPar_result = New System.Windows.Forms.Label
        Me.lbl1gSBit_result = New System.Windows.Forms.Label
        Me.lbl1gDBit_result = New System.Windows.Forms.Label
        Me.lbl1gSBit = New System.Windows.Forms.Label
        Me.lbl1gPar = New System.Windows.Forms.Label
        Me.lbl1gBaud = New System.Windows.Forms.Label
        Me.LblTitleUART = New System.Windows.Forms.Label
        Me.pnlLogic = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ckbNetInquiry = New System.Windows.Forms.CheckBox
        Me.lblValueTimeout = New System.Windows.Forms.Label
        Me.txtWaitTime = New System.Windows.Forms.TextBox
        Me.txtValueTimeout = New System.Windows.Forms.TextBox
        Me.lblWaitTime = New System.Windows.Forms.Label
        Me.btnSaveLogic = New System.Windows.Forms.Button
        Me.btnLoadLogic = New System.Windows.Forms.Button
        Me.btnTest = New System.Windows.Forms.Button
        Me.txtSource = New System.Windows.Forms.TextBox
        Me.lblLogicTitle = New System.Windows.Forms.Label
        Me.pnlRelais = New System.Windows.Forms.Panel
        Me.lblRelais = New System.Windows.Forms.Label
        Me.lblRelaisDesc = New System.Windows.Forms.Label
        Me.cbRAlarm4 = New System.Windows.Forms.ComboBox
        Me.cbRAlarm3 = New System.Windows.Forms.ComboBox
        Me.ckbRAlarmEnable3 = New System.Windows.Forms.CheckBox
        Me.ckbRAlarmEnable4 = New System.Windows.Forms.CheckBox
        Me.cbRAlarm2 = New System.Windows.Forms.ComboBox
        Me.cbRAlarm1 = New System.Windows.Forms.ComboBox
        Me.lblRelaisAlarm = New System.Windows.Forms.Label
        Me.ckbRAlarmEnable1 = New System.Windows.Forms.CheckBox
        Me.ckbRAlarmEnable2 = New System.Windows.Forms.CheckBox
        Me.lblRelais4 = New System.Windows.Forms.Label
        Me.txtRelais4 = New System.Windows.Forms.TextBox
        Me.lblRelais3 = New System.Windows.Forms.Label
        Me.txtRelais3 = New System.Windows.Forms.TextBox
        Me.lblRelais2 = New System.Windows.Forms.Label
        Me.txtRelais2 = New System.Windows.Forms.TextBox
        Me.lblRelais1 = New System.Windows.Forms.Label
        Me.txtRelais1 = New System.Windows.Forms.TextBox
        Me.pnlInput = New System.Windows.Forms.Panel
        Me.lblDigInput = New System.Windows.Forms.Label
        Me.cbDIAlert2 = New System.Windows.Forms.ComboBox
        Me.cbDIAlert1 = New System.Windows.Forms.ComboBox
        Me.txtInput1 = New System.Windows.Forms.TextBox
        Me.txtInput2 = New System.Windows.Forms.TextBox
        Me.lblInputDescription = New System.Windows.Forms.Label
        Me.lblDIAlert1 = New System.Windows.Forms.Label
        Me.ckbInput1Enable = New System.Windows.Forms.CheckBox
        Me.ckbInput2Enable = New System.Windows.Forms.CheckBox
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.lblVirtualKey = New System.Windows.Forms.Label
        Me.pnlVirtualKey = New System.Windows.Forms.Panel
        Me.txtSwitch4 = New System.Windows.Forms.TextBox
        Me.txtSwitch3 = New System.Windows.Forms.TextBox
        Me.txtSwitch2 = New System.Windows.Forms.TextBox
        Me.txtSwitch1 = New System.Windows.Forms.TextBox
        Me.txtKey4 = New System.Windows.Forms.TextBox
        Me.txtKey3 = New System.Windows.Forms.TextBox
        Me.txtKey2 = New System.Windows.Forms.TextBox
        Me.txtKey1 = New System.Windows.Forms.TextBox
        Me.ToolBar1 = New System.Windows.Forms.ToolBar
        Me.tbbKey1 = New System.Windows.Forms.ToolBarButton
        Me.tbbKey2 = New System.Windows.Forms.ToolBarButton
        Me.tbbKey3 = New System.Windows.Forms.ToolBarButton
        Me.tbbKey4 = New System.Windows.Forms.ToolBarButton
        Me.tbbSep = New System.Windows.Forms.ToolBarButton
        Me.tbbSwitch1 = New System.Windows.Forms.ToolBarButton
        Me.tbbSwitch2 = New System.Windows.Forms.ToolBarButton
        Me.tbbSwitch3 = New System.Windows.Forms.ToolBarButton
        Me.tbbSwitch4 = New System.Windows.Forms.ToolBarButton
        Me.PanelButton.SuspendLayout()
        Me.PanelTrv.SuspendLayout()
        Me.pnlInfo.SuspendLayout()
        Me.pnlInterface.SuspendLayout()
        Me.pnlLogic.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlRelais.SuspendLayout()
        Me.pnlInput.SuspendLayout()
        Me.pnlVirtualKey.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem100, Me.MenuItem600})
        '
        'MenuItem100
        '
        Me.MenuItem100.Index = 0
        Me.MenuItem100.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem110, Me.MenuItem111, Me.MenuItem4, Me.MenuItem120})
        Me.MenuItem100.Text = "xDatei"
        '
        'MenuItem110
        '
        Me.MenuItem110.Index = 0
        Me.MenuItem110.Text = "xÖffnen"
        '
        'MenuItem111
        '
        Me.MenuItem111.Index = 1
        Me.MenuItem111.Text = "xSpeichern unter"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 2
        Me.MenuItem4.Text = "-"
        '
        'MenuItem120
        '
        Me.MenuItem120.Index = 3
        Me.MenuItem120.Text = "xBeenden"
        '
        'MenuItem600
        '
        Me.MenuItem600.Index = 1
        Me.MenuItem600.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem610, Me.MenuItem10, Me.MenuItem650})
        Me.MenuItem600.Text = "xHilfe"
        '
        'MenuItem610
        '
        Me.MenuItem610.Index = 0
        Me.MenuItem610.Text = "xHilfethemen"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 1
        Me.MenuItem10.Text = "-"
        '
        'MenuItem650
        '
        Me.MenuItem650.Index = 2
        Me.MenuItem650.Text = "xInfo..."
        '
        'PanelButton
        '
        Me.PanelButton.Controls.Add(Me.lblInfoProg)
        Me.PanelButton.Controls.Add(Me.StatusBar1)
        Me.PanelButton.Controls.Add(Me.BtnCancel)
        Me.PanelButton.Controls.Add(Me.BtnOK)
        Me.PanelButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelButton.Location = New System.Drawing.Point(0, 289)
        Me.PanelButton.Name = "PanelButton"
        Me.PanelButton.Size = New System.Drawing.Size(664, 56)
        Me.PanelButton.TabIndex = 0
        '
        'lblInfoProg
        '
        Me.lblInfoProg.BackColor = System.Drawing.Color.Transparent
        Me.lblInfoProg.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoProg.Location = New System.Drawing.Point(0, 8)
        Me.lblInfoProg.Name = "lblInfoProg"
        Me.lblInfoProg.Size = New System.Drawing.Size(456, 24)
        Me.lblInfoProg.TabIndex = 14
        Me.lblInfoProg.Text = "xProgrammierung erfolgreich"
        Me.lblInfoProg.Visible = False
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 40)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Size = New System.Drawing.Size(664, 16)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 13
        '
        'BtnCancel
        '
        Me.BtnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnCancel.Location = New System.Drawing.Point(560, 16)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(96, 24)
        Me.BtnCancel.TabIndex = 101
        Me.BtnCancel.Text = "$Cancel"
        '
        'BtnOK
        '
        Me.BtnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnOK.Location = New System.Drawing.Point(456, 16)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(96, 24)
        Me.BtnOK.TabIndex = 100
        Me.BtnOK.Text = "$OK"
        '
        'PanelTrv
        '
        Me.PanelTrv.Controls.Add(Me.TrvSYS)
        Me.PanelTrv.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelTrv.Location = New System.Drawing.Point(0, 0)
        Me.PanelTrv.Name = "PanelTrv"
        Me.PanelTrv.Size = New System.Drawing.Size(160, 289)
        Me.PanelTrv.TabIndex = 1
        '
        'TrvSYS
        '
        Me.TrvSYS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TrvSYS.HideSelection = False
        Me.TrvSYS.Location = New System.Drawing.Point(0, 0)
        Me.TrvSYS.Name = "TrvSYS"
        TreeNode1.Name = ""
        TreeNode1.Text = "$System Info"
        TreeNode2.Name = ""
        TreeNode2.Text = "$Digital Input"
        TreeNode3.Name = ""
        TreeNode3.Text = "$Relais"
        TreeNode4.Name = ""
        TreeNode4.Text = "$Logik Konfiguration"
        TreeNode5.Name = ""
        TreeNode5.Text = "$Schnittstelle"
        TreeNode6.Name = ""
        TreeNode6.Text = "$Virtuelle Schalter"
        Me.TrvSYS.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5, TreeNode6})
        Me.TrvSYS.Size = New System.Drawing.Size(160, 289)
        Me.TrvSYS.TabIndex = 0
        '
        'SplitterY
        '
        Me.SplitterY.Enabled = False
        Me.SplitterY.Location = New System.Drawing.Point(160, 0)
        Me.SplitterY.Name = "SplitterY"
        Me.SplitterY.Size = New System.Drawing.Size(3, 289)
        Me.SplitterY.TabIndex = 31
        Me.SplitterY.TabStop = False
        '
        'pnlInfo
        '
        Me.pnlInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlInfo.Controls.Add(Me.llDeviceLock)
        Me.pnlInfo.Controls.Add(Me.lblDeviceLockStatus)
        Me.pnlInfo.Controls.Add(Me.lblDeviceLock)
        Me.pnlInfo.Controls.Add(Me.llClearEvent)
        Me.pnlInfo.Controls.Add(Me.llReadEvent)
        Me.pnlInfo.Controls.Add(Me.llUpdateTime)
        Me.pnlInfo.Controls.Add(Me.lblTime)
        Me.pnlInfo.Controls.Add(Me.lblSysTime)
        Me.pnlInfo.Controls.Add(Me.ckbFDAAlert)
        Me.pnlInfo.Controls.Add(Me.llChangeAddress)
        Me.pnlInfo.Controls.Add(Me.lblAddress)
        Me.pnlInfo.Controls.Add(Me.lblConnectNr)
        Me.pnlInfo.Controls.Add(Me.lblBText)
        Me.pnlInfo.Controls.Add(Me.txtUsertext)
        Me.pnlInfo.Controls.Add(Me.LblResultSnr)
        Me.pnlInfo.Controls.Add(Me.LblResultRelease)
        Me.pnlInfo.Controls.Add(Me.lblSnr)
        Me.pnlInfo.Controls.Add(Me.lblRelease)
        Me.pnlInfo.Controls.Add(Me.LblResultGName)
        Me.pnlInfo.Controls.Add(Me.lblGName)
        Me.pnlInfo.Controls.Add(Me.lblTitleSysInfo)
        Me.pnlInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlInfo.ForeColor = System.Drawing.Color.Navy
        Me.pnlInfo.Location = New System.Drawing.Point(0, 0)
        Me.pnlInfo.Name = "pnlInfo"
        Me.pnlInfo.Size = New System.Drawing.Size(664, 345)
        Me.pnlInfo.TabIndex = 33
        '
        'llDeviceLock
        '
        Me.llDeviceLock.BackColor = System.Drawing.Color.Transparent
        Me.llDeviceLock.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llDeviceLock.Location = New System.Drawing.Point(472, 207)
        Me.llDeviceLock.Name = "llDeviceLock"
        Me.llDeviceLock.Size = New System.Drawing.Size(192, 18)
        Me.llDeviceLock.TabIndex = 75
        Me.llDeviceLock.TabStop = True
        Me.llDeviceLock.Text = "$Sperre aktivieren"
        '
        'lblDeviceLockStatus
        '
        Me.lblDeviceLockStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceLockStatus.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceLockStatus.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceLockStatus.Location = New System.Drawing.Point(312, 207)
        Me.lblDeviceLockStatus.Name = "lblDeviceLockStatus"
        Me.lblDeviceLockStatus.Size = New System.Drawing.Size(160, 18)
        Me.lblDeviceLockStatus.TabIndex = 74
        Me.lblDeviceLockStatus.Text = "$nicht aktiv"
        '
        'lblDeviceLock
        '
        Me.lblDeviceLock.BackColor = System.Drawing.Color.Transparent
        Me.lblDeviceLock.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviceLock.ForeColor = System.Drawing.Color.Navy
        Me.lblDeviceLock.Location = New System.Drawing.Point(176, 207)
        Me.lblDeviceLock.Name = "lblDeviceLock"
        Me.lblDeviceLock.Size = New System.Drawing.Size(128, 16)
        Me.lblDeviceLock.TabIndex = 73
        Me.lblDeviceLock.Text = "$Geräte Sperre"
        '
        'llClearEvent
        '
        Me.llClearEvent.BackColor = System.Drawing.Color.Transparent
        Me.llClearEvent.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llClearEvent.Location = New System.Drawing.Point(472, 272)
        Me.llClearEvent.Name = "llClearEvent"
        Me.llClearEvent.Size = New System.Drawing.Size(192, 16)
        Me.llClearEvent.TabIndex = 71
        Me.llClearEvent.TabStop = True
        Me.llClearEvent.Text = "$Event Datei löschen"
        '
        'llReadEvent
        '
        Me.llReadEvent.BackColor = System.Drawing.Color.Transparent
        Me.llReadEvent.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llReadEvent.Location = New System.Drawing.Point(472, 256)
        Me.llReadEvent.Name = "llReadEvent"
        Me.llReadEvent.Size = New System.Drawing.Size(192, 16)
        Me.llReadEvent.TabIndex = 70
        Me.llReadEvent.TabStop = True
        Me.llReadEvent.Text = "$Event Datei auslesen"
        '
        'llUpdateTime
        '
        Me.llUpdateTime.BackColor = System.Drawing.Color.Transparent
        Me.llUpdateTime.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llUpdateTime.Location = New System.Drawing.Point(472, 184)
        Me.llUpdateTime.Name = "llUpdateTime"
        Me.llUpdateTime.Size = New System.Drawing.Size(192, 18)
        Me.llUpdateTime.TabIndex = 69
        Me.llUpdateTime.TabStop = True
        Me.llUpdateTime.Text = "$akualisieren"
        '
        'lblTime
        '
        Me.lblTime.BackColor = System.Drawing.Color.Transparent
        Me.lblTime.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTime.ForeColor = System.Drawing.Color.Navy
        Me.lblTime.Location = New System.Drawing.Point(312, 184)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(160, 18)
        Me.lblTime.TabIndex = 68
        Me.lblTime.Text = "$23.06.05 13:48"
        '
        'lblSysTime
        '
        Me.lblSysTime.BackColor = System.Drawing.Color.Transparent
        Me.lblSysTime.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSysTime.ForeColor = System.Drawing.Color.Navy
        Me.lblSysTime.Location = New System.Drawing.Point(176, 184)
        Me.lblSysTime.Name = "lblSysTime"
        Me.lblSysTime.Size = New System.Drawing.Size(128, 16)
        Me.lblSysTime.TabIndex = 67
        Me.lblSysTime.Text = "$System Zeit"
        '
        'ckbFDAAlert
        '
        Me.ckbFDAAlert.BackColor = System.Drawing.Color.Transparent
        Me.ckbFDAAlert.Location = New System.Drawing.Point(184, 256)
        Me.ckbFDAAlert.Name = "ckbFDAAlert"
        Me.ckbFDAAlert.Size = New System.Drawing.Size(280, 18)
        Me.ckbFDAAlert.TabIndex = 66
        Me.ckbFDAAlert.Text = "$Alarm wenn Event Datei voll"
        Me.ckbFDAAlert.UseVisualStyleBackColor = False
        '
        'llChangeAddress
        '
        Me.llChangeAddress.BackColor = System.Drawing.Color.Transparent
        Me.llChangeAddress.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.llChangeAddress.Location = New System.Drawing.Point(472, 160)
        Me.llChangeAddress.Name = "llChangeAddress"
        Me.llChangeAddress.Size = New System.Drawing.Size(192, 18)
        Me.llChangeAddress.TabIndex = 6
        Me.llChangeAddress.TabStop = True
        Me.llChangeAddress.Text = "$ändern"
        '
        'lblAddress
        '
        Me.lblAddress.BackColor = System.Drawing.Color.Transparent
        Me.lblAddress.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddress.ForeColor = System.Drawing.Color.Navy
        Me.lblAddress.Location = New System.Drawing.Point(312, 160)
        Me.lblAddress.Name = "lblAddress"
        Me.lblAddress.Size = New System.Drawing.Size(56, 18)
        Me.lblAddress.TabIndex = 5
        Me.lblAddress.Text = "x00"
        '
        'lblConnectNr
        '
        Me.lblConnectNr.BackColor = System.Drawing.Color.Transparent
        Me.lblConnectNr.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConnectNr.ForeColor = System.Drawing.Color.Navy
        Me.lblConnectNr.Location = New System.Drawing.Point(176, 160)
        Me.lblConnectNr.Name = "lblConnectNr"
        Me.lblConnectNr.Size = New System.Drawing.Size(128, 16)
        Me.lblConnectNr.TabIndex = 65
        Me.lblConnectNr.Text = "$Netzwerkadresse"
        '
        'lblBText
        '
        Me.lblBText.BackColor = System.Drawing.Color.Transparent
        Me.lblBText.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBText.ForeColor = System.Drawing.Color.Navy
        Me.lblBText.Location = New System.Drawing.Point(176, 120)
        Me.lblBText.Name = "lblBText"
        Me.lblBText.Size = New System.Drawing.Size(128, 16)
        Me.lblBText.TabIndex = 61
        Me.lblBText.Text = "$Beschreibung"
        '
        'txtUsertext
        '
        Me.txtUsertext.Location = New System.Drawing.Point(312, 120)
        Me.txtUsertext.MaxLength = 30
        Me.txtUsertext.Name = "txtUsertext"
        Me.txtUsertext.Size = New System.Drawing.Size(344, 22)
        Me.txtUsertext.TabIndex = 4
        Me.txtUsertext.Text = "MMMMMMMMMMMMMMMMMMMMMMMMMMMMMM"
        '
        'LblResultSnr
        '
        Me.LblResultSnr.BackColor = System.Drawing.Color.Transparent
        Me.LblResultSnr.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblResultSnr.ForeColor = System.Drawing.Color.Navy
        Me.LblResultSnr.Location = New System.Drawing.Point(312, 96)
        Me.LblResultSnr.Name = "LblResultSnr"
        Me.LblResultSnr.Size = New System.Drawing.Size(328, 18)
        Me.LblResultSnr.TabIndex = 3
        Me.LblResultSnr.Text = "$XXXXXXXX"
        '
        'LblResultRelease
        '
        Me.LblResultRelease.BackColor = System.Drawing.Color.Transparent
        Me.LblResultRelease.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblResultRelease.ForeColor = System.Drawing.Color.Navy
        Me.LblResultRelease.Location = New System.Drawing.Point(312, 72)
        Me.LblResultRelease.Name = "LblResultRelease"
        Me.LblResultRelease.Size = New System.Drawing.Size(328, 18)
        Me.LblResultRelease.TabIndex = 2
        Me.LblResultRelease.Text = "Vx.x"
        '
        'lblSnr
        '
        Me.lblSnr.BackColor = System.Drawing.Color.Transparent
        Me.lblSnr.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSnr.ForeColor = System.Drawing.Color.Navy
        Me.lblSnr.Location = New System.Drawing.Point(176, 96)
        Me.lblSnr.Name = "lblSnr"
        Me.lblSnr.Size = New System.Drawing.Size(136, 16)
        Me.lblSnr.TabIndex = 57
        Me.lblSnr.Text = "$Serienummer"
        '
        'lblRelease
        '
        Me.lblRelease.BackColor = System.Drawing.Color.Transparent
        Me.lblRelease.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRelease.ForeColor = System.Drawing.Color.Navy
        Me.lblRelease.Location = New System.Drawing.Point(176, 72)
        Me.lblRelease.Name = "lblRelease"
        Me.lblRelease.Size = New System.Drawing.Size(136, 16)
        Me.lblRelease.TabIndex = 56
        Me.lblRelease.Text = "$Firmware Release"
        '
        'LblResultGName
        '
        Me.LblResultGName.BackColor = System.Drawing.Color.Transparent
        Me.LblResultGName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblResultGName.ForeColor = System.Drawing.Color.Navy
        Me.LblResultGName.Location = New System.Drawing.Point(312, 48)
        Me.LblResultGName.Name = "LblResultGName"
        Me.LblResultGName.Size = New System.Drawing.Size(328, 18)
        Me.LblResultGName.TabIndex = 1
        Me.LblResultGName.Text = "$Alarmkarte 2"
        '
        'lblGName
        '
        Me.lblGName.BackColor = System.Drawing.Color.Transparent
        Me.lblGName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGName.ForeColor = System.Drawing.Color.Navy
        Me.lblGName.Location = New System.Drawing.Point(176, 48)
        Me.lblGName.Name = "lblGName"
        Me.lblGName.Size = New System.Drawing.Size(136, 16)
        Me.lblGName.TabIndex = 54
        Me.lblGName.Text = "$Geräte Name"
        '
        'lblTitleSysInfo
        '
        Me.lblTitleSysInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblTitleSysInfo.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitleSysInfo.ForeColor = System.Drawing.Color.Navy
        Me.lblTitleSysInfo.Location = New System.Drawing.Point(176, 8)
        Me.lblTitleSysInfo.Name = "lblTitleSysInfo"
        Me.lblTitleSysInfo.Size = New System.Drawing.Size(480, 24)
        Me.lblTitleSysInfo.TabIndex = 53
        Me.lblTitleSysInfo.Text = "$System Info"
        '
        'pnlInterface
        '
        Me.pnlInterface.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlInterface.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlInterface.Controls.Add(Me.lblInterfaceType)
        Me.pnlInterface.Controls.Add(Me.Lbl1gRS)
        Me.pnlInterface.Controls.Add(Me.cbBaudrate)
        Me.pnlInterface.Controls.Add(Me.lbl1gDBit)
        Me.pnlInterface.Controls.Add(Me.lbl1g_protocol)
        Me.pnlInterface.Controls.Add(Me.lbl1gPar_result)
        Me.pnlInterface.Controls.Add(Me.lbl1gSBit_result)
        Me.pnlInterface.Controls.Add(Me.lbl1gDBit_result)
        Me.pnlInterface.Controls.Add(Me.lbl1gSBit)
        Me.pnlInterface.Controls.Add(Me.lbl1gPar)
        Me.pnlInterface.Controls.Add(Me.lbl1gBaud)
        Me.pnlInterface.Controls.Add(Me.LblTitleUART)
        Me.pnlInterface.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlInterface.Location = New System.Drawing.Point(0, 0)
        Me.pnlInterface.Name = "pnlInterface"
        Me.pnlInterface.Size = New System.Drawing.Size(664, 345)
        Me.pnlInterface.TabIndex = 38
        '
        'lblInterfaceType
        '
        Me.lblInterfaceType.BackColor = System.Drawing.Color.Transparent
        Me.lblInterfaceType.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInterfaceType.ForeColor = System.Drawing.Color.Navy
        Me.lblInterfaceType.Location = New System.Drawing.Point(328, 80)
        Me.lblInterfaceType.Name = "lblInterfaceType"
        Me.lblInterfaceType.Size = New System.Drawing.Size(296, 18)
        Me.lblInterfaceType.TabIndex = 51
        Me.lblInterfaceType.Text = "RS485"
        '
        'Lbl1gRS
        '
        Me.Lbl1gRS.BackColor = System.Drawing.Color.Transparent
        Me.Lbl1gRS.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl1gRS.ForeColor = System.Drawing.Color.Navy
        Me.Lbl1gRS.Location = New System.Drawing.Point(176, 80)
        Me.Lbl1gRS.Name = "Lbl1gRS"
        Me.Lbl1gRS.Size = New System.Drawing.Size(136, 18)
        Me.Lbl1gRS.TabIndex = 50
        Me.Lbl1gRS.Text = "xSchnittstelle"
        '
        'cbBaudrate
        '
        Me.cbBaudrate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBaudrate.Items.AddRange(New Object() {"19200", "57600"})
        Me.cbBaudrate.Location = New System.Drawing.Point(424, 142)
        Me.cbBaudrate.Name = "cbBaudrate"
        Me.cbBaudrate.Size = New System.Drawing.Size(88, 21)
        Me.cbBaudrate.TabIndex = 49
        '
        'lbl1gDBit
        '
        Me.lbl1gDBit.BackColor = System.Drawing.Color.Transparent
        Me.lbl1gDBit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1gDBit.ForeColor = System.Drawing.Color.Navy
        Me.lbl1gDBit.Location = New System.Drawing.Point(328, 164)
        Me.lbl1gDBit.Name = "lbl1gDBit"
        Me.lbl1gDBit.Size = New System.Drawing.Size(88, 16)
        Me.lbl1gDBit.TabIndex = 48
        Me.lbl1gDBit.Text = "xDatenbit"
        '
        'lbl1g_protocol
        '
        Me.lbl1g_protocol.BackColor = System.Drawing.Color.Transparent
        Me.lbl1g_protocol.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1g_protocol.ForeColor = System.Drawing.Color.Navy
        Me.lbl1g_protocol.Location = New System.Drawing.Point(176, 144)
        Me.lbl1g_protocol.Name = "lbl1g_protocol"
        Me.lbl1g_protocol.Size = New System.Drawing.Size(136, 16)
        Me.lbl1g_protocol.TabIndex = 47
        Me.lbl1g_protocol.Text = "xDatenübertragung"
        '
        'lbl1gPar_result
        '
        Me.lbl1gPar_result.BackColor = System.Drawing.Color.Transparent
        Me.lbl1gPar_result.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1gPar_result.ForeColor = System.Drawing.Color.Navy
        Me.lbl1gPar_result.Location = New System.Drawing.Point(424, 203)
        Me.lbl1gPar_result.Name = "lbl1gPar_result"
        Me.lbl1gPar_result.Size = New System.Drawing.Size(200, 18)
        Me.lbl1gPar_result.TabIndex = 36
        Me.lbl1gPar_result.Text = "None"
        '
        'lbl1gSBit_result
        '
        Me.lbl1gSBit_result.BackColor = System.Drawing.Color.Transparent
        Me.lbl1gSBit_result.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1gSBit_result.ForeColor = System.Drawing.Color.Navy
        Me.lbl1gSBit_result.Location = New System.Drawing.Point(424, 183)
        Me.lbl1gSBit_result.Name = "lbl1gSBit_result"
        Me.lbl1gSBit_result.Size = New System.Drawing.Size(200, 18)
        Me.lbl1gSBit_result.TabIndex = 35
        Me.lbl1gSBit_result.Text = "1"
        '
        'lbl1gDBit_result
        '
        Me.lbl1gDBit_result.BackColor = System.Drawing.Color.Transparent
        Me.lbl1gDBit_result.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1gDBit_result.ForeColor = System.Drawing.Color.Navy
        Me.lbl1gDBit_result.Location = New System.Drawing.Point(424, 163)
        Me.lbl1gDBit_result.Name = "lbl1gDBit_result"
        Me.lbl1gDBit_result.Size = New System.Drawing.Size(200, 18)
        Me.lbl1gDBit_result.TabIndex = 34
        Me.lbl1gDBit_result.Text = "8"
        '
        'lbl1gSBit
        '
        Me.lbl1gSBit.BackColor = System.Drawing.Color.Transparent
        Me.lbl1gSBit.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1gSBit.ForeColor = System.Drawing.Color.Navy
        Me.lbl1gSBit.Location = New System.Drawing.Point(328, 184)
        Me.lbl1gSBit.Name = "lbl1gSBit"
        Me.lbl1gSBit.Size = New System.Drawing.Size(88, 16)
        Me.lbl1gSBit.TabIndex = 33
        Me.lbl1gSBit.Text = "xStopbits"
        '
        'lbl1gPar
        '
        Me.lbl1gPar.BackColor = System.Drawing.Color.Transparent
        Me.lbl1gPar.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1gPar.ForeColor = System.Drawing.Color.Navy
        Me.lbl1gPar.Location = New System.Drawing.Point(328, 204)
        Me.lbl1gPar.Name = "lbl1gPar"
        Me.lbl1gPar.Size = New System.Drawing.Size(88, 16)
        Me.lbl1gPar.TabIndex = 31
        Me.lbl1gPar.Text = "xParität"
        '
        'lbl1gBaud
        '
        Me.lbl1gBaud.BackColor = System.Drawing.Color.Transparent
        Me.lbl1gBaud.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1gBaud.ForeColor = System.Drawing.Color.Navy
        Me.lbl1gBaud.Location = New System.Drawing.Point(328, 144)
        Me.lbl1gBaud.Name = "lbl1gBaud"
        Me.lbl1gBaud.Size = New System.Drawing.Size(88, 16)
        Me.lbl1gBaud.TabIndex = 29
        Me.lbl1gBaud.Text = "xBaudrate"
        '
        'LblTitleUART
        '
        Me.LblTitleUART.BackColor = System.Drawing.Color.Transparent
        Me.LblTitleUART.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTitleUART.ForeColor = System.Drawing.Color.Navy
        Me.LblTitleUART.Location = New System.Drawing.Point(176, 8)
        Me.LblTitleUART.Name = "LblTitleUART"
        Me.LblTitleUART.Size = New System.Drawing.Size(480, 24)
        Me.LblTitleUART.TabIndex = 28
        Me.LblTitleUART.Text = "xG Schnittstellen"
        '
        'pnlLogic
        '
        Me.pnlLogic.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlLogic.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlLogic.Controls.Add(Me.Panel1)
        Me.pnlLogic.Controls.Add(Me.btnSaveLogic)
        Me.pnlLogic.Controls.Add(Me.btnLoadLogic)
        Me.pnlLogic.Controls.Add(Me.btnTest)
        Me.pnlLogic.Controls.Add(Me.txtSource)
        Me.pnlLogic.Controls.Add(Me.lblLogicTitle)
        Me.pnlLogic.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLogic.Location = New System.Drawing.Point(0, 0)
        Me.pnlLogic.Name = "pnlLogic"
        Me.pnlLogic.Size = New System.Drawing.Size(664, 345)
        Me.pnlLogic.TabIndex = 44
        Me.pnlLogic.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.ckbNetInquiry)
        Me.Panel1.Controls.Add(Me.lblValueTimeout)
        Me.Panel1.Controls.Add(Me.txtWaitTime)
        Me.Panel1.Controls.Add(Me.txtValueTimeout)
        Me.Panel1.Controls.Add(Me.lblWaitTime)
        Me.Panel1.Location = New System.Drawing.Point(486, 101)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(186, 173)
        Me.Panel1.TabIndex = 72
        Me.Panel1.Visible = False
        '
        'ckbNetInquiry
        '
        Me.ckbNetInquiry.BackColor = System.Drawing.Color.Transparent
        Me.ckbNetInquiry.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbNetInquiry.Location = New System.Drawing.Point(6, 80)
        Me.ckbNetInquiry.Name = "ckbNetInquiry"
        Me.ckbNetInquiry.Size = New System.Drawing.Size(168, 26)
        Me.ckbNetInquiry.TabIndex = 68
        Me.ckbNetInquiry.Text = "Network inquiry"
        Me.ckbNetInquiry.UseVisualStyleBackColor = False
        '
        'lblValueTimeout
        '
        Me.lblValueTimeout.BackColor = System.Drawing.Color.Transparent
        Me.lblValueTimeout.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblValueTimeout.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblValueTimeout.Location = New System.Drawing.Point(38, 140)
        Me.lblValueTimeout.Name = "lblValueTimeout"
        Me.lblValueTimeout.Size = New System.Drawing.Size(144, 18)
        Me.lblValueTimeout.TabIndex = 71
        Me.lblValueTimeout.Text = "Alarm Timeout [s]"
        '
        'txtWaitTime
        '
        Me.txtWaitTime.Location = New System.Drawing.Point(6, 112)
        Me.txtWaitTime.MaxLength = 30
        Me.txtWaitTime.Name = "txtWaitTime"
        Me.txtWaitTime.Size = New System.Drawing.Size(34, 20)
        Me.txtWaitTime.TabIndex = 67
        Me.txtWaitTime.Text = "10"
        '
        'txtValueTimeout
        '
        Me.txtValueTimeout.Location = New System.Drawing.Point(6, 139)
        Me.txtValueTimeout.MaxLength = 30
        Me.txtValueTimeout.Name = "txtValueTimeout"
        Me.txtValueTimeout.Size = New System.Drawing.Size(34, 20)
        Me.txtValueTimeout.TabIndex = 70
        Me.txtValueTimeout.Text = "10"
        '
        'lblWaitTime
        '
        Me.lblWaitTime.BackColor = System.Drawing.Color.Transparent
        Me.lblWaitTime.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWaitTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblWaitTime.Location = New System.Drawing.Point(38, 112)
        Me.lblWaitTime.Name = "lblWaitTime"
        Me.lblWaitTime.Size = New System.Drawing.Size(112, 18)
        Me.lblWaitTime.TabIndex = 69
        Me.lblWaitTime.Text = "Wait Time [s]"
        '
        'btnSaveLogic
        '
        Me.btnSaveLogic.Location = New System.Drawing.Point(552, 64)
        Me.btnSaveLogic.Name = "btnSaveLogic"
        Me.btnSaveLogic.Size = New System.Drawing.Size(96, 23)
        Me.btnSaveLogic.TabIndex = 37
        Me.btnSaveLogic.Text = "$Speichern"
        '
        'btnLoadLogic
        '
        Me.btnLoadLogic.Location = New System.Drawing.Point(552, 32)
        Me.btnLoadLogic.Name = "btnLoadLogic"
        Me.btnLoadLogic.Size = New System.Drawing.Size(96, 23)
        Me.btnLoadLogic.TabIndex = 36
        Me.btnLoadLogic.Text = "$Laden"
        '
        'btnTest
        '
        Me.btnTest.Location = New System.Drawing.Point(184, 274)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(296, 24)
        Me.btnTest.TabIndex = 35
        Me.btnTest.Text = "$Testen"
        '
        'txtSource
        '
        Me.txtSource.Location = New System.Drawing.Point(184, 32)
        Me.txtSource.Multiline = True
        Me.txtSource.Name = "txtSource"
        Me.txtSource.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSource.Size = New System.Drawing.Size(296, 240)
        Me.txtSource.TabIndex = 34
        '
        'lblLogicTitle
        '
        Me.lblLogicTitle.BackColor = System.Drawing.Color.Transparent
        Me.lblLogicTitle.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLogicTitle.ForeColor = System.Drawing.Color.Navy
        Me.lblLogicTitle.Location = New System.Drawing.Point(168, 8)
        Me.lblLogicTitle.Name = "lblLogicTitle"
        Me.lblLogicTitle.Size = New System.Drawing.Size(320, 20)
        Me.lblLogicTitle.TabIndex = 33
        Me.lblLogicTitle.Text = "$Logik Konfiguration"
        '
        'pnlRelais
        '
        Me.pnlRelais.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlRelais.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlRelais.Controls.Add(Me.lblRelais)
        Me.pnlRelais.Controls.Add(Me.lblRelaisDesc)
        Me.pnlRelais.Controls.Add(Me.cbRAlarm4)
        Me.pnlRelais.Controls.Add(Me.cbRAlarm3)
        Me.pnlRelais.Controls.Add(Me.ckbRAlarmEnable3)
        Me.pnlRelais.Controls.Add(Me.ckbRAlarmEnable4)
        Me.pnlRelais.Controls.Add(Me.cbRAlarm2)
        Me.pnlRelais.Controls.Add(Me.cbRAlarm1)
        Me.pnlRelais.Controls.Add(Me.lblRelaisAlarm)
        Me.pnlRelais.Controls.Add(Me.ckbRAlarmEnable1)
        Me.pnlRelais.Controls.Add(Me.ckbRAlarmEnable2)
        Me.pnlRelais.Controls.Add(Me.lblRelais4)
        Me.pnlRelais.Controls.Add(Me.txtRelais4)
        Me.pnlRelais.Controls.Add(Me.lblRelais3)
        Me.pnlRelais.Controls.Add(Me.txtRelais3)
        Me.pnlRelais.Controls.Add(Me.lblRelais2)
        Me.pnlRelais.Controls.Add(Me.txtRelais2)
        Me.pnlRelais.Controls.Add(Me.lblRelais1)
        Me.pnlRelais.Controls.Add(Me.txtRelais1)
        Me.pnlRelais.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRelais.Location = New System.Drawing.Point(0, 0)
        Me.pnlRelais.Name = "pnlRelais"
        Me.pnlRelais.Size = New System.Drawing.Size(664, 345)
        Me.pnlRelais.TabIndex = 45
        Me.pnlRelais.Visible = False
        '
        'lblRelais
        '
        Me.lblRelais.BackColor = System.Drawing.Color.Transparent
        Me.lblRelais.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRelais.ForeColor = System.Drawing.Color.Navy
        Me.lblRelais.Location = New System.Drawing.Point(168, 8)
        Me.lblRelais.Name = "lblRelais"
        Me.lblRelais.Size = New System.Drawing.Size(320, 20)
        Me.lblRelais.TabIndex = 34
        Me.lblRelais.Text = "$Relais"
        '
        'lblRelaisDesc
        '
        Me.lblRelaisDesc.BackColor = System.Drawing.Color.Transparent
        Me.lblRelaisDesc.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRelaisDesc.ForeColor = System.Drawing.Color.Navy
        Me.lblRelaisDesc.Location = New System.Drawing.Point(296, 80)
        Me.lblRelaisDesc.Name = "lblRelaisDesc"
        Me.lblRelaisDesc.Size = New System.Drawing.Size(152, 16)
        Me.lblRelaisDesc.TabIndex = 33
        Me.lblRelaisDesc.Text = "$Beschreibung"
        '
        'cbRAlarm4
        '
        Me.cbRAlarm4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRAlarm4.ItemHeight = 13
        Me.cbRAlarm4.Items.AddRange(New Object() {"0", "1"})
        Me.cbRAlarm4.Location = New System.Drawing.Point(496, 184)
        Me.cbRAlarm4.Name = "cbRAlarm4"
        Me.cbRAlarm4.Size = New System.Drawing.Size(56, 21)
        Me.cbRAlarm4.TabIndex = 32
        '
        'cbRAlarm3
        '
        Me.cbRAlarm3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRAlarm3.ItemHeight = 13
        Me.cbRAlarm3.Items.AddRange(New Object() {"0", "1"})
        Me.cbRAlarm3.Location = New System.Drawing.Point(496, 160)
        Me.cbRAlarm3.Name = "cbRAlarm3"
        Me.cbRAlarm3.Size = New System.Drawing.Size(56, 21)
        Me.cbRAlarm3.TabIndex = 31
        '
        'ckbRAlarmEnable3
        '
        Me.ckbRAlarmEnable3.BackColor = System.Drawing.Color.Transparent
        Me.ckbRAlarmEnable3.Checked = True
        Me.ckbRAlarmEnable3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbRAlarmEnable3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbRAlarmEnable3.ForeColor = System.Drawing.Color.Navy
        Me.ckbRAlarmEnable3.Location = New System.Drawing.Point(456, 160)
        Me.ckbRAlarmEnable3.Name = "ckbRAlarmEnable3"
        Me.ckbRAlarmEnable3.Size = New System.Drawing.Size(24, 20)
        Me.ckbRAlarmEnable3.TabIndex = 29
        Me.ckbRAlarmEnable3.UseVisualStyleBackColor = False
        '
        'ckbRAlarmEnable4
        '
        Me.ckbRAlarmEnable4.BackColor = System.Drawing.Color.Transparent
        Me.ckbRAlarmEnable4.Checked = True
        Me.ckbRAlarmEnable4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbRAlarmEnable4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbRAlarmEnable4.ForeColor = System.Drawing.Color.Navy
        Me.ckbRAlarmEnable4.Location = New System.Drawing.Point(456, 184)
        Me.ckbRAlarmEnable4.Name = "ckbRAlarmEnable4"
        Me.ckbRAlarmEnable4.Size = New System.Drawing.Size(24, 20)
        Me.ckbRAlarmEnable4.TabIndex = 30
        Me.ckbRAlarmEnable4.UseVisualStyleBackColor = False
        '
        'cbRAlarm2
        '
        Me.cbRAlarm2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRAlarm2.ItemHeight = 13
        Me.cbRAlarm2.Items.AddRange(New Object() {"0", "1"})
        Me.cbRAlarm2.Location = New System.Drawing.Point(496, 136)
        Me.cbRAlarm2.Name = "cbRAlarm2"
        Me.cbRAlarm2.Size = New System.Drawing.Size(56, 21)
        Me.cbRAlarm2.TabIndex = 27
        '
        'cbRAlarm1
        '
        Me.cbRAlarm1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbRAlarm1.ItemHeight = 13
        Me.cbRAlarm1.Items.AddRange(New Object() {"0", "1"})
        Me.cbRAlarm1.Location = New System.Drawing.Point(496, 112)
        Me.cbRAlarm1.Name = "cbRAlarm1"
        Me.cbRAlarm1.Size = New System.Drawing.Size(56, 21)
        Me.cbRAlarm1.TabIndex = 26
        '
        'lblRelaisAlarm
        '
        Me.lblRelaisAlarm.BackColor = System.Drawing.Color.Transparent
        Me.lblRelaisAlarm.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRelaisAlarm.ForeColor = System.Drawing.Color.Navy
        Me.lblRelaisAlarm.Location = New System.Drawing.Point(456, 80)
        Me.lblRelaisAlarm.Name = "lblRelaisAlarm"
        Me.lblRelaisAlarm.Size = New System.Drawing.Size(184, 16)
        Me.lblRelaisAlarm.TabIndex = 28
        Me.lblRelaisAlarm.Text = "$Alarm"
        '
        'ckbRAlarmEnable1
        '
        Me.ckbRAlarmEnable1.BackColor = System.Drawing.Color.Transparent
        Me.ckbRAlarmEnable1.Checked = True
        Me.ckbRAlarmEnable1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbRAlarmEnable1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbRAlarmEnable1.ForeColor = System.Drawing.Color.Navy
        Me.ckbRAlarmEnable1.Location = New System.Drawing.Point(456, 112)
        Me.ckbRAlarmEnable1.Name = "ckbRAlarmEnable1"
        Me.ckbRAlarmEnable1.Size = New System.Drawing.Size(24, 20)
        Me.ckbRAlarmEnable1.TabIndex = 24
        Me.ckbRAlarmEnable1.UseVisualStyleBackColor = False
        '
        'ckbRAlarmEnable2
        '
        Me.ckbRAlarmEnable2.BackColor = System.Drawing.Color.Transparent
        Me.ckbRAlarmEnable2.Checked = True
        Me.ckbRAlarmEnable2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbRAlarmEnable2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbRAlarmEnable2.ForeColor = System.Drawing.Color.Navy
        Me.ckbRAlarmEnable2.Location = New System.Drawing.Point(456, 136)
        Me.ckbRAlarmEnable2.Name = "ckbRAlarmEnable2"
        Me.ckbRAlarmEnable2.Size = New System.Drawing.Size(24, 20)
        Me.ckbRAlarmEnable2.TabIndex = 25
        Me.ckbRAlarmEnable2.UseVisualStyleBackColor = False
        '
        'lblRelais4
        '
        Me.lblRelais4.BackColor = System.Drawing.Color.Transparent
        Me.lblRelais4.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRelais4.ForeColor = System.Drawing.Color.Navy
        Me.lblRelais4.Location = New System.Drawing.Point(176, 184)
        Me.lblRelais4.Name = "lblRelais4"
        Me.lblRelais4.Size = New System.Drawing.Size(120, 16)
        Me.lblRelais4.TabIndex = 21
        Me.lblRelais4.Text = "Relais 4"
        '
        'txtRelais4
        '
        Me.txtRelais4.Location = New System.Drawing.Point(296, 184)
        Me.txtRelais4.MaxLength = 12
        Me.txtRelais4.Name = "txtRelais4"
        Me.txtRelais4.Size = New System.Drawing.Size(96, 20)
        Me.txtRelais4.TabIndex = 20
        '
        'lblRelais3
        '
        Me.lblRelais3.BackColor = System.Drawing.Color.Transparent
        Me.lblRelais3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRelais3.ForeColor = System.Drawing.Color.Navy
        Me.lblRelais3.Location = New System.Drawing.Point(176, 160)
        Me.lblRelais3.Name = "lblRelais3"
        Me.lblRelais3.Size = New System.Drawing.Size(120, 16)
        Me.lblRelais3.TabIndex = 19
        Me.lblRelais3.Text = "Relais 3"
        '
        'txtRelais3
        '
        Me.txtRelais3.Location = New System.Drawing.Point(296, 160)
        Me.txtRelais3.MaxLength = 12
        Me.txtRelais3.Name = "txtRelais3"
        Me.txtRelais3.Size = New System.Drawing.Size(96, 20)
        Me.txtRelais3.TabIndex = 18
        '
        'lblRelais2
        '
        Me.lblRelais2.BackColor = System.Drawing.Color.Transparent
        Me.lblRelais2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRelais2.ForeColor = System.Drawing.Color.Navy
        Me.lblRelais2.Location = New System.Drawing.Point(176, 136)
        Me.lblRelais2.Name = "lblRelais2"
        Me.lblRelais2.Size = New System.Drawing.Size(120, 16)
        Me.lblRelais2.TabIndex = 17
        Me.lblRelais2.Text = "Relais 2"
        '
        'txtRelais2
        '
        Me.txtRelais2.Location = New System.Drawing.Point(296, 136)
        Me.txtRelais2.MaxLength = 12
        Me.txtRelais2.Name = "txtRelais2"
        Me.txtRelais2.Size = New System.Drawing.Size(96, 20)
        Me.txtRelais2.TabIndex = 16
        '
        'lblRelais1
        '
        Me.lblRelais1.BackColor = System.Drawing.Color.Transparent
        Me.lblRelais1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRelais1.ForeColor = System.Drawing.Color.Navy
        Me.lblRelais1.Location = New System.Drawing.Point(176, 114)
        Me.lblRelais1.Name = "lblRelais1"
        Me.lblRelais1.Size = New System.Drawing.Size(120, 16)
        Me.lblRelais1.TabIndex = 15
        Me.lblRelais1.Text = "Relais 1"
        '
        'txtRelais1
        '
        Me.txtRelais1.Location = New System.Drawing.Point(296, 112)
        Me.txtRelais1.MaxLength = 12
        Me.txtRelais1.Name = "txtRelais1"
        Me.txtRelais1.Size = New System.Drawing.Size(96, 20)
        Me.txtRelais1.TabIndex = 14
        '
        'pnlInput
        '
        Me.pnlInput.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlInput.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlInput.Controls.Add(Me.lblDigInput)
        Me.pnlInput.Controls.Add(Me.cbDIAlert2)
        Me.pnlInput.Controls.Add(Me.cbDIAlert1)
        Me.pnlInput.Controls.Add(Me.txtInput1)
        Me.pnlInput.Controls.Add(Me.txtInput2)
        Me.pnlInput.Controls.Add(Me.lblInputDescription)
        Me.pnlInput.Controls.Add(Me.lblDIAlert1)
        Me.pnlInput.Controls.Add(Me.ckbInput1Enable)
        Me.pnlInput.Controls.Add(Me.ckbInput2Enable)
        Me.pnlInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlInput.Location = New System.Drawing.Point(0, 0)
        Me.pnlInput.Name = "pnlInput"
        Me.pnlInput.Size = New System.Drawing.Size(664, 345)
        Me.pnlInput.TabIndex = 46
        Me.pnlInput.Visible = False
        '
        'lblDigInput
        '
        Me.lblDigInput.BackColor = System.Drawing.Color.Transparent
        Me.lblDigInput.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDigInput.ForeColor = System.Drawing.Color.Navy
        Me.lblDigInput.Location = New System.Drawing.Point(168, 8)
        Me.lblDigInput.Name = "lblDigInput"
        Me.lblDigInput.Size = New System.Drawing.Size(320, 20)
        Me.lblDigInput.TabIndex = 34
        Me.lblDigInput.Text = "$Digital Input"
        '
        'cbDIAlert2
        '
        Me.cbDIAlert2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDIAlert2.Items.AddRange(New Object() {"0", "1"})
        Me.cbDIAlert2.Location = New System.Drawing.Point(384, 216)
        Me.cbDIAlert2.Name = "cbDIAlert2"
        Me.cbDIAlert2.Size = New System.Drawing.Size(56, 21)
        Me.cbDIAlert2.TabIndex = 27
        '
        'cbDIAlert1
        '
        Me.cbDIAlert1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDIAlert1.Items.AddRange(New Object() {"0", "1"})
        Me.cbDIAlert1.Location = New System.Drawing.Point(384, 192)
        Me.cbDIAlert1.Name = "cbDIAlert1"
        Me.cbDIAlert1.Size = New System.Drawing.Size(56, 21)
        Me.cbDIAlert1.TabIndex = 26
        '
        'txtInput1
        '
        Me.txtInput1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInput1.Location = New System.Drawing.Point(384, 88)
        Me.txtInput1.MaxLength = 12
        Me.txtInput1.Name = "txtInput1"
        Me.txtInput1.Size = New System.Drawing.Size(100, 22)
        Me.txtInput1.TabIndex = 23
        Me.txtInput1.Text = "Input 1"
        '
        'txtInput2
        '
        Me.txtInput2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInput2.Location = New System.Drawing.Point(384, 112)
        Me.txtInput2.MaxLength = 12
        Me.txtInput2.Name = "txtInput2"
        Me.txtInput2.Size = New System.Drawing.Size(100, 22)
        Me.txtInput2.TabIndex = 23
        Me.txtInput2.Text = "Input 2"
        '
        'lblInputDescription
        '
        Me.lblInputDescription.BackColor = System.Drawing.Color.Transparent
        Me.lblInputDescription.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInputDescription.ForeColor = System.Drawing.Color.Navy
        Me.lblInputDescription.Location = New System.Drawing.Point(240, 88)
        Me.lblInputDescription.Name = "lblInputDescription"
        Me.lblInputDescription.Size = New System.Drawing.Size(136, 16)
        Me.lblInputDescription.TabIndex = 22
        Me.lblInputDescription.Text = "$Beschreibung"
        '
        'lblDIAlert1
        '
        Me.lblDIAlert1.BackColor = System.Drawing.Color.Transparent
        Me.lblDIAlert1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDIAlert1.ForeColor = System.Drawing.Color.Navy
        Me.lblDIAlert1.Location = New System.Drawing.Point(384, 168)
        Me.lblDIAlert1.Name = "lblDIAlert1"
        Me.lblDIAlert1.Size = New System.Drawing.Size(136, 16)
        Me.lblDIAlert1.TabIndex = 28
        Me.lblDIAlert1.Text = "$Alarmwert"
        '
        'ckbInput1Enable
        '
        Me.ckbInput1Enable.BackColor = System.Drawing.Color.Transparent
        Me.ckbInput1Enable.Checked = True
        Me.ckbInput1Enable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbInput1Enable.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbInput1Enable.ForeColor = System.Drawing.Color.Navy
        Me.ckbInput1Enable.Location = New System.Drawing.Point(240, 192)
        Me.ckbInput1Enable.Name = "ckbInput1Enable"
        Me.ckbInput1Enable.Size = New System.Drawing.Size(136, 20)
        Me.ckbInput1Enable.TabIndex = 24
        Me.ckbInput1Enable.Text = "$Input 1"
        Me.ckbInput1Enable.UseVisualStyleBackColor = False
        '
        'ckbInput2Enable
        '
        Me.ckbInput2Enable.BackColor = System.Drawing.Color.Transparent
        Me.ckbInput2Enable.Checked = True
        Me.ckbInput2Enable.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckbInput2Enable.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbInput2Enable.ForeColor = System.Drawing.Color.Navy
        Me.ckbInput2Enable.Location = New System.Drawing.Point(240, 216)
        Me.ckbInput2Enable.Name = "ckbInput2Enable"
        Me.ckbInput2Enable.Size = New System.Drawing.Size(136, 20)
        Me.ckbInput2Enable.TabIndex = 25
        Me.ckbInput2Enable.Text = "$Input 2"
        Me.ckbInput2Enable.UseVisualStyleBackColor = False
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "dat"
        Me.SaveFileDialog1.Filter = "xKonfigurationsdateien|*.dat|xAlle Dateien|*.*"
        Me.SaveFileDialog1.Title = "xKonfiguration speichern"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "xKonfigurationsdateien|*.dat;*.sys|xAlle Dateien|*.*"
        Me.OpenFileDialog1.Title = "xKonfigurationsdatei laden"
        '
        'lblVirtualKey
        '
        Me.lblVirtualKey.BackColor = System.Drawing.Color.Transparent
        Me.lblVirtualKey.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVirtualKey.ForeColor = System.Drawing.Color.Navy
        Me.lblVirtualKey.Location = New System.Drawing.Point(176, 8)
        Me.lblVirtualKey.Name = "lblVirtualKey"
        Me.lblVirtualKey.Size = New System.Drawing.Size(480, 24)
        Me.lblVirtualKey.TabIndex = 28
        Me.lblVirtualKey.Text = "$Virtuelle Tasten"
        '
        'pnlVirtualKey
        '
        Me.pnlVirtualKey.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlVirtualKey.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlVirtualKey.Controls.Add(Me.txtSwitch4)
        Me.pnlVirtualKey.Controls.Add(Me.txtSwitch3)
        Me.pnlVirtualKey.Controls.Add(Me.txtSwitch2)
        Me.pnlVirtualKey.Controls.Add(Me.txtSwitch1)
        Me.pnlVirtualKey.Controls.Add(Me.txtKey4)
        Me.pnlVirtualKey.Controls.Add(Me.txtKey3)
        Me.pnlVirtualKey.Controls.Add(Me.txtKey2)
        Me.pnlVirtualKey.Controls.Add(Me.txtKey1)
        Me.pnlVirtualKey.Controls.Add(Me.ToolBar1)
        Me.pnlVirtualKey.Controls.Add(Me.lblVirtualKey)
        Me.pnlVirtualKey.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlVirtualKey.Location = New System.Drawing.Point(0, 0)
        Me.pnlVirtualKey.Name = "pnlVirtualKey"
        Me.pnlVirtualKey.Size = New System.Drawing.Size(664, 345)
        Me.pnlVirtualKey.TabIndex = 37
        '
        'txtSwitch4
        '
        Me.txtSwitch4.Location = New System.Drawing.Point(320, 218)
        Me.txtSwitch4.MaxLength = 12
        Me.txtSwitch4.Name = "txtSwitch4"
        Me.txtSwitch4.Size = New System.Drawing.Size(96, 20)
        Me.txtSwitch4.TabIndex = 38
        '
        'txtSwitch3
        '
        Me.txtSwitch3.Location = New System.Drawing.Point(320, 196)
        Me.txtSwitch3.MaxLength = 12
        Me.txtSwitch3.Name = "txtSwitch3"
        Me.txtSwitch3.Size = New System.Drawing.Size(96, 20)
        Me.txtSwitch3.TabIndex = 37
        '
        'txtSwitch2
        '
        Me.txtSwitch2.Location = New System.Drawing.Point(320, 174)
        Me.txtSwitch2.MaxLength = 12
        Me.txtSwitch2.Name = "txtSwitch2"
        Me.txtSwitch2.Size = New System.Drawing.Size(96, 20)
        Me.txtSwitch2.TabIndex = 36
        '
        'txtSwitch1
        '
        Me.txtSwitch1.Location = New System.Drawing.Point(320, 152)
        Me.txtSwitch1.MaxLength = 12
        Me.txtSwitch1.Name = "txtSwitch1"
        Me.txtSwitch1.Size = New System.Drawing.Size(96, 20)
        Me.txtSwitch1.TabIndex = 35
        '
        'txtKey4
        '
        Me.txtKey4.Location = New System.Drawing.Point(320, 126)
        Me.txtKey4.MaxLength = 12
        Me.txtKey4.Name = "txtKey4"
        Me.txtKey4.Size = New System.Drawing.Size(96, 20)
        Me.txtKey4.TabIndex = 34
        '
        'txtKey3
        '
        Me.txtKey3.Location = New System.Drawing.Point(320, 104)
        Me.txtKey3.MaxLength = 12
        Me.txtKey3.Name = "txtKey3"
        Me.txtKey3.Size = New System.Drawing.Size(96, 20)
        Me.txtKey3.TabIndex = 33
        '
        'txtKey2
        '
        Me.txtKey2.Location = New System.Drawing.Point(320, 82)
        Me.txtKey2.MaxLength = 12
        Me.txtKey2.Name = "txtKey2"
        Me.txtKey2.Size = New System.Drawing.Size(96, 20)
        Me.txtKey2.TabIndex = 32
        '
        'txtKey1
        '
        Me.txtKey1.Location = New System.Drawing.Point(320, 60)
        Me.txtKey1.MaxLength = 12
        Me.txtKey1.Name = "txtKey1"
        Me.txtKey1.Size = New System.Drawing.Size(96, 20)
        Me.txtKey1.TabIndex = 31
        '
        'ToolBar1
        '
        Me.ToolBar1.AutoSize = False
        Me.ToolBar1.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tbbKey1, Me.tbbKey2, Me.tbbKey3, Me.tbbKey4, Me.tbbSep, Me.tbbSwitch1, Me.tbbSwitch2, Me.tbbSwitch3, Me.tbbSwitch4})
        Me.ToolBar1.ButtonSize = New System.Drawing.Size(100, 20)
        Me.ToolBar1.Divider = False
        Me.ToolBar1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolBar1.DropDownArrows = True
        Me.ToolBar1.Location = New System.Drawing.Point(200, 56)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.ShowToolTips = True
        Me.ToolBar1.Size = New System.Drawing.Size(96, 184)
        Me.ToolBar1.TabIndex = 30
        Me.ToolBar1.TextAlign = System.Windows.Forms.ToolBarTextAlign.Right
        '
        'tbbKey1
        '
        Me.tbbKey1.Name = "tbbKey1"
        Me.tbbKey1.Text = "*Key 1"
        '
        'tbbKey2
        '
        Me.tbbKey2.Name = "tbbKey2"
        Me.tbbKey2.Text = "Key 2"
        '
        'tbbKey3
        '
        Me.tbbKey3.Name = "tbbKey3"
        Me.tbbKey3.Text = "Key 3"
        '
        'tbbKey4
        '
        Me.tbbKey4.Name = "tbbKey4"
        Me.tbbKey4.Text = "Key 4"
        '
        'tbbSep
        '
        Me.tbbSep.Name = "tbbSep"
        Me.tbbSep.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tbbSwitch1
        '
        Me.tbbSwitch1.Name = "tbbSwitch1"
        Me.tbbSwitch1.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbbSwitch1.Text = "Switch 1" & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160) & ChrW(160)
        '
        'tbbSwitch2
        '
        Me.tbbSwitch2.Name = "tbbSwitch2"
        Me.tbbSwitch2.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbbSwitch2.Text = "Switch 2"
        '
        'tbbSwitch3
        '
        Me.tbbSwitch3.Name = "tbbSwitch3"
        Me.tbbSwitch3.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbbSwitch3.Text = "Switch 3"
        '
        'tbbSwitch4
        '
        Me.tbbSwitch4.Name = "tbbSwitch4"
        Me.tbbSwitch4.Style = System.Windows.Forms.ToolBarButtonStyle.ToggleButton
        Me.tbbSwitch4.Text = "Switch 4"
        '
        'frmAlarmCard2
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.CancelButton = Me.BtnCancel
        Me.ClientSize = New System.Drawing.Size(664, 345)
        Me.Controls.Add(Me.SplitterY)
        Me.Controls.Add(Me.PanelTrv)
        Me.Controls.Add(Me.PanelButton)
        Me.Controls.Add(Me.pnlLogic)
        Me.Controls.Add(Me.pnlInterface)
        Me.Controls.Add(Me.pnlVirtualKey)
        Me.Controls.Add(Me.pnlInfo)
        Me.Controls.Add(Me.pnlInput)
        Me.Controls.Add(Me.pnlRelais)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(680, 400)
        Me.Menu = Me.MainMenu1
        Me.MinimumSize = New System.Drawing.Size(680, 400)
        Me.Name = "frmAlarmCard2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "$Alarm Properties"
        Me.PanelButton.ResumeLayout(False)
        Me.PanelTrv.ResumeLayout(False)
        Me.pnlInfo.ResumeLayout(False)
        Me.pnlInfo.PerformLayout()
        Me.pnlInterface.ResumeLayout(False)
        Me.pnlLogic.ResumeLayout(False)
        Me.pnlLogic.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnlRelais.ResumeLayout(False)
        Me.pnlRelais.PerformLayout()
        Me.pnlInput.ResumeLayout(False)
        Me.pnlInput.PerformLayout()
        Me.pnlVirtualKey.ResumeLayout(False)
        Me.pnlVirtualKey.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
