Partial Class frmExplorer
    Inherits MyBaseForm

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        PnlPicExNT1.BackgroundImage = Nothing
        PnlExPC1.BackgroundImage = Nothing
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents mnuMain As System.Windows.Forms.MainMenu
    Friend WithEvents PanelButton As System.Windows.Forms.Panel
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents PanelTrv As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txbPath As System.Windows.Forms.TextBox
    Friend WithEvents Splitter3 As System.Windows.Forms.Splitter
    Friend WithEvents PnlPicExNT1 As System.Windows.Forms.Panel
    Friend WithEvents PnlExPC1 As System.Windows.Forms.Panel
    Friend WithEvents SplitterX As System.Windows.Forms.Splitter
    Friend WithEvents pnlWait As System.Windows.Forms.Panel
    Friend WithEvents TbCDir As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents LsVUnitDir As System.Windows.Forms.ListView
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents LsVUnitSys As System.Windows.Forms.ListView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblDownloadTime As System.Windows.Forms.Label
    Friend WithEvents btnAbort As System.Windows.Forms.Button
    Friend WithEvents PrBUnitBussy As System.Windows.Forms.ProgressBar
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lbl0 As System.Windows.Forms.Label
    Friend WithEvents lbl100 As System.Windows.Forms.Label
    Friend WithEvents lblSize As System.Windows.Forms.Label
    Friend WithEvents lblDescript As System.Windows.Forms.Label
    Friend WithEvents lblNameFile As System.Windows.Forms.Label
    Friend WithEvents lblUserTXT As System.Windows.Forms.Label
    Friend WithEvents lblNameFileResult As System.Windows.Forms.Label
    Friend WithEvents lblSizeResult As System.Windows.Forms.Label
    Friend WithEvents lblchanged As System.Windows.Forms.Label
    Friend WithEvents lblChangedResult As System.Windows.Forms.Label
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents tmrFileDownload As System.Windows.Forms.Timer
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem100 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem400 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem401 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem402 As System.Windows.Forms.MenuItem
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents cmOpenFile As System.Windows.Forms.MenuItem
    Friend WithEvents cmDeleteFile As System.Windows.Forms.MenuItem
    Friend WithEvents cmCopyFile As System.Windows.Forms.MenuItem
    Friend WithEvents cmMoveFile As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMove As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCopy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    'NOTE: the following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExplorer))
        Me.mnuMain = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItem100 = New System.Windows.Forms.MenuItem
        Me.mnuOpen = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.mnuEdit = New System.Windows.Forms.MenuItem
        Me.mnuMove = New System.Windows.Forms.MenuItem
        Me.mnuCopy = New System.Windows.Forms.MenuItem
        Me.mnuDelete = New System.Windows.Forms.MenuItem
        Me.MenuItem400 = New System.Windows.Forms.MenuItem
        Me.MenuItem401 = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.MenuItem402 = New System.Windows.Forms.MenuItem
        Me.PanelButton = New System.Windows.Forms.Panel
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.PanelTrv = New System.Windows.Forms.Panel
        Me.SplitterX = New System.Windows.Forms.Splitter
        Me.PnlPicExNT1 = New System.Windows.Forms.Panel
        Me.TbCDir = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.LsVUnitDir = New System.Windows.Forms.ListView
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.LsVUnitSys = New System.Windows.Forms.ListView
        Me.pnlWait = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblChangedResult = New System.Windows.Forms.Label
        Me.lblchanged = New System.Windows.Forms.Label
        Me.lblSizeResult = New System.Windows.Forms.Label
        Me.lblNameFileResult = New System.Windows.Forms.Label
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblUserTXT = New System.Windows.Forms.Label
        Me.lbl0 = New System.Windows.Forms.Label
        Me.lbl100 = New System.Windows.Forms.Label
        Me.lblSize = New System.Windows.Forms.Label
        Me.lblDescript = New System.Windows.Forms.Label
        Me.lblNameFile = New System.Windows.Forms.Label
        Me.lblDownloadTime = New System.Windows.Forms.Label
        Me.btnAbort = New System.Windows.Forms.Button
        Me.PrBUnitBussy = New System.Windows.Forms.ProgressBar
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.PnlExPC1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.txbPath = New System.Windows.Forms.TextBox
        Me.Splitter3 = New System.Windows.Forms.Splitter
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.tmrFileDownload = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenu1 = New System.Windows.Forms.ContextMenu
        Me.cmOpenFile = New System.Windows.Forms.MenuItem
        Me.cmCopyFile = New System.Windows.Forms.MenuItem
        Me.cmMoveFile = New System.Windows.Forms.MenuItem
        Me.cmDeleteFile = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelButton.SuspendLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelTrv.SuspendLayout()
        Me.TbCDir.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.pnlWait.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuMain
        '
        Me.mnuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem100, Me.mnuEdit, Me.MenuItem400})
        '
        'MenuItem100
        '
        Me.MenuItem100.Index = 0
        Me.MenuItem100.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuOpen, Me.MenuItem8, Me.mnuExit})
        resources.ApplyResources(Me.MenuItem100, "MenuItem100")
        '
        'mnuOpen
        '
        Me.mnuOpen.Index = 0
        resources.ApplyResources(Me.mnuOpen, "mnuOpen")
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 1
        resources.ApplyResources(Me.MenuItem8, "MenuItem8")
        '
        'mnuExit
        '
        Me.mnuExit.Index = 2
        resources.ApplyResources(Me.mnuExit, "mnuExit")
        '
        'mnuEdit
        '
        Me.mnuEdit.Index = 1
        Me.mnuEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMove, Me.mnuCopy, Me.mnuDelete})
        resources.ApplyResources(Me.mnuEdit, "mnuEdit")
        '
        'mnuMove
        '
        Me.mnuMove.Index = 0
        resources.ApplyResources(Me.mnuMove, "mnuMove")
        '
        'mnuCopy
        '
        Me.mnuCopy.Index = 1
        resources.ApplyResources(Me.mnuCopy, "mnuCopy")
        '
        'mnuDelete
        '
        Me.mnuDelete.Index = 2
        resources.ApplyResources(Me.mnuDelete, "mnuDelete")
        '
        'MenuItem400
        '
        Me.MenuItem400.Index = 2
        Me.MenuItem400.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem401, Me.MenuItem11, Me.MenuItem402})
        resources.ApplyResources(Me.MenuItem400, "MenuItem400")
        '
        'MenuItem401
        '
        Me.MenuItem401.Index = 0
        resources.ApplyResources(Me.MenuItem401, "MenuItem401")
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 1
        resources.ApplyResources(Me.MenuItem11, "MenuItem11")
        '
        'MenuItem402
        '
        Me.MenuItem402.Index = 2
        resources.ApplyResources(Me.MenuItem402, "MenuItem402")
        '
        'PanelButton
        '
        Me.PanelButton.Controls.Add(Me.StatusBar1)
        resources.ApplyResources(Me.PanelButton, "PanelButton")
        Me.PanelButton.Name = "PanelButton"
        '
        'StatusBar1
        '
        resources.ApplyResources(Me.StatusBar1, "StatusBar1")
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1})
        Me.StatusBar1.ShowPanels = True
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.StatusBarPanel1.BorderStyle = System.Windows.Forms.StatusBarPanelBorderStyle.None
        resources.ApplyResources(Me.StatusBarPanel1, "StatusBarPanel1")
        '
        'PanelTrv
        '
        Me.PanelTrv.BackColor = System.Drawing.Color.Transparent
        Me.PanelTrv.Controls.Add(Me.SplitterX)
        Me.PanelTrv.Controls.Add(Me.PnlPicExNT1)
        Me.PanelTrv.Controls.Add(Me.TbCDir)
        Me.PanelTrv.Controls.Add(Me.pnlWait)
        resources.ApplyResources(Me.PanelTrv, "PanelTrv")
        Me.PanelTrv.Name = "PanelTrv"
        '
        'SplitterX
        '
        Me.SplitterX.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.SplitterX, "SplitterX")
        Me.SplitterX.Name = "SplitterX"
        Me.SplitterX.TabStop = False
        '
        'PnlPicExNT1
        '
        Me.PnlPicExNT1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.PnlPicExNT1, "PnlPicExNT1")
        Me.PnlPicExNT1.Name = "PnlPicExNT1"
        '
        'TbCDir
        '
        Me.TbCDir.Controls.Add(Me.TabPage1)
        Me.TbCDir.Controls.Add(Me.TabPage2)
        resources.ApplyResources(Me.TbCDir, "TbCDir")
        Me.TbCDir.Name = "TbCDir"
        Me.TbCDir.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.LsVUnitDir)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabPage1.Name = "TabPage1"
        '
        'LsVUnitDir
        '
        Me.LsVUnitDir.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.LsVUnitDir, "LsVUnitDir")
        Me.LsVUnitDir.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LsVUnitDir.FullRowSelect = True
        Me.LsVUnitDir.HideSelection = False
        Me.LsVUnitDir.Name = "LsVUnitDir"
        Me.LsVUnitDir.UseCompatibleStateImageBehavior = False
        Me.LsVUnitDir.View = System.Windows.Forms.View.List
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.LsVUnitSys)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabPage2.Name = "TabPage2"
        '
        'LsVUnitSys
        '
        Me.LsVUnitSys.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.LsVUnitSys, "LsVUnitSys")
        Me.LsVUnitSys.FullRowSelect = True
        Me.LsVUnitSys.MultiSelect = False
        Me.LsVUnitSys.Name = "LsVUnitSys"
        Me.LsVUnitSys.UseCompatibleStateImageBehavior = False
        '
        'pnlWait
        '
        Me.pnlWait.BackColor = System.Drawing.Color.White
        Me.pnlWait.Controls.Add(Me.GroupBox1)
        resources.ApplyResources(Me.pnlWait, "pnlWait")
        Me.pnlWait.Name = "pnlWait"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.White
        Me.GroupBox1.Controls.Add(Me.lblChangedResult)
        Me.GroupBox1.Controls.Add(Me.lblchanged)
        Me.GroupBox1.Controls.Add(Me.lblSizeResult)
        Me.GroupBox1.Controls.Add(Me.lblNameFileResult)
        Me.GroupBox1.Controls.Add(Me.lblTitle)
        Me.GroupBox1.Controls.Add(Me.lblUserTXT)
        Me.GroupBox1.Controls.Add(Me.lbl0)
        Me.GroupBox1.Controls.Add(Me.lbl100)
        Me.GroupBox1.Controls.Add(Me.lblSize)
        Me.GroupBox1.Controls.Add(Me.lblDescript)
        Me.GroupBox1.Controls.Add(Me.lblNameFile)
        Me.GroupBox1.Controls.Add(Me.lblDownloadTime)
        Me.GroupBox1.Controls.Add(Me.btnAbort)
        Me.GroupBox1.Controls.Add(Me.PrBUnitBussy)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'lblChangedResult
        '
        resources.ApplyResources(Me.lblChangedResult, "lblChangedResult")
        Me.lblChangedResult.Name = "lblChangedResult"
        '
        'lblchanged
        '
        resources.ApplyResources(Me.lblchanged, "lblchanged")
        Me.lblchanged.Name = "lblchanged"
        '
        'lblSizeResult
        '
        resources.ApplyResources(Me.lblSizeResult, "lblSizeResult")
        Me.lblSizeResult.Name = "lblSizeResult"
        '
        'lblNameFileResult
        '
        resources.ApplyResources(Me.lblNameFileResult, "lblNameFileResult")
        Me.lblNameFileResult.Name = "lblNameFileResult"
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.lblTitle, "lblTitle")
        Me.lblTitle.Name = "lblTitle"
        '
        'lblUserTXT
        '
        Me.lblUserTXT.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.lblUserTXT, "lblUserTXT")
        Me.lblUserTXT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUserTXT.Name = "lblUserTXT"
        '
        'lbl0
        '
        resources.ApplyResources(Me.lbl0, "lbl0")
        Me.lbl0.BackColor = System.Drawing.Color.White
        Me.lbl0.Name = "lbl0"
        '
        'lbl100
        '
        resources.ApplyResources(Me.lbl100, "lbl100")
        Me.lbl100.BackColor = System.Drawing.Color.White
        Me.lbl100.Name = "lbl100"
        '
        'lblSize
        '
        Me.lblSize.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.lblSize, "lblSize")
        Me.lblSize.Name = "lblSize"
        '
        'lblDescript
        '
        Me.lblDescript.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.lblDescript, "lblDescript")
        Me.lblDescript.Name = "lblDescript"
        '
        'lblNameFile
        '
        Me.lblNameFile.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.lblNameFile, "lblNameFile")
        Me.lblNameFile.Name = "lblNameFile"
        '
        'lblDownloadTime
        '
        Me.lblDownloadTime.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.lblDownloadTime, "lblDownloadTime")
        Me.lblDownloadTime.Name = "lblDownloadTime"
        '
        'btnAbort
        '
        Me.btnAbort.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.btnAbort, "btnAbort")
        Me.btnAbort.Name = "btnAbort"
        Me.btnAbort.UseVisualStyleBackColor = False
        '
        'PrBUnitBussy
        '
        Me.PrBUnitBussy.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.PrBUnitBussy, "PrBUnitBussy")
        Me.PrBUnitBussy.Name = "PrBUnitBussy"
        '
        'Splitter1
        '
        Me.Splitter1.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.Splitter1, "Splitter1")
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.TabStop = False
        '
        'PnlExPC1
        '
        Me.PnlExPC1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.PnlExPC1, "PnlExPC1")
        Me.PnlExPC1.Name = "PnlExPC1"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txbPath)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'txbPath
        '
        resources.ApplyResources(Me.txbPath, "txbPath")
        Me.txbPath.Name = "txbPath"
        '
        'Splitter3
        '
        Me.Splitter3.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.Splitter3, "Splitter3")
        Me.Splitter3.Name = "Splitter3"
        Me.Splitter3.TabStop = False
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'tmrFileDownload
        '
        Me.tmrFileDownload.Interval = 1000
        '
        'ContextMenu1
        '
        Me.ContextMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmOpenFile, Me.cmCopyFile, Me.cmMoveFile, Me.cmDeleteFile})
        '
        'cmOpenFile
        '
        Me.cmOpenFile.Index = 0
        resources.ApplyResources(Me.cmOpenFile, "cmOpenFile")
        '
        'cmCopyFile
        '
        Me.cmCopyFile.Index = 1
        resources.ApplyResources(Me.cmCopyFile, "cmCopyFile")
        '
        'cmMoveFile
        '
        Me.cmMoveFile.Index = 2
        resources.ApplyResources(Me.cmMoveFile, "cmMoveFile")
        '
        'cmDeleteFile
        '
        Me.cmDeleteFile.Index = 3
        resources.ApplyResources(Me.cmDeleteFile, "cmDeleteFile")
        '
        'frmExplorer
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Splitter3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.PnlExPC1)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.PanelTrv)
        Me.Controls.Add(Me.PanelButton)
        Me.Menu = Me.mnuMain
        Me.Name = "frmExplorer"
        Me.ShowInTaskbar = False
        Me.PanelButton.ResumeLayout(False)
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelTrv.ResumeLayout(False)
        Me.TbCDir.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.pnlWait.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
