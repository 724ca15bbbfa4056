<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWirelessSearch
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.llUnselectAll = New System.Windows.Forms.LinkLabel()
        Me.llSelectAll = New System.Windows.Forms.LinkLabel()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.btnFirmwareUpdate = New System.Windows.Forms.Button()
        Me.btnRemoveInterface = New System.Windows.Forms.Button()
        Me.btnAddInterface = New System.Windows.Forms.Button()
        Me.btnEditInterface = New System.Windows.Forms.Button()
        Me.lvInterfaces = New System.Windows.Forms.ListView()
        Me.Status = New System.Windows.Forms.ColumnHeader()
        Me.IPAdr = New System.Windows.Forms.ColumnHeader()
        Me.Version = New System.Windows.Forms.ColumnHeader()
        Me.btnSearchInterface = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lbDevices = New System.Windows.Forms.ListBox()
        Me.lblResult = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnStopRssi = New System.Windows.Forms.Button()
        Me.btnStartRssi = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbInterfaces = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnAbort = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblProgressStatus = New System.Windows.Forms.Label()
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'CheckedListBox1
        '
        Me.CheckedListBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckedListBox1.CheckOnClick = True
        Me.CheckedListBox1.FormattingEnabled = True
        Me.CheckedListBox1.Location = New System.Drawing.Point(9, 6)
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(224, 394)
        Me.CheckedListBox1.TabIndex = 0
        '
        'btnApply
        '
        Me.btnApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnApply.Location = New System.Drawing.Point(20, 464)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(150, 23)
        Me.btnApply.TabIndex = 1
        Me.btnApply.Tag = "4"
        Me.btnApply.Text = "$OK"
        Me.btnApply.UseVisualStyleBackColor = True
        '
        'btnStart
        '
        Me.btnStart.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStart.Location = New System.Drawing.Point(242, 6)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(171, 47)
        Me.btnStart.TabIndex = 2
        Me.btnStart.Tag = "2"
        Me.btnStart.Text = "$Suchen"
        Me.btnStart.UseVisualStyleBackColor = True
        '
        'lblSearch
        '
        Me.lblSearch.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSearch.BackColor = System.Drawing.SystemColors.Window
        Me.lblSearch.Location = New System.Drawing.Point(11, 8)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(219, 378)
        Me.lblSearch.TabIndex = 3
        Me.lblSearch.Tag = "5"
        Me.lblSearch.Text = "$suche..."
        Me.lblSearch.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(7, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(486, 437)
        Me.TabControl1.TabIndex = 5
        Me.TabControl1.Tag = "7"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.llUnselectAll)
        Me.TabPage1.Controls.Add(Me.llSelectAll)
        Me.TabPage1.Controls.Add(Me.btnStart)
        Me.TabPage1.Controls.Add(Me.lblSearch)
        Me.TabPage1.Controls.Add(Me.CheckedListBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(478, 411)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Tag = "6"
        Me.TabPage1.Text = "$Geräte"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'llUnselectAll
        '
        Me.llUnselectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.llUnselectAll.AutoSize = True
        Me.llUnselectAll.Location = New System.Drawing.Point(236, 389)
        Me.llUnselectAll.Name = "llUnselectAll"
        Me.llUnselectAll.Size = New System.Drawing.Size(89, 13)
        Me.llUnselectAll.TabIndex = 5
        Me.llUnselectAll.TabStop = True
        Me.llUnselectAll.Tag = "25"
        Me.llUnselectAll.Text = "$keine Markieren"
        '
        'llSelectAll
        '
        Me.llSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.llSelectAll.AutoSize = True
        Me.llSelectAll.Location = New System.Drawing.Point(236, 369)
        Me.llSelectAll.Name = "llSelectAll"
        Me.llSelectAll.Size = New System.Drawing.Size(80, 13)
        Me.llSelectAll.TabIndex = 4
        Me.llSelectAll.TabStop = True
        Me.llSelectAll.Tag = "24"
        Me.llSelectAll.Text = "$Alle Markieren"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.btnFirmwareUpdate)
        Me.TabPage2.Controls.Add(Me.btnRemoveInterface)
        Me.TabPage2.Controls.Add(Me.btnAddInterface)
        Me.TabPage2.Controls.Add(Me.btnEditInterface)
        Me.TabPage2.Controls.Add(Me.lvInterfaces)
        Me.TabPage2.Controls.Add(Me.btnSearchInterface)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(478, 411)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Tag = "7"
        Me.TabPage2.Text = "LAN Interface"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'btnFirmwareUpdate
        '
        Me.btnFirmwareUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFirmwareUpdate.Location = New System.Drawing.Point(301, 141)
        Me.btnFirmwareUpdate.Name = "btnFirmwareUpdate"
        Me.btnFirmwareUpdate.Size = New System.Drawing.Size(171, 21)
        Me.btnFirmwareUpdate.TabIndex = 9
        Me.btnFirmwareUpdate.Tag = "35"
        Me.btnFirmwareUpdate.Text = "$FirmwareUpdate"
        Me.btnFirmwareUpdate.UseVisualStyleBackColor = True
        '
        'btnRemoveInterface
        '
        Me.btnRemoveInterface.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveInterface.Location = New System.Drawing.Point(301, 101)
        Me.btnRemoveInterface.Name = "btnRemoveInterface"
        Me.btnRemoveInterface.Size = New System.Drawing.Size(171, 21)
        Me.btnRemoveInterface.TabIndex = 9
        Me.btnRemoveInterface.Tag = "13"
        Me.btnRemoveInterface.Text = "$Entfernen"
        Me.btnRemoveInterface.UseVisualStyleBackColor = True
        '
        'btnAddInterface
        '
        Me.btnAddInterface.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAddInterface.Location = New System.Drawing.Point(301, 74)
        Me.btnAddInterface.Name = "btnAddInterface"
        Me.btnAddInterface.Size = New System.Drawing.Size(171, 21)
        Me.btnAddInterface.TabIndex = 8
        Me.btnAddInterface.Tag = "12"
        Me.btnAddInterface.Text = "$Hinzufügen"
        Me.btnAddInterface.UseVisualStyleBackColor = True
        '
        'btnEditInterface
        '
        Me.btnEditInterface.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEditInterface.Location = New System.Drawing.Point(301, 33)
        Me.btnEditInterface.Name = "btnEditInterface"
        Me.btnEditInterface.Size = New System.Drawing.Size(171, 21)
        Me.btnEditInterface.TabIndex = 7
        Me.btnEditInterface.Tag = "11"
        Me.btnEditInterface.Text = "$Editieren"
        Me.btnEditInterface.UseVisualStyleBackColor = True
        '
        'lvInterfaces
        '
        Me.lvInterfaces.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvInterfaces.CheckBoxes = True
        Me.lvInterfaces.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Status, Me.IPAdr, Me.Version})
        Me.lvInterfaces.FullRowSelect = True
        Me.lvInterfaces.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvInterfaces.HideSelection = False
        Me.lvInterfaces.Location = New System.Drawing.Point(9, 6)
        Me.lvInterfaces.MultiSelect = False
        Me.lvInterfaces.Name = "lvInterfaces"
        Me.lvInterfaces.Size = New System.Drawing.Size(283, 399)
        Me.lvInterfaces.TabIndex = 6
        Me.lvInterfaces.UseCompatibleStateImageBehavior = False
        Me.lvInterfaces.View = System.Windows.Forms.View.Details
        '
        'Status
        '
        Me.Status.Tag = "14"
        Me.Status.Text = "$Status"
        Me.Status.Width = 88
        '
        'IPAdr
        '
        Me.IPAdr.Tag = "15"
        Me.IPAdr.Text = "$IP Address"
        Me.IPAdr.Width = 113
        '
        'Version
        '
        Me.Version.Tag = "36"
        Me.Version.Text = "$Version"
        Me.Version.Width = 76
        '
        'btnSearchInterface
        '
        Me.btnSearchInterface.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearchInterface.Location = New System.Drawing.Point(301, 6)
        Me.btnSearchInterface.Name = "btnSearchInterface"
        Me.btnSearchInterface.Size = New System.Drawing.Size(171, 21)
        Me.btnSearchInterface.TabIndex = 5
        Me.btnSearchInterface.Tag = "10"
        Me.btnSearchInterface.Text = "$Suchen"
        Me.btnSearchInterface.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.ProgressBar1)
        Me.TabPage3.Controls.Add(Me.Label6)
        Me.TabPage3.Controls.Add(Me.Label5)
        Me.TabPage3.Controls.Add(Me.Label4)
        Me.TabPage3.Controls.Add(Me.lbDevices)
        Me.TabPage3.Controls.Add(Me.lblResult)
        Me.TabPage3.Controls.Add(Me.Label3)
        Me.TabPage3.Controls.Add(Me.btnStopRssi)
        Me.TabPage3.Controls.Add(Me.btnStartRssi)
        Me.TabPage3.Controls.Add(Me.Label2)
        Me.TabPage3.Controls.Add(Me.lbInterfaces)
        Me.TabPage3.Controls.Add(Me.Label1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(478, 411)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Tag = "23"
        Me.TabPage3.Text = "Feldstärke"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(268, 187)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(129, 23)
        Me.ProgressBar1.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar1.TabIndex = 13
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(265, 252)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Tag = "34"
        Me.Label6.Text = "$Grün = gut"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(265, 237)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Tag = "33"
        Me.Label5.Text = "$Orange = Mittel"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(265, 222)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Tag = "32"
        Me.Label4.Text = "$rot = Schlecht"
        '
        'lbDevices
        '
        Me.lbDevices.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbDevices.FormattingEnabled = True
        Me.lbDevices.Location = New System.Drawing.Point(21, 124)
        Me.lbDevices.Name = "lbDevices"
        Me.lbDevices.Size = New System.Drawing.Size(227, 251)
        Me.lbDevices.TabIndex = 8
        '
        'lblResult
        '
        Me.lblResult.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblResult.BackColor = System.Drawing.Color.Gainsboro
        Me.lblResult.Font = New System.Drawing.Font("Microsoft Sans Serif", 30.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblResult.Location = New System.Drawing.Point(268, 124)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(129, 60)
        Me.lblResult.TabIndex = 7
        Me.lblResult.Text = "..."
        Me.lblResult.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(265, 108)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Tag = "29"
        Me.Label3.Text = "$Feldstärke"
        '
        'btnStopRssi
        '
        Me.btnStopRssi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStopRssi.Location = New System.Drawing.Point(268, 326)
        Me.btnStopRssi.Name = "btnStopRssi"
        Me.btnStopRssi.Size = New System.Drawing.Size(129, 23)
        Me.btnStopRssi.TabIndex = 5
        Me.btnStopRssi.Tag = "31"
        Me.btnStopRssi.Text = "$Stop"
        Me.btnStopRssi.UseVisualStyleBackColor = True
        Me.btnStopRssi.Visible = False
        '
        'btnStartRssi
        '
        Me.btnStartRssi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnStartRssi.Location = New System.Drawing.Point(268, 297)
        Me.btnStartRssi.Name = "btnStartRssi"
        Me.btnStartRssi.Size = New System.Drawing.Size(129, 23)
        Me.btnStartRssi.TabIndex = 4
        Me.btnStartRssi.Tag = "30"
        Me.btnStartRssi.Text = "$Start"
        Me.btnStartRssi.UseVisualStyleBackColor = True
        Me.btnStartRssi.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 108)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(79, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Tag = "27"
        Me.Label2.Text = "$Gerät Wählen"
        '
        'lbInterfaces
        '
        Me.lbInterfaces.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbInterfaces.FormattingEnabled = True
        Me.lbInterfaces.Location = New System.Drawing.Point(21, 33)
        Me.lbInterfaces.Name = "lbInterfaces"
        Me.lbInterfaces.Size = New System.Drawing.Size(227, 69)
        Me.lbInterfaces.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Tag = "26"
        Me.Label1.Text = "$Interface wählen"
        '
        'btnAbort
        '
        Me.btnAbort.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAbort.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAbort.Location = New System.Drawing.Point(338, 464)
        Me.btnAbort.Name = "btnAbort"
        Me.btnAbort.Size = New System.Drawing.Size(145, 23)
        Me.btnAbort.TabIndex = 6
        Me.btnAbort.Tag = "3"
        Me.btnAbort.Text = "$Abbrechen"
        Me.btnAbort.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblProgressStatus)
        Me.Panel1.Controls.Add(Me.ProgressBar2)
        Me.Panel1.Location = New System.Drawing.Point(150, 175)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(200, 100)
        Me.Panel1.TabIndex = 10
        Me.Panel1.Visible = False
        '
        'lblProgressStatus
        '
        Me.lblProgressStatus.AutoSize = True
        Me.lblProgressStatus.Location = New System.Drawing.Point(16, 23)
        Me.lblProgressStatus.Name = "lblProgressStatus"
        Me.lblProgressStatus.Size = New System.Drawing.Size(43, 13)
        Me.lblProgressStatus.TabIndex = 1
        Me.lblProgressStatus.Text = "$Status"
        '
        'ProgressBar2
        '
        Me.ProgressBar2.ForeColor = System.Drawing.Color.DodgerBlue
        Me.ProgressBar2.Location = New System.Drawing.Point(13, 41)
        Me.ProgressBar2.MarqueeAnimationSpeed = 200
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(172, 16)
        Me.ProgressBar2.TabIndex = 0
        Me.ProgressBar2.Value = 50
        '
        'frmWirelessSearch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAbort
        Me.ClientSize = New System.Drawing.Size(501, 499)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnAbort)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnApply)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximumSize = New System.Drawing.Size(540, 1000)
        Me.MinimumSize = New System.Drawing.Size(450, 475)
        Me.Name = "frmWirelessSearch"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Tag = "1"
        Me.Text = "frmWirelessSearch"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents btnSearchInterface As System.Windows.Forms.Button
    Friend WithEvents btnAbort As System.Windows.Forms.Button
    Friend WithEvents lvInterfaces As System.Windows.Forms.ListView
    Friend WithEvents Status As System.Windows.Forms.ColumnHeader
    Friend WithEvents IPAdr As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnRemoveInterface As System.Windows.Forms.Button
    Friend WithEvents btnAddInterface As System.Windows.Forms.Button
    Friend WithEvents btnEditInterface As System.Windows.Forms.Button
    Friend WithEvents llUnselectAll As System.Windows.Forms.LinkLabel
    Friend WithEvents llSelectAll As System.Windows.Forms.LinkLabel
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents btnStopRssi As System.Windows.Forms.Button
    Friend WithEvents btnStartRssi As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lbInterfaces As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbDevices As System.Windows.Forms.ListBox
    Friend WithEvents lblResult As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ProgressBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents btnFirmwareUpdate As System.Windows.Forms.Button
    Friend WithEvents Version As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblProgressStatus As System.Windows.Forms.Label
End Class
